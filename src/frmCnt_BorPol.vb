Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_BorPol
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' The month's vouchers. Its RowFilter follows txtNombre and its row order follows grdPol, so
    ''' grid row indexes are used on it directly.
    ''' </summary>
    Private davPol As New DataView
    Private davCdx As New DataView
    ''' <summary>
    ''' Key, number and date of the selected voucher, refilled by Asigna_campos. An empty key means
    ''' no row is selected, and Borrar then refuses.
    ''' </summary>
    Private strClave As String = ""
    Private strPoliza As String = ""
    Private strFecha As String = ""
    Private strModulo As String
    Private Respuesta As Object
    Private intI As Integer

    Private Sub frmCnt_BorPol_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Pads the working month to two digits, so "3" becomes "03" before it is passed as @Mes
        ' and read by Val below.
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
        lblNomMes.Text = modNomMes
        ' The audit vector is read again: position N is month N, and "1" marks it audited.
        Dim datPrm As DataTable = Leer_datos("SELECT CntPrm_Aud FROM CntPrm WHERE CntPrm_Cve = @Cve", "@Cve", "0001")
        ' If the parameter row is missing, modVecAud keeps its previous value. A vector shorter
        ' than the month gives an empty Mid result, which counts as not audited.
        If datPrm.Rows.Count > 0 Then modVecAud = datPrm.Rows(0)(0).ToString
        If Mid(modVecAud, CInt(Val(modMesOpe)), 1) = "1" Then
            MessageBox.Show("Este mes ya fué auditado " & Chr(13) & "No se permite borrar pólizas. ", "Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close() : Exit Sub
        End If
        ToolTip1.SetToolTip(grdPol, "Click en registro para exhibir movimientos" & Chr(13) & "Click en columna para ordenar")
        Exhibe_grid()
        txtNombre.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Borrar
                If strClave = "" Then
                    MessageBox.Show("Debe seleccionar la póliza para borrar ", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                ' Vouchers written by another module are deleted there, as frmCnt_ManCancPol refuses
                ' to cancel them.
                If modStaMod = 1 AndAlso Mid(modVecCnt, 9, 1) <> "1" Then
                    ' Maps the voucher's origin code to the module that owns it, and both FAC and
                    ' POL point to Facturación. An unknown or empty code, or a missing row, leaves
                    ' strModulo empty and the deletion goes on.
                    Dim datErp As DataTable = Leer_datos("SELECT CntPol_Erp FROM CntPol WHERE CntPol_Clave = @Cve", "@Cve", strClave)
                    strModulo = ""
                    If datErp.Rows.Count > 0 Then
                        Select Case datErp.Rows(0)(0).ToString.Trim
                            Case "COM" : strModulo = "Compras"
                            Case "FAC", "POL" : strModulo = "Facturación"
                            Case "CXP" : strModulo = "Cuentas por Pagar"
                            Case "CXC" : strModulo = "Cuentas por Cobrar"
                            Case "CHP" : strModulo = "Cheques Póliza"
                            Case "NOM" : strModulo = "Nómina"
                            Case "INV" : strModulo = "Inventarios"
                        End Select
                    End If
                    If strModulo <> "" Then
                        MessageBox.Show("Esta poliza fué creada desde " & strModulo & "." & Chr(13) & _
                            "Debe borrar el documento en " & strModulo & ".", "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End If
                ' Button2 makes No the default, so a stray Enter does not delete.
                Respuesta = MessageBox.Show("Desea borrar la póliza " & Chr(13) & strPoliza & " del " & strFecha & "?", "Status", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                If Respuesta = DialogResult.Yes Then Proceso_borrar()
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Prefix match on the voucher number.
        If txtNombre.Text = "" Then
            davPol.RowFilter = ""
        Else
            ' Quotes are doubled so the typed text stays one literal. For example, "12" keeps the
            ' vouchers whose number starts with 12.
            davPol.RowFilter = "(aPol LIKE '" & Replace(txtNombre.Text, "'", "''") & "*')"
        End If
        ' Bound anew: Mono's DataGrid keeps the rows it had before the filter otherwise.
        grdPol.DataSource = Nothing : grdPol.DataSource = davPol
        ' The selection is read again because the filtered view may no longer hold the old row.
        Asigna_campos()
    End Sub

    Private Sub grdPol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdPol.Click, grdPol.CurrentCellChanged
        Asigna_campos()
    End Sub

    Private Sub Asigna_campos()
        lblReg.Text = davPol.Count.ToString
        ' Cleared first, so a key from a previous row never reaches Proceso_borrar when the
        ' current index is out of range.
        strClave = "" : strPoliza = "" : strFecha = ""
        If grdPol.CurrentRowIndex >= 0 And grdPol.CurrentRowIndex < davPol.Count Then
            grdPol.Select(grdPol.CurrentRowIndex)
            strClave = davPol(grdPol.CurrentRowIndex)("aCve").ToString.Trim
            strPoliza = davPol(grdPol.CurrentRowIndex)("aPol").ToString.Trim
            strFecha = Format(davPol(grdPol.CurrentRowIndex)("aFec"), "dd/MM/yyyy")
        End If
        grdCdx.CaptionText = "Movimientos de la póliza  " & strPoliza
        ' The movements grid is reloaded on every selection. With no selection it is queried with
        ' an empty key.
        davCdx = Leer_datos("SELECT * FROM vwPolCdx WHERE aCve = @Cve", "@Cve", strClave).DefaultView
        davCdx.AllowNew = False
        ' A DataGrid matches table styles to a table by this name, so the name is set on every new
        ' table.
        davCdx.Table.TableName = "grdCdx"
        grdCdx.DataSource = davCdx
    End Sub

    Private Sub Exhibe_grid()
        ' A fresh view replaces davPol, so any filter on the old one is gone. Clearing txtNombre
        ' next keeps the search box in step with it.
        davPol = Leer_datos("SELECT * FROM vwPol WHERE aMes = @Mes ORDER BY aFec, aPol", "@Mes", modMesOpe).DefaultView
        davPol.AllowNew = False
        davPol.Table.TableName = "grdPol"
        grdPol.DataSource = davPol
        txtNombre.Text = ""
        Asigna_campos()
    End Sub

    Private Sub Proceso_borrar()
        Try
            ' Movements go before the voucher itself, both deleted by the same key, each through
            ' its own command on one connection.
            Using cnnBDCnt As New SqlConnection(modstrcnnBDCnt)
                cnnBDCnt.Open()
                For Each strSql As String In New String() {"DELETE FROM CntCdx WHERE CntCdx_Clave = @Cve", "DELETE FROM CntPol WHERE CntPol_Clave = @Cve"}
                    Dim cmdPol As New SqlCommand(strSql, cnnBDCnt)
                    cmdPol.Parameters.AddWithValue("@Cve", strClave)
                    cmdPol.ExecuteNonQuery()
                Next
            End Using
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Leaving here skips the log entry and the refresh, so only a completed run is
            ' recorded.
            Exit Sub
        End Try
        strTipo = "B"
        strActividad = "Borrado: Póliza " & strClave & ", " & strFecha
        ' strTipo and strActividad are set just before Registra_seguridad, as the other forms do;
        ' "B" marks deletions.
        Registra_seguridad()
        Beep()
        Exhibe_grid()
    End Sub

    ''' <summary>
    ''' objPar holds name/value pairs of the statement's parameters.
    ''' </summary>
    Private Function Leer_datos(ByVal strSql As String, ByVal ParamArray objPar() As Object) As DataTable
        Dim datRes As New DataTable
        Try
            Using cnnBDCnt As New SqlConnection(modstrcnnBDCnt)
                Dim dapRes As New SqlDataAdapter(strSql, cnnBDCnt)
                ' Walks the pairs two at a time. For ("@Cve", "0001") UBound is 1, so intI runs
                ' only 0 and adds @Cve = "0001". An unpaired last item is skipped.
                For intI = 0 To UBound(objPar) - 1 Step 2
                    dapRes.SelectCommand.Parameters.AddWithValue(objPar(intI), objPar(intI + 1))
                Next
                dapRes.Fill(datRes)
            End Using
        Catch ex As Exception
            ' The table is still returned, so callers never get Nothing and their Rows.Count
            ' checks see whatever was read.
            MessageBox.Show("Error al exhibir grid: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return datRes
    End Function
End Class
End Namespace
