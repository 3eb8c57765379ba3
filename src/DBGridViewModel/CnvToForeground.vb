' Maps a bound value to a color name for use as a foreground in a WPF binding: "1" gives "Red",
' "2" gives "Blue", and every other value gives "Black". The conversion runs one way only.
Imports System.Windows.Data
Imports System.Globalization
Imports FL_DBGridView.DBGridViewModel

Namespace DBGridViewModel
Public Class CnvToForeground
    Implements IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Dim _lret As String = ""        ' Return value
        ' The value is compared as text, so an integer 1 matches "1" just as the string "1" does;
        ' lowercasing has no effect on these digit cases.
        Select Case LCase(value)
            Case "1"
                _lret = "Red"
            Case "2"
                _lret = "Blue"
            Case "3"
                _lret = "Black"
            Case "4"
                _lret = "Black"
            Case Else
                _lret = "Black"
        End Select
        Return _lret
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        ' There is no reverse mapping, so a color is never turned back into a source value.
        Return Nothing
    End Function

End Class
End Namespace
