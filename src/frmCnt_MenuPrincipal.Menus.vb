' Main menu form of an accounting module, dispatching each toolbar button and menu item to a modal
' dialog. Almost every handler follows one pattern: show the wait cursor, create the dialog, block
' on ShowDialog until the user closes it, Dispose it, then restore the default cursor. Several
' handlers set shared flags (mRep, modBalRes, mTipCon, mTit, modCatCta, modStaMod, mCieAnu) before
' the dialog runs, and some set them back afterwards, so one dialog class can serve more than one
' menu entry. After the dialogs that can change the working period or parameters, the handler
' re-runs Leer_Parametros, Nombre_Mes or Calcular_UltDia and copies modNomMes into lblNomMes.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Security.Cryptography

Namespace TeldeLio
Partial Public Class frmCnt_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Toolbar dispatcher that picks the action by the clicked button's position in
    ''' tbaPrincipal.Buttons, not by its text or tag. Reordering or inserting toolbar buttons
    ''' therefore changes which case a button reaches.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Only positions 2, 4, 6, 8 and 10 have a case. A click on a button at any other position
        ' matches no case and does nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2      'Polizas
                ' Same steps as mnuAltPol_Click, but wrapped in Try. An exception shows its
                ' message, and the cursor reset after End Try still runs.
                Cursor.Current = Cursors.WaitCursor
                Try
                    Dim frmPol As New frmCnt_Poliza
                    frmPol.ShowDialog()
                    frmPol.Dispose()
                    ' These refresh calls run only after the policy dialog has closed, so they see
                    ' whatever it changed. The label is assigned last so it takes modNomMes as
                    ' left by these calls.
                    Leer_Parametros()
                    Nombre_Mes()
                    Calcular_UltDia()
                    lblNomMes.Text = modNomMes
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
                Cursor.Current = Cursors.Default
            Case 4      'Pediodo
                Cursor.Current = Cursors.WaitCursor
                Try
                    Dim frmPer As New frmCnt_ManPeriodo
                    frmPer.ShowDialog()
                    frmPer.Dispose()
                    ' The label is refreshed from modNomMes as the period dialog left it.
                    lblNomMes.Text = modNomMes
                    ' Left-pads the trimmed month with zeros to two characters. For example, "3"
                    ' gives StrDup(1, "0") + "3" = "03", and "12" gives StrDup(0, "0") + "12" =
                    ' "12". A value longer than two characters gives StrDup a negative count,
                    ' which throws ArgumentException; here that is caught and shown by the Catch
                    ' below.
                    modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
                Cursor.Current = Cursors.Default
            Case 6      'Calculadora
                ' The parts are joined with no separator added. strPF and strDirZalvirio must supply
                ' the backslash between them themselves.
                strPathCalc = strPF + strDirZalvirio + "\Contabilidad\Calc.exe"
                Try
                    ' A missing or unstartable executable throws, and the Catch shows the message
                    ' in an error box. This case never switches to the wait cursor.
                    Process.Start(strPathCalc)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 8
                Cursor.Current = Cursors.WaitCursor
                ' The file name and folder path are stored in shared fields before
                ' Proc_ManualUsuario is called, so they are in place when that call runs.
                modManualSis = "Man_Contabilidad.pdf"
                modPathMan = "/SierraDocumentacion/Sierra/Manuales/Software/Administracion/"
                Try
                    ' Any exception from this call is caught and dropped without a message, so the
                    ' cursor reset below still runs.
                    claManUsu.Proc_ManualUsuario()
                Catch ex As Exception

                End Try
                Cursor.Current = Cursors.Default
            Case 10     'Ayuda
                Cursor.Current = Cursors.WaitCursor
                Try
                    ' Errors are ignored here.
                    frmAcercaDe = New TeldeLio.frmCnt_AcercaDe
                    frmAcercaDe.ShowDialog()
                    frmAcercaDe.Dispose()
                Catch ex As Exception

                End Try
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    ''' <summary>
    ''' Menu counterpart of toolbar case 2, without the Try. An exception here leaves the handler
    ''' before Dispose, the refresh calls and the cursor reset.
    ''' </summary>
    Private Sub mnuAltPol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltPol.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmPol As New frmCnt_Poliza
        frmPol.ShowDialog()
        frmPol.Dispose()
        Leer_Parametros()
        Nombre_Mes()
        Calcular_UltDia()
        lblNomMes.Text = modNomMes
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltaCtaContab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltCtaCon.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmAltaCta As New frmCnt_AltaCtaContab
        frmAltaCta.ShowDialog()
        frmAltaCta.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltTipPol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltTipPol.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmAltTipPol As New frmCnt_AltaTipo
        frmAltTipPol.ShowDialog()
        frmAltTipPol.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltaConc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltaConc.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConc As New frmCnt_AltaConc
        frmConc.ShowDialog()
        frmConc.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltCenCos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltCenCos.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmCen As New frmCnt_AltaCenCosto
        frmCen.ShowDialog()
        frmCen.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltaRepPer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltaRepPer.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmRepPer As New frmCnt_AltaRepPer
        frmRepPer.ShowDialog()
        frmRepPer.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltaPolProt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltaPolProt.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmPolPro As New frmCnt_AltaPolPro
        frmPolPro.ShowDialog()
        frmPolPro.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltPre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltPre.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmPre As New frmCnt_AltaPresup
        frmPre.ShowDialog()
        frmPre.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltaPolVta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Dim frmPolPro As New frmCnt_AltaPolPro
        frmPolPro.ShowDialog()
        frmPolPro.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' mRep, modBalRes and mTipCon are all zeroed before the form is constructed, so both its
    ''' constructor and its Load see the zero values. mTit is not touched here, unlike in
    ''' mnuCatalogo_Click.
    ''' </summary>
    Private Sub mnuRepCatCue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepCatCue.Click
        Cursor.Current = Cursors.WaitCursor
        mRep = 0
        modBalRes = 0
        mTipCon = 0
        Dim frmRepCat As frmCnt_ConsultaCuentas
        frmRepCat = New frmCnt_ConsultaCuentas
        frmRepCat.ShowDialog()
        frmRepCat.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepCatTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepCatTip.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmTipPol As New frmCnt_ConsultaTipPol
        frmTipPol.ShowDialog()
        frmTipPol.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepCatCen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepCatCen.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmCec As New frmCnt_ConsultaCec
        frmCec.ShowDialog()
        frmCec.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepCatConPol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepCatConPol.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConc As New frmCnt_ConsultaConc
        frmConc.ShowDialog()
        frmConc.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepPer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepPer.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmRepsPer As New frmCnt_ConsultaRepPer
        frmRepsPer.ShowDialog()
        frmRepsPer.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepPolProt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepPolProt.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmPolPro As New frmCnt_ConsultaPolPro
        frmPolPro.ShowDialog()
        frmPolPro.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepPolVta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Dim frmPolPro As New frmCnt_ConsultarConcPolVta
        frmPolPro.ShowDialog()
        frmPolPro.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The journal, ledger, balance and income-statement handlers that follow all use the plain
    ''' open-show-dispose pattern and set no shared flags.
    ''' </summary>
    Private Sub mnuRepDiaGrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepDiaGrl.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmDiaGrl As New frmCnt_DiarioGrl
        frmDiaGrl.ShowDialog()
        frmDiaGrl.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuLibMay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLibMay.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmMayor As New frmCnt_LibroMayor
        frmMayor.ShowDialog()
        frmMayor.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepBalCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepBalCom.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmBalCom As New frmCnt_BalCom
        frmBalCom.ShowDialog()
        frmBalCom.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepBalAut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepBalAut.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmBalAut As New frmCnt_BalGrl
        frmBalAut.ShowDialog()
        frmBalAut.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepBalPer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepBalPer.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmBalPer As New frmCnt_BalGrlC
        frmBalPer.ShowDialog()
        frmBalPer.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepResMes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepResMes.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmRes As New frmCnt_EdoRes2
        frmRes.ShowDialog()
        frmRes.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepResAnu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepResAnu.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmResAnu As New frmCnt_EdoResAnu2
        frmResAnu.ShowDialog()
        frmResAnu.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' modCatCta is 1 only while this dialog is open and goes back to 0 when it closes.
    ''' </summary>
    Private Sub mnuPolUna_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPolUna.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConPol As New frmCnt_ConsultaPol
        ' The flag is set after New, so the form's constructor still sees the previous value. Only
        ' code that runs once ShowDialog starts, such as Load, sees 1.
        modCatCta = 1
        frmConPol.ShowDialog()
        frmConPol.Dispose()
        modCatCta = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuPolDet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPolDet.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConsPols As New frmCnt_ConsultarPols
        frmConsPols.ShowDialog()
        frmConsPols.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' mTit is not set here, so the dialog sees the value left by earlier handlers.
    ''' mnuPolizas_Click, mnuBalanza_Click and mnuCatalogo_Click each set it back to 0 after their
    ''' dialog.
    ''' </summary>
    Private Sub mnuPolRes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPolRes.Click
        Cursor.Current = Cursors.WaitCursor
        Dim FrmConsPolsRes As New frmCnt_ConsultarPolsRes
        FrmConsPolsRes.ShowDialog()
        FrmConsPolsRes.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepAux_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepAux.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmAux As New frmCnt_AuxUno
        frmAux.ShowDialog()
        frmAux.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRelAux_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRelAux.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmRelAux As New frmCnt_RelAuxUno
        frmRelAux.ShowDialog()
        frmRelAux.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the same form as mnuBalanza_Click, but with mTit = 0; the flag value is the only
    ''' difference between the two menu entries.
    ''' </summary>
    Private Sub mnuRepRelAux_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepRelAux.Click
        Cursor.Current = Cursors.WaitCursor
        mTit = 0
        Try
            Dim frmRelAux As New frmCnt_RelAuxTodo2
            frmRelAux.ShowDialog()
            frmRelAux.Dispose()
        Catch ex As Exception
            ' The Try also covers form construction, so a failure in the constructor is shown here
            ' instead of leaving the handler.
            MessageBox.Show(ex.Message.ToString)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepSalDia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepSalDia.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmSalDia As New frmCnt_SalDia
        frmSalDia.ShowDialog()
        frmSalDia.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepMovCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepMovCta.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmMovCta As New frmCnt_RepMovPorCta
        frmMovCta.ShowDialog()
        frmMovCta.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' mRep is zeroed after the form is constructed but before it is shown, so only code that runs
    ''' from ShowDialog on sees the zero.
    ''' </summary>
    Private Sub mnuRepCen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepCen.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmCen As New frmCnt_CenCosto
        mRep = 0
        frmCen.ShowDialog()
        frmCen.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepPers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepPers.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmPers As New frmCnt_ImpRepPer2
        frmPers.ShowDialog()
        frmPers.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepPerAnu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepPerAnu.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmPers As New frmCnt_RepPerAnu2
        frmPers.ShowDialog()
        frmPers.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepCompAnual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepCompAnual.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmComp As New frmCnt_RepCompAnual
        frmComp.ShowDialog()
        frmComp.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepPresup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepPresup.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConsultarPresup As New frmCnt_ConsultarPresup
        frmConsultarPresup.ShowDialog()
        frmConsultarPresup.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepPresupAnual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepPresupAnual.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConsultarPresupAnual As New frmCnt_ConsultarPresupAnual
        frmConsultarPresupAnual.ShowDialog()
        frmConsultarPresupAnual.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRazFin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRazFin.Click
        Cursor.Current = Cursors.WaitCursor
        ' Opens another menu form modally, so this menu stays blocked until that one closes.
        Dim frmRazon As New frmAnf_MenuPrincipal
        frmRazon.ShowDialog()
        frmRazon.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Menu counterpart of toolbar case 4, without the Try.
    ''' </summary>
    Private Sub mnuManPer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManPer.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmMP As New frmCnt_ManPeriodo
        frmMP.ShowDialog()
        frmMP.Dispose()
        lblNomMes.Text = modNomMes
        ' Same zero padding as in toolbar case 4, for example "7" becomes "07". Here an over-long
        ' month makes StrDup throw out of the handler, skipping the cursor reset.
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuManAud_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManAud.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmAud As New frmCnt_MesAud
        frmAud.ShowDialog()
        frmAud.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' After the general-data dialog closes, Conexion_a_Operacion runs before Leer_Parametros, so
    ''' parameters are re-read only after that call.
    ''' </summary>
    Private Sub mnuManGrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManGrl.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmGrl As New frmCnt_DatGrl
        frmGrl.ShowDialog()
        frmGrl.Dispose()
        Conexion_a_Operacion()
        Leer_Parametros()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuManFol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Dim frmFol As New frmCnt_ManFolios
        frmFol.ShowDialog()
        frmFol.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuManCtaRes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManCtaRes.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmCtRes As New frmCnt_ManCtaRes2
        frmCtRes.ShowDialog()
        frmCtRes.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuManCtaAju_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManCtaAju.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmCtAju As New frmCnt_ManCtaAju2
        frmCtAju.ShowDialog()
        frmCtAju.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuManCtaDiot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManCtaDiot.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmCtaDiot As New frmCnt_ManCtaDiot
        frmCtaDiot.ShowDialog()
        frmCtaDiot.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuManCarVen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Dim frmManVta As New frmCnt_ManCarVta
        frmManVta.ShowDialog()
        frmManVta.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuTipCam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTipCam.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmTC As New frmCnt_Tc
        frmTC.ShowDialog()
        frmTC.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAsiCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' modStaMod is 1 only while this dialog is open. mniBorPol_Click and mnuManCancPol_Click use
    ''' the same flag the same way.
    ''' </summary>
    Private Sub mniModPol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniModPol.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmMod As New frmCnt_ManModPol
        ' The flag is set after construction, so only code that runs once the dialog is shown sees
        ' 1.
        modStaMod = 1
        frmMod.ShowDialog()
        frmMod.Dispose()
        modStaMod = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mniBorPol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniBorPol.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmBorPol As New frmCnt_BorPol
        modStaMod = 1
        frmBorPol.ShowDialog()
        frmBorPol.Dispose()
        ' Resetting to 0 after Dispose means any later dialog that does not set the flag sees 0.
        modStaMod = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuManCancPol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManCancPol.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmCanc As New frmCnt_ManCancPol
        modStaMod = 1
        frmCanc.ShowDialog()
        frmCanc.Dispose()
        ' The flag is cleared only when ShowDialog and Dispose return normally. An exception from
        ' the dialog leaves modStaMod at 1.
        modStaMod = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuManPolPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManPolPro.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmPP As New frmCnt_PolizaPrototipo
        frmPP.ShowDialog()
        frmPP.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuManPolSalIni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManPolSalIni.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmPolSalIni As New frmCnt_ManPolSalIni
        frmPolSalIni.ShowDialog()
        frmPolSalIni.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuCrearBalGrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCrearBalGrl.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmCrearBalGrl As New frmCnt_CrearBalGrlC
        frmCrearBalGrl.ShowDialog()
        frmCrearBalGrl.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuCrearEdoRes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCrearEdoRes.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Frmcreares As New frmCnt_CrearEdoResC
        Frmcreares.ShowDialog()
        Frmcreares.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuCrearRepPer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCrearRepPer.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmCreaRepPer As New frmCnt_CrearRepPer
        frmCreaRepPer.ShowDialog()
        frmCreaRepPer.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Leer_Parametros is re-run after this dialog closes, so values it changed are picked up
    ''' without restarting.
    ''' </summary>
    Private Sub mnuManDefPlu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManDefPlu.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmManVta As New frmCnt_InterfaseVentas
        frmManVta.ShowDialog()
        frmManVta.Dispose()
        Leer_Parametros()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuManDiaReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManDiaReg.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmManDia As New frmCnt_DiasRegVta
        frmManDia.ShowDialog()
        frmManDia.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConsultarSeguridad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConSeg.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmCS As New frmCnt_ConsultaSeguridad
        frmCS.ShowDialog()
        frmCS.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuBorrarSeguridad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBorSeg.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmBorrarSeg As New frmCnt_BorrarSeguridad
        frmBorrarSeg.ShowDialog()
        frmBorrarSeg.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs the year-end close dialog, then refreshes the period state. The dialog signals through
    ''' mCieAnu whether the main menu must close.
    ''' </summary>
    Private Sub mnuMantCieAnu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManCieAnu.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmPerDia As New frmCnt_CierreAnual
        ' Zeroed before the dialog so that the check at the end of this method reads only what
        ' this run of the dialog set. mCieAnu is cleared after New, so the constructor still sees
        ' the old value.
        mCieAnu = 0
        frmPerDia.ShowDialog()
        frmPerDia.Dispose()
        ' The period is normalised to two digits before Nombre_Mes and Calcular_UltDia run, so
        ' those calls see the padded value.
        lblNomMes.Text = modNomMes
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim
        Nombre_Mes()
        Calcular_UltDia()
        ' Assigned again because Nombre_Mes and Calcular_UltDia run after the first assignment.
        ' The label then shows modNomMes as it stands after them.
        lblNomMes.Text = modNomMes
        Cursor.Current = Cursors.Default
        ' When the close flag is 1, the main menu is hidden and closed; its Closed handler shows
        ' frmfin modally.
        If mCieAnu = 1 Then
            ' The form is hidden before Close so it does not stay on screen while frmfin is open.
            Me.Visible = False
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Opens the same accounts form as mnuRepCatCue_Click, with mTit = 1 for the duration of the
    ''' dialog. Unlike that handler, it leaves mRep unchanged.
    ''' </summary>
    Private Sub mnuCatalogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCatalogo.Click
        Cursor.Current = Cursors.WaitCursor
        modBalRes = 0
        mTipCon = 0
        mTit = 1
        Dim frmRepCat As New frmCnt_ConsultaCuentas
        frmRepCat.ShowDialog()
        frmRepCat.Dispose()
        ' Restoring 0 keeps later handlers that do not set mTit, such as mnuPolRes_Click, from
        ' inheriting 1.
        mTit = 0
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same form as mnuRepRelAux_Click; mTit = 1 selects the other use of it.
    ''' </summary>
    Private Sub mnuBalanza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBalanza.Click
        Cursor.Current = Cursors.WaitCursor
        mTit = 1
        Try
            Dim frmRelAux As New frmCnt_RelAuxTodo2
            frmRelAux.ShowDialog()
            frmRelAux.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        ' Placed after End Try, so mTit returns to 0 even when the dialog throws and the message
        ' is shown.
        mTit = 0
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the same form as mnuPolRes_Click, with mTit = 1 while it is open. Unlike
    ''' mnuBalanza_Click there is no Try, so an exception skips the reset of mTit to 0.
    ''' </summary>
    Private Sub mnuPolizas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPolizas.Click
        Cursor.Current = Cursors.WaitCursor
        mTit = 1
        Dim FrmConsPolsRes As New frmCnt_ConsultarPolsRes
        FrmConsPolsRes.ShowDialog()
        FrmConsPolsRes.Dispose()
        mTit = 0
        Cursor.Current = Cursors.Default
    End Sub
End Class
End Namespace
