Namespace TeldeLio
    ''' <summary>
    ''' Column style of the read-only grids: shows the value but never opens the edit box on a cell.
    ''' </summary>
    Public Class DataGridTextBoxColumnNoActiveCell
        Inherits System.Windows.Forms.DataGridTextBoxColumn

        Protected Overloads Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal displayText As String, ByVal cellIsVisible As Boolean)
        End Sub
    End Class
End Namespace
