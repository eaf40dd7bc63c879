' Fills the payment-data fields of a policy editing form from lookup dialogs and single-row
' database reads, then validates them according to the transaction type held in strTraSat. Each
' lookup menu handler opens a modal search form and reads the chosen key from a module-level
' variable. It then stores a SELECT string in strPrv or strClientes and calls Leer_Prv or
' Leer_Cli, which leave their results in the text boxes and in shared fields such as strBan,
' strCtaBan and bolExisteRegistro. Type "3" needs a beneficiary RFC of at least 12 characters
' before txtUuid is enabled, and type "4" needs exactly 10 characters before the movement is
' recorded and the entry fields are reset. Validar_InfoUuid checks the entered amounts and RFC
' against mdecTot and mRfc, and Asignar_Uuid appends each row's UUID to its description in davCdx.
Imports System.Text
Imports System.Drawing.Color
Imports System.Data.SqlClient
Imports dllActualizaBDCnt.ActualizaBDCnt
Imports dllActualizaBDOpe.ActualizaBDOpe

Namespace TeldeLio
Partial Public Class frmCnt_ManModPol
    Inherits System.Windows.Forms.Form

#Region "Commando Timbrar"
#End Region
#Region "Variables"

#End Region

#Region "Conexiones"
#End Region

#Region "Eventos"
#End Region

#Region "Menu"
    ''' <summary>
    ''' An empty modClaveBan after the dialog closes means nothing was chosen, so focus just returns
    ''' to txtDes. Otherwise strCveBan is assigned before Leer_Banco runs, and the label and account
    ''' boxes take strNomBan, strCtaBan and strBanSat as they stand after that call.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Dim objFrmCnt_ConsultarBancos As New frmCnt_ConsultarBancos
        objFrmCnt_ConsultarBancos.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here; the
        ' chosen key survives in the module-level variable.
        objFrmCnt_ConsultarBancos.Dispose()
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
    ''' strPrv must be assigned before Leer_Prv, which reads it. After the load, the RFC and name
    ''' boxes are disabled, keeping the values taken from the supplier row.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Dim objFrmCnt_ConsultarProv As New frmCnt_ConsultarProv
        objFrmCnt_ConsultarProv.ShowDialog()
        objFrmCnt_ConsultarProv.Dispose()
        If modClavePrv = "" Then
            txtDes.Focus()
        Else
            txtDes.Text = modClavePrv
            strClave = txtDes.Text
            strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " & PreparaStr(strClave)
            Leer_Prv()
            txtBanDesSat.Text = strBan
            lblNomBanDes.Text = strNomBan
            txtCtaDes.Text = strCtaBan
            txtRfcBenef.Enabled = False
            txtNomBenef.Enabled = False
            txtRfcBenef.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Follows the same steps as the supplier lookup, but through strClientes and Leer_Cli, and it
    ''' leaves the beneficiary boxes enabled.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        Dim objFrmCnt_ConsultaClientes As New frmCnt_ConsultaClientes
        objFrmCnt_ConsultaClientes.ShowDialog()
        objFrmCnt_ConsultaClientes.Dispose()
        If modClaveCli = "" Then
            txtDes.Focus()
        Else
            txtDes.Text = modClaveCli
            strClave = txtDes.Text
            strClientes = "SELECT * FROM OpeCli WHERE OpeCli_Cve = " & PreparaStr(strClave)
            Leer_Cli()
            lblNomBanDes.Text = strNomBan
            txtCtaDes.Text = strCtaBan
            txtBanDesSat.Text = strBan
            txtRfcBenef.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Like the two handlers after it, this opens the creation form modally under a wait cursor and
    ''' returns focus to txtDes; no field is reloaded afterwards.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objFrmCnt_AltaBancos As New frmCnt_AltaBancos
        objFrmCnt_AltaBancos.ShowDialog()
        objFrmCnt_AltaBancos.Dispose()
        txtDes.Focus()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objFrmCnt_AltaProv As New frmCnt_AltaProv
        objFrmCnt_AltaProv.ShowDialog()
        objFrmCnt_AltaProv.Dispose()
        txtDes.Focus()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objFrmCnt_AltaClientes As New frmCnt_AltaClientes
        objFrmCnt_AltaClientes.ShowDialog()
        objFrmCnt_AltaClientes.Dispose()
        txtDes.Focus()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' RFC, name, strBanSat and strCtaBan are cleared first, so a missing row or a failed query
    ''' leaves them empty. The first row of strClientes is read by column position: 1 into
    ''' txtRfcBenef, 2 into txtNomBenef, 34 into strBan and 35 into strCtaBan. Each read is wrapped,
    ''' so a NULL or non-string column becomes "".
    ''' </summary>
    Private Sub Leer_Cli()
        txtRfcBenef.Text = ""
        txtNomBenef.Text = ""
        strBanSat = ""
        strCtaBan = ""
        Try
            bolExisteRegistro = False
            ' The connection string is set on every call because the Finally block disposes
            ' cnnBDOpe, and disposing a SqlConnection clears its connection string.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdClientes = New SqlCommand(strClientes, cnnBDOpe)
            dapClientes.SelectCommand = New SqlCommand(strClientes, cnnBDOpe)
            darClientes = cmdClientes.ExecuteReader
            If darClientes.HasRows Then
                If darClientes.Read Then
                    Try
                        txtRfcBenef.Text = darClientes.GetString(1).Trim
                    Catch ex As Exception
                        txtRfcBenef.Text = ""
                    End Try
                    Try
                        txtNomBenef.Text = darClientes.GetString(2).Trim
                    Catch ex As Exception
                        txtNomBenef.Text = ""
                    End Try
                    Try
                        strBan = darClientes.GetString(34).Trim
                    Catch ex As Exception
                        strBan = ""
                    End Try
                    ' This runs right after strBan is set, so Leer_BancoSat sees the bank key of
                    ' this row.
                    Leer_BancoSat()
                    Try
                        strCtaBan = darClientes.GetString(35).Trim
                    Catch ex As Exception
                        strCtaBan = ""
                    End Try
                    ' This is set only when a row was actually read; callers can check it to tell
                    ' a found key from an unknown one.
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
    ''' Follows the same pattern as Leer_Cli, using strPrv, but the bank key and account come from
    ''' columns 29 and 30. Here the clearing sits inside the Try.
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
            If darPrv.HasRows Then
                If darPrv.Read Then
                    Try
                        txtRfcBenef.Text = darPrv.GetString(1).Trim
                    Catch ex As Exception
                        txtRfcBenef.Text = ""
                    End Try
                    Try
                        txtNomBenef.Text = darPrv.GetString(2).Trim
                    Catch ex As Exception
                        txtNomBenef.Text = ""
                    End Try
                    Try
                        strBan = darPrv.GetString(29).Trim
                    Catch ex As Exception
                        strBan = ""
                    End Try
                    Leer_BancoSat()
                    Try
                        strCtaBan = darPrv.GetString(30).Trim
                    Catch ex As Exception
                        strCtaBan = ""
                    End Try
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
    ''' The supplier is loaded, then the flow branches on strTraSat. For example, a 13-character RFC
    ''' with type "3" enables txtUuid. With type "4", Proceso_txtRfcBenef rejects that same RFC
    ''' because it requires exactly 10 characters.
    ''' </summary>
    Private Sub ToolStripMenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem11.Click
        Dim objFrmCnt_ConsultarProv As New frmCnt_ConsultarProv
        objFrmCnt_ConsultarProv.ShowDialog()
        objFrmCnt_ConsultarProv.Dispose()
        If modClavePrv = "" Then
            txtDes.Focus()
        Else
            strClave = modClavePrv
            strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " & PreparaStr(strClave)
            Leer_Prv()
            Select Case strTraSat
                Case "3"
                    ' Exit Sub in both branches skips the Case Else focus move.
                    If Len(txtRfcBenef.Text) < 12 Then
                        Beep()
                        ErrorProv.SetError(txtRfcBenef, "Debe ser de 12 0 13 caracteres")
                        txtRfcBenef.Focus()
                        Exit Sub
                    Else
                        ErrorProv.SetError(txtRfcBenef, "")
                        txtUuid.Enabled = True
                        txtUuid.Focus()
                        Exit Sub
                    End If
                Case "4"
                    Proceso_txtRfcBenef()
                Case Else
                    txtRfcBenef.Focus()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Matches the supplier handler above, but it loads from OpeCli through strClientes and
    ''' Leer_Cli.
    ''' </summary>
    Private Sub ToolStripMenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem12.Click
        Dim objFrmCnt_ConsultaClientes As New frmCnt_ConsultaClientes
        objFrmCnt_ConsultaClientes.ShowDialog()
        objFrmCnt_ConsultaClientes.Dispose()
        If modClaveCli = "" Then
            txtDes.Focus()
        Else
            strClave = modClaveCli
            strClientes = "SELECT * FROM OpeCli WHERE OpeCli_Cve = " & PreparaStr(strClave)
            Leer_Cli()
            Select Case strTraSat
                Case "3"
                    If Len(txtRfcBenef.Text) < 12 Then
                        Beep()
                        ErrorProv.SetError(txtRfcBenef, "Debe ser de 12 0 13 caracteres")
                        txtRfcBenef.Focus()
                        Exit Sub
                    Else
                        ErrorProv.SetError(txtRfcBenef, "")
                        txtUuid.Enabled = True
                        txtUuid.Focus()
                        Exit Sub
                    End If
                Case "4"
                    Proceso_txtRfcBenef()
                Case Else
                    txtRfcBenef.Focus()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Unlike the earlier creation items, these two return focus to txtRfcBenef.
    ''' </summary>
    Private Sub ToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem14.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objFrmCnt_AltaProv As New frmCnt_AltaProv
        objFrmCnt_AltaProv.ShowDialog()
        objFrmCnt_AltaProv.Dispose()
        txtRfcBenef.Focus()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ToolStripMenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem15.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objFrmCnt_AltaClientes As New frmCnt_AltaClientes
        objFrmCnt_AltaClientes.ShowDialog()
        objFrmCnt_AltaClientes.Dispose()
        txtRfcBenef.Focus()
        Cursor.Current = Cursors.Default
    End Sub
#End Region
#Region "Metodos"
    ''' <summary>
    ''' For type "3", a length of 12 or more passes and moves on to txtUuid; an 11-character value
    ''' beeps, shows the error and keeps focus. For type "4", only a length of exactly 10 passes and
    ''' records the movement, while 9 or 11 fail. Any other type just clears the error.
    ''' </summary>
    Private Sub Proceso_txtRfcBenef()
        Select Case strTraSat
            Case "3"
                If Len(txtRfcBenef.Text) < 12 Then
                    Beep()
                    ErrorProv.SetError(txtRfcBenef, "Debe ser de 12 0 13 caracteres")
                    txtRfcBenef.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtRfcBenef, "")
                    txtUuid.Enabled = True
                    txtUuid.Focus()
                End If
            Case "4"
                If Len(txtRfcBenef.Text) <> 10 Then
                    Beep()
                    ErrorProv.SetError(txtRfcBenef, "Debe ser de 10 dígitos")
                    txtRfcBenef.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtRfcBenef, "")
                    Registrar_Movimiento()
                End If
            Case Else
                ErrorProv.SetError(txtRfcBenef, "")
        End Select
    End Sub
    ''' <summary>
    ''' Registra_EnGrid runs before any of the resets below, while the entry fields still hold the
    ''' values typed in. Afterwards, the account, movement and SAT fields are reinitialised, and
    ''' focus goes to txtCc1 for the next line.
    ''' </summary>
    Private Sub Registrar_Movimiento()
        Registra_EnGrid()
        Activar_cuenta(True)
        Inicializar_cuenta()
        Inicializa_Movimiento()
        Activar_concepto(False)
        Activar_cancelar(True)
        txtUuid.Text = ""
        txtRfcBenef.Text = ""
        txtNomBenef.Text = ""
        btnBorrar.Visible = False
        btnModificar.Visible = False
        Inicializar_CamposSat()
        txtCc1.Focus()
    End Sub
    ''' <summary>
    ''' Unparseable debit or credit text counts as 0, and each value is rounded to 2 decimals.
    ''' Example: Debe 1160, an empty Haber and mdecTot 1160.004 give 1160.00 on both sides and pass.
    ''' Next, mRfc must equal txtRfcBenef exactly. The first mismatch returns False.
    ''' </summary>
    Private Function Validar_InfoUuid() As Boolean
        Try
            decDebe = Math.Round(CDec(txtDebe.Text), 2)
        Catch exc As Exception
            decDebe = 0
        End Try
        Try
            decHaber = Math.Round(CDec(txtHaber.Text), 2)
        Catch exc As Exception
            decHaber = 0
        End Try
        decTotFac = Math.Abs(decDebe - decHaber)
        ' The shared field itself is overwritten with the rounded value, so later readers of
        ' mdecTot see it rounded.
        mdecTot = Math.Round(mdecTot, 2)
        If decTotFac <> mdecTot Then
            Beep()
            grdCdx.CurrentRowIndex = 0
            MessageBox.Show("No coincide el importe de la póliza  " & Format(decTotFac, "#,##0.00") _
                            & "," & vbCr & "con el del folio fiscal XML UUID_CFDI  " & Format(mdecTot, "#,##0.00") & "", "No autorizado...", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtUuid.Focus()
            Return False
        Else
            ErrorProv.SetError(txtUuid, "")
        End If
        If mRfc <> txtRfcBenef.Text Then
            Beep()
            grdCdx.CurrentRowIndex = 0
            MessageBox.Show("No coincide el Rfc del beneficiario  " & lblRfcBenef.Text _
                            & "," & vbCr & "con el del folio fiscal " & mRfc & "", "No autorizado...", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Only an RFC mismatch clears the UUID; an amount mismatch keeps it so the user can
            ' correct it.
            txtUuid.Text = ""
            txtUuid.Focus()
            Return False
        Else
            ErrorProv.SetError(txtUuid, "")
        End If
        Validar_InfoUuid = True
    End Function
    ''' <summary>
    ''' The caller must set strCat beforehand. The query runs against the accounting database
    ''' through cnnBDCntCat and keeps only column 1 of the first row in strDesCat, and bolExisteCat
    ''' reports whether a row was found.
    ''' </summary>
    Private Sub Leer_Catalogo()
        Try
            strDesCat = ""
            bolExisteCat = False
            cnnBDCntCat.ConnectionString = modstrcnnBDCnt
            cnnBDCntCat.Open()
            cmdCat = New SqlCommand(strCat, cnnBDCntCat)
            dapCat.SelectCommand = New SqlCommand(strCat, cnnBDCntCat)
            darCat = cmdCat.ExecuteReader
            If darCat.HasRows Then
                If darCat.Read Then
                    Try
                        strDesCat = darCat.GetString(1).Trim
                    Catch ex As Exception
                        strDesCat = ""
                    End Try
                    bolExisteCat = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdCat IsNot Nothing Then cmdCat.Dispose()
            dapCat.Dispose()
            If darCat IsNot Nothing Then darCat.Close()
            cnnBDCntCat.Close()
            cnnBDCntCat.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' For type "3", the RFC and UUID boxes are cleared and disabled and lblE is hidden. For type
    ''' "4", txtRef and the RFC box are cleared and disabled. txtNomBenef is cleared without
    ''' changing its enabled state, and any other type changes nothing.
    ''' </summary>
    Private Sub Inicializar_CamposSat()
        Select Case strTraSat
            Case "3"
                txtRfcBenef.Text = ""
                txtNomBenef.Text = ""
                txtRfcBenef.Enabled = False
                txtUuid.Text = ""
                txtUuid.Enabled = False
                lblE.Visible = False
            Case "4"
                txtRef.Text = ""
                txtRef.Enabled = False
                txtRfcBenef.Text = ""
                txtNomBenef.Text = ""
                txtRfcBenef.Enabled = False
        End Select
    End Sub
    ''' <summary>
    ''' When a key is chosen it goes into txtMetPag; focus returns to that box either way.
    ''' </summary>
    Private Sub ConsultarCatálogoMétodosDePagoSATToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarCatálogoMétodosDePagoSATToolStripMenuItem.Click
        Dim objFrmCnt_ConsultarTipPol As New frmCnt_ConsultarMetPag
        objFrmCnt_ConsultarTipPol.ShowDialog()
        objFrmCnt_ConsultarTipPol.Dispose()
        If modClaveCat = "" Then
            txtMetPag.Focus()
        Else
            txtMetPag.Text = modClaveCat
            txtMetPag.Focus()
        End If
    End Sub
    ''' <summary>
    ''' For each row of davCdx, two spaces and aUuidCdx are appended to aDes. For example, "Pago"
    ''' with UUID "X" becomes "Pago  X". A missing value becomes "", so the two spaces are still
    ''' appended, and calling this again appends once more.
    ''' </summary>
    Private Sub Asignar_Uuid()
        For intI = 0 To davCdx.Count - 1
            Try
                strDes = davCdx.Item(intI).Item("aDes").trim
            Catch ex As Exception
                strDes = ""
            End Try
            Try
                strUuid = davCdx.Item(intI).Item("aUuidCdx").trim
            Catch ex As Exception
                strUuid = ""
            End Try
            strDes = strDes & "  " & strUuid
            davCdx.Item(intI).Item("aDes") = strDes
        Next
    End Sub
#End Region

End Class
End Namespace
