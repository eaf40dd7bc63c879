' Shows, for an account picked from the catalogue, the rows returned by balance stored procedures
' with the amount columns aIni, aDeb, aHab and aFin, and lets the user total, filter, print them
' or switch the fiscal year. The catalogue is loaded into davCta and bound to grdCta. Picking a
' row sets strCtaContab through Asigna_campos, Exhibe_RelAux chooses a procedure by the code's
' length, Exhibe_Grid fills davCdx for grdCdx, and Calcula_total sums it. Every query reads the
' year, database name and connection string from shared module variables, which the form saves on
' load and restores when closed. bLoad must stay True while the year combo is filled and
' positioned, so its change handler does not switch databases early.
Imports System.Data.SqlClient

Namespace TeldeLio
Public Class frmCnt_RelAuxUno
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCntCta As New SqlConnection
    Dim cnnBDCntCdx As New SqlConnection
    Dim cnnBDCntNomCta As New SqlConnection
    Dim dapCuenta As New SqlDataAdapter
    Dim cmdCuenta As New SqlCommand
    Dim darCuenta As SqlDataReader
    Dim strCuenta As String
    Dim cmdNomCta As New SqlCommand
    Dim strNomCta As String
    Dim dapCta As New SqlDataAdapter
    Dim dasCta As New DataSet
    Dim cmdCta As New SqlCommand
    Dim strCta As String
    ''' <summary>
    ''' View over the account catalogue and DataSource of grdCta, so a grid row index is also a
    ''' position in this view; Procesa_grid sets its RowFilter.
    ''' </summary>
    Dim davCta As New DataView
    Dim datCta As New DataTable
    Dim darCta As SqlDataReader
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlCommand
    ''' <summary>
    ''' Text of the EXEC statement that Exhibe_Grid runs; Exhibe_RelAux or Inicializar_Pantalla sets
    ''' it before each call.
    ''' </summary>
    Dim strCdx As String
    ''' <summary>
    ''' View over the last procedure result: bound to grdCdx, summed by Calcula_total, filtered by
    ''' chkZero and handed to the report as modDataView. Exhibe_Grid replaces it with a new view on
    ''' every load.
    ''' </summary>
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    Dim darCdx As SqlDataReader
    Dim frmImpReporte As New frmCnt_ImpReportes
    Dim bolExisteCnt As Boolean
    Dim MsgErr(10) As String
    Dim strClave As String
    ''' <summary>
    ''' Trimmed code of the account selected in grdCta, set by Asigna_campos; Leer_modNomCtaContab
    ''' also overwrites it with prefixes of modCtaContab.
    ''' </summary>
    Dim strCtaContab As String
    Dim strCtaContabAnt As String
    Dim strDesc As String
    Dim strTip As String
    Dim strNat As String
    Dim strCtaM123 As String ' Variable para construir la cadena
    Dim intI As Integer
    Dim intReg As Integer
    Dim decIni As Decimal
    Dim decDeb As Decimal
    Dim decHab As Decimal
    Dim decFin As Decimal
    Dim strFiltro As String
    Dim strFilZro As String
    Dim strAnoAnt As String
    Dim strCnnBDCntAnt As String
    Dim strBDCntAnt As String
    Dim strFilCta As String ' Filtro de cuenta
    Dim intAno As Integer ' Año
    Dim claRegSeg As New TeldeLio.claseRegistraSeguridad
    ''' <summary>
    ''' While True, the cmbAno, chkZero and context-menu handlers return at once; Load sets it to
    ''' False before the catalogue is first loaded.
    ''' </summary>
    Dim bLoad As Boolean = True

    Private Sub frmCnt_RelAuxUno_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveCnt = ""
        strCuenta = ""
        'Dimenciona vector de mensajes de error
        Msg_Error()
        'Coloca mensajes de help
        Tool_tips()
        bLoad = True ' Marca el inicio de la carga del formulario
        Carga_anos()
        ' Carga_anos adds 2000 to 2099 in order, so the index is the year minus 2000: modAno 2015
        ' selects index 15. bLoad is still True, so this selection does not trigger a database
        ' switch.
        cmbAno.SelectedIndex = Val(modAno - 2000)
        txtCta.Text = ""
        Inicializar_Pantalla()
        bLoad = False            ' Marca el fin de la carga del formulario
        ' Loads the catalogue, then Procesa_grid applies the empty txtCta filter, which shows all
        ' accounts, and displays the relation for the first row.
        Exhibe_grdCta()
        Procesa_grid()
        If grdCta.DataSource.Count > 0 Then
            grdCta.Select(grdCta.CurrentRowIndex)
            Exhibe_RelAux()
        End If
        lblNomMes.Text = modNomMes

        'Guarda el año original.
        strAnoAnt = modAno
        ' Saved so the Closed handler can put them back, because a year change in this form
        ' rewrites these shared values for every other form.
        strBDCntAnt = modstrBDCnt
        strCnnBDCntAnt = modstrcnnBDCnt

        ErrorProv.SetError(cmbAno, "")

        lblAno.Text = modAno

        txtCta.Enabled = False
        grdCta.Focus()
    End Sub

    Private Sub frmCnt_RelAuxUno_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        'Restaura el año original
        modAno = strAnoAnt
        ' Restoring the database name and connection string along with the year makes later
        ' queries elsewhere use the database that was active before cmbAno changed it here.
        modstrBDCnt = strBDCntAnt
        modstrcnnBDCnt = strCnnBDCntAnt
        Me.Close()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Buttons are identified by their position in tbaPrincipal: index 2 reloads the screen,
        ' index 4 prints, and any other index does nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                ' Inicializar
                Cursor.Current = Cursors.WaitCursor
                txtCta.Text = ""
                Inicializar_Pantalla()
                Exhibe_grdCta()
                If grdCta.DataSource.Count > 0 Then
                    grdCta.Select(grdCta.CurrentRowIndex)
                    Exhibe_RelAux()
                End If
                Cursor.Current = Cursors.Default
                grdCta.Focus()
            Case 4
                ' Imprimir
                Cursor.Current = Cursors.WaitCursor
                Try
                    Cursor.Current = Cursors.WaitCursor
                    ' The report form takes its input from module variables, so all of them are
                    ' set before ShowDialog.
                    mTipRep = 1     ' Será reporte
                    modRep = 11
                    modCtaContab = strCtaContab.Trim    ' Pasa valor de la cuenta contable
                    ' Also overwrites strCtaContab; the next Exhibe_RelAux reads it again from the
                    ' grid through Asigna_campos.
                    Leer_modNomCtaContab()  ' Carga la descripción de cuenta contable
                    modFecImp = dtpFecImp.Value.ToShortDateString
                    ' A print date equal to today leaves modFecSta as a single space; any other
                    ' date sets it to "f".
                    If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                        modFecSta = " "
                    Else
                        modFecSta = "f"
                    End If
                    ' Pasará DataView, para imprimir
                    modDataView = davCdx
                    ' davCdx goes to the report with its current RowFilter, so rows hidden by
                    ' chkZero stay out of the printout.
                    frmImpReporte.ShowDialog()
                    ' strTipo "R" and an activity text naming the account and its description are
                    ' set just before Registra_seguridad is called.
                    strTipo = "R"
                    strActividad = "Reporte: Relación de auxiliares. " & modCtaContab & ", " & modNomCtaContab
                    Registra_seguridad()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
                grdCta.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Bound to click, double-click and current-cell change, so moving through grdCta with the
    ''' keyboard also reloads grdCdx for the row under the cursor.
    ''' </summary>
    Private Sub grdCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCta.Click, grdCta.CurrentCellChanged, grdCta.DoubleClick
        If grdCta.DataSource.Count > 0 Then
            grdCta.Select(grdCta.CurrentRowIndex)
            Cursor.Current = Cursors.WaitCursor
            Exhibe_RelAux()
            Cursor.Current = Cursors.Default
            grdCta.Focus()
        End If
    End Sub

    Private Sub chkZero_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkZero.CheckedChanged
        If bLoad Then Exit Sub
        strFiltro = ""
        ' PreparaStr(0) yields '0', so the filter reads (aIni <> '0' OR aDeb <> '0' OR aHab <> '0'
        ' OR aFin <> '0') and keeps a row when any of the four amounts is not zero.
        strFilZro = "(aIni <> " & _
                    PreparaStr(0) & _
                    " OR aDeb <> " & _
                    PreparaStr(0) & _
                    " OR aHab <> " & _
                    PreparaStr(0) & _
                    " OR aFin <> " & _
                    PreparaStr(0) & ")"
        If chkZero.Checked Then
            strFiltro = strFilZro
        Else
            strFiltro = ""
        End If
        ' Pasa filtro a vista
        davCdx.RowFilter = strFiltro
        ' The filter lives only on the current davCdx; Exhibe_Grid builds a fresh view for the
        ' next account, and that view starts without it.
        lblReg.Text = davCdx.Count.ToString()
    End Sub

    ''' <summary>
    ''' Keeps the whole current row highlighted as the user moves through grdCdx; nothing is
    ''' reloaded.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.CurrentCellChanged, grdCdx.Click
        If grdCdx.DataSource.Count > 0 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub


    Private Sub Exhibe_RelAux()
        Asigna_campos() ' Asigna valores de las cuales se obtiene la relación de auxiliares

        ' En la cadena
        ' parte 12 se busca el mes
        ' parte 11 se busca el mes anterior
        grdCdx.CaptionText = "RELACION  DE  AUXILIARES  DE  LA  CUENTA   " & strCtaContab
        ' The trimmed code length picks the level: 4 characters use sp_BalCom1, 9 use sp_BalCom2,
        ' 14 use sp_BalCom3. January ("01") calls the variant ending in e with only the account.
        ' Other months also pass the month and the month minus 1, so month "05" with account 1101
        ' passes "05", 4 and "1101".
        Select Case Len(strCtaContab.Trim)
            Case 4
                If modMesOpe = "01" Then
                    strCdx = "EXEC sp_BalCom1e " & PreparaStr(strCtaContab)
                Else
                    strCdx = "EXEC sp_BalCom1 " & PreparaStr(modMesOpe) & _
                                           "," & PreparaStr(modMesOpe - 1) & _
                                           "," & PreparaStr(strCtaContab)
                End If
            Case 9
                If modMesOpe = "01" Then
                    strCdx = "EXEC sp_BalCom2e " & PreparaStr(strCtaContab)
                Else
                    strCdx = "EXEC sp_BalCom2 " & PreparaStr(modMesOpe) & _
                                           "," & PreparaStr(modMesOpe - 1) & _
                                           "," & PreparaStr(strCtaContab)
                End If
            Case 14

                If modMesOpe = "01" Then
                    strCdx = "EXEC sp_BalCom3e " & PreparaStr(strCtaContab)
                Else
                    strCdx = "EXEC sp_BalCom3 " & PreparaStr(modMesOpe) & _
                                           "," & PreparaStr(modMesOpe - 1) & _
                                           "," & PreparaStr(strCtaContab)
                End If
            Case 15
            Case 16
            Case 17
            Case 18
            Case 19
        End Select
        Exhibe_Grid()
        ' The print button is enabled only while the selected account returned rows.
        If davCdx.Count > 0 Then
            tbaPrincipal.Buttons.Item(4).Enabled = True
        Else : tbaPrincipal.Buttons.Item(4).Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Sets the connection string from modstrcnnBDCnt on each call, so after a year change the
    ''' catalogue comes from the new database.
    ''' </summary>
    Private Sub Exhibe_grdCta()
        Try
            cnnBDCntCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntCta.Open()
            strCta = "SELECT * FROM vwCatCtaM12 "
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCntCta)
            dasCta = New DataSet
            dapCta.Fill(dasCta, "grdCta")
            datCta = dasCta.Tables("grdCta")

            If Not dasCta Is Nothing Then
                davCta = New DataView
                davCta = dasCta.Tables("grdCta").DefaultView

                grdCta.DataSource = davCta
                ' Selecting row 0 and calling Asigna_campos leaves strCtaContab on the first
                ' account before any relation is shown.
                If grdCta.DataSource.Count > 0 Then
                    grdCta.Select(0)
                    ' Asigna la cuenta contable seleccionada
                    Asigna_campos()
                End If
            End If
        Catch error_Renamed As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            dapCta.Dispose()
            dasCta.Dispose()
            cnnBDCntCta.Close()
            cnnBDCntCta.Dispose()
        End Try
        ' Runs after the Finally block, so a failed load still shows the count of whatever view
        ' davCta held before.
        lblreg1.Text = davCta.Count.ToString()
    End Sub

    Private Sub Exhibe_Grid()
        Try
            ' Fill appends to an existing table, so the previous account's rows are cleared first;
            ' without this they would pile up in tblGrid.
            ' Unbound while refilled: Mono's DataGrid keeps the rows of the old fill otherwise.
            grdCdx.DataSource = Nothing : dasCdx.Clear()
            ' Reads modstrcnnBDCnt on each call, so the relation follows the year selected in
            ' cmbAno.
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            ' Define el selectcommand
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCnt)
            ' Mapea el datagrid con el select comand
            dapCdx.Fill(dasCdx, "tblGrid")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblGrid").DefaultView
            grdCdx.DataSource = davCdx
        Catch e As Exception
            MessageBox.Show(e.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        ' The count and the totals from Calcula_total cover the new view, which has no filter yet.
        lblreg2.Text = davCdx.Count.ToString()
        Calcula_total()
    End Sub

    Private Sub Asigna_campos()
        ' The grid row index works as a position in davCta because davCta is grdCta's DataSource
        ' and shares its filter and sort. The value is trimmed so the length test in Exhibe_RelAux
        ' counts only code characters.
        strCtaContab = davCta.Item(grdCta.CurrentRowIndex).Item("aCta").ToString.Trim
    End Sub

    Private Sub Calcula_total()
        ' Inicializa totales
        decIni = 0
        decDeb = 0
        decHab = 0
        decFin = 0
        ' The view count is turned into text and back into the Integer intReg; with zero rows the
        ' loop is skipped and every total shows 0.00.
        intReg = davCdx.Count.ToString

        ' Acumula valores de las columnas
        For intI = 1 To intReg
            ' Setting CurrentRowIndex raises CurrentCellChanged, whose handler grdCdx_Click
            ' selects that row, so UnSelect clears it again while the loop reads the same position
            ' from davCdx.
            grdCdx.CurrentRowIndex = intI - 1
            grdCdx.UnSelect(grdCdx.CurrentRowIndex)
            decIni = decIni + davCdx.Item(grdCdx.CurrentRowIndex).Item("aIni")
            decDeb = decDeb + davCdx.Item(grdCdx.CurrentRowIndex).Item("aDeb")
            decHab = decHab + davCdx.Item(grdCdx.CurrentRowIndex).Item("aHab")
            decFin = decFin + davCdx.Item(grdCdx.CurrentRowIndex).Item("aFin")
        Next
        ' "#,##0.00" groups thousands and keeps two decimals: 1234.5 shows as 1,234.50.
        lblIni.Text = Format(decIni, "#,##0.00")
        lblDeb.Text = Format(decDeb, "#,##0.00")
        lblHab.Text = Format(decHab, "#,##0.00")
        lblFin.Text = Format(decFin, "#,##0.00")
        ' Leaves the first row current and highlighted after the summing pass.
        If grdCdx.DataSource.Count > 0 Then
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    Private Sub Leer_CtaContab()
        strDesc = ""
        Try
            bolExisteCnt = False
            ' Lee la cuenta
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & PreparaStr(strCtaContab)
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader()

            ' Si encontró algunos registros
            If darCuenta.HasRows Then
                If darCuenta.Read() Then
                    ' Si existe la cuenta contable
                    strDesc = darCuenta.GetString(1).Trim
                    bolExisteCnt = True
                End If
            End If

        Catch e As Exception
            MessageBox.Show(e.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If Not darCuenta Is Nothing Then darCuenta.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Builds the description from prefixes of modCtaContab: 4, 9, 14 and 19 characters, each sent
    ''' to its own procedure, with the names joined by a comma and two spaces. A 9-character account
    ''' gives the 4-character name, then the 9-character name. strCtaContab ends holding the longest
    ''' prefix used.
    ''' </summary>
    Private Sub Leer_modNomCtaContab()
        modNomCtaContab = ""    ' Inicializa descripción de cuenta
        ' Lee niveles
        strCtaContab = Mid(modCtaContab, 1, 4)
        strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
        Leer_NomCta()
        modNomCtaContab &= strCtaM123.Trim
        ' A deeper level is read only when the code is longer than the previous cut, so a
        ' 4-character account makes a single call.
        If Len(modCtaContab) > 4 Then
            strCtaContab = Mid(modCtaContab, 1, 9)
            strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            modNomCtaContab &= ",  " & strCtaM123.Trim
            If Len(modCtaContab) > 9 Then
                strCtaContab = Mid(modCtaContab, 1, 14)
                strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
                Leer_NomCta()
                modNomCtaContab &= ",  " & strCtaM123.Trim
                If Len(modCtaContab) > 14 Then
                    strCtaContab = Mid(modCtaContab, 1, 19)
                    strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
                    Leer_NomCta()
                    modNomCtaContab &= ",  " & strCtaM123.Trim
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes strNomCta as input and leaves the scalar result in strCtaM123 for the caller; on an
    ''' error the message is shown and strCtaM123 keeps its previous value.
    ''' </summary>
    Private Sub Leer_NomCta()
        Try
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)
            strCtaM123 = cmdNomCta.ExecuteScalar
        Catch e As Exception
            MessageBox.Show(e.Message.ToString)
        Finally
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Disables printing, rebinds grdCdx through Exhibe_Grid, and resets the print date to today.
    ''' </summary>
    Private Sub Inicializar_Pantalla()
        tbaPrincipal.Buttons.Item(4).Enabled = False
        ' PreparaStr turns each number into quoted text, giving EXEC sp_BalCom1 '12','11','0'.
        strCdx = "EXEC sp_BalCom1 " & PreparaStr(12) & "," & PreparaStr(11) & "," & PreparaStr(0)
        Exhibe_Grid()
        dtpFecImp.Value = Today.Date
        grdCta.Focus()
    End Sub

    ''' <summary>
    ''' Blank or all-space input becomes the unquoted word NULL. Otherwise single quotes are doubled
    ''' and the trimmed value is wrapped in quotes, so it's becomes 'it''s'. Numeric arguments
    ''' arrive as their text, so 0 gives '0'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If
        ' Busca comilla para sustituirla con doble comilla
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.Trim & "'"
    End Function

    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    Private Sub Tool_tips()
        Me.ToolTip1.SetToolTip(grdCdx, "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Adds the years 2000 through 2099 as text in ascending order; Load depends on the index being
    ''' the year minus 2000.
    ''' </summary>
    Private Sub Carga_anos()
        intI = 0
        For intAno = 2000 To 2099
            cmbAno.Items.Add(intAno.ToString)
            intI = intI + 1
        Next
    End Sub

    Private Sub cmbAno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAno.SelectedIndexChanged
        If bLoad = True Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        ' The current year, database name and connection string are kept so they can be put back
        ' if the database for the new year cannot be opened.
        Dim strAnoAct As String = modAno
        Dim strBDCntAct As String = modstrBDCnt
        Dim strCnnBDCntAct As String = modstrcnnBDCnt
        ' Toma el valor seleccionado
        modAno = cmbAno.SelectedItem

        ' Integra el nombre de la nueva base de datos
        modstrBDCnt = "BDCnt_" & modClaveLicencia & "_" & modAno
        ' Inicializamos el string de conexión co la nueva base de datos
        modstrcnnBDCnt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCnt & ";POOLING=FALSE"

        ' Verificamos si existe la base de datos seleccionada
        If PruebaConexion_BDCnt() <> "" Then
            ' A non-empty result is the connection error message, so the database built from
            ' BDCnt_, the licence key and the year could not be opened, and the shared values are
            ' rolled back.
            Beep()
            ErrorProv.SetError(cmbAno, "No existe la Base de Datos")
            ' No existe, por lo tanto no cambia
            modAno = strAnoAct
            modstrBDCnt = strBDCntAct
            modstrcnnBDCnt = strCnnBDCntAct
            cmbAno.Focus()
        Else
            ' Si existe la BD, inicializa la pantalla y procesa
            ErrorProv.SetError(cmbAno, "")
            ' Same reload sequence as Load: rebind grdCdx, reload the catalogue from the new
            ' database, reapply the txtCta filter and show the current account.
            Inicializar_Pantalla()
            Exhibe_grdCta()
            Procesa_grid()
            If grdCta.DataSource.Count > 0 Then
                grdCta.Select(grdCta.CurrentRowIndex)
                Exhibe_RelAux()
            End If
            lblAno.Text = modAno
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns "" when cnnBDCnt opens with modstrcnnBDCnt and the exception message when it fails;
    ''' Finally closes the connection in both cases. A connection that is already open counts as
    ''' success without a new test.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", _
     Optional ByVal Password As String = "", _
     Optional ByVal DataSource As String = "") _
     As String

        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                ' Conecta a la BD
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""
            Catch exc As Exception
                Return exc.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else : Return ""
        End If
    End Function

    ''' <summary>
    ''' Opens the account catalogue form modally. Afterwards a non-empty modClaveCnt, which Load
    ''' clears to "", is taken as the chosen key and used to filter grdCta.
    ''' </summary>
    Private Sub cmnuConCatCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuConCatCta.Click
        If bLoad Then Exit Sub
        Dim Forma As New frmCnt_CatCtaDesMay
        Forma.ShowDialog()
        Forma.Dispose()

        If modClaveCnt = "" Then
            txtCta.Focus()
        Else
            txtCta.Text = modClaveCnt
            Procesa_grid()
        End If
    End Sub

    Private Sub Procesa_grid()
        ' Exact match on aCta: txtCta "1101" gives (aCta = '1101'), and an empty box clears the
        ' filter so every account shows.
        strFilCta = "(aCta = " & PreparaStr(txtCta.Text.Trim) & ")"
        strFiltro = "" ' Inicializa filtro 
        If txtCta.Text.Trim <> "" Then
            strFiltro = strFilCta
        End If
        Try
            ' Carga filtro
            davCta.RowFilter = strFiltro

            ' After filtering, the row at the grid's current index, if there is one, becomes the
            ' account whose relation is shown.
            If grdCta.DataSource.Count > 0 Then
                grdCta.Select(grdCta.CurrentRowIndex)
                Exhibe_RelAux()
            End If

        Catch error_Renamed As Exception

        Finally
        End Try
    End Sub

End Class
End Namespace
