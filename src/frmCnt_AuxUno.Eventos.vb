' Code-behind for an account-ledger consultation form built from three linked grids: accounts
' (grdCta), the filtered movements of the selected account (grdCdx) and the entries of the
' selected policy (grdPol). Each selection change flows down that chain: Asigna_CamposCuenta sets
' the current account, Procesa_grid filters and recalculates the movements, and
' Asigna_CamposPoliza plus Carga_grdPol refresh the policy grid. The shared flag bLoad mutes text
' and combo handlers while the form is being initialised. Module-wide values (year, database,
' connection) are saved on load and restored on close. The toolbar prints the ledger, builds and
' compresses XML files, or opens a validation portal.
Namespace TeldeLio
Partial Public Class frmCnt_AuxUno
    Inherits System.Windows.Forms.Form

    ' == == == == == == == == == ==
    ' == == == == == == == == == ==
    ' == == == == == == == == == ==
    ' == == == == == == == == == ==
    ' == == == == == == == == == ==
    ' == == == == == == == == == ==
    ' == == == == == == == == == ==
    ' == == == == == == == == == ==
    ' == == == == == == == == == ==

    Private Sub frmCnt_AuxUno_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The logo is loaded first so the picture box shows it before any grid data is read.
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClaveCnt = ""
        strCuenta = ""
        ' bLoad stays True until filters and combos are filled, so TextChanged and
        ' SelectedIndexChanged handlers do not run Procesa_grid or Proceso_txt on half-initialised
        ' controls.
        bLoad = True
        Carga_anos()
        ' The year list index is taken as the year minus 2000, e.g. modAno 2023 selects index 23,
        ' so Carga_anos must list consecutive years starting at 2000.
        cmbAno.SelectedIndex = Val(modAno - 2000)
        Msg_Error()
        Tool_tips()
        Inicializar_filtros()
        bLoad = False

        ' Movements are loaded before the account grid is shown, because Exhibe_grdCta goes on to
        ' select the first account and display its movements.
        Carga_grdCdx()
        Exhibe_grdCta()

        strClave = "00000000"
        Carga_grdPol()
        ' Selecting the first movement row gives Asigna_CamposCuenta and later policy lookups a
        ' valid CurrentRowIndex.
        If grdCdx.DataSource.Count > 0 Then
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
        Asigna_CamposCuenta()

        grdCdx.CaptionText = "MOVIMIENTOS  DE  LA  CUENTA   " & strCtaContab
        Procesa_grid()
        ' When the selected account has no movements in range, the policy key and name are reset
        ' before reloading grdPol, so the policy grid does not keep the previous account's entry.
        If davCdx.Count = 0 Then
            strClave = "00000000"
            strPoliza = ""
            grdPol.CaptionText = "POLIZA   " & strPoliza
            Carga_grdPol()
        End If
        lblNomMes.Text = modNomMes

        ' The module-wide year and database strings are saved here so frmCnt_AuxUno_Closed can put
        ' them back for other forms.
        strAnoAnt = modAno
        strBDCntAnt = modstrBDCnt
        strCnnBDCntAnt = modstrcnnBDCnt

        ErrorProv.SetError(cmbAno, "")
        lblAno.Text = modAno

        strRfc = modRfc
        Try
            ' Spaces, hyphens, dots, commas and apostrophes are removed, e.g. "ABC-123 .X" becomes
            ' "ABC123X"; the cleaned value is written back to modRfc.
            strRfc = Replace(strRfc, "  ", "")
            strRfc = Replace(strRfc, " ", "")
            strRfc = Replace(strRfc, "-", "")
            strRfc = Replace(strRfc, ".", "")
            strRfc = Replace(strRfc, ",", "")
            strRfc = Replace(strRfc, "'", "")
        Catch ex As Exception
        End Try
        modRfc = strRfc
        ' The default XML file name concatenates the cleaned RFC, the selected year item, the
        ' first month item and the suffix "XC".
        txtXml.Text = strRfc & cmbAno.SelectedItem & cmbMes1.SelectedItem & "XC"

        ' PROCESSOR_ARCHITECTURE reports the bitness of the running process, so a 64-bit process
        ' reads the "Program Files (x86)" folder and a 32-bit one reads the plain folder.
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If
        grdCta.Focus()
    End Sub

    ''' <summary>
    ''' Restores the year, database name and connection string saved at load, undoing any change
    ''' made while this form was open.
    ''' </summary>
    Private Sub frmCnt_AuxUno_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        modAno = strAnoAnt
        modstrBDCnt = strBDCntAnt
        modstrcnnBDCnt = strCnnBDCntAnt
        Me.Close()
    End Sub

    ' == == == == == == == == == ==
    ' == == == == == == == == == ==
    ' == == == == == == == == == ==
    ' == == == == == == == == == ==
    ' == == == == == == == == == ==
    ' == == == == == == == == == ==
    ' == == == == == == == == == ==
    ' == == == == == == == == == ==
    ' == == == == == == == == == ==

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' The wait cursor is reset at the end of the Select, except on paths that leave early with
        ' Exit Sub.
        Cursor.Current = Cursors.WaitCursor

        ' Actions are chosen by button position in tbaPrincipal, so reordering the toolbar buttons
        ' changes which branch runs.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            ' Refresh repeats the load chain: reset filters, reload accounts, take the current
            ' account, then refilter movements and the policy grid.
            Case 2 ' Actualizar
                Inicializar_filtros()
                Exhibe_grdCta()
                Asigna_CamposCuenta()
                grdCdx.CaptionText = "MOVIMIENTOS  DE  LA  CUENTA   " & strCtaContab
                Procesa_grid()
                If davCdx.Count = 0 Then
                    strClave = "00000000"
                    strPoliza = ""
                    grdPol.CaptionText = "POLIZA   " & strPoliza
                    Carga_grdPol()
                End If
                grdCta.Focus()

            Case 4  ' Imprimir
                ' Printing is offered only when the filtered movement view has rows;
                ' Ejecuta_Proceso also enables or disables this button accordingly.
                If davCdx.Count > 0 Then
                    Try
                        If chkRef.Checked = False Then
                            ' mintTipRep selects the report layout: 0 without references, 1 with
                            ' them, following chkRef.
                            mintTipRep = 0
                        Else
                            mintTipRep = 1
                        End If
                        modRep = 12
                        modCtaContab = Trim(strCtaContab)
                        ' A four-character account is titled as a main (MAYOR) account; any other
                        ' length is printed as AUXILIAR.
                        If Len(modCtaContab) = 4 Then
                            modTit = "MAYOR"
                        Else
                            modTit = "AUXILIAR"
                        End If
                        Leer_modNomCtaContab()
                        modDecIni = lblIni.Text
                        modDecFin = lblFin.Text
                        modFecImp = dtpFecImp.Value.ToShortDateString
                        ' modFecSta is a blank when the chosen print date is today and "f"
                        ' otherwise.
                        If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then modFecSta = " " Else modFecSta = "f"
                        ' The report receives the already filtered davCdx view, so printed rows
                        ' match the month range and account filter on screen.
                        modDataView = davCdx
                        frmImpReporte.ShowDialog()

                        ' The activity is logged only after the report dialog closes; any
                        ' exception inside this block is swallowed, so a failure skips the log
                        ' silently.
                        strTipo = "R"
                        strActividad = "Reporte: Auxiliar " & modCtaContab & ", " & modNomCtaContab
                        Registra_seguridad()
                    Catch ex As Exception

                    End Try
                Else
                    MessageBox.Show("La Cuenta no tiene movimientos", "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                grdCta.Focus()

            Case 6  ' Crear archivo XML
                Try
                    ' An empty or blank file name stops the XML action before any confirmation,
                    ' with the error shown next to txtXml.
                    If Len(txtXml.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtXml, "Debe indicar un nombre del archivo...")
                        txtXml.Focus()
                        Exit Sub
                    Else
                        ErrorProv.SetError(txtXml, "")
                    End If
                Catch ex As Exception

                End Try

                Beep()
                Respuesta = MessageBox.Show("Desea crear archivo XML " & cmbTipAux.SelectedItem & ":" &
                                            vbCr & txtXml.Text.Trim & ".xml ?" & vbCr & vbCr &
                                            "Este archivo se crea en " & mPathXml & modAno &
                                            "\Auxiliares",
                                            "Confirmar...",
                                            MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If Respuesta = MsgBoxResult.Yes Then
                    'Crear XML y empaquetar
                    ErrorProv.SetError(txtNumOrd, "")
                    ErrorProv.SetError(txtNumTra, "")
                    strNumOrd = txtNumOrd.Text.Trim
                    strNumTra = txtNumTra.Text.Trim
                    strTipSol = Mid(CStr(cmbTipSol.SelectedItem), 1, 2)
                    ' When character 14 of modVecCnt is not "1", the request type decides which
                    ' number is required: order number of exactly 13 characters for types 0 and 1,
                    ' transfer number of exactly 10 characters for types 2 and 3; no selection
                    ' aborts.
                    If Mid(modVecCnt, 14, 1) <> "1" Then
                        Select Case cmbTipSol.SelectedIndex
                            Case 0, 1
                                If Len(txtNumOrd.Text) <> 13 Then
                                    Beep()
                                    ErrorProv.SetError(txtNumOrd, "Debe ser de 13 caracteres")
                                    Exit Sub
                                Else
                                    ErrorProv.SetError(txtNumOrd, "")
                                End If
                            Case 2, 3
                                If Len(txtNumTra.Text) <> 10 Then
                                    Beep()
                                    ErrorProv.SetError(txtNumTra, "Debe ser de 10 caracteres")
                                    Exit Sub
                                Else
                                    ErrorProv.SetError(txtNumTra, "")
                                End If
                            Case Else
                                Beep()
                                ErrorProv.SetError(txtNumTra, "Debe seleccionar un tipo de solicitud")
                                Exit Sub
                        End Select
                    End If
                    ' Validar_Polizas sets intKont and intPol, which the message below reports as
                    ' records without assigned fields and the policies holding them.
                    Validar_Polizas()
                    ' With no such records, the XML is built by account or by internal folio
                    ' according to cmbTipAux, then compressed with Compacta_Arch.
                    If intKont = 0 Then
                        Select Case cmbTipAux.SelectedIndex
                            Case 0 'XML Cuenta
                                Crear_XmlCta()
                            Case 1 'XML Folio interno
                                Crear_XmlFol()
                        End Select
                        Compacta_Arch()
                        ' The completion message naming the .zip appears only when the .xml file
                        ' is no longer present in the Auxiliares folder after Compacta_Arch runs.
                        If Not System.IO.File.Exists(mPathXml & modAno & "\Auxiliares\" & txtXml.Text.Trim & ".xml") Then
                            Beep()
                            MessageBox.Show("Archivo: " & txtXml.Text.Trim & ".zip, " & " creado en:" & vbCr & mPathXml & modAno & "\Auxiliares",
                                            "Fin de proceso...",
                                            MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        ' With records lacking fields, character 14 of modVecCnt decides: anything
                        ' but "1" shows the counts and the text report from Exhibe_ArchivoTxt; "1"
                        ' builds and compresses the file anyway.
                        If Mid(modVecCnt, 14, 1) <> "1" Then
                            Beep()
                            MessageBox.Show("Se localizaron " & intKont.ToString & " registros sin campos asignados, en " &
                                            intPol.ToString & " pólizas" & vbCr,
                                            "No autorizado...",
                                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exhibe_ArchivoTxt()
                        Else
                            Select Case cmbTipAux.SelectedIndex
                                Case 0 'XML Cuenta
                                    Crear_XmlCta()
                                Case 1 'XML Folio interno
                                    Crear_XmlFol()
                            End Select
                            Compacta_Arch()
                            If Not System.IO.File.Exists(mPathXml & modAno & "\Auxiliares\" & txtXml.Text.Trim & ".xml") Then
                                Beep()
                                MessageBox.Show("Archivo: " & txtXml.Text.Trim & ".zip, " & " creado en:" & vbCr & mPathXml & modAno & "\Auxiliares",
                                                "Fin de proceso...",
                                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End If
                    End If
                End If

            Case 8  ' Portal de validación
                Cursor.Current = Cursors.WaitCursor
                ' Opens the external validation portal in the default browser through the
                ' operating system shell.
                Process.Start("https://ceportalvalidacionprod.clouda.sat.gob.mx/")
                Cursor.Current = Cursors.Default
        End Select
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Also wired to CurrentCellChanged, so moving through accounts with the keyboard refreshes the
    ''' movements and policy grids as a click does.
    ''' </summary>
    Private Sub grdCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCta.CurrentCellChanged, grdCta.DoubleClick, grdCta.Click
        If grdCta.DataSource.Count > 0 Then
            Cursor.Current = Cursors.WaitCursor
            grdCta.Select(grdCta.CurrentRowIndex)
            Asigna_CamposCuenta()
            grdCdx.CaptionText = "MOVIMIENTOS  DE  LA  CUENTA   " & strCtaContab
            Procesa_grid()
            If davCdx.Count = 0 Then
                strClave = "00000000"
                strPoliza = ""
                grdPol.CaptionText = "POLIZA   " & strPoliza
                Carga_grdPol()
            End If
            Cursor.Current = Cursors.Default
        End If


    End Sub

    ''' <summary>
    ''' Selecting a movement takes its policy key, date and type from the current davCdx row, then
    ''' reloads the entries of that policy.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.CurrentCellChanged, grdCdx.Click
        If grdCdx.DataSource.Count > 0 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
            Asigna_CamposPoliza()
            grdPol.CaptionText = "POLIZA   " & strPoliza
            Carga_grdPol()
        End If
    End Sub

    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick
        Dim frmPol As frmCnt_ConsultaPol

        If grdCdx.DataSource.Count > 0 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
            ' The policy key comes from column aPol of the current movement and, with modPolX set
            ' to 1, is left in module variables before frmCnt_ConsultaPol opens modally.
            modClavePolX = davCdx(grdCdx.CurrentRowIndex)("aPol").ToString.Trim
            modPolX = 1
            frmPol = New frmCnt_ConsultaPol
            frmPol.ShowDialog()
            frmPol.Dispose()
        End If
    End Sub

    Private Sub grdPol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPol.Click
        If grdPol.DataSource.Count > 0 Then
            grdPol.Select(grdPol.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdPol_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPol.DoubleClick
        Cursor.Current = Cursors.WaitCursor
        ' The guard checks the movements grid, not the policy grid, before printing the current
        ' policy.
        If grdCdx.DataSource.Count > 0 Then
            Try
                ' Report 6 prints the policy rows held in davPol, dated today with a blank date
                ' flag.
                modRep = 6

                modStaExhRep = 0
                modFecImp = Today.Date.ToShortDateString
                modFecSta = " "
                modDataView = davPol

                'Para la impresión de la póliza cambia Imprimir Folio
                modFechaPol = davPol(grdPol.CurrentRowIndex)("aFec")

                'Para la impresión de la póliza cambia Imprimir Folio
                modClavePol = strClave
                frmImpReporte.ShowDialog()

                strTipo = "R"
                strActividad = "Reporte: Póliza " & strPoliza & ", " & modFechaPol & ".  Consulta auxiliares."
                Registra_seguridad()
            Catch ex As Exception

            End Try
        Else
            MessageBox.Show("Debe seleccionar la póliza a imprimir ", "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmnuConCatCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuConCatCta.Click
        Dim frm As frmCnt_CatCtaDesMay

        ' modClaveCnt is set by the catalog dialog; placing it in txtCta fires txtCta_TextChanged,
        ' which refilters accounts through Proceso_txt.
        If bLoad = False Then
            frm = New frmCnt_CatCtaDesMay
            frm.ShowDialog()
            If modClaveCnt = "" Then
                txtCta.Focus()
            Else
                txtCta.Text = modClaveCnt
            End If


        End If
    End Sub

    Private Sub txtCta_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCta.TextChanged
        ' With chkFil checked, typing does not refilter; the user applies filters with btnFil
        ' instead.
        If bLoad = False And chkFil.Checked = False Then
            Proceso_txt()
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = False And chkFil.Checked = False Then
            Proceso_txt()
        End If
    End Sub

    Private Sub cmbMes1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMes1.SelectedIndexChanged
        ' Keeps the month range ordered, e.g. with cmbMes2 at 03, choosing 05 in cmbMes1 resets it
        ' to 03; setting Text can raise this handler again.
        If Val(cmbMes1.Text) > Val(cmbMes2.Text) Then cmbMes1.Text = cmbMes2.Text
        If bLoad = False And chkFil.Checked = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub cmbMes2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMes2.SelectedIndexChanged
        ' Mirror rule for the end month: a value below cmbMes1 is raised to it.
        If Val(cmbMes2.Text) < Val(cmbMes1.Text) Then cmbMes2.Text = cmbMes1.Text
        If bLoad = False And chkFil.Checked = False Then
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Manual apply for when chkFil blocks automatic filtering; the account text filter is
    ''' reapplied only when a name is typed.
    ''' </summary>
    Private Sub btnFil_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFil.Click
        If bLoad = False Then
            Procesa_grid()
            If txtNombre.Text <> "" Then Proceso_txt()
        End If
    End Sub
    ' == == == == == == == == == ==
    ' == == == == == == == == == ==
    ' == == == == == == == == == ==
    ' == == == == == == == == == ==
    ' == == == == == == == == == ==
    ' == == == == == == == == == ==
    ' == == == == == == == == == ==
    ' == == == == == == == == == ==
    ' == == == == == == == == == ==
    Private Sub Proceso_txt()
        ' Refilters the account list, then runs the same account-to-movement-to-policy refresh
        ' used by the grid click handlers.
        Ejecuta_Proceso2()
        If grdCta.DataSource.Count > 0 Then
            grdCta.Select(grdCta.CurrentRowIndex)
        End If
        Asigna_CamposCuenta()
        grdCdx.CaptionText = "MOVIMIENTOS  DE  LA  CUENTA   " & strCtaContab
        Procesa_grid()
        If davCdx.Count = 0 Then
            strClave = "00000000"
            strPoliza = ""
            grdPol.CaptionText = "POLIZA   " & strPoliza
            Carga_grdPol()
        End If
    End Sub

    ''' <summary>
    ''' Order matters: Ejecuta_Proceso sets the row filter, Calcula_total runs on its own open
    ''' connection, and running balances are written into the filtered rows before the view is
    ''' rebound to grdCdx.
    ''' </summary>
    Private Sub Procesa_grid()
        Cursor.Current = Cursors.WaitCursor
        Ejecuta_Proceso()

        cnnBDCntSi.ConnectionString = modstrcnnBDCnt
        cnnBDCntSi.Open()

        Calcula_total()

        cnnBDCntSi.Close()
        cnnBDCntSi.Dispose()

        ' Running balances are skipped when character 8 of modVecCnt is "1".
        If Mid(modVecCnt, 8, 1) <> "1" Then Calcular_IniFin()
        grdCdx.DataSource = davCdx

        If grdCdx.DataSource.Count > 0 Then grdCdx.Select(0)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Walks the filtered movements in view order, carrying the balance from row to row; only the
    ''' first row keeps its opening balance in aIni, later rows get 0 there and their running
    ''' balance in aFin.
    ''' </summary>
    Private Sub Calcular_IniFin()
        intMax = davCdx.Count
        Parametros_ProgressBar()
        For intI = 0 To davCdx.Count - 1
            PBar1.PerformStep()
            Try
                ' Moving the grid cursor to each row is wrapped in its own Try, so a grid error
                ' does not stop the balance calculation.
                grdCdx.CurrentRowIndex = intI
                grdCdx.UnSelect(grdCdx.CurrentRowIndex)
            Catch ex As Exception
            End Try
            Try
                strCtaCnt = davCdx(intI)("aCta")
                decCar = davCdx(intI)("aDeb")
                decAbo = davCdx(intI)("aHab")
                ' The first digit of the account picks the sign rule. Example for digit 1: decIni
                ' 100, debit 50, credit 20 gives aIni 100, aFin 130; a next row crediting 30 gives
                ' aFin 100. A leading digit outside 1 to 5 matches no case, so the row receives
                ' decSalI and decSalF as left from before.
                Select Case Val(Mid(strCtaCnt.Trim, 1, 1)) 'Naturaleza CONTABLE
                    Case 1, 5 'Activo, Egresos
                        If intI = 0 Then
                            decSalI = decIni
                        Else
                            decSalI = decSalF
                        End If
                        decSalF = decSalI + decCar - decAbo
                    Case 2, 3, 4 'Pasivo,Capital, Ingresos
                        If intI = 0 Then
                            ' For digits 2 to 4 the opening balance is negated in place on the
                            ' first row, so decIni itself is changed, e.g. -100 becomes 100 and a
                            ' credit of 50 with a debit of 20 ends at 130.
                            decIni = -decIni
                            decSalI = decIni
                        Else
                            decSalI = decSalF
                        End If
                        decSalF = decSalI + decAbo - decCar
                End Select
                If intI = 0 Then
                    davCdx(intI)("aIni") = decSalI
                    davCdx(intI)("aFin") = decSalF
                Else
                    davCdx(intI)("aIni") = 0
                    davCdx(intI)("aFin") = decSalF
                End If
            Catch ex As Exception

            End Try
        Next intI
        If grdCdx.DataSource.Count > 0 Then
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
        PBar1.Visible = False
    End Sub

    Private Sub Ejecuta_Proceso()
        ' The filter joins the month range, the account prefix match and, only when the range
        ' starts at month 1, the exclusion of rows whose aTip is "PA".
        strFilCta = "(aCta LIKE " & PreparaStr(strCtaContab & "*") & ")"
        strFilMes = "(aMes >= " & PreparaStr(cmbMes1.Text) & " AND aMes <= " & PreparaStr(cmbMes2.Text) & ")"
        strFilPa = "(aTip <> " & PreparaStr("PA") & ")" 'Propuesta inicial
        strFiltro = strFilMes

        If strFilCta <> "" Then strFiltro = strFiltro & " AND " & strFilCta
        If Val(cmbMes1.Text) = 1 Then strFiltro = strFiltro & " AND " & strFilPa
        Try
            ' An invalid filter expression is swallowed, leaving the previous RowFilter in effect;
            ' modStrFiltro is updated only when the filter is accepted.
            davCdx.RowFilter = strFiltro
            If grdCdx.DataSource.Count > 0 Then grdCdx.Select(0)
            modStrFiltro = strFiltro
        Catch ex As Exception

        End Try
        If davCdx.Count > 0 Then
            ' Button 4 (print) is enabled only when the filtered view has rows.
            tbaPrincipal.Buttons.Item(4).Enabled = True
        Else
            tbaPrincipal.Buttons.Item(4).Enabled = False
        End If

    End Sub
    Private Sub Ejecuta_Proceso2()
        ' DataView LIKE accepts wildcards only at the start or end, so brackets and any * or % in
        ' the middle are wrapped in brackets to match literally, e.g. "11*0" becomes "11[*]0*";
        ' the appended * makes it a prefix search.
        strFilCta = "(aCta LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtCta.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"
        strFilNombre = "(aNom LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtNombre.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"
        strFiltro = ""

        ' The account clause is always present; the name clause is added with AND only when
        ' txtNombre has text.
        If strFilCta <> "" Then strFiltro = strFilCta
        If txtNombre.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilNombre
            Else
                strFiltro = strFiltro & " AND " & strFilNombre
            End If
        End If
        Try
            davCta.RowFilter = strFiltro
            If grdCta.DataSource.Count > 0 Then grdCta.Select(0)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Asigna_CamposPoliza()
        ' The same aCve value serves as both the lookup key and the caption shown for the policy;
        ' modClavePol copies it for printing.
        strClave = davCdx(grdCdx.CurrentRowIndex)("aCve").ToString.Trim
        strPoliza = davCdx(grdCdx.CurrentRowIndex)("aCve").ToString.Trim
        modFechaPol = davCdx(grdCdx.CurrentRowIndex)("aFec")
        strTipSat = davCdx(grdCdx.CurrentRowIndex)("aTipSat").ToString.Trim
        modClavePol = strClave
    End Sub

    Private Sub Exhibe_grdCta()
        'Se determina la dirección de la base de datos BDCntCta.
        Try
            cnnBDCntCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntCta.Open()

            ' Accounts are read from the view vwCatCtaM123 on the module-wide connection and bound
            ' through the table's DefaultView, so RowFilter set in Ejecuta_Proceso2 acts on this
            ' data.
            strCta = "SELECT * FROM vwCatCtaM123 "
            dapCta.SelectCommand = New SqlClient.SqlCommand(strCta, cnnBDCntCta)
            dasCta = New DataSet
            dapCta.Fill(dasCta, "grdCta")
            datCta = dasCta.Tables("grdCta")
            If Not dasCta Is Nothing Then
                davCta = New DataView
                davCta = dasCta.Tables("grdCta").DefaultView
                grdCta.DataSource = davCta
                If grdCta.DataSource.Count > 0 Then
                    grdCta.Select(0)
                    ' With at least one account, the first is selected and its movements shown
                    ' straight away.
                    Asigna_CamposCuenta()
                    Exhibe_Cdx()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description,
                    "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter, dataset and connection are released whether loading worked or not; the
            ' bound DefaultView stays with the grid.
            dapCta.Dispose()
            dasCta.Dispose()
            cnnBDCntCta.Close()
            cnnBDCntCta.Dispose()
        End Try
        ' lblReg1 shows how many accounts the view holds after loading.
        lblReg1.Text = davCta.Count.ToString
    End Sub

End Class
End Namespace
