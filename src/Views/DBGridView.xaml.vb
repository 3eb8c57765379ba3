Imports System.Windows


Partial Public Class DBGridView

    ''' <summary>
    ''' When the window loads, the grid shows the rows ReadXMLFormat builds from the Get_YKFFil
    ''' path.
    ''' </summary>
    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        '/ykfのXMLファイルの項目を表示
        DataGrid1.ItemsSource = FL_Common.FL_Common.ReadXMLFormat(FL_Common.FL_Common.Get_YKFFil)
    End Sub

End Class
