Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_ConsultaConc
    Private claExhibeLogo As New claseExhibeLogo
    Private davCon As New DataView

    Private Sub frmCnt_ConsultaConc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cleared first so a caller that finds it empty knows the window closed without a pick.
        modClaveConc = ""
        Exhibe_grid()
        ToolTip1.SetToolTip(grdCon, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
        txtNombre.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Exhibe todo
                ' Clearing the box fires TextChanged, which removes the filter.
                txtNombre.Text = ""
            Case 4 'Insertar
                Asigna_campos()
            Case 6 'Imprimir
                Cursor.Current = Cursors.WaitCursor
                ' The report gets this same view, with its current filter and sort, through module
                ' variables: report 5 with mRep 0.
                modRep = 5
                mRep = 0
                modDataView = davCon
                Dim frmImpCatalogo As New frmCnt_ImpReportes
                frmImpCatalogo.ShowDialog()
                frmImpCatalogo.Dispose()
                strTipo = "R"
                strActividad = "Reporte: Conceptos de póliza."
                ' The print is logged with type "R" once the report dialog has closed.
                Registra_seguridad()
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Prefix match on the name; an empty box shows every row.
        If txtNombre.Text = "" Then
            davCon.RowFilter = ""
        Else
            ' Single quotes are doubled so that a quote typed in the name stays inside the
            ' literal.
            davCon.RowFilter = "(CntCon_Nombre LIKE '" & Replace(txtNombre.Text, "'", "''") & "*')"
        End If
        lblReg.Text = davCon.Count.ToString
    End Sub

    Private Sub grdCon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCon.Click, grdCon.CurrentCellChanged
        If grdCon.CurrentRowIndex <> -1 AndAlso grdCon.CurrentRowIndex < davCon.Count Then grdCon.Select(grdCon.CurrentRowIndex)
    End Sub

    Private Sub grdCon_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCon.DoubleClick
        Asigna_campos()
    End Sub

    Private Sub Asigna_campos()
        ' Nothing is picked when there is no current row inside the filtered view.
        If grdCon.CurrentRowIndex < 0 Or grdCon.CurrentRowIndex >= davCon.Count Then Exit Sub
        ' The chosen key goes back through modClaveConc, and closing the dialog returns control to
        ' the caller.
        modClaveConc = davCon(grdCon.CurrentRowIndex)("CntCon_Clave").ToString.Trim
        Me.Close()
    End Sub

    Private Sub Exhibe_grid()
        Dim datCon As New DataTable("grdCon")
        Try
            ' Fill opens and closes the connection around the read, and Using disposes it even
            ' when the read fails.
            Using cnnBDCnt As New SqlConnection(modstrcnnBDCnt)
                Dim dapCon As New SqlDataAdapter("SELECT CntCon_Clave, CntCon_Nombre FROM CntCon ORDER BY CntCon_Clave", cnnBDCnt)
                dapCon.Fill(datCon)
            End Using
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Bound after the Try, so after an error the grid still gets the table with whatever rows
        ' were read, possibly none.
        davCon = datCon.DefaultView
        davCon.AllowNew = False
        grdCon.DataSource = davCon
        lblReg.Text = davCon.Count.ToString
    End Sub
End Class
End Namespace
