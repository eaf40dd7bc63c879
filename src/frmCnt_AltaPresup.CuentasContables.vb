' Lets the user pick an accounting account from the grid or type it into four four-digit group
' boxes, checks it against the CntCat table, and loads its description and stored amounts into the
' form. A key exists in two shapes: strClave holds only the digits (8, 12 or 16 long for two to
' four groups), and strCtaContab holds the groups separated by single spaces (4, 9, 14 or 19
' long), which is the shape compared with CntCat_Clave. The routines share state through form
' fields rather than parameters. Agregar_espacios fills strCtaContab, the Leer_ routines read it
' and set strDesc, modVecCC, the amounts and the bolExiste flags, and callers test those flags
' afterwards. In the grid path, a major account is refused, and a deeper key is refused when a
' child-level query finds rows.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_AltaPresup
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

#End Region

#Region " Conexion a BD y Variables de tablas "

#End Region

#Region " Declaracion de variables "


#End Region

#Region " Declaracion de eventos "

    Private Sub txtCc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc4.KeyPress

        ' Enter (13), Tab (9) and Escape (27) are marked handled, so none of them is inserted into
        ' the box as a character.
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            ' Digits and control characters such as Backspace are passed on to the form's
            ' OnKeyPress. Any other typed character is swallowed, so letters and punctuation never
            ' appear in the last group.
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                MyBase.OnKeyPress(e)
            Else
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub txtCc4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.GotFocus

        ' Sends focus back to the first empty earlier group so that groups are entered left to
        ' right, but it only looks back when txtCc3 is empty. Example: with txtCc1 = "1100" and
        ' txtCc2 and txtCc3 empty, focus moves to txtCc2. If txtCc3 already has text, focus stays
        ' here even when an earlier box is blank.
        If Len(txtCc3.Text) = 0 Then
            If Len(txtCc2.Text) = 0 Then
                If Len(txtCc1.Text) = 0 Then
                    txtCc1.Focus()
                Else
                    txtCc2.Focus()
                End If
            Else
                txtCc3.Focus()
            End If

        End If

    End Sub

    Private Sub txtCen_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            ' Shift+Tab moves focus to the previous control in tab order; the keystroke goes to
            ' the active window.
            SendKeys.Send("+{TAB}")
        End If
    End Sub

    Private Sub txtCen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' A plain Tab moves focus to the next control in tab order.
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub cmbMay_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMay.SelectedIndexChanged
        If bLoad = False Then
            ' The chosen index is stored in modBalRes before Procesa_grid runs. While bLoad is
            ' True, combo changes do not rebuild the grid.
            modBalRes = cmbMay.SelectedIndex
            Procesa_grid()
        End If
    End Sub

    Private Sub txtCta_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCta.TextChanged
        If bLoad = False Then
            ' Every keystroke in the account filter rebuilds the grid, unless bLoad is True.
            Procesa_grid()
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub

#Region "Cuentas Contables"

    ''' <summary>
    ''' Handles both Click and DoubleClick, so a double-click can run the whole load once per event.
    ''' The reset at the start keeps one pass from mixing with the other. The selected row's spaced
    ''' aCta key is split into the group boxes and then classified by its length.
    ''' </summary>
    Private Sub grdCuenta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCuenta.Click, grdCuenta.DoubleClick
        ''Descripcion de la propiedad RowIndex:
        ''Especifica la fila de los datos del control en la que se esta posicionado. 0 coresponde a la primer fila, '
        ''1 a la segunda y -1 significa que no esta posicionado en ninguna fila.
        ''Puedes usar esta propiedad junto con la propiedad Item para leer y fijar el valor de las celdas. 
        ''Nota Fijar esta propiedad selecciona la fila especificada y además pasa el foco de entrada al control. 

        If grdCuenta.CurrentRowIndex <> -1 Then
            ' Clears every box, label and modVecCC first, so values from the previous account do
            ' not survive when the new key has fewer groups.
            Me.Inicializar_camposTxt()
            Cursor.Current = Cursors.WaitCursor

            grdCuenta.Select(grdCuenta.CurrentRowIndex)

            ' davCuenta is indexed with the grid's row index, which assumes the grid shows the
            ' view's rows in the same order.
            strCtaContab = davCuenta.Item(grdCuenta.CurrentRowIndex).Item("aCta").ToString.Trim()
            strCtaContabX = strCtaContab
            ' Groups sit at fixed positions 1, 6, 11 and 16, with one space between them. Example:
            ' "1100 0001" gives txtCc1 "1100" and txtCc2 "0001". Mid past the end returns "", so
            ' txtCc3 and txtCc4 stay empty.
            txtCc1.Text = Mid(strCtaContabX, 1, 4)
            txtCc2.Text = Mid(strCtaContabX, 6, 4)
            txtCc3.Text = Mid(strCtaContabX, 11, 4)
            txtCc4.Text = Mid(strCtaContabX, 16, 4)
            Me.Exhibir_Aditiva()
            ' The spaced length identifies the level: 4 is a major account alone, 9 has one
            ' subgroup, 14 has two and 19 has three. Any other length falls to Case Else, and
            ' nothing happens beyond filling the boxes.
            Dim lngLenCntaCont As Long = Len(strCtaContabX.Trim)
            Select Case lngLenCntaCont

                Case 4   ''''''(1-4)

                    ' A major account is looked up only to show its name before being refused.
                    ' strCtaContab is set directly from the box because Verifica_Cc is not called
                    ' in this case.
                    strCtaContab = txtCc1.Text
                    Call Leer_CtaContab()
                    lblDesc.Text = strDesc
                    MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " & Chr(13) & _
                                    "La cuenta " & txtCc1.Text & " " & strDesc & _
                                    Chr(13) & "es una cuenta de mayor. ", "Cuenta contable no autorizada", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Proceso_cancelar()

                Case 9   ''''''(1-4)(6-9)

                    ' Verifica_Cc fills the labels and amounts and leaves bolExisteNivInf True
                    ' when child accounts exist. The amount fields are enabled only when that flag
                    ' is False afterwards.
                    Call Verifica_Cc()
                    Call Calcular_Saldo()
                    If bolExisteNivInf = False Then
                        ActivarInactivar_campos(True)
                        txtPreMes.Focus()

                    Else
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & _
                                        "La cuenta " & Chr(13) & strCtaContab & " " & lblDesc.Text & Chr(13) & _
                                        "tiene subcuentas. ", "Cuenta contable no autorizada", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Stop)

                        ' The account boxes are re-enabled because Verifica_Cc disabled them.
                        Activar_Cuenta(True)
                        Proceso_cancelar()
                    End If

                Case 14, 19   ''''''(1-4)(6-9)(11-14)(16-19)

                    ' Same handling as a two-group key. For 19 characters, Verifica_Cc clears
                    ' bolExisteNivInf without running a child query.
                    Call Verifica_Cc()
                    Call Calcular_Saldo()
                    If bolExisteNivInf = False Then
                        ActivarInactivar_campos(True)
                        txtPreMes.Focus()

                    Else
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & _
                                        "La cuenta " & Chr(13) & strCtaContab & " " & lblDesc.Text & Chr(13) & _
                                        "tiene subcuentas. ", "Cuenta contable no autorizada", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Stop)

                        Activar_Cuenta(True)
                        Proceso_cancelar()
                    End If

                Case Else

            End Select
        End If
    End Sub

#End Region

#End Region

#Region " Rutinas locales "

    ''' <summary>
    ''' Rebuilds the key from the boxes and fills lblMayor, lblSub1 and lblSub2 with the names of
    ''' each ancestor level. It then checks for child accounts and finally loads the full account.
    ''' Leer_CtaContab always reads the key held in strCtaContab, so each ancestor lookup swaps in a
    ''' prefix and then restores the full key from strCtaContabAnt.
    ''' </summary>
    Private Sub Verifica_Cc()
        ' Trimmed groups are joined without spaces, so strClave is 8 digits for two groups, 12 for
        ' three and 16 for four.
        strClave = (txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim).Trim
        If Len(strClave) <> 0 Then
            Me.Activar_Cuenta(False)
            Me.Habilitar_Cc()
            Call Agregar_espacios()
            ' Starts as True, so a digit count not matched below counts as having lower levels.
            bolExisteNivInf = True
            Select Case Len(strClave)
                Case 8   ''''12340000
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    lblMayor.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    ' Children of a two-group key are rows whose first 9 characters equal the key
                    ' and whose key is 14 long, that is, exactly one group deeper. Example: "1100
                    ' 0001" matches "1100 0001 0003" but not "1100 0001 0003 0002".
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,9) = " _
                                  & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("14") & ""
                    Leer_NivelInf()

                Case 12
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    lblMayor.Text = strDesc

                    ' Restores the full key and saves it again before cutting the two-group
                    ' prefix; the pair leaves strCtaContabAnt unchanged.
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Leer_CtaContab()
                    lblSub1.Text = strDesc

                    strCtaContab = strCtaContabAnt
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,14) = " _
                                  & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("19") & ""
                    Leer_NivelInf()

                Case 16
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    lblMayor.Text = strDesc

                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Leer_CtaContab()
                    lblSub1.Text = strDesc

                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4)
                    Leer_CtaContab()
                    lblSub2.Text = strDesc

                    strCtaContab = strCtaContabAnt
                    ' A four-group key is the deepest level, so no child query is run.
                    bolExisteNivInf = False

            End Select
            ' This read has to come last. Each Leer_CtaContab call overwrites strDesc, modVecCC
            ' and the amount boxes, so the full account's values must replace those of the
            ' ancestors read above.
            Leer_CtaContab()
            lblDesc.Text = strDesc
            Exhibir_VecCC()
            txtPreMes.Focus()
        Else
            ' An empty key only sends the user back to the first group.
            txtCc1.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Runs the same child check as Verifica_Cc, but it fills no labels and loads no account, and
    ''' it also covers keys of 1, 2 and 4 digits. Example: key "11" looks for rows whose first 2
    ''' characters are "11" and whose key is 4 long. Unlisted digit counts, such as 3, leave
    ''' bolExisteNivInf True.
    ''' </summary>
    Private Sub Verifica_nivelInf()
        strClave = (txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim).Trim
        If Len(strClave) <> 0 Then
            Call Agregar_espacios()
            bolExisteNivInf = True
            Select Case Len(strClave)
                Case 1   '''1
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,1) = " _
                                 & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("2") & ""
                    Leer_NivelInf()

                Case 2   ''''11
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,2) = " _
                                 & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("4") & ""
                    Leer_NivelInf()

                Case 4   ''''1100
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,4) = " _
                                 & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("9") & ""
                    Leer_NivelInf()

                Case 8   ''''12340000
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,9) = " _
                                  & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("14") & ""
                    Leer_NivelInf()

                Case 12
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,14) = " _
                                  & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("19") & ""
                    Leer_NivelInf()

                Case 16

                    bolExisteNivInf = False

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Opens its own connection, runs strNivInf and only asks whether any row came back. The flag
    ''' is cleared before the query, so if the query throws, the message is shown and
    ''' bolExisteNivInf stays False.
    ''' </summary>
    Private Sub Leer_NivelInf()

        Try
            bolExisteNivInf = False
            ' cnnBDCnt2 is closed and disposed at the end of every call and then reused, so its
            ' connection string is assigned again before each Open.
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()

            cmdNivInf = New SqlClient.SqlCommand(strNivInf, cnnBDCnt2)
            dapNivInf.SelectCommand = New SqlClient.SqlCommand(strNivInf, cnnBDCnt2)
            darNivInf = cmdNivInf.ExecuteReader
            If darNivInf.HasRows = True Then
                bolExisteNivInf = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Cleanup runs on both success and failure. The reader is tested for Nothing because
            ' ExecuteReader may not have returned.
            cmdNivInf.Dispose()
            dapNivInf.Dispose()
            If darNivInf IsNot Nothing Then darNivInf.Close()
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Turns the digit-only key into the spaced shape stored in CntCat_Clave. Example:
    ''' "123400010002" becomes "1234 0001 0002". Keys of 1, 2 or 4 digits are copied as they are,
    ''' and any other length leaves strCtaContab empty.
    ''' </summary>
    Private Sub Agregar_espacios()
        strClave = (txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim).Trim
        strCtaContab = ""
        Select Case Len(strClave)

            Case 1, 2, 4
                strCtaContab = Mid(strClave, 1, 4)

            Case 8
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4)

            Case 12
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4)

            Case 16
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & _
                                         " " & Mid(strClave, 9, 4) & " " & Mid(strClave, 13, 4)
        End Select
    End Sub

    ''' <summary>
    ''' Reverses Agregar_espacios by copying strClave one character at a time into strCtaContab and
    ''' dropping every space, so "1234 0001" gives "12340001". It uses the form-level counters intI
    ''' and intJ.
    ''' </summary>
    Private Sub Quitar_espacios()
        intI = Len(strClave)
        strCtaContab = ""
        For intJ = 1 To intI
            If Mid(strClave, intJ, 1) <> " " Then
                strCtaContab = strCtaContab & Mid(strClave, intJ, 1)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Resets every input box, result label and level label, and clears the ErrorProv marks on the
    ''' two monthly boxes. modVecCC becomes 100 "0" characters, and Exhibir_VecCC is called so the
    ''' display matches that reset value.
    ''' </summary>
    Private Sub Inicializar_camposTxt()

        strClave = ""
        strCtaContab = ""
        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""
        lblDesc.Text = ""

        txtPreMes.Text = ""
        txtAdiMes.Text = ""
        lblPreMes.Text = ""
        lblEjeMes.Text = ""
        PorEjeMes.Text = ""

        txtPreAnu.Text = ""
        txtAdiAnu.Text = ""
        lblPreAnu.Text = ""
        lblEjeAnu.Text = ""
        PorEjeAnu.Text = ""

        lblMayor.Text = ""
        lblSub1.Text = ""
        lblSub2.Text = ""
        lblSub3.Text = ""

        ErrorProv.SetError(txtPreMes, "")
        ErrorProv.SetError(txtAdiMes, "")

        strDesc = ""
        modVecCC = StrDup(100, "0")
        Exhibir_VecCC()

    End Sub

    Private Sub Inicializa_Filtros()
        ' When these values actually change, the combo and text change handlers run and rebuild
        ' the grid, unless bLoad is True.
        cmbMay.SelectedIndex = 2
        txtCta.Text = ""
        txtNombre.Text = ""
    End Sub

    Private Sub Inicializar_cuenta()
        ' Resets the values Leer_CtaContab fills, so an account that is not found leaves an empty
        ' description, a zero vector and a zero monthly amount.
        strDesc = ""
        modVecCC = StrDup(100, "0")
        decPreMes = 0.0
    End Sub

    Private Sub Activar_Cuenta(ByVal bolValor As Boolean)
        txtCc1.Enabled = bolValor
        txtCc2.Enabled = bolValor
        txtCc3.Enabled = bolValor
        txtCc4.Enabled = bolValor
    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        ' The amount boxes, fraCC, grdCen and the toolbar buttons at indices 4, 8, 12, 17 and 19
        ' are switched on or off as one set.
        txtPreMes.Enabled = bolValor
        txtAdiMes.Enabled = bolValor
        txtPreAnu.Enabled = bolValor
        txtAdiAnu.Enabled = bolValor
        fraCC.Enabled = bolValor
        grdCen.Enabled = bolValor

        tbaPrincipal.Buttons(4).Enabled = bolValor
        tbaPrincipal.Buttons(8).Enabled = bolValor
        tbaPrincipal.Buttons(12).Enabled = bolValor
        tbaPrincipal.Buttons(17).Enabled = bolValor
        tbaPrincipal.Buttons(19).Enabled = bolValor
    End Sub


    Private Sub Proceso_claveCnt()
        ' Enables the amount fields without the level checks made in grdCuenta_Click, then loads
        ' the account currently in strCtaContab.
        ActivarInactivar_campos(True)
        Habilitar_Cc()
        Leer_CtaContab()
        txtPreMes.Focus()
    End Sub

    ''' <summary>
    ''' Reads the row whose key equals strCtaContab on its own connection, then copies its
    ''' description, vector and amounts into shared fields and into txtPreMes and txtPreAnu.
    ''' bolExisteCnt becomes True only after a row has been read without an exception.
    ''' </summary>
    Private Sub Leer_CtaContab()
        Inicializar_cuenta()
        Try
            bolExisteCnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & _
                        PreparaStr(strCtaContab)
            cmdCuenta = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader
            If darCuenta.HasRows Then
                If darCuenta.Read Then
                    ' Columns are read by position: 1 is the description, 4 the vector, 5 month 1,
                    ' 15 to 25 months 2 to 12, and 6 the annual amount.
                    strDesc = darCuenta.GetString(1).Trim

                    ' Each column is read in its own Try, so a NULL or mistyped value falls back
                    ' to a default without stopping the rest of the row.
                    Try
                        modVecCC = darCuenta.GetString(4).Trim
                    Catch ex As Exception
                        modVecCC = StrDup(100, "0")
                    End Try

                    Try
                        decMes(1) = darCuenta.GetDecimal(5)
                    Catch ex As Exception
                        decMes(1) = 0
                    End Try

                    Try
                        decMes(2) = darCuenta.GetDecimal(15)
                    Catch ex As Exception
                        decMes(2) = 0
                    End Try

                    Try
                        decMes(3) = darCuenta.GetDecimal(16)
                    Catch ex As Exception
                        decMes(3) = 0
                    End Try

                    Try
                        decMes(4) = darCuenta.GetDecimal(17)
                    Catch ex As Exception
                        decMes(4) = 0
                    End Try

                    Try
                        decMes(5) = darCuenta.GetDecimal(18)
                    Catch ex As Exception
                        decMes(5) = 0
                    End Try

                    Try
                        decMes(6) = darCuenta.GetDecimal(19)
                    Catch ex As Exception
                        decMes(6) = 0
                    End Try

                    Try
                        decMes(7) = darCuenta.GetDecimal(20)
                    Catch ex As Exception
                        decMes(7) = 0
                    End Try

                    Try
                        decMes(8) = darCuenta.GetDecimal(21)
                    Catch ex As Exception
                        decMes(8) = 0
                    End Try

                    Try
                        decMes(9) = darCuenta.GetDecimal(22)
                    Catch ex As Exception
                        decMes(9) = 0
                    End Try

                    Try
                        decMes(10) = darCuenta.GetDecimal(23)
                    Catch ex As Exception
                        decMes(10) = 0
                    End Try

                    Try
                        decMes(11) = darCuenta.GetDecimal(24)
                    Catch ex As Exception
                        decMes(11) = 0
                    End Try

                    Try
                        decMes(12) = darCuenta.GetDecimal(25)
                    Catch ex As Exception
                        decMes(12) = 0
                    End Try

                    ' When character 19 of modVecCnt is "1", the month in modMesOpe is used;
                    ' otherwise month 1 is used. Example: modMesOpe "3" picks decMes(3), which was
                    ' read from column 16.
                    If Mid(modVecCnt, 19, 1) = "1" Then

                        decPreMes = decMes(Val(modMesOpe))
                    Else

                        decPreMes = decMes(1)
                    End If

                    ' Shown with thousands separators and two decimals, so 12345.5 appears as
                    ' "12,345.50".
                    txtPreMes.Text = Format(decPreMes, "#,##0.00")

                    Try
                        decPreAnu = darCuenta.GetDecimal(6)
                    Catch ex As Exception
                        decPreAnu = 0
                    End Try

                    txtPreAnu.Text = Format(decPreAnu, "#,##0.00")
                    bolExisteCnt = True

                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then darCuenta.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Only checks that the key exists and sets bolExisteCntAnt. Unlike Leer_CtaContab, it leaves
    ''' strDesc, modVecCC and the amount boxes untouched.
    ''' </summary>
    Private Sub Leer_CtaContabAnt()
        Try
            bolExisteCntAnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & _
                        PreparaStr(strCtaContab)
            cmdCuenta = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader
            If darCuenta.HasRows Then
                If darCuenta.Read Then
                    bolExisteCntAnt = True

                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then darCuenta.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Makes the same existence check on bolExisteCnt, but it neither opens nor closes cnnBDCnt.
    ''' The caller must already have that connection open and remains responsible for closing it.
    ''' </summary>
    Private Sub Leer_CtaContable()
        Try
            bolExisteCnt = False

            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & _
                        PreparaStr(strCtaContab)
            cmdCuenta = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader
            If darCuenta.HasRows Then
                If darCuenta.Read Then
                    bolExisteCnt = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then darCuenta.Close()
        End Try
    End Sub
#End Region

End Class
End Namespace
