' Holds the item classes and WPF converters used by the data-item view. XMLFormat is the row type
' that FL_Common.ReadXMLFormat fills by deserializing a list from XML, and PValue is its only
' property that reports edits to bindings. Both converters work one way: Visible_Collapsed flips a
' visibility name such as CbxDisp or TbxDisp, and CnvToBrush picks a fill colour from a category
' string. DTDSetting and XMLListSetting are plain field holders with no logic.
Imports SkClasses.Mvvm
Imports System.Windows.Data
Imports System.ComponentModel
Imports SkClasses
Imports System.Windows
Imports SkClasses.ComLib
Imports SkClasses_PCommand
Imports System.Text.RegularExpressions
Imports System.Windows.Media

Namespace DBGridViewModel

    '/////////////////////////////////////////////////////////////////////////////////////////////////
    '項目格納(XMLベース)
    'カスタムデータビューや工種などデータ格納するクラス
    Public Class XMLFormat
        Implements INotifyPropertyChanged

        ''' <summary>
        ''' Each public read-write property here maps to an XML element read by XmlSerializer; an
        ''' element that is absent from the file leaves its property at its initializer value, or at
        ''' Nothing or 0.
        ''' </summary>
        Public Property Category As String
        Public Property Category_Show As String

        Public Property intMode1 As Integer
        Public Property SCategory As String
        Public Property SCategory_Show As String
        Public Property intMode2 As Integer
        Public Property Koumoku As String
        Public Property intMode3 As Integer
        ''' <summary>
        ''' Initializers run before deserialization sets any element, so a row without tuika stays
        ''' False and a row without Group stays 0.
        ''' </summary>
        Public Property tuika As Boolean = False
        Public Property Group As Integer = 0
        ''' <summary>
        ''' Backing field for PValue; because it is private, XmlSerializer reads and writes it only
        ''' through the PValue property.
        ''' </summary>
        Private _PValue As String
        Public Property Fdefault As String
        Public Property Flength As String
        Public Property Fformat As String
        Public Property Fexpla As String
        Public Property Fcondition As String
        Public Property Flock As String
        Public Property Fexam As String
        '//////////////////////////////////////////////////////////////////////////////////
        'タイプはコンボボックス、リストボックス、テキストボックス
        'または新しいタブを作ってそこを開く
        Public Property FcelType As String = "False"
        'フリストを新しいタブで表示する名前(Flih.Flist)←データ項目でフリストが選択されている場合にタブに表示する名前を入れる
        Public Property Flist As String
        'フリストボタンで開いたときにコンボボックスに表示する内容
        Public Property CbxDisp As String = "Collapsed"
        'フリストボタンで開いたときにテキストボックスに表示する内容
        Public Property TbxDisp As String = "Visible"
        '//////////////////////////////////////////////////////////////////////////////////

        '行番号
        Public Property intGyoNo As Integer

#Region "INotifyPropertyChanged"
        '/////////////////////////////////////////////////////////////////////////////////////////////////
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' The only property that raises PropertyChanged, so changing any other property after
        ''' binding does not refresh the view. Deserialization also goes through this setter and
        ''' raises the event once per loaded row.
        ''' </summary>
        Public Property PValue As String
            Get
                Return Me._PValue
            End Get
            Set(ByVal value As String)
                Me._PValue = value
                OnPropertyChanged("PValue")
            End Set
        End Property
        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so setting PValue before any
        ''' binding just stores the value.
        ''' </summary>
        Protected Sub OnPropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
        '//////////////////////////////////////////////////////////////////////////////
#End Region

        '//////////////////////////////////////////////////////////////////////////////
    End Class

    '/////////////////////////////////////////////////////////////////////////////////////////////////
    'DTDファイルから取得する値格納用
    Public Class DTDSetting
        Public Name As String
        Public Atai As Integer
    End Class

    '/////////////////////////////////////////////////////////////////////////////////////////////////
    'DTDファイルから取得する値
    Public Class XMLListSetting
        ''' <summary>
        ''' All fields start as Nothing; nothing here validates or fills them.
        ''' </summary>
        Public Name As String
        Public TargetHead1 As String
        Public TargetHead2 As String
        Public TargetHead3 As String
        Public TargetHead4 As String
        Public IniFile0 As String
        Public IniFile1 As String
        Public IniFile2 As String
        Public IniFile3 As String
        Public IniFile4 As String
        Public Label1 As String
        Public Label2 As String
        Public Label3 As String
        Public Label4 As String
        Public Type As String
    End Class

    '/////////////////////////////////////////////////////////////////////////////////////////////////
    'ここら辺は自分で使うものバインドしてるもの

    Public Class Visible_Collapsed
        Implements IValueConverter

        ''' <summary>
        ''' The comparison ignores case: "collapsed" in any case gives "Visible", while "Visible",
        ''' an empty string or any other value gives "Collapsed". The result is a string, not a
        ''' Visibility value.
        ''' </summary>
        Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.Convert
            Dim value2 As String = ""
            If LCase(value) = LCase("Collapsed") Then
                value2 = "Visible"
            Else
                value2 = "Collapsed"
            End If
            Return value2
        End Function

        ''' <summary>
        ''' Returns Nothing, so bindings through this converter work one way only.
        ''' </summary>
        Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack
            Return Nothing
        End Function
    End Class

    Public Class CnvToBrush
        Implements IValueConverter
        ''' <summary>
        ''' The bound value is lowercased and compared with "工種". A match gives a YellowGreen brush
        ''' and anything else gives an Aqua brush, with a new brush made on every call.
        ''' </summary>
        Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.Convert
            Select Case LCase(value)
                Case LCase("工種")
                    Return New SolidColorBrush(System.Windows.Media.Colors.YellowGreen)
                Case Else
                    Return New SolidColorBrush(System.Windows.Media.Colors.Aqua)
            End Select

        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack
            Return Nothing
        End Function
    End Class

End Namespace
