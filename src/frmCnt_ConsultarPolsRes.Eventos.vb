' Code-behind for a form that lists the accounting entries of the operating month, one summary row
' per entry, filters them in memory, shows debit and credit totals, and exports them to a printed
' report, an XML file, text files or CSV files. Load queries the database once through Exhibe_grid
' into the shared view davPol. After that, Ejecuta_Proceso only rebuilds davPol.RowFilter and
' calls Calcula_total, so refreshing and typing never query again. The toolbar handler picks an
' action by button position. A mode flag (mMet) can also make Load run an unattended export and
' close the form.
Imports System.Data.DataRowVersion
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing

Namespace TeldeLio
Partial Public Class frmCnt_ConsultarPolsRes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order matters: filters are reset while bLoad is set, then the data is loaded, the filter
    ''' is applied, and the period and file-name fields are filled before the optional batch export
    ''' runs.
    ''' </summary>
    Private Sub frmCnt_ConsultarPolsRes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '//---------------------------------------------------------------------------------------------------------
        '// Exibe logotipo del cliente
        '//---------------------------------------------------------------------------------------------------------
        Call claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        '//---------------------------------------------------------------------------------------------------------
        modClavePol = ""

        ' bLoad stays True while Inicializar_filtros clears txtNombre, so txtNombre_TextChanged
        ' does not run Procesa_grid before Exhibe_grid has filled davPol.
        bLoad = True
        Call Inicializar_filtros()
        bLoad = False
        ' Exhibe_grid must run before Procesa_grid, because Ejecuta_Proceso sets RowFilter on the
        ' davPol view that Exhibe_grid builds.
        Call Exhibe_grid()
        Call Cargar_grid()
        Call Procesa_grid()

        Call Tool_tips()
        dtpFecImp.Text = Today.ToShortDateString

        modStrSort = ""
        lblNomMes.Text = modNomMes

        If mTit = 1 Then
            Me.Text = "Sistema de Contabilidad   -   Pólizas   -   Contabilidad Electrónica"
        End If

        Call Carga_anos()
        ' The month index is the month minus one, so modMesOpe "03" selects index 2.
        cmbMes.SelectedIndex = CInt(modMesOpe) - 1
        ' The year index is the year minus 2000, so modAno "2015" selects index 15 of the list
        ' filled by Carga_anos.
        intAno = Val(modAno) - 2000
        cmbAno.SelectedIndex = intAno

        strRfc = modRfc

        Try
            ' Removes spaces, hyphens, dots, commas and apostrophes, so "ABC-010101 XY1" becomes
            ' "ABC010101XY1".
            strRfc = Replace(strRfc, "  ", "")
            strRfc = Replace(strRfc, " ", "")
            strRfc = Replace(strRfc, "-", "")
            strRfc = Replace(strRfc, ".", "")
            strRfc = Replace(strRfc, ",", "")
            strRfc = Replace(strRfc, "'", "")
        Catch ex As Exception

        End Try

        ' The cleaned RFC is written back to modRfc so later steps read the same value.
        modRfc = strRfc

        ' The XML name is RFC, then year, then month, then "PL": with items "2015" and "03" it
        ' becomes "ABC010101XY1201503PL".
        txtXml.Text = strRfc & cmbAno.SelectedItem & cmbMes.SelectedItem & "PL"

        ' When the processor architecture is AMD64 the x86 Program Files folder is used. strPF
        ' later prefixes the notepad path used by button 14.
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If

        ' Any non-empty result from PruebaConexion_BDOpe disables button 8, which opens the
        ' validation portal.
        If PruebaConexion_BDOpe("", "", "") <> "" Then
            tbaPrincipal.Buttons(8).Enabled = False
        End If

        ' The month is left-padded to two digits before the year: month "3" and year "2015" give
        ' "P032015", while month "11" gives "P112015".
        txtArch.Text = "P" & StrDup((2 - Len(cmbMes.SelectedItem)), "0") & cmbMes.SelectedItem & cmbAno.SelectedItem

        txtNombre.Focus()

        ' With mMet 0 the form stays open for interactive use. With mMet 1 an export runs and then
        ' the form closes.
        Select Case mMet
            Case 0

            Case 1
                ' Character 27 of modVecCnt picks the export: "0" makes a single CSV file, "1"
                ' makes one file per entry type. Any other value exports nothing, but the form
                ' still closes.
                Select Case Mid(modVecCnt, 27, 1)
                    Case "0"
                        Call Crear_ArchivoCsv()
                    Case "1"
                        ' mMetPp checks exactly one of the two boxes, so only one of the loops
                        ' below runs.
                        Select Case mMetPp
                            Case 0
                                chkExpCom.Checked = True
                                chkExpInn.Checked = False

                            Case 1
                                chkExpInn.Checked = True
                                chkExpCom.Checked = False
                        End Select

                        ' For each type row from Cargar_Tipos, mTip and mRef are set as shared
                        ' fields before the exporter, which takes no arguments, is called. A
                        ' failed read becomes an empty string, and types with an empty aRef are
                        ' skipped.
                        If chkExpInn.Checked = True Then
                            Call Cargar_Tipos()
                            davTipX = davTip
                            For intTip = 0 To davTip.Count - 1
                                Try
                                    mTip = davTipX(intTip).Item("aTip")
                                Catch exTip As Exception
                                    mTip = ""
                                End Try

                                Try
                                    mRef = davTipX(intTip).Item("aRef")
                                Catch exRef As Exception
                                    mRef = ""
                                End Try

                                If mRef <> "" Then
                                    Call Crear_ArchivoCsv()
                                End If
                            Next
                        End If

                        ' Same loop as above, but each type with a reference goes to
                        ' Crear_ArchivoTxtCmq.
                        If chkExpCom.Checked = True Then
                            Call Cargar_Tipos()
                            davTipX = davTip
                            For intTip = 0 To davTip.Count - 1
                                Try
                                    mTip = davTipX(intTip).Item("aTip")
                                Catch exTip As Exception
                                    mTip = ""
                                End Try

                                Try
                                    mRef = davTipX(intTip).Item("aRef")
                                Catch exRef As Exception
                                    mRef = ""
                                End Try

                                If mRef <> "" Then
                                    Call Crear_ArchivoTxtCmq()
                                End If
                            Next
                        End If
                End Select
                ' Reached after either branch, so batch mode always ends by closing the form.
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Actions are matched by the button's position in the toolbar, so inserting or reordering
    ''' buttons changes which action runs.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                '//Actualiza
                Cursor.Current = Cursors.WaitCursor
                ' Refresh only resets the filters and reapplies them to the rows already loaded;
                ' the database is not queried again. Because bLoad is False here, clearing a
                ' non-empty txtNombre also triggers Procesa_grid through TextChanged.
                Call Inicializar_filtros()
                Call Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4
                '//Imprimir
                Cursor.Current = Cursors.WaitCursor
                If grdPol.DataSource.Count > 0 Then
                    Try
                        modRep = 8
                        '//Fecha de corte
                        If chkFilDia.Checked = True Then
                            modFecImp = Now.ToShortDateString
                        Else
                            modFecImp = dtpFecImp.Value.ToShortDateString
                        End If

                        ' modFecSta is a blank when the picker shows today and "f" for any other
                        ' date.
                        If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                            modFecSta = " "
                        Else
                            modFecSta = "f"
                        End If

                        ' The print dialog receives the filtered and sorted view, so the report
                        ' matches the grid. The print is then logged through Registra_seguridad as
                        ' type "R".
                        modDataView = davPol
                        frmImpCatalogo.ShowDialog()
                        strTipo = "R"
                        strActividad = "Reporte: Pólizas resumen. "
                        Call Registra_seguridad()


                    Catch ex As Exception
                        MessageBox.Show("Error al imprimir: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)


                    End Try
                Else
                    MessageBox.Show("Debe seleccionar la póliza a imprimir ", "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                Cursor.Current = Cursors.Default
            Case 6
                '//Crea XML
                Try
                    '//Valida nombre de archivo
                    If Len(txtXml.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtXml, "Debe indicar un nombre de archivo...")
                        txtXml.Focus()
                        Exit Sub
                    Else
                        ErrorProv.SetError(txtXml, "")
                    End If
                Catch ex As Exception

                End Try

                Beep()
                ' The confirmation message shows the target folder, built as mPathXml + modAno +
                ' "\Polizas".
                Respuesta = MessageBox.Show("Desea crear archivo XML de pólizas:" & Chr(13) & txtXml.Text.Trim & ".xml ?" + Chr(13) + Chr(13) + "Este archivo se crea en " & mPathXml & modAno & "\Polizas", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If Respuesta = vbYes Then
                    ErrorProv.SetError(txtNumOrd, "")
                    ErrorProv.SetError(txtNumTra, "")
                    ' Unless character 14 of modVecCnt is "1", request types 0 and 1 need a
                    ' txtNumOrd of exactly 13 characters, and types 2 and 3 need a txtNumTra of
                    ' exactly 10. Other indices are not checked.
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
                        End Select
                    End If

                    ' Validar_Polizas leaves intKont (and intPol, used in the warning below); zero
                    ' lets the XML be built and compressed right away.
                    Call Validar_Polizas()

                    If intKont = 0 Then
                        Call Crear_Xml()
                        Call Compacta_Arch()

                        ' The completion message, which names the .zip, appears only when the .xml
                        ' is not found at that path after Compacta_Arch. If the .xml is still
                        ' there, nothing is shown.
                        If Not System.IO.File.Exists(mPathXml + modAno + "\Polizas\" + txtXml.Text.Trim + ".xml") Then
                            Beep()
                            MessageBox.Show("Archivo: " + txtXml.Text.Trim + ".zip,  creado en:" + Chr(13) + mPathXml + modAno + "\Polizas", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                    Else
                        ' When intKont is not zero, character 14 of modVecCnt being "1" still
                        ' builds the file. Otherwise the user gets the counts and the listing from
                        ' Exhibe_ArchivoTxt.
                        If Mid(modVecCnt, 14, 1) <> "1" Then
                            Beep()
                            MessageBox.Show("Se localizaron " + intKont.ToString + " registros sin campos asignados, en " + intPol.ToString + " pólizas" + Chr(13), "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Call Exhibe_ArchivoTxt()
                        Else
                            Call Crear_Xml()
                            Call Compacta_Arch()

                            If Not System.IO.File.Exists(mPathXml + modAno + "\Polizas\" + txtXml.Text.Trim + ".xml") Then
                                Beep()
                                MessageBox.Show("Archivo: " + txtXml.Text.Trim + ".zip,  creado en:" + Chr(13) + mPathXml + modAno + "\Polizas", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If

                        End If
                    End If
                End If
            Case 8
                '//Servicio Sat
                Cursor.Current = Cursors.WaitCursor
                ' Opens the validation portal in the default browser through the shell.
                Process.Start("https://ceportalvalidacionprod.clouda.sat.gob.mx/")
                Cursor.Current = Cursors.Default
            Case 10
                '//Crea TXT
                Try
                    '//Valida nombre de archivo
                    If Len(txtArch.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtArch, "Debe indicar un nombre de archivo...")
                        txtArch.Focus()
                        Exit Sub
                    Else
                        ErrorProv.SetError(txtArch, "")
                    End If
                Catch ex As Exception

                End Try

                Beep()
                Respuesta = MessageBox.Show("Desea crear archivo TXT de pólizas:" & Chr(13) & txtArch.Text.Trim & ".txt ?" + Chr(13) + Chr(13) + "Este archivo se crea en " & strPathDocs & "\Contabilidad" + Chr(13) + Chr(13), "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If Respuesta = vbYes Then
                    ' With neither box checked a single text file is made. Otherwise the same
                    ' per-type loops as in Load run, and both run when both boxes are checked.
                    If Not chkExpInn.Checked And Not chkExpCom.Checked Then
                        Call Crear_ArchivoTxt()
                    Else
                        If chkExpInn.Checked = True Then
                            Call Cargar_Tipos()
                            davTipX = davTip
                            For intTip = 0 To davTip.Count - 1
                                Try
                                    mTip = davTipX(intTip).Item("aTip")
                                Catch exTip As Exception
                                    mTip = ""
                                End Try

                                Try
                                    mRef = davTipX(intTip).Item("aRef")
                                Catch exRef As Exception
                                    mRef = ""
                                End Try

                                If mRef <> "" Then
                                    Call Crear_ArchivoCsv()
                                End If
                            Next
                        End If

                        If chkExpCom.Checked = True Then
                            Call Cargar_Tipos()
                            davTipX = davTip
                            For intTip = 0 To davTip.Count - 1
                                Try
                                    mTip = davTipX(intTip).Item("aTip")
                                Catch exTip As Exception
                                    mTip = ""
                                End Try

                                Try
                                    mRef = davTipX(intTip).Item("aRef")
                                Catch exRef As Exception
                                    mRef = ""
                                End Try

                                If mRef <> "" Then
                                    Call Crear_ArchivoTxtCmq()
                                End If
                            Next
                        End If
                    End If

                    ' One beep after any confirmed text export, whichever path was taken.
                    Beep()
                End If
            Case 12
                '//Exhibe reporte
                Call Exhibe_reporte()
            Case 14
                ' Changing into the Contabilidad folder lets the relative argument "TipPol.txt"
                ' resolve there. WaitForExit blocks the form until notepad closes.
                ' Inicializar_filtros keeps this button hidden.
                ChDir(strPathDocs & "\Contabilidad\")
                Try
                    proProc = New Process()
                    proProc.StartInfo.FileName = strPF + strDirUti + "\notepad.exe"
                    proProc.StartInfo.Arguments = "TipPol.txt"
                    proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    proProc.Start()
                    proProc.WaitForExit()
                    proProc.Close()

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)

                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Sums aDeb and aHab over the rows that pass the current filter by moving the grid's current
    ''' row to each one. A read failure, such as the NULL sums of entries without movements, counts
    ''' as zero.
    ''' </summary>
    Private Sub Calcula_total()
        decDeb = 0
        decHab = 0

        intReg = davPol.Count.ToString

        ' intReg holds the count as text and is converted back for the loop. Rows are visited
        ' 1-based and indexed as intI - 1.
        For intI = 1 To intReg
            grdPol.CurrentRowIndex = intI - 1
            grdPol.UnSelect(grdPol.CurrentRowIndex)

            Try
                decDebx = davPol(grdPol.CurrentRowIndex).Item("aDeb")
            Catch exDeb As Exception
                decDebx = 0
            End Try

            Try
                decHabx = davPol(grdPol.CurrentRowIndex).Item("aHab")
            Catch exHab As Exception
                decHabx = 0
            End Try

            decDeb = decDeb + decDebx
            decHab = decHab + decHabx

        Next
        ' Two rows of 1234.5/0 and 0/1234.5 show "1,234.50" in both labels.
        lblDeb.Text = Strings.Format$(decDeb, "#,##0.00")
        lblHab.Text = Strings.Format$(decHab, "#,##0.00")
        ' After the loop the current row sits on the last one, so the first row is selected again.
        If grdPol.DataSource.Count > 0 Then
            grdPol.CurrentRowIndex = 0
            grdPol.Select(grdPol.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Every keystroke refilters the grid, except during the guarded reset in Load.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = False Then
            Call Procesa_grid()
        End If
    End Sub

    Private Sub grdPol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPol.Click
        If grdPol.DataSource.Count > 0 Then
            grdPol.Select(grdPol.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Reapplies the filter, rebinds the grid, updates the row count and selects the first row if
    ''' there is one.
    ''' </summary>
    Private Sub Procesa_grid()
        Call Ejecuta_Proceso()
        grdPol.DataSource = davPol
        lblReg.Text = davPol.Count.ToString
        If grdPol.DataSource.Count > 0 Then
            grdPol.Select(0)
        End If
    End Sub

    Private Sub Ejecuta_Proceso()

        ' The regex wraps "[" and "]" in brackets, and also any "*" or "%" that is not at the
        ' start or end, since LIKE in a DataView filter accepts wildcards only at the ends. A
        ' trailing "*" makes it a prefix match: "D[1" becomes "D[[]1*", "A*B" becomes "A[*]B*",
        ' and "*X" becomes a contains match "*X*".
        strFilNombre = "(aPol LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtNombre.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") + "*") & ")"
        strFilMes = "(aMes = " & PreparaStr(modMesOpe) & ")"
        strFechaG = Strings.Format(CDate(dtpFecImp.Text), "yyyyMMdd")

        strFilDia = "(aFec = " & PreparaStr(dtpFecImp.Value.ToShortDateString) & ")"

        ' Matches entries whose debit total differs from their credit total.
        strFilDif = "(aDeb <> aHab)"

        '//Sólo por mes
        strFiltro = strFilMes

        '//Nombre - intro
        If txtNombre.Text <> "" Then
            strFiltro = strFiltro + " AND " + strFilNombre
        End If

        '//Pólizas dif.
        If chkPolDif.Checked = True Then
            strFiltro = strFiltro + " AND " + strFilDif

        End If

        '//Día
        If chkFilDia.Checked = True Then
            strFiltro = strFiltro + " AND " + strFilDia

        End If

        ' With a name and both boxes checked the filter reads month AND name AND difference AND
        ' day. modStrFiltro shares this text with other code.
        davPol.RowFilter = strFiltro
        modStrFiltro = strFiltro

        ' Totals are recomputed after every filter change, so the labels always follow the visible
        ' rows.
        Call Calcula_total()

    End Sub

    Private Sub Inactivar_campos()
        grdPol.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Tool_tips()
        '//Exhibe tips
        ToolTip1.SetToolTip(grdPol, "Click en columna para ordenar")

    End Sub

    ''' <summary>
    ''' Opens its own connection from modstrcnnBDCnt, loads every entry of modMesOpe, binds the
    ''' table's DefaultView as davPol, and always closes the connection in Finally.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            ' Grouping is by entry, so each entry comes back as one row with the debit and credit
            ' sums of all its movements, and aDes holds one of its movement descriptions.
            ' The LEFT OUTER JOIN keeps entries without movements, and
            ' their aDeb and aHab sums come back NULL.
            strPol = "SELECT CntPol.CntPol_Clave AS aCve, " & _
                     "CntPol.CntPol_Tip + CntPol.CntPol_Fol AS aPol, " & _
                     "CntPol.CntPol_Tip AS aTip, " & _
                     "CntPol.CntPol_Fol AS aFol, " & _
                     "CntPol.CntPol_Mes AS aMes, " & _
                     "CntPol.CntPol_Fec AS aFec, " & _
                     "SUM(CntCdx.CntCdx_Deb) AS aDeb, " & _
                     "SUM(CntCdx.CntCdx_Hab) AS aHab, " & _
                     "CntPol.CntPol_Erp AS aErp, " & _
                     "CntPol.CntPol_BanOri AS aBanOri, " & _
                     "CntPol.CntPol_CtaBanOri AS aCtaBanOri, " & _
                     "CntPol.CntPol_BanDes AS aBanDes, " & _
                     "CntPol.CntPol_CtaBanDes AS aCtaBanDes, " & _
                     "CntPol.CntPol_RfcBenef AS aRfcBenef, " & _
                     "CntPol.CntPol_NomBenef AS aNomBenef, " & _
                     "CntPol.CntPol_Uuid AS aUuid, " & _
                     "CntTipPol.CntTipPol_TipSat AS aTipSat, " & _
                     "CntTipPol.CntTipPol_TraSat AS aTraSat, " & _
                     "CntPol.CntPol_DescPol AS aDescPol, " & _
                     "CntPol.CntPol_Tc AS aTc, " & _
                     "CntPol.CntPol_MetPag AS aMetPag, " & _
                     "CntPol.CntPol_NalExt AS aNalExt, " & _
                     "MAX(CntCdx.CntCdx_Des) AS aDes " & _
                     "FROM CntPol INNER JOIN CntTipPol ON CntPol.CntPol_Tip = CntTipPol.CntTipPol_Clave LEFT OUTER JOIN CntCdx ON CntPol.CntPol_Clave = CntCdx.CntCdx_Clave " & _
                     "GROUP BY CntPol.CntPol_Tip, CntPol.CntPol_Mes, CntPol.CntPol_Fol, CntPol.CntPol_Clave, CntPol.CntPol_Tip + CntPol.CntPol_Fol, CntPol.CntPol_Fec, CntPol.CntPol_Erp, CntPol.CntPol_BanOri, CntPol.CntPol_CtaBanOri, CntPol.CntPol_BanDes, CntPol.CntPol_CtaBanDes, CntPol.CntPol_RfcBenef, CntPol.CntPol_NomBenef, CntPol.CntPol_Uuid, CntTipPol.CntTipPol_TipSat, CntTipPol.CntTipPol_TraSat, CntPol.CntPol_DescPol, CntPol.CntPol_Tc, CntPol.CntPol_MetPag, CntPol.CntPol_NalExt " & _
                     "HAVING CntPol.CntPol_Mes = @Mes"

            ' The month is passed as the parameter @Mes. HAVING on the grouped month column
            ' restricts the result to the operating month.
            dapPol.SelectCommand = New SqlCommand(strPol, cnnBDCnt)
            dapPol.SelectCommand.Parameters.AddWithValue("@Mes", modMesOpe)
            dasPol = New Data.DataSet
            dapPol.Fill(dasPol, "tabPol")
            datPol = dasPol.Tables("tabPol")

            If Not dasPol Is Nothing Then
                davPol = New Data.DataView
                davPol = dasPol.Tables("tabPol").DefaultView
                grdPol.DataSource = davPol
                If grdPol.DataSource.Count > 0 Then
                    grdPol.Select(0)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPol.Dispose()
            dasPol.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

        ' Default order is by date, then by type plus folio.
        davPol.Sort = "aFec, aPol"
        lblReg.Text = davPol.Count.ToString

    End Sub

    ''' <summary>
    ''' Loads the movements of entry strNumPol from vwDiaGrl into grdCdx using the existing
    ''' cnnBDCntCdx connection. The adapter opens and closes that connection itself if it is closed.
    ''' </summary>
    Private Sub Leer_Movs()
        Try
            strCdx = "SELECT * FROM vwDiaGrl WHERE aCve = @Cve"

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCntCdx)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Cve", strNumPol)
            ' mTimeOut replaces the default command timeout for this query.
            dapCdx.SelectCommand.CommandTimeout = mTimeOut
            dasCdx = New Data.DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")

            If Not dasCdx Is Nothing Then
                davCdx = New Data.DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                ' Reading Handle forces the grid's window to be created before its DataSource is
                ' set.
                If Not grdCdx.IsHandleCreated Then grdCdx.Handle.ToString()
                grdCdx.DataSource = davCdx

            End If

        Catch ex As Exception
            ' On failure the grid is bound to an empty view, so it does not keep showing a
            ' previous entry's movements.
            davCdx = New DataView(New DataTable)
            grdCdx.DataSource = davCdx
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Resets the filter controls, keeps button 14 hidden, and sets the request type to its first
    ''' option. txtXml is editable only when character 17 of modVecCnt is "1".
    ''' </summary>
    Private Sub Inicializar_filtros()
        tbaPrincipal.Buttons(14).Visible = False
        chkFilDia.Checked = False
        txtNombre.Text = ""
        txtNumOrd.Text = ""
        chkPolDif.Checked = False
        cmbTipSol.SelectedIndex = 0

        If Mid(modVecCnt, 17, 1) = "1" Then
            txtXml.Enabled = True
        Else
            txtXml.Enabled = False
        End If
        ' Clears the length errors that the XML button may have left on both fields.
        ErrorProv.SetError(txtNumOrd, "")
        ErrorProv.SetError(txtNumTra, "")
    End Sub


End Class
End Namespace
