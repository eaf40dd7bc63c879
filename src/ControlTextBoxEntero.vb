Namespace ControlTextBoxEntero
    ''' <summary>
    ''' TextBox that takes only a whole number from the keyboard: digits only.
    ''' </summary>
    Public Class clase_TextBoxEntero
        Inherits System.Windows.Forms.TextBox

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If Not (e.KeyChar Like "[0-9]" Or Char.IsControl(e.KeyChar)) Then
                e.Handled = True
            End If
            MyBase.OnKeyPress(e)
        End Sub
    End Class
End Namespace
