Namespace TeldeLio
''' <summary>
''' Financial-ratio hub: opens frmAnf_RazFin2 for the ratio chosen (mRazFin 1 to 17) and
''' frmAnf_AltaCtas2 to assign ledger accounts to the ratio concepts.
''' </summary>
Partial Public Class frmAnf_MenuPrincipal
    ''' <summary>
    ''' Lets the user pick a financial ratio from lstRazFin and opens frmAnf_RazFin2 modally for it,
    ''' or opens frmAnf_AltaCtas2 modally from toolbar button 4. Toolbar button 2, a double-click
    ''' and the Enter key all go through Exhibe_Razon, which passes the choice to the ratio form
    ''' through mRazFin rather than a constructor argument. Each dialog is disposed as soon as
    ''' ShowDialog returns.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo

    Private Sub frmAnf_MenuPrincipal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        lstRazFin.SelectedIndex = 0
        lstRazFin.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' The cases match positions in the Buttons collection, so reordering the buttons changes
        ' which action runs; any other position does nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Razón financiera
                Exhibe_Razon()
            Case 4 'Cuentas por concepto
                Cursor.Current = Cursors.WaitCursor
                Dim frmCtas As New frmAnf_AltaCtas2
                frmCtas.ShowDialog()
                frmCtas.Dispose()
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub lstRazFin_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstRazFin.DoubleClick
        Exhibe_Razon()
    End Sub

    Private Sub lstRazFin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstRazFin.KeyDown
        If e.KeyCode = Keys.Enter Then Exhibe_Razon()
    End Sub

    Private Sub Exhibe_Razon()
        If lstRazFin.SelectedIndex = -1 Then
            MessageBox.Show("Debe seleccionar la razón financiera", "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        ' frmAnf_RazFin2 reads the ratio number on Load.
        mRazFin = lstRazFin.SelectedIndex + 1
        Dim frmRazon As New frmAnf_RazFin2
        frmRazon.ShowDialog()
        frmRazon.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

End Class
End Namespace
