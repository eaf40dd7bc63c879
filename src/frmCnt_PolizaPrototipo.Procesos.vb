Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_PolizaPrototipo
    Inherits System.Windows.Forms.Form

#Region "Sección de procesos..."
    ''' <summary>
    ''' Puts the form back at the prototype-number prompt. It clears the header labels, the grid and
    ''' the totals, resets the line entry, and turns off the account frame and the prototype
    ''' buttons. Only txtPol is left editable and focused. Grabar_PolizaPrototipo calls it after a
    ''' successful save.
    ''' </summary>
    Private Sub Proceso_inicializar()
        txtPol.Text = ""
        lblNomPol.Text = ""
        lblTipo.Text = ""
        grdCdx.DataSource = Nothing
        ' With davCdx dropped, Calcula_total, Imprimir_PolizaPrototipo and Grabar_PolizaPrototipo
        ' depend on Carga_Grid having set the view again before they run.
        davCdx = Nothing
        lblReg.Text = ""
        lblDebe.Text = ""
        lblHaber.Text = ""
        Inicializa_Movimiento()
        fraCuenta.Enabled = False
        Activar_botones(False)
        txtPol.Enabled = True
        txtPol.Focus()
    End Sub

    ''' <summary>
    ''' Clears drCdx, so the next Registra_EnGrid adds a new row instead of overwriting one. It also
    ''' empties every account level, label and line field, hides btnModificar, disables toolbar
    ''' button 22, and reopens only the account levels for typing.
    ''' </summary>
    Private Sub Inicializa_Movimiento()
        drCdx = Nothing
        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""
        lblMayor.Text = ""
        lblSub1.Text = ""
        lblSub2.Text = ""
        lblDesc.Text = ""
        txtConc.Text = ""
        txtNum.Text = ""
        txtLoc.Text = ""
        txtTip.Text = ""
        txtDebe.Text = ""
        txtHaber.Text = ""
        ' cmbCA must hold at least one item. Registra_EnGrid stores the selected index as aCA, so
        ' a reset line saves "0".
        cmbCA.SelectedIndex = 0
        btnModificar.Visible = False
        tbaPrincipal.Buttons(22).Enabled = False
        Activar_campos(True, False)
    End Sub

    ''' <summary>
    ''' Two independent switches: one for the four account levels and one for the line data fields.
    ''' Inicializa_Movimiento passes (True, False) while an account is being typed. After a valid
    ''' account, Valida_Cuenta opens the data fields.
    ''' </summary>
    Private Sub Activar_campos(ByVal bolCuenta As Boolean, ByVal bolMovimiento As Boolean)
        For Each ctl As Control In New Control() {txtCc1, txtCc2, txtCc3, txtCc4}
            ctl.Enabled = bolCuenta
        Next
        For Each ctl As Control In New Control() {txtConc, txtNum, cmbCA, txtLoc, txtTip, txtDebe, txtHaber}
            ctl.Enabled = bolMovimiento
        Next
    End Sub

    ''' <summary>
    ''' Account and concept look-ups, cancel line, print and save need a prototype on screen.
    ''' </summary>
    Private Sub Activar_botones(ByVal bolValor As Boolean)
        For Each intBot As Integer In New Integer() {10, 18, 24, 30, 32}
            tbaPrincipal.Buttons(intBot).Enabled = bolValor
        Next
    End Sub

    ''' <summary>
    ''' The registration buttons follow the user's options, as the menu items they open: prototype
    ''' headers #7, accounts #2, concepts #4.
    ''' </summary>
    Private Sub Autoriza_botones()
        ' Mid is 1-based. If modOpciones is shorter than the position asked for, Mid gives "", so
        ' the button stays disabled.
        tbaPrincipal.Buttons(4).Enabled = (Mid(modOpciones, 7, 1) = "1")
        tbaPrincipal.Buttons(12).Enabled = (Mid(modOpciones, 2, 1) = "1")
        tbaPrincipal.Buttons(20).Enabled = (Mid(modOpciones, 4, 1) = "1")
    End Sub

    ''' <summary>
    ''' Reads the lines of the prototype in txtPol from vwPro into datCdx, binds its default view to
    ''' the grid and refreshes the totals. Fill leaves a disconnected table, so datCdx stays usable
    ''' after the connection closes. If anything fails, the message is shown and datCdx, davCdx and
    ''' the grid keep their previous values.
    ''' </summary>
    Private Sub Carga_Grid()
        Try
            Using cnnBDCnt As New SqlConnection(modstrcnnBDCnt)
                Dim dapCdx As New SqlDataAdapter("SELECT * FROM vwPro WHERE aPol = @Pol", cnnBDCnt)
                dapCdx.SelectCommand.Parameters.AddWithValue("@Pol", txtPol.Text)
                Dim dasCdx As New DataSet
                dapCdx.Fill(dasCdx, "grdCdx")
                datCdx = dasCdx.Tables("grdCdx")
            End Using
            ' The grid, Calcula_total and Grabar_PolizaPrototipo all work through this view. Edits
            ' made to rows of datCdx therefore show up in every one of them.
            davCdx = datCdx.DefaultView
            ' No new-row line: lines are added through the entry fields.
            davCdx.AllowNew = False
            grdCdx.DataSource = davCdx
            Calcula_total()
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the entry fields into drCdx when a line is being changed, or into a fresh row of
    ''' datCdx otherwise. aCta comes from strCtaContab, which Valida_Cuenta sets, so the account
    ''' must be validated first. Both amount fields must hold numbers for CDec.
    ''' </summary>
    Private Sub Registra_EnGrid()
        Dim dr As DataRow = drCdx
        If dr Is Nothing Then dr = datCdx.NewRow()
        dr("aPol") = txtPol.Text
        dr("aNum") = txtNum.Text.Trim
        dr("aCta") = strCtaContab
        dr("aNom") = lblDesc.Text.Trim
        dr("aDes") = txtConc.Text.Trim
        dr("aDeb") = CDec(txtDebe.Text)
        dr("aHab") = CDec(txtHaber.Text)
        ' The combo's position is stored as text: the first item gives "0", the second "1".
        dr("aCA") = cmbCA.SelectedIndex.ToString
        dr("aLoc") = txtLoc.Text.Trim
        dr("aTipAct") = txtTip.Text.Trim
        ' Only a new row needs adding. An edited row already belongs to datCdx, so its changes
        ' appear through davCdx without rebinding.
        If drCdx Is Nothing Then
            ' Added with the grid unbound: Mono's DataGrid stops following the current row when the
            ' first row is added under it.
            grdCdx.DataSource = Nothing
            datCdx.Rows.Add(dr)
            grdCdx.DataSource = davCdx
        End If
        ' Totals are recomputed before the fields are cleared. Focus then returns to the first
        ' account level, ready for the next line.
        Calcula_total()
        Inicializa_Movimiento()
        txtCc1.Focus()
    End Sub

    ''' <summary>
    ''' Rewrites the amount with two decimals and group separators, using the current culture's
    ''' symbols: "1234.5" gives "1,234.50" where a comma groups thousands. Invalid text is reported,
    ''' the box is emptied and focused, and False is returned so the caller can stop.
    ''' </summary>
    Private Function Formato_Importe(ByVal txtImp As TextBox) As Boolean
        Try
            txtImp.Text = Format(CDec(txtImp.Text), "#,##0.00")
            Return True
        Catch ex As Exception
            MessageBox.Show("Importe " & txtImp.Text & " inválido. ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtImp.Text = ""
            txtImp.Focus()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds aDeb and aHab over the rows of davCdx into the decDebe and decHaber fields, then shows
    ''' the row count and both sums. With lines of 100.00 debit and 100.00 credit, the labels show
    ''' 2, 100.00 and 100.00.
    ''' </summary>
    Private Sub Calcula_total()
        decDebe = 0
        decHaber = 0
        For Each drv As DataRowView In davCdx
            decDebe += CDec(drv("aDeb"))
            decHaber += CDec(drv("aHab"))
        Next
        lblReg.Text = davCdx.Count.ToString
        lblDebe.Text = Format(decDebe, "#,##0.00")
        lblHaber.Text = Format(decHaber, "#,##0.00")
    End Sub

    ''' <summary>
    ''' Replaces the prototype's lines in CntPro with the lines on screen.
    ''' </summary>
    Private Sub Grabar_PolizaPrototipo()
        Try
            Using cnnBDCnt As New SqlConnection(modstrcnnBDCnt)
                ' Every stored line of the prototype is deleted first. One INSERT per row on
                ' screen then follows on the same open connection, so lines removed on screen
                ' disappear from CntPro.
                cnnBDCnt.Open()
                Dim cmdCdx As New SqlCommand("DELETE CntPro WHERE CntPro_Pol = @Pol", cnnBDCnt)
                cmdCdx.Parameters.AddWithValue("@Pol", txtPol.Text)
                cmdCdx.ExecuteNonQuery()
                For Each drv As DataRowView In davCdx
                    ' A new command is built for each row so that the parameters of the previous
                    ' row do not accumulate.
                    cmdCdx = New SqlCommand("INSERT INTO CntPro (CntPro_Pol, CntPro_Num, CntPro_Cta, CntPro_Nom, CntPro_Des, CntPro_Deb, CntPro_Hab, CntPro_CA, CntPro_Loc, CntPro_TipAct)" & _
                        " VALUES (@Pol, @Num, @Cta, @Nom, @Des, @Deb, @Hab, @CA, @Loc, @TipAct)", cnnBDCnt)
                    cmdCdx.Parameters.AddWithValue("@Pol", txtPol.Text)
                    ' Parameter @X takes view column aX. The view's column suffixes must therefore
                    ' match the CntPro_ column names: Num, Cta, Nom, Des, Deb, Hab, CA, Loc and
                    ' TipAct.
                    For Each strCol As String In New String() {"Num", "Cta", "Nom", "Des", "Deb", "Hab", "CA", "Loc", "TipAct"}
                        cmdCdx.Parameters.AddWithValue("@" & strCol, drv("a" & strCol))
                    Next
                    cmdCdx.ExecuteNonQuery()
                Next
            End Using
            ' strTipo and strActividad are read by Registra_seguridad, which is called only after
            ' every row has been written.
            strTipo = "M"
            strActividad = "Modificación: Póliza prototipo " & txtPol.Text & ", " & lblNomPol.Text
            Registra_seguridad()
            Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On an error the screen is left as it is, so the lines typed are not cleared.
            ' Proceso_inicializar runs only after a save that succeeds.
            Exit Sub
        End Try
        Proceso_inicializar()
    End Sub

    Private Sub Imprimir_PolizaPrototipo()
        ' With no lines nothing is printed. Otherwise the header and the view are handed to
        ' frmCnt_ImpReportes through module fields as report 29, and the dialog is disposed once
        ' it closes.
        If davCdx.Count = 0 Then Exit Sub
        modPolPro = txtPol.Text
        modNomPolPro = lblNomPol.Text
        modTipPolPro = lblTipo.Text
        modRep = 29
        modStaExhRep = 1
        modFecImp = Today.ToShortDateString
        modFecSta = " "
        modDataView = davCdx
        Dim frmImpReporte As New frmCnt_ImpReportes
        frmImpReporte.ShowDialog()
        frmImpReporte.Dispose()
    End Sub
#End Region

#Region "Cuenta contable"
    ''' <summary>
    ''' A level typed in full is looked up; its name goes to its label and focus to the next level.
    ''' The fourth level checks the whole account.
    ''' </summary>
    Private Sub Leer_Nivel(ByVal txtCc As TextBox, ByVal strCta As String, ByVal lblNom As Label, ByVal txtSig As TextBox)
        ' Runs only when the level holds as many characters as its MaxLength. strCta is the key up
        ' to this level, built by the caller. A missing major account keeps its text selected for
        ' retyping. A missing sublevel is cleared.
        If Len(txtCc.Text) <> txtCc.MaxLength Then Exit Sub
        Dim strNom As String = Leer_NomCta(strCta)
        If strNom IsNot Nothing Then
            lblNom.Text = strNom
            ' A Nothing txtSig marks the fourth level, whose lookup ends with a check of the whole
            ' account.
            If txtSig Is Nothing Then Valida_Cuenta() Else txtSig.Focus()
        ElseIf txtCc Is txtCc1 Then
            MessageBox.Show("No existe la cuenta de mayor " & strCta, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCc1.SelectAll()
            txtCc1.Focus()
        Else
            MessageBox.Show("No existe la cuenta contable " & strCta, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCc.Text = ""
            txtCc.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter on an empty level checks the account up to the level above; 1 to 3 digits are padded
    ''' with zeros on the left ("7" gives "0007"), which runs the look-up.
    ''' </summary>
    Private Sub Enter_Nivel(ByVal txtCc As TextBox, ByVal txtSig As TextBox)
        ' Case Else is a level that is already full: focus moves on, or the whole account is
        ' checked at the fourth level. For "7", StrDup(3, "0") adds three zeros.
        Select Case Len(txtCc.Text)
            Case 0
                Valida_Cuenta()
            Case 1, 2, 3
                txtCc.Text = StrDup(4 - Len(txtCc.Text), "0") & txtCc.Text
            Case Else
                If txtSig Is Nothing Then Valida_Cuenta() Else txtSig.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Lines go to existing accounts of the last level only, as in frmCnt_Poliza.
    ''' </summary>
    Private Function Valida_Cuenta() As Boolean
        ' Levels are joined with single spaces and trimmed, so valid keys are 4, 9, 14 or 19
        ' characters long. Empty trailing levels trim away: "1105" with nothing else stays "1105"
        ' and is refused as a major account.
        strCtaContab = (txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text).Trim
        Dim strDesc As String = Nothing
        If Len(strCtaContab) <= 4 Then
            MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " & vbCr & "La cuenta " & strCtaContab & " " & lblMayor.Text & vbCr & "es una cuenta de mayor. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            strDesc = Leer_NomCta(strCtaContab)
            If strDesc Is Nothing Then
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf Len(strCtaContab) < 19 AndAlso Leer_Registro("SELECT * FROM CntCat WHERE LEFT(CntCat_Clave," & Len(strCtaContab) & ") = @Cve AND LEN(CntCat_Clave) = " & Len(strCtaContab) + 5, strCtaContab) IsNot Nothing Then
                MessageBox.Show("Sólo se permiten movimientos a último nivel." & vbCr & "La cuenta " & vbCr & strCtaContab & " " & strDesc & vbCr & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                strDesc = Nothing
            End If
        End If
        ' On failure the account levels reopen. Focus goes to the first empty level from the
        ' second onward, or to the fourth when all are filled.
        If strDesc Is Nothing Then
            Activar_campos(True, False)
            If txtCc2.Text = "" Then
                txtCc2.Focus()
            ElseIf txtCc3.Text = "" Then
                txtCc3.Focus()
            Else
                txtCc4.Focus()
            End If
            Return False
        End If
        lblDesc.Text = strDesc
        ' A line being changed keeps its account open.
        Activar_campos(drCdx IsNot Nothing, True)
        txtConc.Focus()
        Return True
    End Function

    ''' <summary>
    ''' Splits modClaveCnt at positions 1, 6, 11 and 16, skipping the separating spaces. A shorter
    ''' key leaves the later levels empty.
    ''' </summary>
    Private Sub Asigna_txtCC()
        ' "1105 0001 0002 0003" gives "1105", "0001", "0002" and "0003".
        txtCc1.Text = Mid(modClaveCnt, 1, 4)
        txtCc2.Text = Mid(modClaveCnt, 6, 4)
        txtCc3.Text = Mid(modClaveCnt, 11, 4)
        txtCc4.Text = Mid(modClaveCnt, 16, 4)
    End Sub

    ''' <summary>
    ''' Keys of 4, 9, 14 and 19 characters are named by sp_NomMayor, sp_NomSub, sp_NomSubSub and
    ''' sp_NomSubSubSub; Nothing when the account doesn't exist.
    ''' </summary>
    Private Function Leer_NomCta(ByVal strCta As String) As String
        ' Len \ 5, capped at 3, plus 1 picks the procedure. 4 gives 1 (sp_NomMayor), 9 gives 2, 14
        ' gives 3 and 19 gives 4.
        Dim objNom() As Object = Leer_Registro("EXEC " & Choose(Math.Min(Len(strCta) \ 5, 3) + 1, "sp_NomMayor", "sp_NomSub", "sp_NomSubSub", "sp_NomSubSubSub") & " @Cve", strCta)
        ' No row and a NULL name both count as a missing account.
        If objNom Is Nothing OrElse IsDBNull(objNom(0)) Then Return Nothing
        Return objNom(0).ToString.Trim
    End Function

    ''' <summary>
    ''' The first row that strSql gives for @Cve = strCve, or Nothing.
    ''' </summary>
    Private Function Leer_Registro(ByVal strSql As String, ByVal strCve As String) As Object()
        ' Opens its own connection for each call and returns every column of the first row. Errors
        ' are shown and end in Nothing, so callers treat a failed query like a missing record.
        Try
            Using cnnBDCnt As New SqlConnection(modstrcnnBDCnt), cmdCnt As New SqlCommand(strSql, cnnBDCnt)
                cmdCnt.Parameters.AddWithValue("@Cve", strCve)
                cnnBDCnt.Open()
                Using darCnt As SqlDataReader = cmdCnt.ExecuteReader()
                    If darCnt.Read() Then
                        Dim objReg(darCnt.FieldCount - 1) As Object
                        darCnt.GetValues(objReg)
                        Return objReg
                    End If
                End Using
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Nothing
    End Function
#End Region

End Class
End Namespace
