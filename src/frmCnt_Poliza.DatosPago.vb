' Fills the form's payment fields and limits its entry date to the operating month. Context-menu
' handlers open bank, provider, client and SAT-bank lookup or registration dialogs, then copy the
' chosen record into the origin, destination or beneficiary controls. Each lookup dialog returns
' its choice through a shared module value (modClaveBan, modClavePrv, modClaveCli, mCveSat).
' Leer_Banco, Leer_Prv and Leer_Cli each read one row and pass it back through form fields such as
' strNomBan, strCtaBan and strBan, so a read must run before the handler copies those fields into
' controls. Leer_Prv and Leer_Cli call Leer_BancoSat in the middle of their read to look up the
' SAT bank name, and the beneficiary checks branch on strTraSat.
Imports System.Data
Imports System.Data.SqlClient
Imports Crystaldecisions.CrystalReports.Engine
Imports Crystaldecisions.ReportSource
Imports Crystaldecisions.Shared
Namespace TeldeLio
Partial Public Class frmCnt_Poliza
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region
#Region "Genera"
    ''' <summary>
    ''' Limits dtpFecha to the operating month held in modAno and modMesOpe and preselects the
    ''' latest allowed day.
    ''' </summary>
    Private Sub Inicializar_Fechas()
        intMes = Val(modMesOpe)
        ' Runs before modDia is used below to build the month's upper bound.
        Calcular_UltDia()

        ' Both bounds are first set to the whole operating year, so the month bounds set next fall
        ' inside a range that already belongs to that year.
        dtpFecha.MinDate() = New Date(modAno, 1, 1)
        dtpFecha.MaxDate() = New Date(modAno, 12, 31)

        ' Narrows the lower bound to day 1 of the operating month.
        dtpFecha.MinDate() = New Date(modAno, Val(modMesOpe), 1)

        ' The year is compared as text, but the month is compared through Val, so a month stored
        ' as "03" still matches month 3. If today falls in the operating month, the range ends
        ' today and future days are blocked; otherwise it ends on day modDia of that month.
        If Today.Year.ToString = modAno Then
            If Val(Today.Month.ToString) = Val(modMesOpe) Then
                dtpFecha.MaxDate = Today.Date
            Else
                dtpFecha.MaxDate = New Date(modAno, Val(modMesOpe), modDia)
            End If
        Else
            dtpFecha.MaxDate = New Date(modAno, Val(modMesOpe), modDia)
        End If

        ' Defaults the picker to the latest allowed day: today when working in the current month,
        ' otherwise the month's end bound.
        dtpFecha.Value = dtpFecha.MaxDate

    End Sub
#End Region
#Region "Menús"
    ''' <summary>
    ''' Picks a bank for the origin side and fills its key, name, account and SAT bank key from
    ''' ChpBan through Leer_Banco.
    ''' </summary>
    Private Sub cmsBancosOrigen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsBancosOrigen.Click
        Dim frmCnt_ConsultarBancos As New frmCnt_ConsultarBancos

        frmCnt_ConsultarBancos.ShowDialog()
        frmCnt_ConsultarBancos.Dispose()

        ' Si eligió cancelar o no quiso buscar
        If modClaveBan = "" Then
            txtOri.Focus()
        Else
            txtOri.Text = modClaveBan

            ' Leer_Banco reads its key from strCveBan, so this must be set before the call.
            strCveBan = txtOri.Text
            Leer_Banco()

            lblNomBanOri.Text = strNomBan
            txtCtaOri.Text = strCtaBan

            ' After Leer_Banco, strBanSat holds the SAT key read from the bank row, or blank if
            ' the row had none.
            txtBanOriSat.Text = strBanSat
            txtRfcBenef.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Fills the origin side from a provider. Leer_Prv also overwrites the beneficiary RFC and name
    ''' with the provider's values.
    ''' </summary>
    Private Sub ConsultarProveedoreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim fpr As New frmCnt_ConsultarProv

        fpr.ShowDialog()
        fpr.Dispose()

        If modClavePrv = "" Then
            txtOri.Focus()
        Else
            txtOri.Text = modClavePrv
            strClave = txtOri.Text
            ' Leer_Prv runs whatever query is in strPrv, so the query is built here; the key goes
            ' through PreparaStr before being joined into the SQL.
            strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " + PreparaStr(strClave)
            Leer_Prv()
            ' strBan is the SAT bank key stored on the provider row, and strNomBan is the SAT bank
            ' name that Leer_BancoSat resolved from it.
            txtBanOriSat.Text = strBan
            lblNomBanOri.Text = strNomBan
            txtCtaOri.Text = strCtaBan

            txtRfcBenef.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Client counterpart of the provider handler above, using OpeCli and Leer_Cli.
    ''' </summary>
    Private Sub ConsultarClientesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim fcl As New frmCnt_ConsultaClientes

        fcl.ShowDialog()
        fcl.Dispose()

        If modClaveCli = "" Then
            txtOri.Focus()
        Else
            txtOri.Text = modClaveCli
            strClave = txtOri.Text
            strClientes = "SELECT * FROM OpeCli WHERE OpeCli_Cve = " + PreparaStr(strClave)
            Leer_Cli()
            lblNomBanOri.Text = strNomBan
            txtCtaOri.Text = strCtaBan
            txtBanOriSat.Text = strBan

            txtRfcBenef.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the bank registration dialog and returns focus to the origin key. Nothing is read
    ''' back, so a newly added bank still has to be picked through the lookup.
    ''' </summary>
    Private Sub mnuAltaBancos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltaBancos.Click
        Cursor.Current = Cursors.WaitCursor
        Dim CrearCatalogoBancos As New frmCnt_AltaBancos

        CrearCatalogoBancos.ShowDialog()
        CrearCatalogoBancos.Dispose()

        txtOri.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ALtadeProveedoresToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor

        Dim falt As New frmCnt_AltaProv
        falt.ShowDialog()
        falt.Dispose()

        txtOri.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AltaDeClientesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor

        Dim fClienC1 As New frmCnt_AltaClientes
        fClienC1.ShowDialog()
        fClienC1.Dispose()

        txtOri.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same as the origin bank lookup, but writes into the destination controls.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Dim frmCnt_ConsultarBancosC1 As New frmCnt_ConsultarBancos
        frmCnt_ConsultarBancosC1.ShowDialog()
        frmCnt_ConsultarBancosC1.Dispose()


        ' Si eligió cancelar o no quiere buscar
        If modClaveBan = "" Then
            txtDes.Focus()
        Else
            txtDes.Text = modClaveBan

            strCveBan = txtDes.Text
            Leer_Banco()

            lblNomBanDes.Text = strNomBan
            txtCtaDes.Text = strCtaBan

            txtBanDesSat.Text = strBanSat
            txtRfcBenef.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Fills the destination side from a provider, which also loads the provider's RFC and name
    ''' into the beneficiary fields.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Dim frmCnt_ConsultarProvC1 As New frmCnt_ConsultarProv
        frmCnt_ConsultarProvC1.ShowDialog()
        frmCnt_ConsultarProvC1.Dispose()

        If modClavePrv = "" Then
            txtDes.Focus()
        Else
            txtDes.Text = modClavePrv
            strClave = txtDes.Text
            strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " + PreparaStr(strClave)
            Leer_Prv()
            txtBanDesSat.Text = strBan
            lblNomBanDes.Text = strNomBan
            txtCtaDes.Text = strCtaBan

            ' Si es egreso de banco a prv, no se captura el beneficiario
            txtRfcBenef.Enabled = False
            txtNomBenef.Enabled = False
            txtRfcBenef.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Fills the destination side from a client, loading the client's RFC and name as beneficiary.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        Dim fClienC1 As New frmCnt_ConsultaClientes
        fClienC1.ShowDialog()
        fClienC1.Dispose()

        If modClaveCli = "" Then
            txtDes.Focus()
        Else
            txtDes.Text = modClaveCli
            strClave = txtDes.Text
            strClientes = "SELECT * FROM OpeCli WHERE OpeCli_Cve = " + PreparaStr(strClave)
            Leer_Cli()
            lblNomBanDes.Text = strNomBan
            txtCtaDes.Text = strCtaBan
            txtBanDesSat.Text = strBan

            txtRfcBenef.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Registration handlers for the destination side; they differ from the origin ones only in
    ''' where focus returns.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        Cursor.Current = Cursors.WaitCursor
        Dim CrearCatalogoBancos As New frmCnt_AltaBancos
        CrearCatalogoBancos.ShowDialog()
        CrearCatalogoBancos.Dispose()
        txtDes.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        Cursor.Current = Cursors.WaitCursor

        Dim falt As New frmCnt_AltaProv
        falt.ShowDialog()
        falt.Dispose()

        txtDes.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        Cursor.Current = Cursors.WaitCursor

        Dim falC As New frmCnt_AltaClientes
        falC.ShowDialog()
        falC.Dispose()
        txtDes.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' SAT bank lookup for the origin. Only the key is copied; the name and account fields stay as
    ''' they were.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Dim frmCnt_ConsultarBcoSat As New frmCnt_ConsultarBcoSat
        frmCnt_ConsultarBcoSat.ShowDialog()
        frmCnt_ConsultarBcoSat.Dispose()

        If mCveSat = "" Then
            txtBanOriSat.Focus()
        Else
            txtBanOriSat.Text = mCveSat
            txtRfcBenef.Focus()
        End If
    End Sub

    ''' <summary>
    ''' SAT bank lookup for the destination, same flow as the origin version.
    ''' </summary>
    Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        Dim frmCnt_ConsultarBcoSat As New frmCnt_ConsultarBcoSat

        frmCnt_ConsultarBcoSat.ShowDialog()
        frmCnt_ConsultarBcoSat.Dispose()

        If mCveSat = "" Then
            txtBanDesSat.Focus()
        Else
            txtBanDesSat.Text = mCveSat
            txtRfcBenef.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Picks a provider as beneficiary without touching the destination key. Leer_Prv writes the
    ''' RFC into txtRfcBenef, and the RFC is then checked the same way Proceso_txtRfcBenef does.
    ''' </summary>
    Private Sub ToolStripMenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem11.Click
        Dim fpr As New frmCnt_ConsultarProv
        fpr.ShowDialog()
        fpr.Dispose()

        If modClavePrv = "" Then
            txtDes.Focus()
        Else
            strClave = modClavePrv
            strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " + PreparaStr(strClave)
            Leer_Prv()

            ' Case 3 repeats Proceso_txtRfcBenef's bank check inline; case 4 hands off to it, so a
            ' valid 10-character value there goes straight to Registrar_Movimiento.
            Select Case strTraSat
                Case "3" ' Banco
                    ' Only a lower bound is enforced: an 11-character RFC fails, while a 12- or
                    ' 13-character one, or anything longer, passes and unlocks txtUuid.
                    If Len(txtRfcBenef.Text) < 12 Then
                        Beep()
                        ErrorProv.SetError(txtRfcBenef, "Debe ser de 12 0 13 caracteres")
                        txtRfcBenef.Focus()
                    Else
                        ErrorProv.SetError(txtRfcBenef, "")
                        txtUuid.Enabled = True
                        txtUuid.Focus()
                    End If
                Case "4" ' Caja
                    Proceso_txtRfcBenef()
                Case Else
                    txtRfcBenef.Focus()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Validates txtRfcBenef according to strTraSat and moves the user on: to txtUuid for case 3,
    ''' or to recording the movement for case 4.
    ''' </summary>
    Private Sub Proceso_txtRfcBenef()
        Select Case strTraSat
            Case "3" ' Banco
                If Len(txtRfcBenef.Text) < 12 Then
                    Beep()
                    ErrorProv.SetError(txtRfcBenef, "Debe ser de 12 0 13 caracteres")
                    txtRfcBenef.Focus()
                Else
                    ErrorProv.SetError(txtRfcBenef, "")
                    txtUuid.Enabled = True
                    txtUuid.Focus()
                End If
            Case "4" ' Caja
                ' Case 4 needs exactly 10 characters: 9 or 11 both fail, and only 10 reaches
                ' Registrar_Movimiento.
                If Len(txtRfcBenef.Text) <> 10 Then
                    Beep()
                    ErrorProv.SetError(txtRfcBenef, "Debe ser de 10 dígitos")
                    txtRfcBenef.Focus()
                Else
                    ErrorProv.SetError(txtRfcBenef, "")
                    Registrar_Movimiento()
                End If
            ' Any other strTraSat value clears a leftover error without moving focus or recording
            ' anything.
            Case Else
                ErrorProv.SetError(txtRfcBenef, "")
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Client version of the beneficiary lookup: Leer_Cli fills the beneficiary RFC and name, then
    ''' the same strTraSat checks run.
    ''' </summary>
    Private Sub ToolStripMenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem12.Click
        Dim fcl As New frmCnt_ConsultaClientes
        fcl.ShowDialog()
        fcl.Dispose()

        If modClaveCli = "" Then
            txtDes.Focus()
        Else
            strClave = modClaveCli
            strClientes = "SELECT * FROM OpeCli WHERE OpeCli_Cve = " + PreparaStr(strClave)
            Leer_Cli()

            Select Case strTraSat
                Case "3" ' Banco
                    If Len(txtRfcBenef.Text) < 12 Then
                        Beep()
                        ErrorProv.SetError(txtRfcBenef, "Debe ser de 12 0 13 caracteres")
                        txtRfcBenef.Focus()
                    Else
                        ErrorProv.SetError(txtRfcBenef, "")
                        txtUuid.Enabled = True
                        txtUuid.Focus()
                    End If
                Case "4" ' Caja
                    Proceso_txtRfcBenef()
                Case Else
                    txtRfcBenef.Focus()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Registration handlers for the beneficiary; focus returns to the beneficiary RFC afterwards.
    ''' </summary>
    Private Sub ToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem14.Click
        Cursor.Current = Cursors.WaitCursor

        Dim falt As New frmCnt_AltaProv
        falt.ShowDialog()
        falt.Dispose()

        txtRfcBenef.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripMenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem15.Click
        Cursor.Current = Cursors.WaitCursor

        Dim falC As New frmCnt_AltaClientes
        falC.ShowDialog()
        falC.Dispose()
        txtRfcBenef.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens bank registration without restoring focus to any field.
    ''' </summary>
    Private Sub mnuAltabancos2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Dim CrearCatalogoBancos As New frmCnt_AltaBancos

        CrearCatalogoBancos.ShowDialog()
        CrearCatalogoBancos.Dispose()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads one ChpBan row by strCveBan into strNomBan, strCtaBan and strBanSat. All three are
    ''' cleared first, so a missing key leaves them blank rather than holding the previous bank.
    ''' </summary>
    Private Sub Leer_Banco()
        Try
            strNomBan = ""
            strCtaBan = ""
            strBanSat = ""
            bolExisteBan = False

            ' The connection string is assigned on every call because the Finally block disposes
            ' this shared connection, which clears it.
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strBan = "SELECT * FROM ChpBan WHERE ChpBan_Num = " + PreparaStr(strCveBan)
            cmdBan = New SqlCommand(strBan, cnnBDCnt)
            dapBan.SelectCommand = New SqlCommand(strBan, cnnBDCnt)
            darBan = cmdBan.ExecuteReader
            ' Only the first matching row is used.
            If darBan.HasRows = True Then
                If darBan.Read() Then
                    ' Each column is read in its own Try, so a NULL or non-text value blanks only
                    ' that field instead of aborting the whole read. Columns 1, 3 and 12 are taken
                    ' as name, account and SAT key.
                    Try
                        strNomBan = darBan.GetString(1).Trim
                    Catch expNomBan As Exception
                        strNomBan = ""
                    End Try
                    Try
                        strCtaBan = darBan.GetString(3).Trim
                    Catch expCuenta As Exception
                        strCtaBan = ""
                    End Try
                    Try
                        strBanSat = darBan.GetString(12).Trim
                    Catch expBantSt As Exception
                        strBanSat = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Cleanup runs whether or not the read succeeded; command and reader are checked for
            ' Nothing because an early failure may leave them unassigned.
            If cmdBan IsNot Nothing Then cmdBan.Dispose()
            dapBan.Dispose()
            If darBan IsNot Nothing Then darBan.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the query already stored in strPrv and writes the provider's RFC (column 1) and name
    ''' (column 2) straight into the beneficiary text boxes, clearing them first.
    ''' </summary>
    Private Sub Leer_Prv()
        Try
            txtRfcBenef.Text = ""
            txtNomBenef.Text = ""
            strBanSat = ""
            strCtaBan = ""
            bolExisteRegistro = False

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdPrv = New SqlCommand(strPrv, cnnBDOpe)
            dapPrv.SelectCommand = New SqlCommand(strPrv, cnnBDOpe)
            darPrv = cmdPrv.ExecuteReader
            If darPrv.HasRows = True Then
                If darPrv.Read() Then
                    Try
                        txtRfcBenef.Text = darPrv.GetString(1).Trim
                    Catch expRfcBenef As Exception
                        txtRfcBenef.Text = ""
                    End Try
                    Try
                        txtNomBenef.Text = darPrv.GetString(2).Trim
                    Catch expRfcBenef As Exception
                        txtNomBenef.Text = ""
                    End Try
                    Try
                        ' Column 29 holds the provider's SAT bank key, which Leer_BancoSat reads
                        ' from strBan, so this assignment must come before that call.
                        strBan = darPrv.GetString(29).Trim
                    Catch expBan As Exception
                        strBan = ""
                    End Try
                    ' Runs while darPrv is still open; Leer_BancoSat uses its own connection, so
                    ' the open reader here is not disturbed. Afterwards strNomBan holds the SAT
                    ' bank name.
                    Leer_BancoSat()
                    Try
                        strCtaBan = darPrv.GetString(30).Trim
                    Catch expCta As Exception
                        strCtaBan = ""
                    End Try

                    ' Marks that a provider row was found; it stays False when the key has no
                    ' match or the read fails.
                    bolExisteRegistro = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdPrv IsNot Nothing Then cmdPrv.Dispose()
            dapPrv.Dispose()
            If darPrv IsNot Nothing Then darPrv.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as Leer_Prv for clients, except the query comes from strClientes and the SAT key
    ''' and account are read from columns 34 and 35.
    ''' </summary>
    Private Sub Leer_Cli()
        txtRfcBenef.Text = ""
        txtNomBenef.Text = ""
        strBanSat = ""
        strCtaBan = ""

        ' The resets above sit outside the Try but only touch the form's own fields.
        Try
            bolExisteRegistro = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdClientes = New SqlCommand(strClientes, cnnBDOpe)
            dapClientes.SelectCommand = New SqlCommand(strClientes, cnnBDOpe)
            darClientes = cmdClientes.ExecuteReader
            If darClientes.HasRows = True Then
                If darClientes.Read() Then
                    Try
                        txtRfcBenef.Text = darClientes.GetString(1).Trim
                    Catch expRfcBenef As Exception
                        txtRfcBenef.Text = ""
                    End Try
                    Try
                        txtNomBenef.Text = darClientes.GetString(2).Trim
                    Catch expRfcBenef As Exception
                        txtNomBenef.Text = ""
                    End Try
                    Try
                        strBan = darClientes.GetString(34).Trim
                    Catch expBan As Exception
                        strBan = ""
                    End Try
                    Leer_BancoSat()
                    Try
                        strCtaBan = darClientes.GetString(35).Trim
                    Catch expCta As Exception
                        strCtaBan = ""
                    End Try

                    bolExisteRegistro = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdClientes IsNot Nothing Then cmdClientes.Dispose()
            dapClientes.Dispose()
            If darClientes IsNot Nothing Then darClientes.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Resolves strBan to a SAT bank name in ChpSatBan, using the same database as Leer_Banco but a
    ''' separate connection object so it can run inside another read.
    ''' </summary>
    Private Sub Leer_BancoSat()
        Try
            strNomBan = ""
            bolExisteBanSat = False

            cnnBDCntSat.ConnectionString = modstrcnnBDCnt
            cnnBDCntSat.Open()
            ' strBanSat is reused here as the query text, so after this call it holds SQL rather
            ' than a SAT key.
            strBanSat = "SELECT * FROM ChpSatBan WHERE ChpSatBan_Cve = " + PreparaStr(strBan)
            cmdBanSat = New SqlCommand(strBanSat, cnnBDCntSat)
            dapBanSat.SelectCommand = New SqlCommand(strBanSat, cnnBDCntSat)
            darBanSat = cmdBanSat.ExecuteReader
            If darBanSat.HasRows = True Then
                If darBanSat.Read() Then
                    Try
                        ' Keeps at most 17 characters: a 20-character name is cut to its first 17,
                        ' while a 5-character name stays whole, since Mid does not pad.
                        strNomBan = Mid(darBanSat.GetString(1).Trim, 1, 17)
                    Catch expBanSat As Exception
                        strNomBan = ""
                    End Try

                    ' Set only when a matching row was read, so callers can tell an unknown key
                    ' from one whose name came back blank.
                    bolExisteBanSat = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdBanSat IsNot Nothing Then cmdBanSat.Dispose()
            dapBanSat.Dispose()
            If darBanSat IsNot Nothing Then darBanSat.Close()
            cnnBDCntSat.Close()
            cnnBDCntSat.Dispose()
        End Try
    End Sub

End Class
End Namespace
