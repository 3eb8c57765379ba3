Imports System.Windows


Partial Public Class SubForm1

End Class
