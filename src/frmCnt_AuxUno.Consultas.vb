' Loads a yearly accounting database into the movement grid (grdCdx) and the journal grid
' (grdPol). It totals debits and credits for the chosen account, finds its opening balance by
' stored procedure and derives a closing balance. It builds the account's name level by level and
' writes an AuxiliarCtas 1.3 XML file. The methods share form-level state: the connection string
' modstrcnnBDCnt, the account fields strCtaContab, strNatX, decI and decF, and the views davCdx
' and davPol. Call order matters. Calcula_total needs Asigna_CamposCuenta to have set strCtaContab
' and strNatX first. Leer_SaldoInicial and Leer_NomCta need a connection their caller has already
' opened.
Imports System.Xml
Namespace TeldeLio
Partial Public Class frmCnt_AuxUno
    Inherits System.Windows.Forms.Form

#Region " Métodos "
    ''' <summary>
    ''' Joins journal headers, movement lines, journal types and the account catalog, sorted by date
    ''' and then by aPol. aPol is the journal type concatenated with its folio. The result fills
    ''' table "grdCdx" in a new DataSet, and davCdx becomes that table's default view. aIni and aFin
    ''' come back as constant 0.00 columns.
    ''' </summary>
    Private Sub Exhibe_Cdx()
        '
        ' Procedimiento para exhibir grid
        '
        Try
            ' ** Conexión para consultar datos
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            ' The connection string is set again on every call because the Finally block disposes
            ' the connection. modstrcnnBDCnt points at the database of the year chosen in cmbAno.
            cnnBDCnt.Open()

            ' ** Carga movimientos
            strCdx = "SELECT CntPol.CntPol_Clave AS aCve, CntPol.CntPol_Fec AS aFec, " _
                    & "CntPol.CntPol_Tip + CntPol.CntPol_Fol AS aPol, CntCdx.CntCdx_Cta AS aCta, " _
                    & "CntCdx.CntCdx_Nom AS aNom, CntCdx.CntCdx_Des AS aDes, " _
                    & "0.00 AS aIni, CntCdx.CntCdx_Deb AS aDeb, CntCdx.CntCdx_Hab AS aHab, " _
                    & "0.00 AS aFin, CntCdx.CntCdx_Ref AS aRef, " _
                    & "MONTH(CntPol.CntPol_Fec) AS aMes, CntPol.CntPol_Tip AS aTip, " _
                    & "CntPol.CntPol_Mes AS aMes2, CntPol.CntPol_Fol AS aFol, " _
                    & "CntPol.CntPol_Erp AS aErp, CntPol.CntPol_BanOri AS aBanOri, " _
                    & "CntPol.CntPol_CtaBanOri AS aCtaBanOri, CntPol.CntPol_BanDes AS aBanDes, " _
                    & "CntPol.CntPol_CtaBanDes AS aCtaBanDes, CntPol.CntPol_RfcBenef AS aRfcBenef, " _
                    & "CntPol.CntPol_NomBenef AS aNomBenef, CntPol.CntPol_Uuid AS aUuid, " _
                    & "CntTipPol.CntTipPol_TipSat AS aTipSat, CntTipPol.CntTipPol_TraSat AS aTraSat, " _
                    & "CntPol.CntPol_DescPol AS aDescPol, CntCat.CntCat_Mon AS aMon " _
                    & "FROM CntPol INNER JOIN CntCdx ON CntPol.CntPol_Clave = CntCdx.CntCdx_Clave " _
                    & "INNER JOIN CntTipPol ON CntPol.CntPol_Tip = CntTipPol.CntTipPol_Clave " _
                    & "INNER JOIN CntCat ON CntCdx.CntCdx_Cta = CntCat.CntCat_Clave " _
                    & "ORDER BY aFec, aPol"
            ' mTimeOut caps how long the query may run before the adapter raises an error, which
            ' the Catch below reports.
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCnt)
            dapCdx.SelectCommand.CommandTimeout = mTimeOut
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "grdCdx")
            datCdx = dasCdx.Tables("grdCdx")
            ' This method does not assign grdCdx.DataSource, so the row count checked here is that
            ' of whatever view the grid was last bound to.
            If dasCdx IsNot Nothing Then
                davCdx = New DataView()
                davCdx = dasCdx.Tables("grdCdx").DefaultView
                ' ** Selecciona primer registro
                If grdCdx.DataSource.Count > 0 Then
                    grdCdx.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally block runs on success and on error, so the connection is closed before
            ' the toolbar and the record label are updated.
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

        ' ** Manejo de botones
        If davCdx.Count > 0 Then
            tbaPrincipal.Buttons(4).Enabled = True
        Else
            tbaPrincipal.Buttons(4).Enabled = False
        End If

        ' ** Total registros
        lblReg.Text = davCdx.Count.ToString()

    End Sub    ' Exhibe_Cdx

    ''' <summary>
    ''' Reloads grdCdx from vwDiaGrl filtered to aPol = '00000000' and binds the grid to the new
    ''' view. The cmbAno handler calls it right after switching databases.
    ''' </summary>
    Private Sub Carga_grdCdx()
        '
        ' Procedimiento para cargar grid de movimientos
        '
        Try
            ' ** Conexión para consultar datos
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()

            ' ** Carga movimientos
            strCdx = "SELECT * FROM vwDiaGrl " _
            & " WHERE aPol = " & PreparaStr("00000000")

            ' The WHERE clause arrives already quoted: PreparaStr("00000000") returns
            ' "'00000000'".
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCntCdx)
            dapCdx.SelectCommand.CommandTimeout = mTimeOut
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "grdCdx")
            datCdx = dasCdx.Tables("grdCdx")
            If dasCdx IsNot Nothing Then
                davCdx = New DataView()
                davCdx = dasCdx.Tables("grdCdx").DefaultView
                '  ** Exhibe grid
                grdCdx.DataSource = davCdx
                ' ** Selecciona primer registro
                If grdCdx.DataSource.Count > 0 Then
                    grdCdx.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End Try
        ' ** total registros
        lblReg.Text = davCdx.Count.ToString()

    End Sub    ' Carga_grdCdx

    ''' <summary>
    ''' Loads the vwPolCdx rows whose aCve equals strClave, binds grdPol to them and shows their
    ''' count in lblReg2. If strClave is blank, PreparaStr yields NULL. The clause aCve = NULL
    ''' matches no rows under standard SQL null comparison.
    ''' </summary>
    Private Sub Carga_grdPol()
        '
        Try
            ' ** Conexión para consultar datos
            cnnBDCntPol.ConnectionString = modstrcnnBDCnt
            cnnBDCntPol.Open()
            strPol = "SELECT * FROM vwPolCdx " _
            & "WHERE aCve = " & PreparaStr(strClave)
            ' No CommandTimeout is set here, so SqlCommand's default of 30 seconds applies.
            ' Exhibe_Cdx and Carga_grdCdx use mTimeOut instead.
            dapPol.SelectCommand = New SqlClient.SqlCommand(strPol, cnnBDCntPol)
            dasPol = New DataSet()
            dapPol.Fill(dasPol, "grdPol")
            datPol = dasPol.Tables("grdPol")
            If dasPol IsNot Nothing Then
                davPol = New DataView()
                davPol = dasPol.Tables("grdPol").DefaultView
                '  ** Exhibe grid
                grdPol.DataSource = davPol
                ' ** Selecciona primer registro
                If grdPol.DataSource.Count > 0 Then
                    grdPol.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPol.Dispose()
            dasPol.Dispose()
            cnnBDCntPol.Close()
            cnnBDCntPol.Dispose()
        End Try
        ' ** total registros
        lblReg2.Text = davPol.Count.ToString()
    End Sub    ' Carga_grdPol

    ''' <summary>
    ''' Copies the code and name from the davCta row at grdCta's current row. It then takes the
    ''' first four characters as the major account key. When that key is four characters long, it
    ''' reads the key's type and nature through Leer_TipNat. For example, "1105-0001" gives key
    ''' "1105".
    ''' </summary>
    Private Sub Asigna_CamposCuenta()
        '
        ' Procedimiento para asignar campos de cuenta
        '
        ' ** Asigna campos de cuenta
        If grdCta.DataSource.Count > 0 Then
            ' ** Conserva valores
            Try
                strCtaContab = davCta(grdCta.CurrentRowIndex).Item("aCta").ToString.Trim
                strDesCta = davCta(grdCta.CurrentRowIndex).Item("aNom").ToString.Trim
            Catch ex As Exception
                strCtaContab = ""
            End Try
            Try
                strCtaCntX = Mid(strCtaContab, 1, 4)

            Catch ex As Exception
                strCtaContabX = ""
            End Try
            ' Clearing both values first means a skipped or failed lookup leaves them empty.
            ' Calcula_total treats an empty nature as its Case Else branch.
            strTipX = ""
            strNatX = ""
            If Len(strCtaCntX) = 4 Then
                Leer_TipNat()
            End If
        Else
            ' ** Inicializa variables
            strCtaContab = ""
        End If

    End Sub     ' Asigna_CamposCuenta   

    ''' <summary>
    ''' Reads the catalog row whose key equals strCtaCntX through a data reader. It takes column
    ''' ordinals 2 and 3 of SELECT * as type and nature, so the result depends on the CntCat column
    ''' order. Each GetString is wrapped separately, so a DBNull or non-string value in one column
    ''' empties only that field.
    ''' </summary>
    Private Sub Leer_TipNat()
        '
        '
        Try
            ' ** Consultar datos de Naturaleza
            cnnBDCntTipNat.ConnectionString = modstrcnnBDCnt
            cnnBDCntTipNat.Open()
            strTipNat = "SELECT * FROM CntCat WHERE CntCat_Clave = " & PreparaStr(strCtaCntX)
            cmdTipNat = New SqlClient.SqlCommand(strTipNat, cnnBDCntTipNat)
            ' The adapter's command is never executed. Data is read only through cmdTipNat.
            dapTipNat.SelectCommand = New SqlClient.SqlCommand(strTipNat, cnnBDCntTipNat)
            darTipNat = cmdTipNat.ExecuteReader
            If darTipNat.HasRows Then
                ' Only the first matching row is read. Any further rows with the same key are
                ' ignored.
                If darTipNat.Read() Then
                    Try
                        strTipX = darTipNat.GetString(2).Trim
                    Catch ex As Exception
                        strTipX = ""
                    End Try
                    Try
                        strNatX = darTipNat.GetString(3).Trim
                    Catch ex As Exception
                        strNatX = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdTipNat.Dispose()
            dapTipNat.Dispose()
            ' The reader is closed before its connection. It stays Nothing if Open or
            ' ExecuteReader failed.
            If darTipNat IsNot Nothing Then
                darTipNat.Close()
            End If
            cnnBDCntTipNat.Close()
            cnnBDCntTipNat.Dispose()
        End Try

    End Sub      ' Leer_TipNat

    ''' <summary>
    ''' Builds the figures for the selected account. DataTable.Compute sums aDeb and aHab over the
    ''' datCdx rows matching strFiltro. A stored procedure chosen by account length and month
    ''' supplies the opening balance. The closing balance is then opening plus debits minus credits,
    ''' with the sign adjusted by account group before the four labels are filled.
    ''' </summary>
    Private Sub Calcula_total()
        '
        ' Procedimiento totales
        '
        decIni = 0.0

        decDeb = 0.0
        decHab = 0.0
        decFin = 0.0

        ' Both totals are reset to zero above. If either Compute throws, the Catch keeps the
        ' totals from the sums that succeeded, or zero if none did.
        If datCdx.Rows.Count > 0 Then
            Try
                decDeb = decDeb + datCdx.Compute("SUM(aDeb)", strFiltro)
                decHab = decHab + datCdx.Compute("SUM(aHab)", strFiltro)
            Catch ex As Exception
            End Try
        End If

        ' ** total registros
        lblReg.Text = davCdx.Count.ToString()

        ' ** Busca saldo inicial dependiendo de la longitud de la cuenta
        If cmbMes1.Text = "01" Then
            ' Lengths 4, 9, 14 and 19 match the four account levels that Leer_modNomCtaContab
            ' cuts. January uses the sp_SalIni0 procedures, which take only the account. Any other
            ' length runs no procedure and leaves decIni at 0.
            Select Case Len(strCtaContab)
                Case 4
                    strIni = "EXEC sp_SalIni0 " & PreparaStr(strCtaContab)
                    Leer_SaldoInicial()
                Case 9
                    strIni = "EXEC sp_SalIni0A1 " & PreparaStr(strCtaContab)
                    Leer_SaldoInicial()
                Case 14
                    strIni = "EXEC sp_SalIni0A2 " & PreparaStr(strCtaContab)
                    Leer_SaldoInicial()
                Case 19
                    strIni = "EXEC sp_SalIni0A3 " & PreparaStr(strCtaContab)
                    Leer_SaldoInicial()
            End Select
        Else
            Select Case Len(strCtaContab)
                Case 4
                    ' For later months the previous month is passed. cmbMes1.Text "05" minus 1
                    ' becomes 4 by implicit conversion, and PreparaStr turns it into '4'. So
                    ' strIni reads EXEC sp_SalIni1 '4','1105' for account "1105".
                    strIni = "EXEC sp_SalIni1 " & PreparaStr(cmbMes1.Text - 1) & "," _
                           & PreparaStr(strCtaContab)
                    Leer_SaldoInicial()
                Case 9
                    strIni = "EXEC sp_SalIni1A1 " & PreparaStr(cmbMes1.Text - 1) & "," _
                           & PreparaStr(strCtaContab)
                    Leer_SaldoInicial()
                Case 14
                    strIni = "EXEC sp_SalIni1A2 " & PreparaStr(cmbMes1.Text - 1) & "," _
                           & PreparaStr(strCtaContab)
                    Leer_SaldoInicial()
                Case 19
                    strIni = "EXEC sp_SalIni1A3 " & PreparaStr(cmbMes1.Text - 1) & "," _
                           & PreparaStr(strCtaContab)
                    Leer_SaldoInicial()
            End Select
        End If

        ' ** Calcula saldo final de la cuenta
        decFin = decIni + decDeb - decHab

        ' Val of the first digit picks the sign rule. Groups 1 and 5 keep their sign. Groups 2, 3
        ' and 4 flip both balances, so an opening of -500 shows as 500. Any other digit, including
        ' the 0 that Val returns for an empty code, falls to the nature read by Leer_TipNat.
        Select Case Val(Mid(strCtaContab, 1, 1))
            Case 1, 5
                decI = decIni
                decF = decFin
            Case 2, 3, 4
                decI = decIni * -1
                decF = decFin * -1
            Case Else
                ' ** Busca la naturaleza de la subcuenta o subsubcuenta
                Select Case strNatX
                    Case "0"
                        decFin = Math.Abs(decIni) + decDeb - decHab
                        decI = Math.Abs(decIni)
                        decF = decFin
                    Case "1"
                        ' For nature "1", credits add and debits subtract from the absolute
                        ' opening balance. Example: opening -300, debits 50 and credits 200 give
                        ' 300 + 200 - 50 = 450.
                        decFin = Math.Abs(decIni) + decHab - decDeb
                        decI = Math.Abs(decIni)
                        decF = decFin
                    Case Else
                        decI = decIni
                        decF = decFin
                End Select
        End Select

        ' ** Exhibe saldos y totales de cargo y abono
        lblIni.Text = Format(decI, "#,##0.00")
        ' "#,##0.00" groups thousands and keeps two decimals, so 1234.5 is shown as "1,234.50".
        lblDeb.Text = Format(decDeb, "#,##0.00")
        lblHab.Text = Format(decHab, "#,##0.00")
        lblFin.Text = Format(decF, "#,##0.00")

        ' ** Selecciona primer registro
        If grdCdx.DataSource.Count > 0 Then
            ' The grid is moved back to its first row after the totals are computed, whenever it
            ' has rows.
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub        ' Calcula_total

    ''' <summary>
    ''' Runs strIni on cnnBDCntSi. This method neither opens nor closes that connection, so the
    ''' caller must hold it open. If ExecuteScalar returns Nothing because there are no rows, decIni
    ''' becomes 0. A DBNull or any error sets it to 0 through the Catch and shows the message.
    ''' </summary>
    Private Sub Leer_SaldoInicial()
        Try
            cmdIni = New SqlClient.SqlCommand(strIni, cnnBDCntSi)
            decIni = cmdIni.ExecuteScalar()
        Catch ex As Exception
            decIni = 0.0
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIni.Dispose()
        End Try
    End Sub      ' Leer_SaldoInicial

    ''' <summary>
    ''' Runs strNomCta on cnnBDCntNomCta, which Leer_modNomCtaContab opens around these calls. On
    ''' failure, strCtaM123 keeps whatever the previous call stored.
    ''' </summary>
    Private Sub Leer_NomCta()
        Try
            cmdNomCta = New SqlClient.SqlCommand(strNomCta, cnnBDCntNomCta)
            strCtaM123 = cmdNomCta.ExecuteScalar()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNomCta.Dispose()
        End Try
    End Sub        ' Leer_NomCta

    ''' <summary>
    ''' Builds modNomCtaContab from the names of each level of modCtaContab, cutting the code at 4,
    ''' 9, 14 and 19 characters. For example, "1105-0001" produces the major name and then the sub
    ''' name, joined by a comma and two spaces. strCtaContab is left holding the last prefix used.
    ''' There is no Try here, so an error from Open reaches the caller.
    ''' </summary>
    Private Sub Leer_modNomCtaContab()
        '
        '
        ' ** Carga nombre de la cuenta
        cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
        cnnBDCntNomCta.Open()

        ' ** Carga nombre de la cuenta
        modNomCtaContab = ""
        ' ** Mayor
        strCtaContab = Mid(modCtaContab, 1, 4)
        strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
        Leer_NomCta()
        modNomCtaContab += Trim(strCtaM123)
        '
        If Len(modCtaContab) > 4 Then
            ' ** SubCta
            strCtaContab = Mid(modCtaContab, 1, 9)
            strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            modNomCtaContab += ",  " & Trim(strCtaM123)
            '
            If Len(modCtaContab) > 9 Then
                ' ** SubSubCta
                strCtaContab = Mid(modCtaContab, 1, 14)
                strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
                Leer_NomCta()
                modNomCtaContab += ",  " & Trim(strCtaM123)
                '
                If Len(modCtaContab) > 14 Then
                    ' ** SubSubSubCta
                    strCtaContab = Mid(modCtaContab, 1, 19)
                    strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
                    Leer_NomCta()
                    modNomCtaContab += ",  " & Trim(strCtaM123)
                End If
            End If
        End If
        cnnBDCntNomCta.Close()
        cnnBDCntNomCta.Dispose()
    End Sub   ' Leer_modNomCtaContab

    ''' <summary>
    ''' Returns the filter controls to their starting state. Both combos go to their first entry,
    ''' both months to modMesOpe and the print date to today. The account fields and balance labels
    ''' are cleared, the fifth toolbar button is disabled and chkRef is unchecked.
    ''' </summary>
    Private Sub Inicializar_filtros()
        '
        ' Procedimiento para inicializar filtros
        '
        ' ** Inicializar controles
        cmbTipAux.SelectedIndex = 0
        cmbTipSol.SelectedIndex = 0
        strCtaContab = ""               ' *Ok*
        lblIni.Text = ""                ' *Ok*
        lblDeb.Text = ""                ' *Ok*
        lblHab.Text = ""                ' *Ok*
        lblFin.Text = ""                ' *Ok*
        txtCta.Text = ""                ' *Ok*
        txtNombre.Text = ""             ' *Ok*
        '
        cmbMes1.Text = modMesOpe
        cmbMes2.Text = modMesOpe

        dtpFecImp.Value = Today.Date

        ' ** Manejo botones y menús
        tbaPrincipal.Buttons(4).Enabled = False   ' *Ok*

        ' ** Manejo de ctl's check
        chkRef.Checked = False

    End Sub    ' Inicializar_filtros

    ''' <summary>
    ''' Turns a value into a SQL literal. Blank or whitespace-only input becomes the unquoted word
    ''' NULL. Otherwise single quotes are doubled and the trimmed text is wrapped in quotes, so "A'B
    ''' " becomes 'A''B'. Passing Nothing makes strValor.Trim throw.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        '
        '
        If strValor.Trim() = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim() & "'"

    End Function    ' PreparaStr
    
    ''' <summary>
    ''' Fills MsgErr indexes 0 to 7. The array must have at least eight slots.
    ''' </summary>
    Private Sub Msg_Error()
        '
        '
        ' ** Mensajes de error
        MsgErr(0) = "Este campo requiere información"            ' vbOk
        MsgErr(1) = "No se permite la comilla"                   ' vbOk
        MsgErr(2) = "Sólo números"                               ' vbOk
        MsgErr(3) = "Sólo letras"                                ' vbOk
        MsgErr(4) = "Seleccione una fecha"                       ' vbOk
        MsgErr(5) = "Opción inválida"                            ' vbOk
        MsgErr(6) = "No existe la clave de ciudad"               ' vbOk
        MsgErr(7) = "No existe la tabla de iva"                  ' vbOk

    End Sub  ' Msg_Error

    ''' <summary>
    ''' Chr(13) breaks the tooltip text into two lines.
    ''' </summary>
    Private Sub Tool_tips()
        '
        ' ** Tool_tips
        ToolTip1.SetToolTip(grdCdx, "Clic en registro para exhibir póliza." + Chr(13) + "DobleClic en registro para consultar pólizas.")
    End Sub   ' Tool_tips

    ''' <summary>
    ''' The bar runs from 0 to intMax in steps of 1, so intMax must be set before this call. One
    ''' PerformStep per processed item then fills it exactly.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        ' ** parämetros progressbar
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub   ' Parametros_ProgressBar

#Region " Carga_anos "
    ''' <summary>
    ''' Adds the years 2000 through 2099 as text, 100 entries in all. intI ends at 100.
    ''' </summary>
    Private Sub Carga_anos()
        '
        ' ** Carga combo anos
        '
        intI = 0
        For intAno = 2000 To 2099
            cmbAno.Items.Add(intAno.ToString)
            intI = intI + 1
        Next
    End Sub    ' *** Carga_anos
#End Region
#End Region

#Region " Eventos "
    ''' <summary>
    ''' Switches the form to the database of the chosen year, whose name is built from the licence
    ''' key and the year. While bLoad is True the handler does nothing. If the connection test
    ''' fails, the three saved values are restored and an error is shown next to the combo.
    ''' Otherwise the movement, account and journal grids are reloaded and the account labels are
    ''' refreshed in order.
    ''' </summary>
    Private Sub cmbAno_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAno.SelectedIndexChanged
        '
        ' ** Selección de combo
        '
        If bLoad = True Then
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        ' These copies allow a rollback to the previous year if the new database cannot be opened.
        Dim strAnoAct As String = modAno
        Dim strBDCntAct As String = modstrBDCnt
        Dim strCnnBDCntAct As String = modstrcnnBDCnt
        '
        modAno = cmbAno.SelectedItem
        modstrBDCnt = "BDCnt_" & modClaveLicencia & "_" & modAno
        modstrcnnBDCnt = "Data Source=" & modSvrSql _
                        & ";User ID=sa" _
                        & ";Password=" & modPswSql _
                        & ";Initial Catalog=" & modstrBDCnt _
                        & ";POOLING=FALSE"

        ' ** Prueba conectividad con la BD
        If PruebaConexion_BDCnt() <> "" Then
            Beep()
            ErrorProv.SetError(cmbAno, "No existe la Base de Datos")
            modAno = strAnoAct
            modstrBDCnt = strBDCntAct
            modstrcnnBDCnt = strCnnBDCntAct
            cmbAno.Focus()
        Else
            ErrorProv.SetError(cmbAno, "")
            ' ** Carga grid de cdx
            Carga_grdCdx()

            ' ** Exhibe grid de cuentas
            Exhibe_grdCta()

            ' ** Carga grid de polizas
            strClave = "00000000"
            Carga_grdPol()

            ' ** Selecciona primer registro
            If grdCdx.DataSource.Count > 0 Then
                grdCdx.CurrentRowIndex = 0
                grdCdx.Select(grdCdx.CurrentRowIndex)
            End If

            ' ** Busca datos de la cuenta seleccionada
            Asigna_CamposCuenta()

            grdCdx.CaptionText = "MOVIMIENTOS  DE  LA  CUENTA   " & strCtaContab

            ' ** Mensaje
            Procesa_grid()

            ' ** Exhibe polizas
            If davCdx.Count = 0 Then
                strClave = "00000000"
                strPoliza = ""
                grdPol.CaptionText = "POLIZA   " & strPoliza
                Carga_grdPol()
            End If

            ' ** Manejo de controles
            Proceso_txt()

            ' ** Exhibe año
            lblAno.Text = modAno

        End If

        Cursor.Current = Cursors.Default
    End Sub   ' cmbAno_SelectedIndexChanged

    ''' <summary>
    ''' Tests the connection only when cnnBDCnt is not already open. It opens with the current
    ''' modstrcnnBDCnt, then closes and disposes the connection in Finally. If the connection is
    ''' already open, it returns "" without testing.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        '
        ' ** Prueba conectividad con la BD <fuentes>
        '
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        End If
        Return ""
    End Function   ' PruebaConexion_BDCnt

    ''' <summary>
    ''' Writes the XML file at mPathXml, year, "\Auxiliares\" and txtXml, with extension ".xml". Any
    ''' existing file there is deleted first, ignoring errors such as the file being absent. The
    ''' root element carries the header attributes. Then there is one Cuenta element per davPol row,
    ''' each holding one DetalleAux element per davCdx row after Leer_Movs.
    ''' </summary>
    Private Sub Crear_XmlCta()
        '
        ' ** Crea documento xml
        '
        ' ** Establece la ruta donde se creará el documento xml
        Try
            Kill(mPathXml & modAno & "\Auxiliares\" & txtXml.Text.Trim & ".xml")
        Catch ex As Exception
        End Try

        ' The file is written as UTF-8 and indented four spaces per level.
        Dim xmlArc As XmlTextWriter = New XmlTextWriter(mPathXml & modAno & "\Auxiliares\" & txtXml.Text.Trim & ".xml", System.Text.Encoding.UTF8)
        Try
        xmlArc.Formatting = Formatting.Indented
        xmlArc.Indentation = 4
        xmlArc.WriteStartDocument()

        ' ** Principal
        xmlArc.WriteStartElement("AuxiliarCtas", "AuxiliarCtas", "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/AuxiliarCtas")

        ' The xsi prefix is declared on the root element so the schemaLocation attribute written
        ' next can use it.
        xmlArc.WriteAttributeString("xmlns", "xsi", Nothing, "http://www.w3.org/2001/XMLSchema-instance")
        xmlArc.WriteAttributeString("xsi", "schemaLocation", Nothing, "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/AuxiliarCtas http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/AuxiliarCtas/AuxiliarCtas_1_3.xsd")

        ' All root attributes must be written before the first child element, because an XmlWriter
        ' cannot add attributes once element content has started.
        xmlArc.WriteStartAttribute("Version")
        xmlArc.WriteValue("1.3")
        xmlArc.WriteEndAttribute()

        xmlArc.WriteStartAttribute("RFC")
        xmlArc.WriteValue(modRfc.Trim)
        xmlArc.WriteEndAttribute()

        xmlArc.WriteStartAttribute("Mes")
        xmlArc.WriteValue(cmbMes1.SelectedItem.ToString)
        xmlArc.WriteEndAttribute()

        xmlArc.WriteStartAttribute("Anio")
        xmlArc.WriteValue(cmbAno.SelectedItem.ToString)
        xmlArc.WriteEndAttribute()

        ' ** Tipo de solicitud
        xmlArc.WriteStartAttribute("TipoSolicitud")
        xmlArc.WriteValue(strTipSol)
        xmlArc.WriteEndAttribute()

        ' ** Número de Orden o Número de Tramite
        Select Case cmbTipSol.SelectedIndex
            ' Request types at indexes 0 and 1 carry NumOrden, and 2 and 3 carry NumTramite. Any
            ' other index writes neither attribute.
            Case 0, 1
                ' ** Número de Orden
                xmlArc.WriteStartAttribute("NumOrden")
                xmlArc.WriteValue(strNumOrd)
                xmlArc.WriteEndAttribute()
            Case 2, 3
                ' ** Número de Tramite
                xmlArc.WriteStartAttribute("NumTramite")
                xmlArc.WriteValue(strNumTra)
                xmlArc.WriteEndAttribute()
        End Select

        ' ** Abre cnnBDCntCdx
        cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
        ' This connection stays open through both loops and is closed in the Finally block.
        cnnBDCntCdx.Open()

        ' Setting intMax to the journal row count lets the bar fill exactly once across the outer
        ' loop.
        intMax = davPol.Count
        Parametros_ProgressBar()

        For intJ = 0 To davPol.Count - 1
            ' ** <Cuenta>
            xmlArc.WriteStartElement("AuxiliarCtas", "Cuenta", "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/AuxiliarCtas")

            ' ** PBar1
            PBar1.PerformStep()

            ' ** Posiciona cursor
            grdPol.CurrentRowIndex = intJ
            ' Making row intJ current is what Asignar_VariablesPol then reads. UnSelect removes
            ' the row's highlight.
            grdPol.UnSelect(grdPol.CurrentRowIndex)

            ' ** Asignación de campos pol
            Asignar_VariablesPol()
            ' ** Cuenta en pantalla y sus saldos (lblIni, lblFin)
            strNumCta = strCtaContab
            ' The Cuenta attributes are taken from strCtaContab, decI and decF as they stand after
            ' Asignar_VariablesPol, the same values shown in lblIni and lblFin.
            decSalIni = decI
            decSalFin = decF

            ' *** | Número de cuenta |
            xmlArc.WriteStartAttribute("NumCta")
            xmlArc.WriteValue(strNumCta)
            xmlArc.WriteEndAttribute()

            ' *** | Descripción de la cuenta |
            xmlArc.WriteStartAttribute("DesCta")
            xmlArc.WriteValue(strDesCta)
            xmlArc.WriteEndAttribute()

            ' *** | Saldo Inicial de la cuenta |
            xmlArc.WriteStartAttribute("SaldoIni")
            ' "##0.00" has no thousands separator, so 1234.5 is written as "1234.50", unlike the
            ' on-screen labels.
            xmlArc.WriteValue(Format(decSalIni, "##0.00"))
            xmlArc.WriteEndAttribute()

            ' *** | Saldo Final de la cuenta |
            xmlArc.WriteStartAttribute("SaldoFin")
            xmlArc.WriteValue(Format(decSalFin, "##0.00"))
            xmlArc.WriteEndAttribute()

            ' ** Movimientos
            Leer_Movs()

            ' The inner loop walks davCdx as it stands after Leer_Movs.
            For intK = 0 To davCdx.Count - 1
                ' ** <DetalleAux>
                xmlArc.WriteStartElement("AuxiliarCtas", "DetalleAux", "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/AuxiliarCtas")

                ' ** Posiciona cursor
                grdCdx.CurrentRowIndex = intK
                grdCdx.UnSelect(grdCdx.CurrentRowIndex)


                ' ** Asignación de campos
                Asignar_VariablesCdx()

                ' ** | Fecha |
                xmlArc.WriteStartAttribute("Fecha")
                ' Dates are written as four-digit year, month and day joined by hyphens.
                xmlArc.WriteValue(Format(datFec, "yyyy-MM-dd"))
                xmlArc.WriteEndAttribute()

                ' ** | Numero de la Unidad Identificadora (Número de Póliza) |
                xmlArc.WriteStartAttribute("NumUnIdenPol")
                xmlArc.WriteValue(strNumPol)
                xmlArc.WriteEndAttribute()

                ' ** | Concepto |
                xmlArc.WriteStartAttribute("Concepto")
                xmlArc.WriteValue(strConcepto)
                xmlArc.WriteEndAttribute()

                ' ** | Debe |
                xmlArc.WriteStartAttribute("Debe")
                xmlArc.WriteValue(Format(decDebe, "##0.00"))
                xmlArc.WriteEndAttribute()

                ' ** | Haber |
                xmlArc.WriteStartAttribute("Haber")
                xmlArc.WriteValue(Format(decHaber, "##0.00"))
                xmlArc.WriteEndAttribute()

                ' ** </DetalleAux>
                xmlArc.WriteEndElement()
            Next
            ' ** </Cuenta>
            xmlArc.WriteEndElement()

        Next
        ' ** </AuxiliarCtas>
        xmlArc.WriteEndElement()

        ' ** Pasar a disco
        xmlArc.WriteEndDocument()
        ' If any step throws, the writer is closed, the partial file is deleted and the exception
        ' is rethrown. The steps after End Try run only on success.
        xmlArc.Flush()
        Catch ex As Exception
            ' The writer still holds the file open, so it must be closed before Kill can delete
            ' the partial output.
            xmlArc.Close()
            Kill(mPathXml & modAno & "\Auxiliares\" & txtXml.Text.Trim & ".xml")
            Throw
        Finally
        xmlArc.Close()

        ' ** Cerramos cnnBDCntCdx
        cnnBDCntCdx.Close()
        cnnBDCntCdx.Dispose()
        End Try

        ' ** Selecciona primer registro
        If grdPol.DataSource.Count > 0 Then
            ' After a successful export, grdPol returns to its first row and the progress bar is
            ' hidden.
            grdPol.CurrentRowIndex = 0
            grdPol.Select(0)
        End If

        ' ** Controles
        PBar1.Visible = False

    End Sub  ' Crear_XmlCta

#End Region

End Class
End Namespace
