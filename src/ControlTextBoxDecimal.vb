Namespace ControlTextBoxDecimal
    ''' <summary>
    ''' TextBox that takes only a decimal number from the keyboard: digits and one decimal point.
    ''' </summary>
    Public Class clase_TextBoxDecimal
        Inherits System.Windows.Forms.TextBox

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If e.KeyChar = "."c Then
                e.Handled = InStr(Me.Text.Remove(Me.SelectionStart, Me.SelectionLength), ".") > 0
            ElseIf Not (e.KeyChar Like "[0-9]" Or Char.IsControl(e.KeyChar)) Then
                e.Handled = True
            End If
            MyBase.OnKeyPress(e)
        End Sub
    End Class
End Namespace
