' Builds accounting policies (pólizas) on this form from lookup dialogs and from interface data,
' such as daily sales, cost of sales, purchases, invoicing and depreciation. Each handler opens a
' modal dialog, reads what it leaves in shared module variables (modPolPro, modClaveTipPol,
' modDataView, modImpIntVta), and then loads a policy template into the grid through
' Proceso_ExhibirPolizaProt or Proceso_ExhibirPoliza. Each template row is then filled with an
' amount: Proceso_CargarInterfase takes it from the modImpIntVta array by the row's aNum, and
' Registrar_PolizaDepreciacion computes it per asset row. Template rows in dasPolPro and grid rows
' in davCdx are matched by index, so both must stay in the same order. Flags are single characters
' of modVecCnt read by position, for example position 21, 26, 27 or 28.
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource ' para el visor
Imports CrystalDecisions.Shared
Imports System.Math
Namespace TeldeLio
Partial Public Class frmCnt_Poliza
    Inherits System.Windows.Forms.Form

    Private Sub cmnuConTipPol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuConTipPol.Click
        Dim fConTip As New frmCnt_ConsultaTipPol
        fConTip.ShowDialog()
        fConTip.Dispose()
        ' An empty key means the lookup dialog was closed without a selection, so nothing is
        ' loaded.
        If ModClaveTipPol = "" Then
            txtTip.Focus()
            Exit Sub
        End If
        txtTip.Text = ModClaveTipPol
        ' bloqueo de polizas de apertura
        If modMesOpe <> "01" Then
            If txtTip.Text = "PA" Then ' tipo de poliza PA
                txtTip.Text = ""
                txtTip.Focus()
                Exit Sub
            End If
        End If
        ' desbloqueo automatico de poliza Cheques
        If Not bolImpPol Then
            If txtTip.Text = "CH" Then ' tipo de poliza CH
                If Mid(modVecCnt, 21, 1) <> "1" Then
                    txtTip.Text = ""
                    txtTip.Focus()
                    Exit Sub
                End If
            End If
        End If
        ' The type must be read before the account fields are enabled, because the rest of the
        ' entry depends on it.
        Leer_TipPol()
        Activar_tipo(False)
        Activar_cuenta(True)
        Activar_cancelar(True)
        txtCc1.Focus()
    End Sub

    Private Sub mncModPol_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mncModPol.Click
        ' modBan is reset to 0 before the dialog opens.
        modBan = 0
        ' The dialog can change the shared modMesOpe, so it is saved here and restored afterwards
        ' to keep this form's month.
        strMesOpeAnt = modMesOpe
        Dim fModPol As New frmCnt_ManModPol
        fModPol.ShowDialog()
        fModPol.Dispose()
        modMesOpe = strMesOpeAnt
    End Sub

    Private Sub mncBorPol_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mncBorPol.Click
        Dim fEliPol As New frmCnt_ManCancPol
        fEliPol.ShowDialog()
        fEliPol.Dispose()
    End Sub

    Private Sub mncModMes_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mncModMes.Click
        Dim fManPer As New frmCnt_ManPeriodo
        fManPer.ShowDialog()
        fManPer.Dispose()
        ' Left-pads the month to two digits, so "3" becomes "03", which is the form the "01"
        ' checks compare against.
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim
        lblMes.Text = modMesOpe
        lblNomMes.Text = modNomMes
        ' Recomputes the allowed date range for the new month.
        Rango_Fecha()
    End Sub

    Private Sub mncPolPro_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mncPolPro.Click
        Dim fExhPolPro As New frmCnt_ConsultaPolPro
        fExhPolPro.ShowDialog()
        fExhPolPro.Dispose()
        If modPolPro = "" Then
            txtTip.Focus()
            Exit Sub
        End If
        Proceso_ExhibirPolizaProt()
    End Sub

    Private Sub mnuAltConPol_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuAltConPol.Click
        strMesOpeAnt = modMesOpe
        Dim fConPol As New frmCnt_ConsultaPol
        fConPol.ShowDialog()
        fConPol.Dispose()
        modMesOpe = strMesOpeAnt
        txtTip.Focus()
    End Sub

    Private Sub mncDupPol_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mncDupPol.Click
        strMesOpeAnt = modMesOpe
        Dim fConPol As New frmCnt_ConsultaPol
        fConPol.ShowDialog()
        fConPol.Dispose()
        modMesOpe = strMesOpeAnt
        ' modClavePol stays empty when no policy was picked in the dialog.
        If modClavePol = "" Then
            txtTip.Focus()
            Exit Sub
        End If
        ' desbloqueo automatico de poliza Cheques
        If Not bolImpPol Then
            ' This repeats the "CH" rule from cmnuConTipPol, but checks the chosen policy's type
            ' (modNomTipPolPro) and tells the user why it was refused.
            If modNomTipPolPro = "CH" Then ' tipo de poliza CH
                If Mid(modVecCnt, 21, 1) <> "1" Then
                    MessageBox.Show("Este tipo, sólo se permite," _
                    + Chr(13) + "en el Sistema de Cheques Póliza.", _
                    "Tipo de póliza no autorizado", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtTip.Focus()
                    Exit Sub
                End If
            End If
        End If
        Proceso_ExhibirPoliza()
    End Sub

    Private Sub mnuGenPolVtaDia_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuGenPolVtaDia.Click
        Cursor.Current = Cursors.WaitCursor
        Dim fExhPol As New frmCnt_ConsultaPolPro
        fExhPol.ShowDialog()
        fExhPol.Dispose()
        If modPolPro = "" Then
            txtTip.Focus()
            Exit Sub
        End If
        Proceso_ExhibirPolizaProt()
        ' Amounts are loaded only when the template shown is a "PV" policy; for any other type,
        ' only the template is displayed.
        If txtTip.Text = "PV" Then
            ' Clears the amount slots before the interface dialog fills them, so amounts from an
            ' earlier run are not reused.
            Inicializar_Imp()
            ' The character at position 26 of modVecCnt chooses between the two sales interface
            ' dialogs; only the first one can report a transfer error.
            If Mid(modVecCnt, 26, 1) = "1" Then
                Dim fCntPoPdv As New frmCnt_IntVtaPolProPdv
                fCntPoPdv.ShowDialog()
                fCntPoPdv.Dispose()
                ' When mbolErrTransf is set, the form is reset and the half-built policy is
                ' dropped.
                If mbolErrTransf Then
                    Proceso_inicializar()
                    txtUuid.Enabled = False
                    lblRfcBenef.Text = "Rfc del beneficiario"
                    dtpFecha.Enabled = True
                    txtTip.Focus()
                    Exit Sub
                End If
            Else
                Dim fCntPo As New frmCnt_IntVtaPolPro
                fCntPo.ShowDialog()
                fCntPo.Dispose()
            End If
            Proceso_CargarInterfase()
            Calcula_total()
            Try
                ' If modFecha cannot be read, the date picker keeps its current value.
                dtpFecha.Text = modFecha.Value.ToShortDateString
            Catch ex As Exception

            End Try
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuGenPolCtoVta_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuGenPolCtoVta.Click
        ' A modStaCnx of "0" stops the process before any dialog opens.
        If modStaCnx = "0" Then
            MessageBox.Show("No hay conexión con la" + Chr(13) + _
            "Base de Datos de Inventarios.", "Status", MessageBoxButtons.OK, _
            MessageBoxIcon.Error)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Dim fExhPol As New frmCnt_ConsultaPolPro
        fExhPol.ShowDialog()
        fExhPol.Dispose()
        If modPolPro = "" Then
            txtTip.Focus()
            Exit Sub
        End If
        Proceso_ExhibirPolizaProt()
        If txtTip.Text = "CV" Then
            Inicializar_Imp()
            Dim fCntCV As New frmCnt_IntCtoVta
            fCntCV.ShowDialog()
            fCntCV.Dispose()
            Proceso_CargarInterfase()
            Try
                dtpFecha.Text = modFecCtoVta.Date.ToShortDateString
            Catch ex As Exception

            End Try
            Calcula_total()
            Beep()
            ' If both totals are zero, every row was removed for having no amount.
            If decDebe = 0 And decHaber = 0 Then
                System.Windows.Forms.MessageBox.Show("No tiene costo de venta", "Status", _
                                                     MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuGenPolCom_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuGenPolCom.Click
        If modStaCnx = "0" Then
            MessageBox.Show("No hay conexión con la" + Chr(13) + _
            "Base de Datos de Compras.", "Status", MessageBoxButtons.OK, _
            MessageBoxIcon.Error)
            Exit Sub
        End If
        ' modBan is set to 0 here and to 1 in the invoicing handler; it is the only difference in
        ' how frmCnt_IntCom is opened for the two.
        modBan = 0
        Dim fExhConCom As New frmCnt_IntCom
        fExhConCom.ShowDialog()
        fExhConCom.Dispose()
        Cursor.Current = Cursors.WaitCursor
        ' The dialog leaves its rows in modDataView; they are copied into a table before the
        ' policy is built.
        davPoliza = modDataView
        If davPoliza.Count = 0 Then
            MessageBox.Show("No hay compras en la fecha indicada " + _
            modFecCom, "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Convierte_DataView_en_Tabla()
        Proceso_ExhibePolizaCompras()
        dtpFecha.Text = modFecCom
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuGenPolFac_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuGenPolFac.Click
        If modStaCnx = "0" Then
            MessageBox.Show("No hay conexión con la" + Chr(13) + _
            "Base de Datos de Facturación.", "Status", MessageBoxButtons.OK, _
            MessageBoxIcon.Error)
            Exit Sub
        End If
        modBan = 1
        Dim fExhConCom As New frmCnt_IntCom
        fExhConCom.ShowDialog()
        fExhConCom.Dispose()
        Cursor.Current = Cursors.WaitCursor
        davPoliza = modDataView
        If davPoliza.Count = 0 Then
            MessageBox.Show("No hay facturas en la fecha indicada " + _
            modFecCom, "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Convierte_DataView_en_Tabla()
        Proceso_ExhibePolizaFacturacion()
        dtpFecha.Text = modFecCom
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuGenPolDep_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuGenPolDep.Click
        If modStaCnx = "0" Then
            MessageBox.Show("No hay conexión con la" + Chr(13) + _
            "Base de Datos de Activos Fijos.", "Status", MessageBoxButtons.OK, _
            MessageBoxIcon.Error)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Dim fExhPol As New frmCnt_ConsultaPolPro
        fExhPol.ShowDialog()
        fExhPol.Dispose()
        If modPolPro = "" Then
            txtTip.Focus()
            Exit Sub
        End If
        Proceso_ExhibirPolizaProt()
        ' Depreciation is computed only when the loaded template is of type "DP".
        If txtTip.Text = "DP" Then
            Registrar_PolizaDepreciacion()
            Try
                dtpFecha.Text = modFecCtoVta.Date.ToShortDateString
            Catch ex As Exception

            End Try
            Calcula_total()
            Beep()
            If decDebe = 0 And decHaber = 0 Then
                System.Windows.Forms.MessageBox.Show("No hay depreciacion...", "Status", _
                                                     MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Registrar_PolizaDepreciacion()
        ' The progress bar takes one step per template row.
        intMax = davPolPro.Count
        Parametros_ProgressBar()
        decTotTot = 0
        intIndex = 0
        ' For example, with asset rows that compute 100.004 and 50.006, the rows get 100.00 and
        ' 50.01, and the summary row gets 150.01.
        If davPolPro.Count > 0 Then
            For intPol = 0 To davPolPro.Count - 1
                PBar1.PerformStep()
                ' Moving the grid's current row keeps davCdx pointed at the grid row that matches
                ' template row intPol.
                grdCdx.CurrentRowIndex = intPol
                decDepCnt = 0
                decSubTot = 0
                Try
                    dr3 = dasPolPro.Tables("tblPolPro").Rows(intPol)
                    Try
                        strLoc = dr3("aLoc").trim
                        strTipAct = dr3("aTipAct").trim
                        strCtaContab = dr3("aCta").trim
                        decTem = 0
                        ' Looks up the nature of the account's first four characters through
                        ' sp_NatMayor before the row is processed.
                        strNatCta = "EXEC sp_NatMayor " + _
                        PreparaStr(Mid(strCtaContab, 1, 4))
                        Leer_NatCta()
                        ' A row with blank aLoc and aTipAct is the summary row: it is only
                        ' remembered here and gets the total after the loop. If there are several,
                        ' the last one is used.
                        If strLoc = "" And strTipAct = "" Then
                            intIndex = intPol
                        Else
                            ' Every other row gets its own depreciation, rounded to two places,
                            ' while decTotTot adds up the same rounded subtotals.
                            CalcularDepreciacion_decTem()
                            decTem = decSubTot
                            decTotTot = decTotTot + Round(decSubTot, 2)
                        End If
                        decTem = Round(decTem, 2)
                        ' aCA = "0" puts the amount in the debit column; any other value puts it
                        ' in the credit column.
                        strCA = dr3("aCA")
                        If strCA = "0" Then
                            davCdx(grdCdx.CurrentRowIndex)("aDeb") = decTem
                        Else
                            davCdx(grdCdx.CurrentRowIndex)("aHab") = decTem
                        End If

                        Nombre_Mes()
                        ' When chkDepA is checked, the description shows only the year, since the
                        ' amount is annual; otherwise it shows strNomMes and the year, after
                        ' Nombre_Mes is called.
                        If chkDepA.Checked Then
                            davCdx(grdCdx.CurrentRowIndex)("aDes") = _
                            "DEPRECIACION  " + modAno
                        Else
                            davCdx(grdCdx.CurrentRowIndex)("aDes") = _
                            "DEPRECIACION  " + strNomMes + " / " + modAno
                        End If
                    Catch ex As Exception
                        ' A row that fails keeps the grid values it already had; only these
                        ' working variables are reset.
                        strNum = "0"
                        strLoc = ""
                        strTipAct = ""
                    End Try
                Catch ex As Exception
                End Try
            Next
            ' If no summary row was found, intIndex is still 0, so the total is written on the
            ' first row.
            grdCdx.CurrentRowIndex = intIndex
            Try
                dr3 = dasPolPro.Tables("tblPolPro").Rows(intIndex)
                decTem = decTotTot
                strCA = dr3("aCA")
                If strCA = "0" Then
                    davCdx(grdCdx.CurrentRowIndex)("aDeb") = decTem
                Else
                    davCdx(grdCdx.CurrentRowIndex)("aHab") = decTem
                End If
                Nombre_Mes()
                If chkDepA.Checked Then
                    davCdx(grdCdx.CurrentRowIndex)("aDes") = _
                    "DEPRECIACION  " + modAno
                Else
                    davCdx(grdCdx.CurrentRowIndex)("aDes") = _
                    "DEPRECIACION  " + strNomMes + " / " + modAno
                End If
            Catch ex As Exception
            End Try
        Else
            MessageBox.Show("La póliza de depreciación, no tiene movimientos")
        End If
        PBar1.Visible = False
    End Sub

    Private Sub CalcularDepreciacion_decTem()
        Carga_Activos()
        ' Carga_Activos runs first; the checkbox then picks the annual or the monthly calculation,
        ' and its result is read from decSubTot.
        If chkDepA.Checked Then
            Calcular_DepreciacionAnual()
        Else
            Calcular_DepreciacionMes()
        End If
    End Sub

    Private Sub Grabar_strVec()

        ' Maps the date to a slot on a 31-day grid for every month. For example, March 5 gives
        ' 31*2 + 5 = 67, and December 31 gives 372.
        intVec = 31 * (dtpFecha.Value.Month - 1) + _
                 dtpFecha.Value.Day
        intLen = Len(modVecDia)
        ' Pads the vector with "0" up to 372 characters, so that every slot exists before a "1" is
        ' written.
        If intLen <> 372 Then
            modVecDia += StrDup(372 - intLen, "0")
        End If
        Try
            ' A slot outside the string is ignored, and the vector is saved unchanged.
            Mid(modVecDia, intVec, 1) = "1"
        Catch ex As Exception
        End Try
        Try
            cnnBDCntDia.ConnectionString = modstrcnnBDCnt
            cnnBDCntDia.Open()
            ' Marks the day as processed for the interface record strClaveInt; the statement is
            ' passed through strDatos to Actualiza_Datos.
            strCntDia = "UPDATE CntInterfase" & _
            " SET CntInterfase_Vector = " + PreparaStr(modVecDia) & _
                " WHERE CntInterfase_Clave = " + PreparaStr(strClaveInt)
            dapCntDia.UpdateCommand = New SqlCommand(strCntDia, cnnBDCntDia)
            strDatos = strCntDia
            Actualiza_Datos()
        Catch eComDia As Exception
            MessageBox.Show(eComDia.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCntDia.Dispose()
            cnnBDCntDia.Close()
            cnnBDCntDia.Dispose()
        End Try
    End Sub

    Private Sub Inicializar_Imp()
        ' Slots 1 to 55 are cleared and slot 0 is not touched; slot 55 is used later as an extra
        ' credit amount.
        For intI = 1 To 55
            modImpIntVta(intI) = 0
        Next
    End Sub

    Private Sub Proceso_ExhibirPoliza()
        txtTip.Text = modNomTipPolPro
        Leer_TipPol()
        Activar_tipo(False)
        Activar_cuenta(True)
        Activar_cancelar(True)
        Carga_Pol()
        txtCc1.Focus()
    End Sub

    Private Sub Proceso_ExhibirPolizaProt()
        ' mMet 0 takes the type chosen in the dialog, and mMet 2 forces "PV"; any other value
        ' leaves txtTip unchanged.
        Select Case mMet
            Case 0
                txtTip.Text = modNomTipPolPro
            Case 2 ' venta
                txtTip.Text = "PV"
        End Select
        Leer_TipPol()
        Activar_tipo(False)
        Activar_cuenta(True)
        Activar_cancelar(True)
        ' For mMet 2, the template key is set to "001" after the type is read and before
        ' Carga_PolPro loads the template.
        Select Case mMet
            Case 0
            Case 2
                modPolPro = "001"
        End Select
        Carga_PolPro()
        txtCc1.Focus()
    End Sub

    Private Sub Proceso_CargarInterfase()
        ' inicializar sumatorias
        decSumDeb = 0
        decSumHab = 0
        ' Each template row's aNum selects which modImpIntVta slot supplies its amount.
        For intI = 0 To davPolPro.Count - 1
            grdCdx.CurrentRowIndex = intI
            Try
                dr3 = dasPolPro.Tables("tblPolPro").Rows(intI)
                Try
                    strNum = dr3("aNum")
                    strCtaContab = dr3("aCta")
                    strNatCta = "EXEC sp_NatMayor " + _
                    PreparaStr(Mid(strCtaContab, 1, 4))
                    Leer_NatCta()
                    strTem = modImpIntVta(Val(strNum)).ToString
                    Try ' no se quita
                        'Al procesar Poliza cheques y transferencias no se
                        'quito la coma
                        decTem = Format(modImpIntVta(Val(strNum)), _
                        "#,##0.00")
                    Catch ex As Exception
                        decTem = 0
                    End Try
                    ' For CV and PV, the template's aCA decides debit or credit. Other types use
                    ' the account nature strNat set by Leer_NatCta, with "0" meaning debit.
                    If txtTip.Text = "CV" Or txtTip.Text = "PV" Then
                        strCA = dr3("aCA")
                        If strCA = "0" Then
                            davCdx(grdCdx.CurrentRowIndex)("aDeb") = decTem
                            decSumDeb = decSumDeb + decTem
                        Else
                            davCdx(grdCdx.CurrentRowIndex)("aHab") = decTem
                            decSumHab = decSumHab + decTem
                        End If
                    Else
                        If strNat = "0" Then
                            strTem = modImpIntVta(Val(strNum)).ToString
                            davCdx(grdCdx.CurrentRowIndex)("aDeb") = decTem
                            decSumDeb = decSumDeb + decTem
                        Else
                            davCdx(grdCdx.CurrentRowIndex)("aHab") = decTem
                            decSumHab = decSumHab + decTem
                        End If
                    End If
                    ' imprime la descripcion para CV y PV
                    If txtTip.Text = "CV" Or txtTip.Text = "PV" Then
                        strDes = davCdx(grdCdx.CurrentRowIndex)("aDes")
                        Nombre_Mes()
                        ' CV descriptions keep the template text between strMsgCtoVta and the
                        ' month and year. PV descriptions are replaced by modConVta and the sale
                        ' date.
                        Select Case txtTip.Text
                            Case "CV"
                                davCdx(grdCdx.CurrentRowIndex)("aDes") = strMsgCtoVta + strDes.Trim + "  " + _
                                                                         strNomMes + " / " + modAno
                            Case "PV"
                                davCdx(grdCdx.CurrentRowIndex)("aDes") = modConVta + "  " + _
                                                                         modFecha.Value.ToShortDateString
                                ' For sales with mMet 2, when the character at position 28 of
                                ' modVecCnt is "1" and mFolios is not empty, the invoice folios
                                ' are added to the description.
                                If mMet = 2 Then
                                    If Mid(modVecCnt, 28, 1) = "1" Then
                                        If mFolios = "" Then
                                            davCdx(grdCdx.CurrentRowIndex)("aDes") = modConVta + "  " + _
                                                                                     modFecha.Value.ToShortDateString
                                        Else
                                            If Mid(modVecCnt, 28, 1) = "1" Then
                                                davCdx(grdCdx.CurrentRowIndex)("aDes") = modConVta + "  " + _
                                                                                         modFecha.Value.ToShortDateString + " - Factura " + mFolios
                                            End If
                                        End If
                                    End If
                                End If
                        End Select
                    End If
                Catch ex As Exception
                    strNum = "0"
                End Try
            Catch ex As Exception
            End Try
        Next
        ' elimina si los dos son cero
        For intI = davCdx.Count - 1 To 0 Step -1
            decDeb = davCdx(intI)("aDeb")
            decHab = davCdx(intI)("aHab")
            If decDeb = 0 AndAlso decHab = 0 Then
                davCdx(intI).Delete()
            End If
        Next
        ' case de electronicos pos N
        If Mid(modVecCnt, 27, 1) = "1" Then
            If modImpIntVta(55) > 0 Then
                davCdx(0)("aHab") = davCdx(0)("aHab") + modImpIntVta(55)
                decSumHab = decSumHab + modImpIntVta(55)
            End If
        End If
        Try
            ' Differences of up to 0.05 are absorbed by the last row. For example, with debit
            ' 1000.03 and credit 1000.00, a last row with debit 200.00 becomes 199.97, and a last
            ' row with credit 50.00 becomes 50.03. Larger differences are left as they are.
            If decSumDeb <> decSumHab Then
                decSumDif = Math.Abs(decSumDeb - decSumHab)
                If decSumDif <= 0.05 Then
                    decDeb = davCdx(davCdx.Count - 1)("aDeb")
                    decHab = davCdx(davCdx.Count - 1)("aHab")
                    If decSumDeb > decSumHab Then
                        If decDeb > 0 Then
                            decDeb = decDeb - decSumDif
                            davCdx(davCdx.Count - 1)("aDeb") = decDeb
                        Else
                            decHab = decHab + decSumDif
                            davCdx(davCdx.Count - 1)("aHab") = decHab
                        End If
                    Else
                        If decDeb > 0 Then
                            decDeb = decDeb + decSumDif
                            davCdx(davCdx.Count - 1)("aDeb") = decDeb
                        Else
                            decHab = decHab - decSumDif
                            davCdx(davCdx.Count - 1)("aHab") = decHab
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub mnuConCatCta_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles mnuConCatCta.Click
        Dim fCatCta As New frmCnt_CatCtaDesMay
        fCatCta.ShowDialog()
        fCatCta.Dispose()
        ' An empty modClaveCnt means no account was chosen in the catalog.
        If modClaveCnt = "" Then
            txtCc1.Focus()
            Exit Sub
        End If
        Asigna_txtCC()
        Verifica_Cc()
        ' When Verifica_Cc finds no lower-level accounts, the account is accepted. Focus then
        ' moves to the reference field if strTraSat is "0", and to the concept field otherwise.
        If bolExisteNivInf = False Then
            Activar_cancelar(False)
            If strTraSat = "0" Then
                txtRef.Focus()
            Else
                txtConc.Focus()
            End If
        Else
            ' An account with lower-level accounts is refused, and the account and movement fields
            ' are reset for a new entry.
            Mensaje_ErrorCuenta()
            Activar_cuenta(True)
            Inicializar_cuenta()
            Inicializa_Movimiento()
            Activar_concepto(False)
            Activar_cancelar(True)
            txtCc1.Focus()
        End If
    End Sub

End Class
End Namespace
