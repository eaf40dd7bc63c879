' Lets the user choose one of five account catalog listings from a combo box and opens the
' matching consultation form as a modal dialog. On load it shows the logo and selects the first
' listing. The print button reads the selected index, resets the shared modBalRes to 0 and sets
' modCatCta to 1 before showing the dialog. Once the dialog closes, the button disposes the dialog
' and sets modCatCta back to 0.
Option Strict Off
Option Explicit On
Namespace TeldeLio
Public Class frmCnt_CatCtas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' clase_ExhibeLogo must run before clase_imgLogo is read, which is the order Load uses.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo

    Private Sub frmCnt_CatCtas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' This needs at least one item in the combo box. Changing the index from -1 to 0 also
        ' raises SelectedIndexChanged.
        cmbCat.SelectedIndex = 0
    End Sub

    Private Sub cmbCat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCat.SelectedIndexChanged
        ' Focus moves to the print button so that pressing Enter prints right after a choice is
        ' made.
        btnImprimir.Focus()
    End Sub

    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        'Imprime catalogo de cuentas
        Select Case cmbCat.SelectedIndex
            Case 0
                Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                modBalRes = 0
                Dim fConsCta As New frmCnt_ConsultaCuentas
                modCatCta = 1
                ' ShowDialog blocks until the dialog closes, so modCatCta stays 1 only while the
                ' dialog is open.
                fConsCta.ShowDialog()
                fConsCta.Dispose()
                modCatCta = 0
                ' The wait cursor is restored only after the dialog has closed and been disposed.
                Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Case 1
                Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                modBalRes = 0
                Dim fConsMay As New frmCnt_ConsultarMayores
                modCatCta = 1
                fConsMay.ShowDialog()
                fConsMay.Dispose()
                modCatCta = 0
                Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            Case 2
                Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                modBalRes = 0
                Dim fConsMaySub As New frmCnt_ConsultarSubCta
                modCatCta = 1
                fConsMaySub.ShowDialog()
                fConsMaySub.Dispose()
                modCatCta = 0
                Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            Case 3
                Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                modBalRes = 0
                ' Indexes 3 and 4 open their own forms and set the same values in the same order.
                Dim fConsMaySub2 As New frmCnt_CatMaySub2
                modCatCta = 1
                fConsMaySub2.ShowDialog()
                fConsMaySub2.Dispose()
                modCatCta = 0
                Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            Case 4
                Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                modBalRes = 0
                Dim fConsMaySub3 As New frmCnt_CatMaySub3
                modCatCta = 1
                fConsMaySub3.ShowDialog()
                fConsMaySub3.Dispose()
                modCatCta = 0
                Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End Select

    End Sub
End Class
End Namespace
