' Runs at startup: each /key=value argument is copied, lowercased, into a shared FL_Common field.
' The process ends at once when no arguments are given, and it also ends after a message when
' another process with the same name is running. The arguments are stored before that duplicate
' check, so they are already set if the check passes.
Imports System.Windows


Public Class Application

    Private Sub Application_Startup(sender As Object, e As System.Windows.StartupEventArgs)

        'コマンドライン引数をパース

        If e.Args.Length > 0 Then

            'コマンドライン引数の値を使って処理を行う


            Dim str As String
            For Each str In e.Args
                ' Each argument is /key=value. Only the text before the first "=" is the key,
                ' matched in any letter case; unknown keys and arguments without "=" are skipped.
                If InStr(str, "=") = 0 Then Continue For
                Select Case LCase(Left(str, InStr(str, "=") - 1))
                    Case "/ykf"
                        ' Mid starts just after the first "=", so "/ykf=C:\A=B.xml" stores
                        ' "c:\a=b.xml"; any later "=" signs stay in the value.
                        FL_Common.FL_Common.Get_YKFFil = LCase(Mid(str, InStr(str, "=") + 1))
                    Case "/data"
                        FL_Common.FL_Common.Get_IndexFil = LCase(Mid(str, InStr(str, "=") + 1))
                    Case "/cal"
                        FL_Common.FL_Common.Get_CalNam = LCase(Mid(str, InStr(str, "=") + 1))
                    Case "/ver"
                        FL_Common.FL_Common.Get_Ver = LCase(Mid(str, InStr(str, "=") + 1))
                End Select
            Next str
        Else
            'コマンドライン引数の値がない場合は処理を中止する
            End
        End If

        If FL_Common.FL_Common.PrevInstance = True Then
            MessageBox.Show("既に起動しています。")
            End
        End If

    End Sub

    <System.Diagnostics.DebuggerHidden()>
    Friend ReadOnly Property Info() As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo
        Get
            Return New Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(System.Reflection.Assembly.GetExecutingAssembly())
        End Get
    End Property

End Class
