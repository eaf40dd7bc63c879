' Lets the user choose a month, browse that month's pólizas filtered by a date range and a number
' prefix, see each póliza's movement lines, and then cancel or print the selected póliza. Load
' reads the audit vector and closes the form when the operating month is already audited. Choosing
' a period queries vwPol again and resets the date pickers, and each filter change rebuilds the
' RowFilter on davPol. Selecting a header row copies its key into strClave and modClavePol and
' reloads the lines from vwPolCdx. Cancelling checks which module created the póliza, then runs a
' chain of UPDATE statements through Actualiza_datos and logs the action; printing passes the line
' view and print-date flags to the report form through mod-prefixed variables.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace TeldeLio
Public Class frmCnt_ManCancPol
    Inherits System.Windows.Forms.Form
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Shared by Actualiza_datos, Exhibe_grid and Leer_Parametros; each of them sets the connection
    ''' string, opens it, and closes and disposes it in Finally.
    ''' </summary>
    Dim cnnBDCnt As New SqlClient.SqlConnection
    ''' <summary>
    ''' Kept separate so that Leer_ModErp does not depend on the state of cnnBDCnt.
    ''' </summary>
    Dim cnnBDCntPol As New SqlClient.SqlConnection
    ''' <summary>
    ''' Kept separate because Exhibe_cdx runs while Exhibe_grid still holds cnnBDCnt open.
    ''' </summary>
    Dim cnnBDCntCdx As New SqlClient.SqlConnection
    Dim dapCnt As New SqlClient.SqlDataAdapter
    Dim darCnt As SqlClient.SqlDataReader
    Dim cmdCnt As New SqlClient.SqlCommand
    Dim dapPol As New SqlClient.SqlDataAdapter
    Dim dasPol As New DataSet
    Dim cmdPol As New SqlClient.SqlCommand
    Dim strPol As String
    Dim davPol As New DataView
    Dim datPol As New DataTable
    Dim darPol As SqlClient.SqlDataReader
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim strCdx As String
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim intMensaje As Integer
    Dim Respuesta
    Dim bolError As Boolean
    Dim strTemporal As String
    Dim MsgErr(10) As String
    Dim strClave As String
    ''' <summary>
    ''' The póliza number of the selected row; cancellation tests its first two characters for "CH".
    ''' </summary>
    Dim strPoliza As String
    Dim strPrm As String
    Dim bolExisteRegistro As Boolean
    Dim frmImpCatalogo As New frmCnt_ImpReportes
    Dim claRegSeg As New claseRegistraSeguridad
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strPeriodo As String
    Dim strVacio As String = ""
    Dim datFecha1 As Date
    Dim datFecha2 As Date
    Dim strFilFecha As String
    Dim strFechaIni As String
    Dim strFechaFin As String
    Dim strFecha1 As String
    Dim strFecha2 As String
    ''' <summary>
    ''' Stays True while Load sets up filters and the grid, so date-picker ValueChanged events do
    ''' not refilter a grid that is still being built.
    ''' </summary>
    Dim bLoad As Boolean = True
    ''' <summary>
    ''' The period index accepted at load; an unauthorised period choice restores it.
    ''' </summary>
    Dim intMes As Integer

    Private Sub frmCnt_ManCancPol_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        Me.PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClavePol = ""
        bLoad = True
        ' Setting cmbPer.SelectedIndex here raises cmbPer_SelectedIndexChanged when the index
        ' actually changes, and that handler queries the grid and sets the date pickers.
        Call Inicializar_filtros()
        Call Exhibe_grid()
        bLoad = False
        Call Tool_tips()
        dtpFecImp.Text = Today.ToShortDateString
        modStrSort = ""
        lblNomMes.Text = modNomMes
        ' Must run before the audit check below, because it fills modVecAud.
        Call Leer_Parametros()
        ' Each character of modVecAud flags one month; with modMesOpe "04", the 4th character set
        ' to "1" means the month is audited and the form closes.
        If Mid(modVecAud, CInt(Val(modMesOpe)), 1) = "1" Then
            MessageBox.Show("Este mes ya fué auditado " & Chr(13) & "No se permite cancelar pólizas. ", "Cancelación de póliza no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close() : Exit Sub
        End If
        ' The 36th option flag decides whether the user can see and change the period frame.
        If Mid(modOpciones, 36, 1) = "1" Then
            fraPeriodo.Visible = True
        Else
            fraPeriodo.Visible = False
        End If
        ' Recorded after the initial period is set, so later rejected choices fall back to it.
        intMes = cmbPer.SelectedIndex
        txtNombre.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Button 2 cancels the selected póliza and button 4 prints it; other buttons do nothing
        ' here.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                ' The origin check runs only when modStaMod is 1 and the 9th flag of modVecCnt is
                ' not "1"; otherwise any póliza may be cancelled here.
                If modStaMod = 1 AndAlso Mid(modVecCnt, 9, 1) <> "1" Then
                    Call Leer_ModErp()
                    ' On a read failure the selection key is cleared and nothing is cancelled.
                    If bolError Then modClavePol = "" : Exit Sub
                    ' A póliza generated by another module has to be cancelled there; an empty or
                    ' unlisted modErp falls through to cancellation.
                    Select Case modErp
                        Case "COM"
                            MessageBox.Show("Esta poliza fué creada desde Compras." & Chr(13) _
                            & "Debe cancelar el documento en compras.", "Cancelación no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            modClavePol = "" : Exit Sub
                        Case "FAC"
                            MessageBox.Show("Esta poliza fué creada desde Facturación." & Chr(13) _
                            & "Debe cancelar el documento en Facturación.", "Cancelación no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            modClavePol = "" : Exit Sub
                        Case "CXP"
                            MessageBox.Show("Esta poliza fué creada desde Cuentas por Pagar." & Chr(13) _
                            & "Debe cancelar el documento en Cuentas por Pagar.", "Cancelación no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            modClavePol = "" : Exit Sub
                        Case "CXC"
                            MessageBox.Show("Esta poliza fué creada desde Cuentas por Cobrar." & Chr(13) _
                            & "Debe cancelar el documento en Cuentas por Cobrar.", "Cancelación no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            modClavePol = "" : Exit Sub
                        Case "CHP"
                            MessageBox.Show("Esta poliza fué creada desde Cheques Póliza." & Chr(13) _
                            & "Debe cancelar el documento en Cheques Póliza.", "Cancelación no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            modClavePol = "" : Exit Sub
                            'control de servicios
                        Case "POL"
                            MessageBox.Show("Esta poliza fué creada desde Control de Servicios." & Chr(13) _
                            & "Debe cancelar el documento en Facturación.", "Cancelación no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            modClavePol = "" : Exit Sub
                        Case "NOM"
                            MessageBox.Show("Esta poliza fué creada desde Nómina." & Chr(13) _
                            & "Debe borrar el documento en Nómina.", "Proceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            modClavePol = "" : Exit Sub
                        Case "INV"
                            MessageBox.Show("Esta poliza fué creada desde Inventarios." & Chr(13) _
                            & "Debe borrar el documento en Inventarios.", "Proceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            modClavePol = "" : Exit Sub
                    End Select
                End If
                Call Proceso_cancelar()
                ' Resets the filters and reloads from the database so the grid shows the updated
                ' rows.
                Call Inicializar_filtros()
                Call Exhibe_grid()
            Case 4
                Cursor.Current = Cursors.WaitCursor
                ' Printing requires a current movement row in the detail grid.
                If grdCdx.CurrentRowIndex <> -1 Then
                    Try
                        modRep = 6
                        modFecImp = dtpFecImp.Value.ToShortDateString
                        ' modFecSta is a blank when the chosen print date is today, and "f" for
                        ' any other date.
                        If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                            modFecSta = " "
                        Else
                            modFecSta = "f"
                        End If
                        ' The report form reads the póliza's lines through modDataView.
                        modDataView = davCdx
                        frmImpCatalogo.ShowDialog()
                        'guarda seguridad
                        strTipo = "R" : strActividad = "Reporte: Póliza " & Me.strClave & ", " & modFechaPol : Call Registra_seguridad()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Else
                    MessageBox.Show("Debe seleccionar la póliza para imprimir ", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                Cursor.Current = Cursors.Default
        End Select
    End Sub


    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Call Procesa_grid()
    End Sub

    ''' <summary>
    ''' Clicking, double-clicking or moving the current cell loads that póliza's key fields and then
    ''' its movement lines.
    ''' </summary>
    Private Sub grdPol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdPol.DoubleClick, grdPol.CurrentCellChanged, grdPol.Click
        If grdPol.CurrentRowIndex <> -1 Then
            grdPol.Select(grdPol.CurrentRowIndex)
            Call Asigna_campos()
            Call Exhibe_cdx()
        End If
    End Sub

    Private Sub grdCdx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCdx.CurrentCellChanged, grdCdx.DoubleClick, grdCdx.Click
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Applies the current filters to davPol, shows the matching count, and highlights the first
    ''' match.
    ''' </summary>
    Private Sub Procesa_grid()
        Call Ejecuta_Proceso()
        ' Bound anew: Mono's DataGrid keeps the rows it had before the filter otherwise.
        grdPol.DataSource = Nothing : grdPol.DataSource = davPol
        lblReg.Text = davPol.Count.ToString
        If davPol.Count > 0 Then
            grdPol.Select(0)
        End If
    End Sub

    Private Sub Ejecuta_Proceso()
        ' Prefix match on the póliza number: typing "A%B" becomes the filter text "A[%]B*", so the
        ' inner % is treated as text.
        strFilNombre = "(aPol LIKE " & PreparaStr(EscapaLike(txtNombre.Text) + "*") & ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' The date bounds are compared as short-date strings quoted by PreparaStr, inside the
        ' DataView filter expression.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        strFiltro = strFilFecha
        ' The number filter is added only when the text box is not empty; the date range always
        ' applies.
        If txtNombre.Text <> "" Then
            strFiltro = strFiltro & " AND " & strFilNombre
        End If
        davPol.RowFilter = strFiltro
        ' Shared so that other code can reuse the same filter expression.
        modStrFiltro = strFiltro
    End Sub
    Private Sub Inactivar_campos()
        grdPol.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' The grid is bound to davPol, so the grid's current row index is used as an index into
        ' the filtered and sorted view.
        strClave = davPol.Item(grdPol.CurrentRowIndex)("aCve").ToString.Trim
        strPoliza = davPol.Item(grdPol.CurrentRowIndex)("aPol").ToString.Trim
        modFechaPol = CType(davPol.Item(grdPol.CurrentRowIndex)("aFec"), String)
        modClavePol = strClave
    End Sub

    Private Sub Proceso_cancelar()
        ' No is the default button, so pressing Enter does not cancel.
        Respuesta = MessageBox.Show("Desea cancelar la póliza " & Chr(13) & strPoliza & " del " & modFechaPol & "?", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            Try
                ' PreparaStr turns a blank value into NULL, so this clears the header's Uuid. A
                ' failure stops the chain before any line is touched.
                strPol = "UPDATE CntPol SET CntPol_Uuid = " & PreparaStr("") & " WHERE CntPol_Clave = " & PreparaStr(strClave)
                dapPol.DeleteCommand = New SqlClient.SqlCommand(strPol, cnnBDCnt)
                strDatos = strPol
                Call Actualiza_datos()
                If bolError Then Exit Sub
                dapPol.Dispose()
                ' Clears the Uuid of every line that shares the póliza key.
                strPol = "UPDATE CntCdx SET CntCdx_Uuid = " & PreparaStr("") & " WHERE CntCdx_Clave = " & PreparaStr(strClave)
                dapPol.DeleteCommand = New SqlClient.SqlCommand(strPol, cnnBDCnt)
                strDatos = strPol
                Call Actualiza_datos()
                If bolError Then Exit Sub
                dapPol.Dispose()
                'guarda seguridad
                strTipo = "B" : strActividad = "Cancelación: Póliza " & Me.strClave & ", " & modFechaPol : Call Registra_seguridad()
                Beep()
                'controla polizas con movimientos de cheques
                Call Borrar_Cdx()
                If bolError Then Exit Sub
                ' Pólizas numbered with a "CH" prefix also have their cheque record in ChpChe
                ' blanked and zeroed under the same key.
                If Mid(strPoliza, 1, 2) = "CH" Then
                    Call Borrar_cheque()
                End If

            Catch Exc As Exception
                MessageBox.Show(Exc.Message.ToString)
            Finally
                dapPol.Dispose()
            End Try
        End If
    End Sub

    Private Sub Borrar_Cdx()
        Try
            ' PreparaStr(0) receives the number as the string "0", so the amounts are written as
            ' '0'.
            strCdx = "UPDATE CntCdx SET CntCdx_Nom = " & PreparaStr("C A N C E L A D O") & " ,CntCdx_Des = " & PreparaStr("C A N C E L A D O") & " ,CntCdx_Deb = " & PreparaStr(0) & " ,CntCdx_Hab = " & PreparaStr(0) & " WHERE CntCdx_Clave = " & PreparaStr(strClave)
            dapCdx.DeleteCommand = New SqlClient.SqlCommand(strCdx, cnnBDCnt)
            strDatos = strCdx
            Call Actualiza_datos()
            dapCdx.Dispose()
            Beep()
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString)
        Finally
            dapCdx.Dispose()
        End Try
    End Sub

    Private Sub Borrar_cheque()
        Try
            strPol = "UPDATE ChpChe SET ChpChe_Nombre = " & PreparaStr("C A N C E L A D O") & " ,ChpChe_Concepto = " & PreparaStr("C A N C E L A D O") & " ,ChpChe_Imp = " & PreparaStr("0") & " WHERE ChpChe_Clave = " & PreparaStr(strClave)
            dapPol.UpdateCommand = New SqlClient.SqlCommand(strPol, cnnBDCnt)
            strDatos = strPol
            Call Actualiza_datos()
            Beep()
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString)
        Finally
            dapPol.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the SQL held in strDatos on a freshly opened connection. bolError is reset at the
    ''' start, so after the call it reflects only this statement.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolError = False
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch Exc As Exception
            bolError = True
            ' Sets bolError and shows the error instead of rethrowing it; callers must check
            ' bolError to stop their chain.
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cmdDatos IsNot Nothing Then cmdDatos.Dispose()
            cnnBDCnt.Close() : cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub Tool_tips()
        Me.ToolTip1.SetToolTip(grdPol, "Click en registro para exhibir movimientos" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            ' Pads the month to two digits, so "3" becomes "03".
            modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
            ' When the 20th flag of modVecCnt is "1", all pólizas are loaded and the month is
            ' applied as a RowFilter; otherwise the query itself is restricted to that month.
            If Mid(modVecCnt, 20, 1) = "1" Then
                strPol = "SELECT * FROM vwPol  ORDER BY aFec, aPol"
            ElseIf Mid(modVecCnt, 20, 1) = "1" Then
                strPol = "SELECT * FROM vwPol  ORDER BY aFec, aPol"
            Else
                strPol = "SELECT * FROM vwPol WHERE aMes = " & PreparaStr(strPeriodo) & " ORDER BY aFec, aPol"
            End If
            dapPol.SelectCommand = New SqlClient.SqlCommand(strPol, cnnBDCnt)
            dasPol = New DataSet
            dapPol.Fill(dasPol, "grdPol")
            datPol = dasPol.Tables("grdPol")
            If Not dasPol Is Nothing Then
                davPol = New DataView
                davPol = dasPol.Tables("grdPol").DefaultView
                grdPol.DataSource = davPol
                If davPol.Count > 0 Then
                    If Mid(modVecCnt, 20, 1) = "1" Then
                        ' The month filter is applied only when rows exist; the date and number
                        ' filters from Ejecuta_Proceso replace it later.
                        davPol.RowFilter = "(aMes = " & PreparaStr(strPeriodo) & ")"
                    End If
                    grdPol.Select(0)
                    Call Asigna_campos()
                Else
                    ' With no rows the selection is cleared, and the póliza date defaults to today
                    ' for messages and logs.
                    strClave = ""
                    strPoliza = ""
                    modFechaPol = Today.Date.ToShortDateString
                    modNomTipPolPro = ""
                    modClavePol = ""
                End If
                ' Runs even with an empty result, so the detail grid is reloaded for the current
                ' (possibly blank) key.
                Call Exhibe_cdx()
            End If
        Catch Exc As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPol.Dispose()
            dasPol.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        lblReg.Text = davPol.Count.ToString
    End Sub

    ''' <summary>
    ''' Loads the movement lines for strClave into davCdx, which the print action hands to the
    ''' report form, and shows their count.
    ''' </summary>
    Private Sub Exhibe_cdx()
        Me.grdCdx.CaptionText = "Movimientos de la póliza  " & strPoliza
        Try
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()
            strCdx = "SELECT * FROM vwPolCdx WHERE aCve = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCntCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "grdCdx")
            datCdx = dasCdx.Tables("grdCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("grdCdx").DefaultView
                grdCdx.DataSource = davCdx
                If davCdx.Count > 0 Then
                    grdCdx.Select(0)
                End If
            End If
        Catch Exc As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End Try
        lblReg2.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Shows the confirmation (1) or the related-record warning (2) chosen by intMensaje; the
    ''' Yes/No answer is left in Respuesta.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea cancelar la póliza?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    ''' <summary>
    ''' Clearing the text fires TextChanged, which refilters the grid; the period index is the
    ''' operating month, so "03" selects index 3.
    ''' </summary>
    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
        cmbPer.SelectedIndex = CInt(Val(modMesOpe))
    End Sub

    ''' <summary>
    ''' Quotes a value for SQL text: blank or whitespace becomes NULL, single quotes are doubled,
    ''' and the result is trimmed and wrapped, so "O'Neil " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    Private Function EscapaLike(ByVal strValor As String) As String
        ' Corchetes, y comodines que no estén al inicio o al final, se toman como texto: en medio harían inválido el filtro.
        Return System.Text.RegularExpressions.Regex.Replace(strValor, "[\[\]]|(?<!^)[*%](?!$)", "[$0]")
    End Function

    ''' <summary>
    ''' Finds which module created the selected póliza by reading the 6th column (ordinal 5) of its
    ''' CntPol row into modErp.
    ''' </summary>
    Private Sub Leer_ModErp()
        modErp = ""
        bolError = False
        Try
            cnnBDCntPol.ConnectionString = modstrcnnBDCnt
            cnnBDCntPol.Open()
            strPol = "SELECT * FROM CntPol WHERE CntPol_Clave = @Clave"
            cmdPol = New SqlClient.SqlCommand(strPol, cnnBDCntPol)
            ' Uses a parameter for the key; a Nothing key is sent as an empty string.
            cmdPol.Parameters.AddWithValue("@Clave", If(strClave, ""))
            dapPol.SelectCommand = New SqlClient.SqlCommand(strPol, cnnBDCntPol)
            dapPol.SelectCommand.Parameters.AddWithValue("@Clave", If(strClave, ""))
            darPol = cmdPol.ExecuteReader()
            If darPol.HasRows Then
                If darPol.Read Then
                    Try
                        ' A non-string value there, such as NULL, makes GetString throw; it is
                        ' caught and treated as no origin, so cancellation is allowed.
                        modErp = darPol.GetString(5)
                    Catch Exc As Exception
                        modErp = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            ' Only a connection or query failure sets bolError, and that blocks the cancellation.
            bolError = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdPol IsNot Nothing Then cmdPol.Dispose()
            dapPol.Dispose()
            If Not darPol Is Nothing Then darPol.Close()
            cnnBDCntPol.Close()
            cnnBDCntPol.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the audit vector (the 3rd column of parameter row "0001") into modVecAud;
    ''' bolExisteRegistro becomes True only when that read succeeds.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr("0001")
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows Then
                If darCnt.Read Then
                    Try
                        modVecAud = darCnt.GetString(2)
                        bolExisteRegistro = True
                    Catch Exc As Exception
                        MessageBox.Show(Exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cmdCnt IsNot Nothing Then cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub cmbPer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPer.SelectedIndexChanged
        ' Pads the selected index to two digits, so index 5 becomes "05"; index 0 ("00") means the
        ' whole year.
        strPeriodo = StrDup(2 - Len(cmbPer.SelectedIndex.ToString.Trim), "0") & cmbPer.SelectedIndex.ToString.Trim
        'controla que no dejen en anual de tal manera que cancelen pólizas de meses auditados
        If strPeriodo = "00" Then
            MessageBox.Show("Opción no autorizada " & Chr(13) & "por meses auditados ", "Cancelación de pólizas no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Restoring intMes raises this handler again, which validates and loads that period.
            cmbPer.SelectedIndex = intMes
            Exit Sub
        End If
        If Mid(modVecAud, CInt(Val(strPeriodo)), 1) = "1" Then
            MessageBox.Show("Este mes ya fué auditado " & Chr(13) & "No se permite cancelar pólizas. ", "Cancelación de pólizas no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbPer.SelectedIndex = intMes
            Exit Sub
        End If
        ' Queries the grid before setting the dates, because resetting the pickers refilters the
        ' grid once loading is done.
        Call Exhibe_grid()
        Call Inicializar_Fechas()
    End Sub
    ''' <summary>
    ''' Restricts both date pickers to the chosen period and selects the whole range: period "02" in
    ''' 2024 gives 2024-02-01 to 2024-02-29, and "00" gives the whole year.
    ''' </summary>
    Private Sub Inicializar_Fechas()
        Call Calcular_UltDia()
        Select Case strPeriodo
            Case "00"
                datFecha1 = DateSerial(CType(modAno, Integer), 1, 1)
                datFecha2 = DateSerial(CType(modAno, Integer), 12, 31)
            Case Else
                datFecha1 = DateSerial(CType(modAno, Integer), CType(strPeriodo, Integer), 1)
                datFecha2 = DateSerial(CType(modAno, Integer), CType(strPeriodo, Integer), CType(modDia, Integer))
        End Select
        ' Widens the limits before narrowing them. Moving from period 01 to 05 would otherwise set
        ' MinDate to May 1 while MaxDate is still Jan 31, which DateTimePicker rejects.
        dtpFechaIni.MinDate = DateSerial(1900, 1, 1)
        dtpFechaIni.MaxDate = DateSerial(2999, 12, 31)
        dtpFechaFin.MinDate = DateSerial(1900, 1, 1)
        dtpFechaFin.MaxDate = DateSerial(2999, 12, 31)
        dtpFechaIni.MinDate = datFecha1
        dtpFechaIni.MaxDate = datFecha2
        dtpFechaFin.MinDate = datFecha1
        dtpFechaFin.MaxDate = datFecha2
        ' Setting the values raises ValueChanged, which refilters the grid once bLoad is False.
        dtpFechaIni.Value = datFecha1
        dtpFechaFin.Value = datFecha2
    End Sub
    ''' <summary>
    ''' Stores the last day of the period in modDia; period 0 gets 31 for the annual range ending
    ''' Dec 31.
    ''' </summary>
    Private Sub Calcular_UltDia()
        Select Case Val(strPeriodo)
            Case 0, 1, 3, 5, 7, 8, 10, 12
                modDia = "31"
            Case 4, 6, 9, 11
                modDia = "30"
            Case 2
                ' Leap years are counted from 1900: modAno "2024" gives 124 Mod 4 = 0, so 29;
                ' "2023" gives 123 Mod 4 = 3, so 28.
                If (Val(modAno) - 1900) Mod 4 = 0 Then
                    modDia = "29"
                Else
                    modDia = "28"
                End If
        End Select
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        ' After refiltering, the first match's key is loaded and its lines are shown, because
        ' Select only highlights the row and does not raise the grid's click handlers.
        If bLoad = False Then
            Call Procesa_grid()
            If davPol.Count > 0 Then
                grdPol.Select(0)
                Call Asigna_campos()
                Call Exhibe_cdx()
            End If
        End If
    End Sub
    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        ' Same refresh as the start-date handler, so either bound of the range updates the header
        ' row and its lines.
        If bLoad = False Then
            Call Procesa_grid()
            If davPol.Count > 0 Then
                grdPol.Select(0)
                Call Asigna_campos()
                Call Exhibe_cdx()
            End If
        End If
    End Sub
End Class
End Namespace
