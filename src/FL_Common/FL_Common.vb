'共通関数


Imports System.IO
Imports System.Xml.Serialization
Imports System.Windows
Imports Microsoft.Win32
Imports SkClasses.ComLib
Imports SkClasses
Imports System.Windows.Interop
Imports FL_DBGridView.DBGridViewModel 'データ項目ビュー用
Imports System.Security


Namespace FL_Common
''' <summary>
''' The shared fields hold the command-line values that Application_Startup sets; each stays Nothing
''' when its key was not passed.
''' </summary>
Public Class FL_Common


    '//////////////////////////////////////////////////////////////////////////////////
    'コマンドライン引数で取得
    'XMLファイル名等のコンフィグファイル
    Public Shared Get_YKFFil As String
    'DBのデータファイル
    Public Shared Get_IndexFil As String
    '計算機名
    Public Shared Get_CalNam As String
    'Vrerファイル名(ソースセーフのバージョン等、CalPacでテスト版の管理等で使用)
    Public Shared Get_Ver As String
    '//////////////////////////////////////////////////////////////////////////////////

    '/////////////////////////////////////////////////////////////////////////////////////////
    'ファイル選択ダイアログ表示(WPF用)
    Public Function opnDialog(ByVal FileName As String,
                              ByVal InitialDirectory As String,
                              ByVal Filter As String,
                              ByVal Title As String) As String
        'ファイル選択ダイアログの作成

        opnDialog = Nothing

        ' opnDialog is an instance method, unlike the other members, so callers need a FL_Common
        ' object. ShowDialog returns a nullable Boolean, and any result other than True (cancel or
        ' close) leaves the return value Nothing.
        Dim fDialog As OpenFileDialog = New OpenFileDialog()

        fDialog.FileName = FileName
        fDialog.InitialDirectory = InitialDirectory
        fDialog.Filter = Filter
        fDialog.Title = Title

        'ファイル選択ダイアログの表示

        If fDialog.ShowDialog() <> True Then Exit Function 'ファイルオープンダイアログ

        ' The function returns Nothing unless the user chose OK and the name left in the dialog
        ' points to a file that exists.
        If File.Exists(fDialog.FileName) Then
            opnDialog = fDialog.FileName
        Else
            opnDialog = Nothing
        End If

    End Function
    '/////////////////////////////////////////////////////////////////////////////////////////

    '/////////////////////////////////////////////////////////////////////////////////////////
    '二重起動を防止
    ' 二重起動のチェック
    Public Shared Function PrevInstance() As Boolean

        '同じ名前のプロセスのリストを取得する
        Dim processName As String _
            = Process.GetCurrentProcess.ProcessName
        ' The list includes the current process, so more than one entry means at least one other
        ' process shares this name, whatever program it is.
        Dim ps As Process() = Process.GetProcessesByName(processName)
        If ps.Length > 1 Then
            Return True
        Else
            Return False
        End If
    End Function
    '/////////////////////////////////////////////////////////////////////////////////////////

    '/////////////////////////////////////////////////////////////////////////////////////////
    'ローカルフォルダ\roaming\に計算機マスターを作成する場所を返す
    Public Shared Function GetCalpacFolderPath(ByVal strCal As String, ByVal strVer As String) As String
        Dim strLocal As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)

        ' Exit Function here returns Nothing, so callers get Nothing rather than a path when the
        ' folder cannot be resolved.
        If strLocal = "" Then Exit Function

        ' For strCal "calc1" and strVer "v2" the result is "<AppData>\CalPac\calc1\v2". The folder
        ' is only named here; it is not created or checked.
        strLocal = strLocal & "\CalPac\" & strCal & "\" & strVer

        Return strLocal

    End Function
    '/////////////////////////////////////////////////////////////////////////////////////////

    '/////////////////////////////////////////////////////////////////////////////////////////
    'XMLファイル(/ykf)から項目を読み込む(ファイルがない場合は空のリスト)
    Public Shared Function ReadXMLFormat(ByVal strFil As String) As List(Of XMLFormat)
        ' A missing file yields an empty list rather than Nothing, so callers can loop over the
        ' result directly.
        If Not File.Exists(strFil) Then Return New List(Of XMLFormat)

        ' XmlSerializer expects the root element ArrayOfXMLFormat with one XMLFormat element per
        ' row. Malformed XML throws from Deserialize and is not caught here, while Using still
        ' closes the reader.
        Dim serializer As New XmlSerializer(GetType(List(Of XMLFormat)))
        Using sr As New StreamReader(strFil)
            Return CType(serializer.Deserialize(sr), List(Of XMLFormat))
        End Using
    End Function

End Class
End Namespace
