' A DataGrid template column whose editing cells put keyboard focus on their editor as soon as
' editing begins.
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace DBGridViewModel
Public Class CustomDataGridTemplateColumn
    Inherits DataGridTemplateColumn

    Protected Overrides Function PrepareCellForEdit(ByVal editingElement As System.Windows.FrameworkElement, ByVal editingEventArgs As System.Windows.RoutedEventArgs) As Object
        ' Focus moves to the first focusable element inside the editing template before the base
        ' preparation runs.
        editingElement.MoveFocus(New TraversalRequest(FocusNavigationDirection.First))
        Return MyBase.PrepareCellForEdit(editingElement, editingEventArgs)
    End Function

End Class
End Namespace
