' Lets the user browse accounting vouchers (pólizas) for one period, see the movement lines of the
' selected one, pick one for editing, and print one or all of them. Loading reads the operating
' month and the audited-months vector from CntPrm. Setting the period combo then loads vwPol into
' grdPol and bounds the date pickers. After that, text, date and checkbox changes only re-filter
' davPol in memory, and each row change queries vwPolCdx for grdCdx. The selected voucher is
' handed on through module-level variables such as modClavePol, modFechaPol and modDataView. For
' payroll vouchers, a second report lists each employee of the linked payroll folio with their
' UUID.
Imports System.Data.SqlClient
Namespace TeldeLio
Public Class frmCnt_ConsultaPol
    Inherits System.Windows.Forms.Form
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Shared by Leer_Parametros and Exhibe_grid. Each one sets ConnectionString, opens, and then
    ''' closes and disposes it in its own Finally block.
    ''' </summary>
    Dim cnnBDCnt As New SqlConnection
    ''' <summary>
    ''' Used by Exhibe_gridNom and Leer_FolNom, and also opened for the whole employee loop in
    ''' carga_Vista.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection
    Dim cnnBDCntPol As New SqlConnection
    Dim cnnBDCntCdx As New SqlConnection
    Dim cnnBDCntCdx2 As New SqlConnection
    Dim cnnBDCntPolTod As New SqlConnection
    Dim cnnBDCntFec As New SqlConnection
    ''' <summary>
    ''' The four connections below are each held open by Asigna_ClaDepPue and carga_Vista while
    ''' Leer_Emp and its nested lookups run. A connection can carry only one open SqlDataReader at a
    ''' time, and the NomEmp reader is still open when Leer_Pue, Leer_Dep and Leer_Cla execute.
    ''' </summary>
    Dim cnnBDNomEmp As New SqlConnection
    Dim cnnBDNomPue As New SqlConnection
    Dim cnnBDNomDep As New SqlConnection
    Dim cnnBDNomCla As New SqlConnection
    Dim cnnBDNomGpo As New SqlConnection
    Dim cnnBDNomCiu As New SqlConnection
    Dim cnnBDNomTim As New SqlConnection
    Dim cmdFec As New SqlCommand
    Dim strFec As String
    Dim dapPol As New SqlDataAdapter
    ''' <summary>
    ''' The grdPol DataSet. It is replaced on every Exhibe_grid, so davPol always points at the
    ''' table of the last load.
    ''' </summary>
    Dim dasPol As New DataSet
    Dim cmdPol As New SqlCommand
    Dim strPol As String
    ''' <summary>
    ''' View bound to grdPol. Ejecuta_Proceso sets its RowFilter, and every row lookup by
    ''' CurrentRowIndex in this form reads through it.
    ''' </summary>
    Dim davPol As New DataView
    Dim darPol As SqlDataReader
    Dim datPol As New DataTable
    Dim dapEmp As New SqlDataAdapter
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlCommand
    Dim strEmp As String
    Dim davEmp As New DataView
    Dim darEmp As SqlDataReader
    Dim datEmp As New DataTable
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlCommand
    Dim strCdx As String
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    Dim dapCnt As New SqlDataAdapter
    Dim darCnt As SqlDataReader
    Dim cmdCnt As New SqlCommand
    Dim dapCdx2 As New SqlDataAdapter
    ''' <summary>
    ''' Reused across iterations of the print-all loop. Carga_Poliza clears it before each Fill, so
    ''' every report sees only one voucher's lines.
    ''' </summary>
    Dim dasCdx2 As New DataSet
    Dim cmdCdx2 As New SqlCommand
    Dim strCdx2 As String
    Dim davCdx2 As New DataView
    Dim datCdx2 As New DataTable
    Dim dapPolTod As New SqlDataAdapter
    Dim dasPolTod As New DataSet
    Dim cmdPolTod As New SqlCommand
    Dim strPolTod As String
    Dim davPolTod As New DataView
    Dim datPolTod As New DataTable
    Dim dapCla As New SqlDataAdapter
    Dim cmdCla As New SqlCommand
    Dim darCla As SqlDataReader
    Dim dasCla As New DataSet
    Dim strCla As String
    Dim dapPue As New SqlDataAdapter
    Dim dasPue As New DataSet
    Dim cmdPue As New SqlCommand
    Dim strPue As String
    Dim davPue As New DataView
    Dim darPue As SqlDataReader
    Dim datPue As New DataTable
    Dim dapTim As New SqlDataAdapter
    Dim dasTim As New DataSet
    Dim cmdTim As New SqlCommand
    Dim strTim As String
    Dim davTim As New DataView
    Dim darTim As SqlDataReader
    Dim datTim As New DataTable
    Dim dapDep As New SqlDataAdapter
    Dim dasDep As New DataSet
    Dim cmdDep As New SqlCommand
    Dim strDep As String
    Dim davDep As New DataView
    Dim darDep As SqlDataReader
    Dim datDep As New DataTable
    ''' <summary>
    ''' Key used by the current query. It holds the voucher key after Asigna_campos, but the payroll
    ''' routines overwrite it with employee keys, so after a payroll print it no longer names the
    ''' voucher.
    ''' </summary>
    Dim strClave As String
    Dim strPoliza As String
    Dim strClavePol As String
    Dim intI As Integer
    Dim intPol As Integer
    Dim intMax As Integer
    Dim intAno As Integer
    Dim intJ As Integer
    Dim strFilFecha As String
    Dim strFechaIni As String
    Dim strFechaFin As String
    Dim strFecha1 As String
    Dim strFecha2 As String
    Dim datFecha1 As Date
    Dim datFecha2 As Date
    Dim strFec1 As String
    Dim strFec2 As String
    ''' <summary>
    ''' Two-digit period taken from cmbPer: "00" means the whole year, "01".."12" a month.
    ''' Exhibe_grid, Inicializar_Fechas, Calcular_UltDia and the audit check all read it.
    ''' </summary>
    Dim strPeriodo As String
    Dim strPrm As String
    Dim strRfc As String
    ''' <summary>
    ''' True while Load runs Leer_Parametros and Inicializar_filtros. The TextChanged and
    ''' ValueChanged handlers test it so that setting the controls during startup does not re-filter
    ''' a grid that is not loaded yet.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim bolExisteRegistro As Boolean
    Dim Respuesta
    ''' <summary>
    ''' A single report form instance reused for every ShowDialog. Each call first sets modDataView,
    ''' mTipRep and the other module variables it reads.
    ''' </summary>
    Dim frmImpCatalogo As New frmCnt_ImpReportes
    Dim claRegSeg As New claseRegistraSeguridad
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strDes As String
    ''' <summary>
    ''' Shared by Asignar_Uuid, which reads a movement line's UUID, and Leer_Tim, which reads an
    ''' employee's UUID. Whichever runs last leaves its value here.
    ''' </summary>
    Dim strUuid As String
    Dim strFolNom As String
    Dim strNomCom As String
    Dim strPat As String
    Dim strMat As String
    Dim strNom As String
    Dim strFecUuid As String
    Dim strCveCla As String
    Dim strCveDep As String
    Dim strNomCla As String
    Dim strNomDep As String
    Dim strCvePue As String
    Dim strNomPue As String
    Dim strIms As String
    Dim strCur As String
    Dim strCmbBas As String
    Dim strFecIng As String
    Dim decSuePer As Decimal
    Dim decSueDia As Decimal
    Dim decSueInt As Decimal
    Dim datFecIng As Date
    Dim datFec1 As Date
    Dim datFec2 As Date
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim bolExisteEmp As Boolean
    Dim bolExistePue As Boolean
    Dim bolExisteTim As Boolean
    Dim bolExisteDep As Boolean
    Dim bolExisteCla As Boolean
    ''' <summary>
    ''' The period index captured at the end of Load. cmbPer_SelectedIndexChanged reverts to it when
    ''' a period is refused, and it is not updated on later successful changes. Exhibe_grid declares
    ''' its own local of the same name.
    ''' </summary>
    Dim intMes As Integer

    ''' <summary>
    ''' The order matters. bLoad stays True while parameters are read and the filters reset. Setting
    ''' cmbPer's index raises cmbPer_SelectedIndexChanged, which loads grdPol and the date range.
    ''' After that, bLoad is cleared so that user edits re-filter.
    ''' </summary>
    Private Sub frmCnt_ConsultaPol_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Exhibe logotipo de la empresa
        claExhibeLogo.clase_ExhibeLogo()
        ' The logo class fills clase_imgLogo when clase_ExhibeLogo runs, so the image is read only
        ' after that call.
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClavePol = ""
        bLoad = True
        Leer_Parametros()
        Inicializar_filtros()
        bLoad = False
        Tool_tips()
        dtpFecImp.Text = Today.ToShortDateString
        modStrSort = ""
        lblNomMes.Text = modNomMes
        ' When modPolX is 1, the caller wants a given voucher (modClavePolX) preselected. The flag
        ' is cleared right after, so later loads do not repeat it.
        If modPolX = 1 Then
            Exhibe_Pol()
        End If
        modPolX = 0
        txtNombre.Focus()
        'Inactivar puntos de menu
        If modCatCta = 1 Then
            tbaPrincipal.Buttons.Item(4).Enabled = False
        End If
        ' The 36th character of modOpciones decides whether the period selector frame is shown.
        ' The period combo is still set and used even when the frame is hidden.
        If Mid(modOpciones, 36, 1) = "1" Then
            fraPeriodo.Visible = True
        Else
            fraPeriodo.Visible = False
        End If
        ' Remembers the starting period so that a refused period change in
        ' cmbPer_SelectedIndexChanged can fall back to it.
        intMes = cmbPer.SelectedIndex
        mSel = 0
        txtNombre.Focus()
    End Sub
    ''' <summary>
    ''' Scans every row of davPol for the voucher named by modClavePolX. Each aCve is shortened to
    ''' characters 1–2 plus characters 5–10 before comparing, so "AB12345678" becomes "AB" +
    ''' "345678" = "AB345678". On the first match, it selects the row, loads its fields and
    ''' movements, and stops. With no match, the grid ends on its last row with nothing selected.
    ''' </summary>
    Private Sub Exhibe_Pol()
        For intI = 0 To davPol.Count - 1
            grdPol.CurrentRowIndex = intI
            grdPol.UnSelect(grdPol.CurrentRowIndex)
            strClavePol = davPol.Item(grdPol.CurrentRowIndex)("aCve").ToString.Trim
            ' Mid(x, 5, 6) takes six characters starting at position 5. A key shorter than 10
            ' characters simply yields a shorter string.
            strClavePol = Mid(strClavePol, 1, 2) + Mid(strClavePol, 5, 6)
            If modClavePolX = strClavePol Then
                grdPol.Select(grdPol.CurrentRowIndex)
                Asigna_campos()
                Exhibe_cdx()
                Exit Sub
            End If
        Next
    End Sub
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' The button index selects the action: 2 refreshes, 4 returns the selected voucher for
        ' editing, 6 prints the selected voucher, and 8 prints every voucher in the filtered view.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                ' Exhibe _grid
                Cursor.Current = Cursors.WaitCursor
                ' Refresh resets the search text and period to the operating month, re-derives the
                ' date range, then re-applies the filter. With bLoad already False, the date and
                ' text changes also trigger Procesa_grid on their own.
                Inicializar_filtros()
                Inicializar_Fechas()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4
                ' Modificar
                Try
                    ' With an empty grid, Asigna_campos throws on the row lookup, and the
                    ' surrounding Catch ends the action silently.
                    Asigna_campos()
                    mSel = 1
                    ' When modStaMod is 1 and the 9th flag of modVecCnt is not "1", vouchers
                    ' created by another module are refused. Leer_ModErp reads their origin code.
                    ' On a refusal, modClavePol is cleared before leaving, so the caller sees no
                    ' selection.
                    If modStaMod = 1 Then
                        If Mid(modVecCnt, 9, 1) <> "1" Then
                            Leer_ModErp()
                            Select Case modErp
                                Case "COM"
                                    MessageBox.Show("Esta poliza fué creada desde Compras." + Chr(13) + "Debe modificar el documento en Compras.", "Modificación no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    modClavePol = ""
                                    Exit Sub
                                Case "FAC"
                                    MessageBox.Show("Esta poliza fué creada desde Facturación." + Chr(13) + "Debe modificar el documento en Facturación.", "Modificación no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    modClavePol = ""
                                    Exit Sub
                                Case "CXP"
                                    MessageBox.Show("Esta poliza fué creada desde Cuentas por Pagar." + Chr(13) + "Debe modificar el documento en Cuentas por Pagar.", "Modificación no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    modClavePol = ""
                                    Exit Sub
                                Case "CXC"
                                    MessageBox.Show("Esta poliza fué creada desde Cuentas por Cobrar." + Chr(13) + "Debe modificar el documento en Cuentas por Cobrar.", "Modificación no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    modClavePol = ""
                                    Exit Sub
                                Case "CHP"
                                    MessageBox.Show("Esta poliza fué creada desde Cheques Póliza." + Chr(13) + "Debe modificar el documento en Cheques Póliza.", "Modificación no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    modClavePol = ""
                                    Exit Sub
                                Case "POL"
                                    MessageBox.Show("Esta poliza fué creada desde Control de Servicios." + Chr(13) + "Debe modificar el documento en Facturación.", "Modificación no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    modClavePol = ""
                                    Exit Sub
                                Case "NOM"
                                    MessageBox.Show("Esta poliza fué creada desde Nómina." + Chr(13) + "Debe modificar el documento en Nómina.", "Modificación no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    modClavePol = ""
                                    Exit Sub
                                Case "INV"
                                    MessageBox.Show("Esta poliza fué creada desde Inventarios." + Chr(13) + "Debe borrar el documento en Inventarios.", "Proceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    modClavePol = ""
                                    Exit Sub
                            End Select
                        End If
                    End If
                    ' Reached when the voucher is editable, or its origin code is empty or not
                    ' listed. The form closes with modClavePol, modFechaPol and modNomTipPolPro
                    ' holding the selection and mSel set to 1.
                    Me.Close()
                Catch ex As Exception
                End Try
            Case 6
                ' Imprimir
                Cursor.Current = Cursors.WaitCursor
                If grdCdx.DataSource.Count > 0 Then
                    Try
                        ' The caller's report-display mode is saved here and restored after
                        ' printing. The "print without showing" checkbox then affects only this
                        ' print.
                        modStaExhRepAnt = modStaExhRep
                        If chkImp.Checked Then
                            modStaExhRep = 1  ' Imprimir sin exhibir
                        End If
                        modRep = 6
                        modFecImp = dtpFecImp.Value.ToShortDateString
                        ' modFecSta is a blank when the chosen print date is today and "f"
                        ' otherwise. The report form reads it together with modFecImp.
                        If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                            modFecSta = " "
                        Else
                            modFecSta = "f"
                        End If
                        '***************************************
                        If Mid(modVecCnt, 24, 1) = "1" Then
                            ' Se asignan los datos de UUIDS al concepto 
                            Asigna_campos()
                            Exhibe_cdx()
                            Asignar_Uuid()
                        End If
                        '***************************************
                        mTipRep = 0
                        modDataView = davCdx
                        frmImpCatalogo.ShowDialog()
                        ' Payroll vouchers get a second report. These are keys starting with "PN",
                        ' printed only when mCnxNom is 1. The order is fixed: Leer_FolNom finds
                        ' the payroll folio and period, Exhibe_gridNom loads its employees, and
                        ' carga_Vista adds names and UUIDs before davEmp is shown with mTipRep 1.
                        If mCnxNom = 1 Then
                            Try
                                If Mid(modClavePol, 1, 2) = "PN" Then
                                    Leer_FolNom()
                                    Exhibe_gridNom()
                                    carga_Vista()
                                    modFiltros = "UUIDs  RELACIONADOS  A  LA  POLIZA  " + modClavePol + _
                                    "      Nómina: " + strFolNom + "  Del " + datFec1.ToShortDateString + " al " + datFec2.ToShortDateString
                                    mTipRep = 1
                                    modDataView = davEmp
                                    frmImpCatalogo.ShowDialog()
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                        ' Printing is logged through Registra_seguridad with type "R" and the
                        ' voucher key and date. This is skipped if anything above threw.
                        strTipo = "R"
                        strActividad = "Reporte: Póliza " & modClavePol & ", " & modFechaPol
                        Registra_seguridad()
                    Catch ex As Exception
                    End Try
                    ' Runs even when printing failed, because it sits outside the inner Try.
                    modStaExhRep = modStaExhRepAnt
                Else
                    MessageBox.Show("Debe seleccionar la póliza a imprimir ", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                Cursor.Current = Cursors.Default
            Case 8
                'Imprimir todas las pólizas
                Cursor.Current = Cursors.WaitCursor
                ' The confirmation defaults to No (Button2), so pressing Enter does not start a
                ' print of every voucher.
                Respuesta = MessageBox.Show("Desea imprimir " + davPol.Count.ToString + " pólizas? ", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) ' Visualiza el MessageBox.
                If Respuesta = vbYes Then   ' Si se hace clic en Yes,
                    modStaExhRepAnt = modStaExhRep
                    If chkImp.Checked Then
                        modStaExhRep = 1  ' Imprimir sin exhibir
                    End If
                    modFecImp = dtpFecImp.Value.ToShortDateString
                    If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                        modFecSta = " "
                    Else
                        modFecSta = "f"
                    End If
                    modRep = 6
                    ' The loop walks the grid by CurrentRowIndex. Each pass reads the current row,
                    ' loads its lines through Carga_Poliza into davCdx2, shows the report, and
                    ' then moves to the next row. With 3 rows it prints rows 0, 1 and 2 and leaves
                    ' the index at 3, which is then reset to 0.
                    intMax = davPol.Count
                    If intMax > 0 Then
                        grdPol.CurrentRowIndex = 0
                    End If
                    For intPol = 1 To intMax
                        grdPol.UnSelect(intPol - 1)
                        Try
                            strClave = davPol.Item(grdPol.CurrentRowIndex)("aCve").ToString.Trim
                            strPoliza = davPol.Item(grdPol.CurrentRowIndex)("aPol").ToString.Trim
                            modFechaPol = davPol.Item(grdPol.CurrentRowIndex)("aFec")
                            modNomTipPolPro = davPol.Item(grdPol.CurrentRowIndex)("aTip")
                            modClavePol = strClave
                            Carga_Poliza()
                            modDataView = davCdx2
                            frmImpCatalogo.ShowDialog()
                            grdPol.CurrentRowIndex = intPol
                        Catch ex As Exception
                            strClavePol = ""
                        End Try
                    Next
                    If intMax > 0 Then
                        grdPol.CurrentRowIndex = 0
                    End If
                    modStaExhRep = modStaExhRepAnt

                    strTipo = "R"
                    ' The log entry records the whole date range and the search text, not each
                    ' voucher printed.
                    strActividad = "Reporte: Todas las pólizas del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString & ".  " & txtNombre.Text.Trim
                    Registra_seguridad()
                End If
                Cursor.Current = Cursors.Default
        End Select
    End Sub
    ''' <summary>
    ''' Each keystroke re-filters davPol in memory, selects the first match and queries its
    ''' movements. During Load the bLoad guard stops this.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = False Then
            Procesa_grid()
            If grdPol.DataSource.Count > 0 Then
                grdPol.Select(0)
                Asigna_campos()
                Exhibe_cdx()
            End If
        End If
    End Sub
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If bLoad = False Then
            Procesa_grid()
            If grdPol.DataSource.Count > 0 Then
                grdPol.Select(0)
                Asigna_campos()
                Exhibe_cdx()
            End If
        End If
    End Sub
    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If bLoad = False Then
            Procesa_grid()
            If grdPol.DataSource.Count > 0 Then
                grdPol.Select(0)
                Asigna_campos()
                Exhibe_cdx()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Also bound to CurrentCellChanged, so keyboard navigation reloads the movement grid too. Each
    ''' row change costs one vwPolCdx query.
    ''' </summary>
    Private Sub grdPol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPol.Click, grdPol.CurrentCellChanged
        If grdPol.DataSource.Count > 0 Then
            grdPol.Select(grdPol.CurrentRowIndex)
            Asigna_campos()
            Exhibe_cdx()
        End If
    End Sub
    ''' <summary>
    ''' Same editability check as toolbar button 4, but guarded by a row count instead of a Try. It
    ''' closes the form with the voucher selected when allowed.
    ''' </summary>
    Private Sub grdPol_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPol.DoubleClick
        If grdPol.DataSource.Count > 0 Then
            Asigna_campos()
            mSel = 1
            If modStaMod = 1 Then
                If Mid(modVecCnt, 9, 1) <> "1" Then
                    Leer_ModErp()
                    Select Case modErp
                        Case "COM"
                            MessageBox.Show("Esta poliza fué creada desde Compras." + Chr(13) + "Debe modificar el documento en Compras.", "Modificación no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            modClavePol = ""
                            Exit Sub
                        Case "FAC"
                            MessageBox.Show("Esta poliza fué creada desde Facturación." + Chr(13) + "Debe modificar el documento en Facturación.", "Modificación no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            modClavePol = ""
                            Exit Sub
                        Case "CXP"
                            MessageBox.Show("Esta poliza fué creada desde Cuentas por Pagar." + Chr(13) + "Debe modificar el documento en Cuentas por Pagar.", "Modificación no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            modClavePol = ""
                            Exit Sub
                        Case "CXC"
                            MessageBox.Show("Esta poliza fué creada desde Cuentas por Cobrar." + Chr(13) + "Debe modificar el documento en Cuentas por Cobrar.", "Modificación no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            modClavePol = ""
                            Exit Sub
                        Case "CHP"
                            MessageBox.Show("Esta poliza fué creada desde Cheques Póliza." + Chr(13) + "Debe modificar el documento en Cheques Póliza.", "Modificación no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            modClavePol = ""
                            Exit Sub
                        Case "POL"
                            MessageBox.Show("Esta poliza fué creada desde Control de Servicios." + Chr(13) + "Debe modificar el documento en Facturación.", "Modificación no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            modClavePol = ""
                            Exit Sub
                        Case "NOM"
                            MessageBox.Show("Esta poliza fué creada desde Nómina." + Chr(13) + "Debe borrar el documento en Nómina.", "Proceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            modClavePol = ""
                            Exit Sub
                        Case "INV"
                            MessageBox.Show("Esta poliza fué creada desde Inventarios." + Chr(13) + "Debe borrar el documento en Inventarios.", "Proceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            modClavePol = ""
                            Exit Sub
                    End Select
                End If
            End If
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Only highlights the whole current row of the movements grid. Nothing is loaded or changed.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.CurrentCellChanged, grdCdx.DoubleClick
        If grdCdx.DataSource.Count > 0 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Applies the current filter to davPol, rebinds the grid and selects the first row. Callers
    ''' then load that row's fields and movements.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        ' Bound anew: Mono's DataGrid keeps the rows it had before the filter otherwise.
        grdPol.DataSource = Nothing : grdPol.DataSource = davPol
        If grdPol.DataSource.Count > 0 Then
            grdPol.Select(0)
        End If
    End Sub
    ''' <summary>
    ''' Builds the DataView RowFilter. The date range always applies, and when the search box has
    ''' text, a prefix LIKE on aPol or aDescPol is added. The result also goes to modStrFiltro and
    ''' the row count to lblReg.
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        '**********************************************
        ' Genera string para filtros 
        Dim bol1 As Boolean = True
        ' Case Is = False searches by voucher number. Case bol1 (True) searches by description.
        Select Case chkDes.Checked
            Case Is = False
                ' Búsqueda por VarValor
                strFilNombre = "(" & "aPol" & " LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtNombre.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"
            Case bol1
                ' Búsqueda por Descripción
                strFilNombre = "(" & "aDescPol" & " LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtNombre.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"
        End Select
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' The bounds are the pickers' short date strings, quoted by PreparaStr. Inicializar_Fechas
        ' keeps both pickers inside the selected period, so this range also limits rows to that
        ' period.
        strFilFecha = "(" & "aFec" & " >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND " & _
        "aFec" & " <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        '*************************************************
        strFiltro = strFilFecha
        ' With empty text, only the date filter applies. A search box holding only spaces still
        ' adds the name filter, matching values that start with those spaces.
        If txtNombre.Text <> "" Then
            strFiltro = strFiltro + " AND " + strFilNombre
        End If
        ' Replaces any earlier RowFilter, including the aMes filter set in Exhibe_grid.
        davPol.RowFilter = strFiltro
        lblReg.Text = davPol.Count.ToString
        modStrFiltro = strFiltro
    End Sub
    ''' <summary>
    ''' Disables the voucher grid and toolbar buttons 2 and 4.
    ''' </summary>
    Private Sub Inactivar_campos()
        grdPol.Enabled = False
        tbaPrincipal.Buttons.Item(2).Enabled = False    ' Actualiza
        tbaPrincipal.Buttons.Item(4).Enabled = False    ' Modifica
    End Sub
    ''' <summary>
    ''' Copies the key, number, date and type of the grid's current row into the fields and module
    ''' variables used by Exhibe_cdx, Leer_ModErp, printing and the caller. The view must have a row
    ''' at CurrentRowIndex, otherwise the lookup throws.
    ''' </summary>
    Private Sub Asigna_campos()
        ' Carga campos de póliza
        strClave = davPol.Item(grdPol.CurrentRowIndex)("aCve").ToString.Trim
        strPoliza = davPol.Item(grdPol.CurrentRowIndex)("aPol").ToString.Trim
        modFechaPol = davPol.Item(grdPol.CurrentRowIndex)("aFec")
        modNomTipPolPro = davPol.Item(grdPol.CurrentRowIndex)("aTip")
        modClavePol = strClave
    End Sub
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdPol, "Click en registro para exhibir movimientos" + Chr(13) + "Click en columna para ordenar")
    End Sub
    ''' <summary>
    ''' Loads vwPol into a new DataSet and binds grdPol to its default view. With period 0 (whole
    ''' year), or when the 20th flag of modVecCnt is "1", every row is fetched. Otherwise the SQL
    ''' restricts to aMes = strPeriodo.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            Dim intMes As Integer
            intMes = cmbPer.SelectedIndex
            Select Case intMes
                Case 0
                    strPol = "SELECT * FROM vwPol  ORDER BY aFec, aPol"
                Case Else
                    If Mid(modVecCnt, 20, 1) = "1" Then
                        strPol = "SELECT * FROM vwPol  ORDER BY aFec, aPol"
                    Else
                        strPol = "SELECT * FROM vwPol WHERE aMes = " & PreparaStr(strPeriodo) & " ORDER BY aFec, aPol"
                    End If
            End Select
            dapPol.SelectCommand = New SqlCommand(strPol, cnnBDCnt)
            dasPol = New DataSet
            dapPol.Fill(dasPol, "grdPol")
            datPol = dasPol.Tables("grdPol")
            If Not dasPol Is Nothing Then
                davPol = New DataView
                davPol = dasPol.Tables("grdPol").DefaultView
                grdPol.DataSource = davPol
                If grdPol.DataSource.Count > 0 Then
                    ' With the flag on, all months were fetched, so the period is applied in
                    ' memory as a RowFilter on aMes instead. Ejecuta_Proceso later replaces this
                    ' filter with the date range.
                    If Mid(modVecCnt, 20, 1) = "1" Then
                        davPol.RowFilter = "(aMes = " & PreparaStr(strPeriodo) & ")"
                    End If
                    grdPol.Select(0)
                    Asigna_campos()
                Else
                    strClave = ""
                    strPoliza = ""
                    modFechaPol = Today.Date.ToShortDateString
                    modNomTipPolPro = ""
                    modClavePol = ""
                End If
                Exhibe_cdx()
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error) ' Exhibe el error en pantalla
        Finally
            dapPol.Dispose()
            dasPol.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        ' Counts davPol even after a failed load. The label then shows the previous view's count.
        lblReg.Text = davPol.Count.ToString
    End Sub
    ''' <summary>
    ''' Queries the movement lines of the voucher in strClave and binds them to grdCdx.
    ''' Asigna_campos must run first so that strClave and strPoliza name the current row. The
    ''' caption and the lblReg2 count are updated.
    ''' </summary>
    Private Sub Exhibe_cdx()
        grdCdx.CaptionText = "Movimientos de la póliza  " + strPoliza
        Try
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()
            strCdx = "SELECT * FROM vwPolCdx WHERE aCve = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCntCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "grdCdx")
            datCdx = dasCdx.Tables("grdCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("grdCdx").DefaultView
                grdCdx.DataSource = davCdx
                If grdCdx.DataSource.Count > 0 Then
                    grdCdx.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error) ' Exhibe el error en pantalla
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End Try
        lblReg2.Text = davCdx.Count.ToString
    End Sub
    ''' <summary>
    ''' Loads the lines of strClave into davCdx2 for the print-all loop without touching the visible
    ''' grids.
    ''' </summary>
    Private Sub Carga_Poliza()
        Try
            ' DataAdapter.Fill appends rows to an existing table, so the shared DataSet is cleared
            ' first. Without this, each voucher's report would also contain the lines of every
            ' voucher printed before it.
            dasCdx2.Clear()
            cnnBDCntCdx2.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx2.Open()
            strCdx2 = "SELECT * FROM vwPolCdx WHERE aCve = " & PreparaStr(strClave)
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCntCdx2)
            dapCdx2.Fill(dasCdx2, "tblCdx2")
            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tblCdx2").DefaultView
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error) ' Exhibe el error en pantalla
        Finally
            dapCdx2.Dispose()
            cnnBDCntCdx2.Close()
            cnnBDCntCdx2.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Joins CntPol headers with their CntCdx lines across all vouchers, with no filter, into
    ''' davPolTod. Nothing is bound to a grid.
    ''' </summary>
    Private Sub Exhibe_polizas()
        Try
            cnnBDCntPolTod.ConnectionString = modstrcnnBDCnt
            cnnBDCntPolTod.Open()
            strPolTod = "SELECT    dbo.CntPol.CntPol_Tip AS aTip, dbo.CntPol.CntPol_Fol AS aFol, dbo.CntPol.CntPol_Fec AS aFec, dbo.CntCdx.CntCdx_Cta AS aCta, " + _
            "dbo.CntCdx.CntCdx_Nom AS aNom, dbo.CntCdx.CntCdx_Des AS aDes, dbo.CntCdx.CntCdx_Deb AS aDeb, dbo.CntCdx.CntCdx_Hab AS aHab, " + _
            "dbo.CntCdx.CntCdx_Ref AS aRef " + _
            "FROM   dbo.CntPol INNER JOIN dbo.CntCdx ON dbo.CntPol.CntPol_Clave = dbo.CntCdx.CntCdx_Clave"
            dapPolTod.SelectCommand = New SqlCommand(strPolTod, cnnBDCntPolTod)
            dasPolTod = New DataSet
            dapPolTod.Fill(dasPolTod, "grdTbl")
            datPolTod = dasPolTod.Tables("grdTbl")
            If Not dasPolTod Is Nothing Then
                davPolTod = New DataView
                davPolTod = dasPolTod.Tables("grdTbl").DefaultView

            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error) ' Exhibe el error en pantalla
        Finally
            dapPolTod.Dispose()
            dasPolTod.Dispose()
            cnnBDCntPolTod.Close()
            cnnBDCntPolTod.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Clearing the text (guarded by bLoad during Load) and setting the combo to the operating
    ''' month. Val("03") is 3, the March index, and the assignment raises
    ''' cmbPer_SelectedIndexChanged when the index actually changes.
    ''' </summary>
    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
        cmbPer.SelectedIndex = Val(modMesOpe)
    End Sub
    ''' <summary>
    ''' Derives the date range from strPeriodo and modAno. "00" gives January 1 to December 31. A
    ''' month gives day 1 to modDia as computed by Calcular_UltDia. The pickers are then bounded to
    ''' that range and set to its ends.
    ''' </summary>
    Private Sub Inicializar_Fechas()
        '***********************************************
        Calcular_UltDia()
        '***********************************************
        Select Case strPeriodo
            Case "00"
                datFecha1 = DateSerial(modAno, 1, 1)
                datFecha2 = DateSerial(modAno, 12, 31)
            Case Else
                datFecha1 = DateSerial(modAno, strPeriodo, 1)
                datFecha2 = DateSerial(modAno, strPeriodo, modDia)
        End Select
        ' Se asignan rangos de fecha
        dtpFechaIni.MinDate = DateSerial(1900, 1, 1)
        dtpFechaIni.MaxDate = DateSerial(2999, 12, 31)
        dtpFechaFin.MinDate = DateSerial(1900, 1, 1)
        dtpFechaFin.MaxDate = DateSerial(2999, 12, 31)
        dtpFechaIni.MinDate = datFecha1
        dtpFechaIni.MaxDate = datFecha2
        dtpFechaFin.MinDate = datFecha1
        dtpFechaFin.MaxDate = datFecha2
        ' After Load, these assignments raise the ValueChanged handlers, which re-run Procesa_grid
        ' with the new range.
        dtpFechaIni.Value = datFecha1
        dtpFechaFin.Value = datFecha2
    End Sub
    ''' <summary>
    ''' Turns a value into a quoted literal for SQL text and DataView filters. A blank or whitespace
    ''' value becomes the bare word NULL. Otherwise single quotes are doubled and the trimmed value
    ''' is wrapped in quotes, so ab'c becomes 'ab''c'. The trim applies after escaping, so only
    ''' outer spaces are dropped.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    ''' <summary>
    ''' Sets modDia to the last day of the period month. Period 0 also gets 31, though
    ''' Inicializar_Fechas does not use it for the whole year. A value outside 0–12 leaves modDia
    ''' unchanged.
    ''' </summary>
    Private Sub Calcular_UltDia()
        Select Case Val(strPeriodo)
            Case 0, 1, 3, 5, 7, 8, 10, 12
                modDia = 31
            Case 4, 6, 9, 11
                modDia = 30
            Case 2
                ' Because 1900 is a multiple of 4, subtracting it does not change the remainder.
                ' February therefore gets 29 days exactly when the year divides by 4.
                If (Val(modAno) - 1900) Mod 4 = 0 Then
                    modDia = 29
                Else
                    modDia = 28
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Reads the origin code of voucher strClave from the 6th column (ordinal 5) of CntPol into
    ''' modErp. A missing row, a NULL or a non-string value leaves modErp empty, and callers then
    ''' treat the voucher as editable. The key is passed as a parameter, with Nothing replaced by an
    ''' empty string.
    ''' </summary>
    Private Sub Leer_ModErp()
        modErp = ""
        Try
            cnnBDCntPol.ConnectionString = modstrcnnBDCnt
            cnnBDCntPol.Open()
            strPol = "SELECT * FROM CntPol WHERE CntPol_Clave = @Clave"
            cmdPol = New SqlCommand(strPol, cnnBDCntPol)
            cmdPol.Parameters.AddWithValue("@Clave", If(strClave, ""))
            dapPol.SelectCommand = New SqlCommand(strPol, cnnBDCntPol)
            darPol = cmdPol.ExecuteReader()
            If darPol.HasRows Then
                If darPol.Read Then
                    Try
                        modErp = darPol.GetString(5)
                    Catch ex As Exception
                        modErp = ""
                    End Try
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdPol.Dispose()
            dapPol.Dispose()
            If Not darPol Is Nothing Then darPol.Close()
            cnnBDCntPol.Close()
            cnnBDCntPol.Dispose()
        End Try
    End Sub
    Private Sub cmbPer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPer.SelectedIndexChanged
        ' Zero-pads the combo index to two characters: index 3 gives "03" and index 11 gives "11".
        strPeriodo = StrDup(2 - Len(cmbPer.SelectedIndex.ToString.Trim), "0") + cmbPer.SelectedIndex.ToString.Trim
        ' With mCon = 1, the whole-year option is refused, and so is any month whose character in
        ' modVecAud is "1". For period "03", character 3 is checked. The combo then snaps back to
        ' intMes, which raises this handler again with that index.
        If mCon = 1 Then
            If strPeriodo = "00" Then
                MessageBox.Show("Opción no autorizada " & Chr(13) & "por meses auditados ", "Modificación de pólizas no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cmbPer.SelectedIndex = intMes
                Exit Sub
            End If
            If Mid(modVecAud, Val(strPeriodo), 1) = "1" Then
                MessageBox.Show("Este mes ya fué auditado " & Chr(13) & "No se permite modificar pólizas. ", "Modificación de pólizas no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cmbPer.SelectedIndex = intMes
                Exit Sub
            End If
        End If
        ' Loads the grid for the new period first, then narrows the date pickers to it. The
        ' pickers' ValueChanged then applies the date filter on top.
        Exhibe_grid()
        Inicializar_Fechas()
    End Sub
    ''' <summary>
    ''' Reads parameter row "0001" of CntPrm. Column 1 holds the operating month, padded to two
    ''' digits, and column 2 holds modVecAud, one character per month. bolExisteRegistro turns True
    ''' only when that vector was read.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr("0001")
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows Then
                If darCnt.Read Then
                    Try
                        modMesOpe = darCnt.GetString(1).Trim
                        ' "3" becomes "03". A value longer than two characters gives StrDup a
                        ' negative count, which throws, so the Catch below falls back to the
                        ' current month padded the same way.
                        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim
                    Catch ex As Exception
                        modMesOpe = StrDup(2 - Len(Today.Month.ToString.Trim), "0") + Today.Month.ToString.Trim
                    End Try
                    Try
                        modVecAud = darCnt.GetString(2)
                        bolExisteRegistro = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error) ' Exhibe el mensaje
                    End Try
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error) ' Exhibe el mensaje
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If Not darCnt Is Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Appends each movement line's aUuidCdx to its aDes, separated by two spaces. A NULL in either
    ''' column counts as empty, so "Pago" with no UUID becomes "Pago  ". Only the in-memory rows
    ''' behind davCdx change, and nothing is written back to the database.
    ''' </summary>
    Private Sub Asignar_Uuid()
        '***********************************************
        ' Asignación del UUIDS al concepto de la póliza
        '***********************************************
        For intI = 0 To davCdx.Count - 1
            Try
                strDes = davCdx(intI)("aDes").trim
            Catch ex As Exception
                strDes = ""
            End Try
            Try
                strUuid = davCdx(intI)("aUuidCdx").trim
            Catch ex As Exception
                strUuid = ""
            End Try
            strDes = strDes + "  " + strUuid
            davCdx(intI)("aDes") = strDes
        Next
    End Sub
    ''' <summary>
    ''' Loads the employee lines of payroll folio strFolNom with aSta '1' into davEmp. Leer_FolNom
    ''' must have set strFolNom. An empty folio becomes NULL in the query and returns no rows. When
    ''' rows exist, Asigna_ClaDepPue fills their class, department and position columns.
    ''' </summary>
    Private Sub Exhibe_gridNom()
        Try
            dasEmp.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strEmp = "SELECT * FROM vwNomCdx2 WHERE aFolNom = " & PreparaStr(strFolNom) & " AND aSta = " & PreparaStr("1")
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNom)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            If Not dasEmp Is Nothing Then
                davEmp = New DataView
                davEmp = dasEmp.Tables("tabEmp").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error) ' Exhibe el error en pantalla
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        If davEmp.Count > 0 Then
            Asigna_ClaDepPue()
        End If
    End Sub
    ''' <summary>
    ''' For each employee row, the record is read to build the full name in aNomc, and Leer_Tim
    ''' stores the UUID and its date in aUuid and aFecUuid. The progress bar advances one step per
    ''' row. The Nom connections are opened before the loop and closed after it, because the Leer_
    ''' routines expect them open.
    ''' </summary>
    Private Sub carga_Vista()
        If davEmp.Count > 0 Then
            intMax = davEmp.Count
            Parametros_ProgressBar()
            '********************************************************************
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()
            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()
            cnnBDNomCla.ConnectionString = modstrcnnBDNom
            cnnBDNomCla.Open()
            cnnBDNomGpo.ConnectionString = modstrcnnBDNom
            cnnBDNomGpo.Open()
            cnnBDNomCiu.ConnectionString = modstrcnnBDNom
            cnnBDNomCiu.Open()
            cnnBDNomTim.ConnectionString = modstrcnnBDNom
            cnnBDNomTim.Open()

            ' Rows are read from the table by index, in step with davEmp.Count. The writes go
            ' straight into the rows that the payroll report view displays.
            For intI = 0 To davEmp.Count - 1
                PBar1.PerformStep()
                Try
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                    Try
                        ' Clave del empleado
                        Try
                            strClave = dr1("aCve")
                        Catch ex As Exception
                            strClave = ""
                        End Try
                        ' Leer registro del empleado 
                        Leer_Emp()
                        Try
                            ' The first character of modVecNom picks the name order: "1" gives
                            ' strPat strMat strNom, and anything else gives strNom strPat strMat.
                            ' An employee that was not found yields blanks joined by spaces, which
                            ' the Trim below reduces.
                            If Mid(modVecNom, 1, 1) = "1" Then
                                '*****************************
                                strNomCom = strPat.Trim + " " + strMat.Trim + " " + strNom.Trim
                                '*****************************
                            Else
                                '*****************************
                                strNomCom = strNom.Trim + " " + strPat.Trim + " " + strMat.Trim
                                '*****************************
                            End If
                        Catch ex As Exception
                            strNomCom = ""
                        End Try
                        Try
                            dr1("aNomc") = strNomCom.Trim
                        Catch ex As Exception
                            dr1("aNomc") = ""
                        End Try

                        ' Leer_Tim matches by both strFolNom and the employee key just placed in
                        ' strClave. It must therefore run after Leer_Emp in the same pass.
                        Leer_Tim()
                        Try
                            dr1("aUuid") = strUuid.Trim
                        Catch ex As Exception
                            dr1("aUuid") = ""
                        End Try
                        Try
                            dr1("aFecUuid") = strFecUuid.Trim
                        Catch ex As Exception
                            dr1("aFecUuid") = ""
                        End Try
                    Catch ex As Exception
                    End Try
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString)
                End Try
            Next
            cnnBDNom.Close()
            cnnBDNom.Dispose()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()
            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()
            cnnBDNomCla.Close()
            cnnBDNomCla.Dispose()
            cnnBDNomGpo.Close()
            cnnBDNomGpo.Dispose()
            cnnBDNomCiu.Close()
            cnnBDNomCiu.Dispose()
            cnnBDNomTim.Close()
            cnnBDNomTim.Dispose()
            PBar1.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Fills aCla/aNdaCon, aDep/aNde and aPue/aNpu in every davEmp row from the employee's record
    ''' and the class, department and position catalogs. It opens the connections Leer_Emp and its
    ''' nested lookups read from, and closes them when the loop ends.
    ''' </summary>
    Private Sub Asigna_ClaDepPue()
        '******************************************************
        ' Asignación de claves de depto. y de puesto
        '******************************************************
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()
        cnnBDNomPue.ConnectionString = modstrcnnBDNom
        cnnBDNomPue.Open()
        cnnBDNomDep.ConnectionString = modstrcnnBDNom
        cnnBDNomDep.Open()
        cnnBDNomCla.ConnectionString = modstrcnnBDNom
        cnnBDNomCla.Open()

        For intI = 0 To davEmp.Count - 1
            Try
                strClave = davEmp.Item(intI)("aCve").ToString
            Catch ex As Exception
                strClave = ""
            End Try
            ' Leer registro del empleado
            Leer_Emp()
            ' An employee not found leaves all six values empty, because Leer_Emp clears them at
            ' its start.
            davEmp.Item(intI)("aCla") = strCveCla
            davEmp.Item(intI)("aNdaCon") = strNomCla
            davEmp.Item(intI)("aDep") = strCveDep
            davEmp.Item(intI)("aNde") = strNomDep
            davEmp.Item(intI)("aPue") = strCvePue
            davEmp.Item(intI)("aNpu") = strNomPue
        Next intI
        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()
        cnnBDNomPue.Close()
        cnnBDNomPue.Dispose()
        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()
        cnnBDNomCla.Close()
        cnnBDNomCla.Dispose()
    End Sub
    ''' <summary>
    ''' Reads employee strClave from NomEmp by column ordinal into the shared fields. It runs
    ''' Leer_Pue, Leer_Dep and Leer_Cla for any key it reads successfully. The caller must have
    ''' cnnBDNomEmp, Pue, Dep and Cla open, and this routine only closes its own reader. Names, keys
    ''' and catalog names are reset first, so a missing employee leaves blanks instead of the
    ''' previous employee's data.
    ''' </summary>
    Private Sub Leer_Emp()
        Try
            bolExisteEmp = False
            strNom = ""
            strPat = ""
            strMat = ""
            strCveCla = ""
            strNomCla = ""
            strCveDep = ""
            strNomDep = ""
            strCvePue = ""
            strNomPue = ""
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " & PreparaStr(strClave)
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader()
            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        strRfc = darEmp.GetString(1).Trim
                    Catch ex As Exception
                        strRfc = ""
                    End Try
                    Try
                        strNom = darEmp.GetString(3).Trim
                    Catch ex As Exception
                        strNom = ""
                    End Try
                    Try
                        strPat = darEmp.GetString(4).Trim
                    Catch ex As Exception
                        strPat = ""
                    End Try
                    Try
                        strMat = darEmp.GetString(5).Trim
                    Catch ex As Exception
                        strMat = ""
                    End Try
                    '*****************
                    Try
                        strIms = darEmp.GetString(15).Trim
                    Catch ex As Exception
                        strIms = ""
                    End Try
                    Try
                        strCur = darEmp.GetString(16).Trim
                    Catch ex As Exception
                        strCur = ""
                    End Try
                    ' The position lookup runs only when column 17 reads as a string. A NULL key
                    ' skips Leer_Pue and leaves the key empty.
                    Try
                        strCvePue = darEmp.GetString(17).Trim
                        Leer_Pue()
                    Catch ex As Exception
                        strCvePue = ""
                    End Try
                    Try
                        strCveDep = darEmp.GetString(18).Trim
                        Leer_Dep()
                    Catch ex As Exception
                        strCveDep = ""
                    End Try
                    '*****************
                    Try
                        strCmbBas = darEmp.GetString(33).Trim
                    Catch ex As Exception
                        strCmbBas = "0"
                    End Try
                    Try
                        decSuePer = darEmp.GetDecimal(34)
                    Catch ex As Exception
                        decSuePer = 0
                    End Try
                    ' Determinación del salario diario
                    If strCmbBas = "1" Then
                        decSueDia = decSuePer
                    End If
                    Try
                        decSueInt = darEmp.GetDecimal(35)
                    Catch ex As Exception
                        decSueInt = 0
                    End Try
                    Try
                        datFecIng = darEmp.GetDateTime(36).ToShortDateString
                    Catch ex As Exception
                        datFecIng = Today.ToShortDateString
                    End Try
                    strFecIng = datFecIng.ToShortDateString
                    Try
                        strCveCla = darEmp.GetString(43).Trim
                        Leer_Cla()
                    Catch ex As Exception
                        strCveCla = ""
                    End Try
                    '*****************
                    bolExisteEmp = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            If Not darEmp Is Nothing Then darEmp.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the department name for strCveDep on cnnBDNomDep, which the caller keeps open. A
    ''' missing department leaves strNomDep empty.
    ''' </summary>
    Private Sub Leer_Dep()
        '*****************
        strNomDep = ""
        bolExisteDep = False
        Try
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = " & PreparaStr(strCveDep)
            cmdDep = New SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader()
            If darDep.HasRows Then
                If darDep.Read Then
                    Try
                        strNomDep = darDep.GetString(1).Trim
                    Catch ex As Exception
                        strNomDep = ""
                    End Try
                    bolExisteDep = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            If Not darDep Is Nothing Then darDep.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the class name for strCveCla on cnnBDNomCla, which the caller keeps open. strNomCla
    ''' is cleared by Leer_Emp rather than here.
    ''' </summary>
    Private Sub Leer_Cla()
        '*****************
        Try
            bolExisteCla = False
            strCla = "SELECT * FROM NomCla WHERE NomCla_Cve = " & PreparaStr(strCveCla)
            cmdCla = New SqlCommand(strCla, cnnBDNomCla)
            dapCla.SelectCommand = New SqlCommand(strCla, cnnBDNomCla)
            darCla = cmdCla.ExecuteReader()
            If darCla.HasRows Then
                If darCla.Read Then
                    Try
                        strNomCla = darCla.GetString(1).Trim
                    Catch ex As Exception
                        strNomCla = ""
                    End Try
                    bolExisteCla = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdCla.Dispose()
            dapCla.Dispose()
            If Not darCla Is Nothing Then darCla.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the position name and its daily salary (column 2) for strCvePue on cnnBDNomPue. If
    ''' the position is not found, decSueDia keeps its previous value unless Leer_Emp overrides it
    ''' afterwards.
    ''' </summary>
    Private Sub Leer_Pue()
        '*****************
        bolExistePue = False
        Try
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = " & PreparaStr(strCvePue)
            cmdPue = New SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand = New SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader()
            If darPue.HasRows Then
                If darPue.Read Then
                    Try
                        strNomPue = darPue.GetString(1).Trim
                    Catch ex As Exception
                        strNomPue = ""
                    End Try
                    Try
                        decSueDia = darPue.GetDecimal(2)
                    Catch ex As Exception
                        decSueDia = 0
                    End Try
                    bolExistePue = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdPue.Dispose()
            dapPue.Dispose()
            If Not darPue Is Nothing Then darPue.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Finds the NomTim record for payroll folio strFolNom and employee strClave on cnnBDNomTim.
    ''' The UUID comes from column 7 and its date from column 12. Both are cleared first, so a
    ''' missing record leaves them empty for carga_Vista to store.
    ''' </summary>
    Private Sub Leer_Tim()
        bolExisteTim = False
        strUuid = ""
        strFecUuid = ""
        Try
            strTim = "SELECT * FROM NomTim WHERE NomTim_Fol = " & PreparaStr(strFolNom) & " AND NomTim_Emp = " & PreparaStr(strClave)
            cmdTim = New SqlCommand(strTim, cnnBDNomTim)
            dapTim.SelectCommand = New SqlCommand(strTim, cnnBDNomTim)
            darTim = cmdTim.ExecuteReader()
            If darTim.HasRows Then
                If darTim.Read Then
                    Try
                        strUuid = darTim.GetString(7).Trim
                    Catch ex As Exception
                        strUuid = ""
                    End Try
                    Try
                        strFecUuid = darTim.GetString(12).Trim
                    Catch ex As Exception
                        strFecUuid = ""
                    End Try
                    bolExisteTim = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdTim.Dispose()
            dapTim.Dispose()
            If Not darTim Is Nothing Then darTim.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Finds the NomPno row whose voucher column equals modClavePol, giving the payroll folio and
    ''' the period dates used in the report caption. With no row, strFolNom stays empty and datFec1
    ''' and datFec2 keep whatever they held before. Only a row whose date columns are NULL falls
    ''' back to today.
    ''' </summary>
    Private Sub Leer_FolNom()
        strFolNom = ""
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strPol = "SELECT NomPno_Fol AS aFol, NomPno_Pol AS aPol, NomPno_Fe1 AS aFe1, NomPno_Fe2 AS aFe2 " + _
            "FROM   NomPno " + _
            "WHERE  NomPno_Pol = " & PreparaStr(modClavePol)
            cmdPol = New SqlCommand(strPol, cnnBDNom)
            dapPol.SelectCommand = New SqlCommand(strPol, cnnBDNom)
            darPol = cmdPol.ExecuteReader()
            If darPol.HasRows Then
                If darPol.Read Then
                    Try
                        strFolNom = darPol.GetString(0)
                    Catch ex As Exception
                        strFolNom = ""
                    End Try
                    Try
                        datFec1 = darPol.GetDateTime(2)
                    Catch ex As Exception
                        datFec1 = Today.Date
                    End Try
                    Try
                        datFec2 = darPol.GetDateTime(3)
                    Catch ex As Exception
                        datFec2 = Today.Date
                    End Try
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdPol.Dispose()
            dapPol.Dispose()
            If Not darPol Is Nothing Then darPol.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' The maximum equals the number of employees, so one PerformStep per row in carga_Vista fills
    ''' the bar exactly.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub
    ''' <summary>
    ''' Switches the search between voucher number and description and updates the label and
    ''' tooltip. Clearing the text raises TextChanged, which re-filters by dates only, unless the
    ''' box was already empty.
    ''' </summary>
    Private Sub chkDes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDes.CheckedChanged
        Dim bol1 As Boolean = True
        Select Case chkDes.Checked
            Case Is = False
                ' Búsqueda por VarValor
                lblBusq.Text = "Búsqueda por póliza"
                ToolTip1.SetToolTip(txtNombre, "Número de póliza")
                txtNombre.Text = ""
                txtNombre.Focus()
            Case bol1
                ' Búsqueda por Descripción
                lblBusq.Text = "Búsqueda por desc"
                ToolTip1.SetToolTip(txtNombre, "Descripción de póliza")
                txtNombre.Text = ""
                txtNombre.Focus()
        End Select
    End Sub

End Class
End Namespace
