Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_ConsultaCec
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Replaced in Exhibe_grid by the view of the loaded table. The name filter, the print and the
    ''' pick all work on that view.
    ''' </summary>
    Private davCec As New DataView

    Private Sub frmCnt_ConsultaCec_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cleared first so a caller that finds it empty knows the window closed without a pick.
        modClaveCec = ""
        Exhibe_grid()
        ToolTip1.SetToolTip(grdCec, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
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
                ' variables: report 2 with mRep 0.
                modRep = 2
                mRep = 0
                modDataView = davCec
                Dim frmImpCatalogo As New frmCnt_ImpReportes
                frmImpCatalogo.ShowDialog()
                frmImpCatalogo.Dispose()
                strTipo = "R"
                strActividad = "Reporte: Centros de costo."
                ' The print is logged with type "R" once the report dialog has closed.
                Registra_seguridad()
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Prefix match on the name; an empty box shows every row.
        If txtNombre.Text = "" Then
            davCec.RowFilter = ""
        Else
            ' Single quotes are doubled so that a quote typed in the name stays inside the
            ' literal.
            davCec.RowFilter = "(CntCec_Nombre LIKE '" & Replace(txtNombre.Text, "'", "''") & "*')"
        End If
        lblReg.Text = davCec.Count.ToString
    End Sub

    Private Sub grdCec_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCec.Click, grdCec.CurrentCellChanged
        If grdCec.CurrentRowIndex <> -1 AndAlso grdCec.CurrentRowIndex < davCec.Count Then grdCec.Select(grdCec.CurrentRowIndex)
    End Sub

    Private Sub grdCec_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCec.DoubleClick
        Asigna_campos()
    End Sub

    Private Sub Asigna_campos()
        ' Nothing is picked when there is no current row inside the filtered view.
        If grdCec.CurrentRowIndex < 0 Or grdCec.CurrentRowIndex >= davCec.Count Then Exit Sub
        ' The chosen key goes back through modClaveCec, and closing the dialog returns control to
        ' the caller.
        modClaveCec = davCec(grdCec.CurrentRowIndex)("CntCec_Clave").ToString.Trim
        Me.Close()
    End Sub

    Private Sub Exhibe_grid()
        Dim datCec As New DataTable("grdCec")
        Try
            ' Fill opens and closes the connection around the read, and Using disposes it even
            ' when the read fails.
            Using cnnBDCnt As New SqlConnection(modstrcnnBDCnt)
                Dim dapCec As New SqlDataAdapter("SELECT CntCec_Clave, CntCec_Nombre FROM CntCec ORDER BY CntCec_Clave", cnnBDCnt)
                dapCec.Fill(datCec)
            End Using
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Bound after the Try, so after an error the grid still gets the table with whatever rows
        ' were read, possibly none.
        davCec = datCec.DefaultView
        davCec.AllowNew = False
        grdCec.DataSource = davCec
        lblReg.Text = davCec.Count.ToString
    End Sub
End Class
End Namespace
