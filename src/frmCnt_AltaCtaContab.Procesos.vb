Imports System.Data.SqlClient
Namespace TeldeLio
Partial Public Class frmCnt_AltaCtaContab
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Joins the four key boxes into strClave and rebuilds strCtaContab in spaced form, one space
    ''' between each group of four characters. For example, "1101" and "0001" give "1101 0001", nine
    ''' characters. Keys of 1, 2 or 4 characters are kept as they are. The resulting lengths of 1,
    ''' 2, 4, 9, 14 and 19 are the ones Verifica_EstructuraJerarquica knows how to step up from.
    ''' </summary>
    Private Sub Agregar_espacios()
        strClave = (txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim).Trim
        strCtaContab = ""
        ' Any length not listed (3, 5 to 7, 9 to 11 and so on) leaves strCtaContab empty. Later
        ' lookups then search for an empty key.
        Select Case Len(strClave)
            Case 1, 2, 4
                strCtaContab = Mid(strClave, 1, 4)
            Case 8
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4)
            Case 12
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4)
            Case 16
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4) & " " & Mid(strClave, 13, 4)
        End Select
    End Sub

    ''' <summary>
    ''' Reverses Agregar_espacios by copying every character of strClave except spaces into
    ''' strCtaContab, so "1101 0001" becomes "11010001". The counters intI and intJ are not declared
    ''' here, so this loop overwrites whatever values they held.
    ''' </summary>
    Private Sub Quitar_espacios()
        intI = Len(strClave)
        strCtaContab = ""
        For intJ = 1 To intI
            If Mid(strClave, intJ, 1) <> " " Then strCtaContab = strCtaContab & Mid(strClave, intJ, 1)
        Next
    End Sub

    ''' <summary>
    ''' Puts the form back into its empty state for entering a new key. It clears the key, the text
    ''' boxes, the parent-level labels and the error marks. Exhibir_VecCC and verificar_Importar are
    ''' called last, so they see the cleared modVecCC and fields.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        mCodAgr = ""
        strClave = ""
        strCtaContab = ""

        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""
        txtDesc.Text = ""
        txtMon.Text = ""
        lblDesMon.Text = ""
        txtCodAgr.Text = ""
        mCodAgr = ""
        ' Index 0 is the "N" state of the UUID flag, matching the mapping in Leer_CtaContab and
        ' Proceso_grabar.
        cmbStaUuid.SelectedIndex = 0

        lblMayor.Text = ""
        lblSub1.Text = ""
        lblSub2.Text = ""
        lblSub3.Text = ""

        ErrorProv.SetError(txtDesc, "")
        ErrorProv.SetError(txtCodAgr, "")
        ErrorProv.SetError(txtMon, "")

        cmbTip.SelectedIndex = 0
        cmbNat.SelectedIndex = 0
        txtMon.Text = ""
        lblDesMon.Text = ""
        strDesc = ""
        ' A string of 100 "0" characters is the default centre vector. The readers fall back to
        ' the same value when the stored one can't be read.
        modVecCC = StrDup(100, "0")
        tbaPrincipal.Buttons(21).Enabled = False
        Call Exhibir_VecCC()
        Call verificar_Importar()

    End Sub

    ''' <summary>
    ''' Clears the account data before Leer_CtaContab fills it. Because txtMon was just emptied, an
    ''' enabled currency box always ends up holding "MXN" here. A value read from the row can still
    ''' replace it.
    ''' </summary>
    Private Sub Inicializar_cuenta()
        strMoneda = ""
        strDesc = ""
        cmbTip.SelectedIndex = 0
        cmbNat.SelectedIndex = 0
        txtMon.Text = ""
        lblDesMon.Text = ""
        If txtMon.Enabled = True Then
            If Len(txtMon.Text) = 0 Then
                txtMon.Text = "MXN"
            End If
        End If
        modVecCC = StrDup(100, "0")

    End Sub

    ''' <summary>
    ''' Enables or locks only the four key boxes. Callers lock them while an account is being edited
    ''' and unlock them after saving or cancelling.
    ''' </summary>
    Private Sub Activar_Cuenta(ByVal bolValor As Boolean)
        txtCc1.Enabled = bolValor
        txtCc2.Enabled = bolValor
        txtCc3.Enabled = bolValor
        txtCc4.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Switches the editing controls on or off. The type and nature combos are handled apart from
    ''' bolValor.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtDesc.Enabled = bolValor
        txtCodAgr.Enabled = bolValor
        cmbStaUuid.Enabled = bolValor
        txtMon.Enabled = bolValor
        btnGrabarNivInf.Enabled = bolValor
        btnGrabarNivInfUuid.Enabled = bolValor
        ' Type and nature are shown only for a four-character key. Only those accounts save them
        ' directly; deeper accounts inherit them from their four-character parent in
        ' Proceso_grabar.
        If Len(strClave) = 4 Then
            lblTip.Visible = True
            lblNat.Visible = True
            cmbTip.Visible = True
            cmbNat.Visible = True
        Else
            lblTip.Visible = False
            lblNat.Visible = False
            cmbTip.Visible = False
            cmbNat.Visible = False
        End If


        fraCC.Enabled = bolValor
        grdCen.Enabled = bolValor

        ' Toolbar buttons are addressed by position, so reordering the toolbar changes which
        ' actions this enables.
        tbaPrincipal.Buttons(4).Enabled = bolValor
        tbaPrincipal.Buttons(8).Enabled = bolValor
        tbaPrincipal.Buttons(12).Enabled = bolValor
        tbaPrincipal.Buttons(17).Enabled = bolValor
        tbaPrincipal.Buttons(19).Enabled = bolValor
    End Sub

    ''' <summary>
    ''' The order matters here. Leer_CtaContab sets mCodAgr, so the grouping code can only be copied
    ''' into its box after the read.
    ''' </summary>
    Private Sub Proceso_claveCnt()
        Call ActivarInactivar_campos(True)
        Call Habilitar_Cc()
        Call Leer_CtaContab()
        txtCodAgr.Text = mCodAgr
        txtCodAgr.Focus()
    End Sub

    ''' <summary>
    ''' Loads the row whose key equals strCtaContab into the form and module fields. The column
    ''' positions used below must match the value order of the INSERT in Proceso_grabar: 1 name, 2
    ''' type, 3 nature, 4 centres, 12 grouping code, 13 currency, 14 UUID flag.
    ''' </summary>
    Private Sub Leer_CtaContab()

        Call Inicializar_cuenta()
        Try
            ' Set before the connection opens, so a missing row or any error leaves it False.
            ' Proceso_grabar then inserts instead of updating.
            bolExisteCnt = False
            ' The connection is disposed in Finally on every call, so its connection string is
            ' assigned again before each Open.
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & PreparaStr(strCtaContab)
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader()
            If darCuenta.HasRows Then
                If darCuenta.Read Then
                    strDesc = darCuenta.GetString(1).Trim
                    Try
                        ' The text column is converted to an index. For example, "1" selects the
                        ' second entry. A NULL, non-numeric or out-of-range value throws and is
                        ' ignored, which keeps index 0 from Inicializar_cuenta.
                        cmbTip.SelectedIndex = darCuenta.GetString(2)
                    Catch ex As Exception
                    End Try
                    Try
                        cmbNat.SelectedIndex = darCuenta.GetString(3)
                    Catch ex As Exception
                    End Try

                    Try
                        ' A NULL or unreadable centre vector falls back to 100 zeros, the same
                        ' default as a new account.
                        modVecCC = darCuenta.GetString(4).Trim
                    Catch ex As Exception
                        modVecCC = StrDup(100, "0")
                    End Try


                    Try
                        mCodAgr = darCuenta.GetString(12).Trim
                    Catch ex As Exception
                        mCodAgr = ""
                    End Try

                    Try
                        txtMon.Text = darCuenta.GetString(13)
                    Catch ex As Exception
                        txtMon.Text = "MXN"
                    End Try

                    Try
                        strStaUuid = darCuenta.GetString(14)
                    Catch ex As Exception
                        strStaUuid = ""
                    End Try

                    ' Only "N" and "S" move the combo. Any other value, including the empty
                    ' fallback, leaves it at its current index.
                    Select Case strStaUuid
                        Case "N"
                            cmbStaUuid.SelectedIndex = 0
                        Case "S"
                            cmbStaUuid.SelectedIndex = 1
                    End Select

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
    ''' Reads only type and nature for the key in strCtaContabX into the combos. Proceso_grabar
    ''' points it at the first four characters, so a subaccount takes its parent's values. It does
    ''' not touch bolExisteCnt.
    ''' </summary>
    Private Sub Leer_CtaContab2()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & PreparaStr(strCtaContabX)
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader()
            If darCuenta.HasRows Then
                If darCuenta.Read Then
                    Try
                        cmbTip.SelectedIndex = darCuenta.GetString(2)
                    Catch ex As Exception
                    End Try
                    Try
                        cmbNat.SelectedIndex = darCuenta.GetString(3)
                    Catch ex As Exception
                    End Try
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
    ''' Reads the centre vector of strCtaContabTemp into strVecCC rather than modVecCC. It neither
    ''' opens nor closes cnnBDCnt, so the caller must have the connection open and may reuse it for
    ''' several keys.
    ''' </summary>
    Private Sub Leer_CtaContabCC()
        Try
            ' Reset first so a missing row or failed read leaves the all-zero vector.
            strVecCC = StrDup(100, "0")
            bolExisteCnt = False

            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & PreparaStr(strCtaContabTemp)
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader()
            If darCuenta.HasRows Then
                If darCuenta.Read Then

                    Try
                        strVecCC = darCuenta.GetString(4).Trim
                    Catch ex As Exception
                        strVecCC = StrDup(100, "0")
                    End Try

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

    ''' <summary>
    ''' Looks up the currency code typed in txtMon and shows its description. It uses a connection
    ''' of its own, cnnBDCntMon. bolExiste stays False when the code is not found or the query
    ''' fails.
    ''' </summary>
    Private Sub Leer_Mon()
        Try
            bolExiste = False

            cnnBDCntMon.ConnectionString = modstrcnnBDCnt
            cnnBDCntMon.Open()

            strMon = "SELECT * FROM CntCatMon WHERE CntCatMon_Cve = " & PreparaStr(txtMon.Text)
            cmdMon = New SqlCommand(strMon, cnnBDCntMon)
            dapMon.SelectCommand = New SqlCommand(strMon, cnnBDCntMon)
            darMon = cmdMon.ExecuteReader()
            If darMon.HasRows Then
                If darMon.Read Then
                Try
                    lblDesMon.Text = darMon.GetString(1).Trim
                Catch ex As Exception
                    lblDesMon.Text = ""
                End Try
                    mDes = lblDesMon.Text
                    bolExiste = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdMon.Dispose()
            dapMon.Dispose()
            If darMon IsNot Nothing Then darMon.Close()
            cnnBDCntMon.Close()
            cnnBDCntMon.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Existence check only, used by Verifica_EstructuraJerarquica to test a parent key. Unlike
    ''' Leer_CtaContab, it sets bolExisteCntAnt and loads nothing into the form.
    ''' </summary>
    Private Sub Leer_CtaContabAnt()
        Try
            bolExisteCntAnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & PreparaStr(strCtaContab)
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader()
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
    ''' Saves the account in strCtaContab. bolExisteCnt from the last Leer_CtaContab decides between
    ''' UPDATE and INSERT. A new account needs its parent in the catalogue.
    ''' </summary>
    Private Sub Proceso_grabar()
        Leer_CodAgr()
        ' Keys of four or more characters need a grouping code that Leer_CodAgr found, recorded in
        ' strCodAgr. "000000" is treated as no code and blanked. Shorter keys skip the check.
        If Len(strCtaContab) >= 4 Then
            If txtCodAgr.Text <> "000000" Then
                If strCodAgr = "" Or strCodAgr = Nothing Then
                    Beep()
                    ErrorProv.SetError(txtCodAgr, "No existe código agrupador en catálogo del SAT.")
                    Exit Sub
                Else
                    ErrorProv.SetError(txtCodAgr, "")
                End If
            Else
                txtCodAgr.Text = ""
            End If
        Else
            ErrorProv.SetError(txtCodAgr, "")
        End If
        If ValidaCampos() = False Then
            txtCodAgr.Focus()
            Exit Sub
        End If

        ' For a four-character key, type and nature are written to every account whose key starts
        ' with it. For example, "1101" also updates "1101 0001" and "1101 0001 0002".
        If Len(strCtaContab) = 4 Then
            strTip = cmbTip.SelectedIndex.ToString
            strNat = cmbNat.SelectedIndex.ToString
            strCuenta = "UPDATE CntCat SET CntCat_Tip = " & PreparaStr(strTip) & " ,CntCat_Nat = " & PreparaStr(strNat) & " WHERE LEFT(CntCat_Clave, " & Len(strCtaContab) & ") = " & PreparaStr(strCtaContab)
            dapCuenta.UpdateCommand = New SqlCommand(strCuenta, cnnBDCnt)
            strDatos = strCuenta
            Actualiza_datos()
        Else
            ' The first four characters are the top parent's key. Its type and nature, read into
            ' the combos, become strTip and strNat for this subaccount.
            strCtaContabX = Mid(strCtaContab, 1, 4)
            Call Leer_CtaContab2()
            strTip = cmbTip.SelectedIndex.ToString
            strNat = cmbNat.SelectedIndex.ToString
        End If

        ' Runs before either statement is built, because both write modVecCC.
        Asignar_VecCC()

        Try
            strCodAgr = txtCodAgr.Text.Trim
        Catch ex As Exception
            strCodAgr = ""
        End Try

        Try
            strMoneda = txtMon.Text.Trim
        Catch ex As Exception
            strMoneda = "MXN"
        End Try

        If strMoneda = "" Then
            strMoneda = "MXN"
        End If

        ' Index 0 saves "N" and index 1 saves "S". Any other index keeps the previous value of
        ' strStaUuid.
        Select Case cmbStaUuid.SelectedIndex
            Case 0
                strStaUuid = "N"
            Case 1
                strStaUuid = "S"
        End Select

        Try
            If bolExisteCnt Then
                strCuenta = "UPDATE CntCat SET CntCat_Nombre = " & PreparaStr(txtDesc.Text) & _
                " ,CntCat_Tip = " & PreparaStr(strTip) & " ,CntCat_Nat = " & PreparaStr(strNat) & _
                " ,CntCat_Cen = " & PreparaStr(modVecCC) & " ,CntCat_CodAgr = " & PreparaStr(strCodAgr) & _
                  " ,CntCat_Mon = " & PreparaStr(strMoneda) & _
                   " ,CntCat_Uuid = " & PreparaStr(strStaUuid) & _
                  " WHERE CntCat_Clave = " & PreparaStr(strCtaContab)
                dapCuenta.UpdateCommand = New SqlCommand(strCuenta, cnnBDCnt)
                strDatos = strCuenta
                Actualiza_datos()
                modClaveCnt = strCtaContab
                strTipo = "M"
                strActividad = "Modificación: Cuenta contable, " & strCtaContab & ", " & txtDesc.Text
                Registra_seguridad()
                Beep()
            Else
                ' strCtaContabAnt keeps the full key while Verifica_EstructuraJerarquica truncates
                ' strCtaContab to the parent. Presetting bolExisteCntAnt to True lets keys with no
                ' parent level, such as one character, pass.
                strCtaContabAnt = strCtaContab
                bolExisteCntAnt = True
                Call Verifica_EstructuraJerarquica()
                If bolExisteCntAnt = False Then
                    ' At this point strCtaContab holds the missing parent key and strCtaContabAnt
                    ' the key being added.
                    MessageBox.Show("No existe la estructura jerárquica  " & vbCr & strCtaContab &
                                "               de la cuenta contable " & vbCr & strCtaContabAnt,
                                  "Alta de cuenta no permitida",
                                  MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Call Proceso_cancelar()
                    Exit Sub
                End If
                ' Restores the full key, which the check above overwrote with its parent.
                strCtaContab = strCtaContabAnt

                ' Values are positional, so their order must stay in line with the table's columns
                ' and with the ordinals read in Leer_CtaContab.
                strCuenta = "INSERT INTO CntCat VALUES (" & _
                  PreparaStr(strCtaContab) & "," & PreparaStr(txtDesc.Text) & "," & PreparaStr(strTip) & "," & PreparaStr(strNat) & "," & _
                  PreparaStr(modVecCC) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & _
                  PreparaStr(0) & "," & PreparaStr(0) & "," & _
                  PreparaStr(0) & "," & PreparaStr(0) & "," & _
                  PreparaStr(strNul) & "," & PreparaStr(strCodAgr) & "," & PreparaStr(strMoneda) & "," & _
                  PreparaStr(strStaUuid) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & _
                  PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & _
                  PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & _
                  PreparaStr(0) & "," & PreparaStr(0) & ")"
                dapCuenta.InsertCommand = New SqlCommand(strCuenta, cnnBDCnt)
                strDatos = strCuenta
                Actualiza_datos()
                strTipo = "A"
                strActividad = "Alta: Cuenta contable, " & strCtaContab & ", " & txtDesc.Text
                Registra_seguridad()
                Beep()
            End If
        Catch ex As Exception
            MessageBox.Show("Error al grabar cliente: " & _
             Err.Number & " " & Err.Description, _
             "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCuenta.Dispose()
        End Try
        ' Reached after a save or a caught error, but not after the early exits above. It leaves
        ' the form ready for the next key.
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)
        Call Activar_Cuenta(True)
        txtCc1.Focus()

    End Sub

    ''' <summary>
    ''' Same parent check as for a new account in Proceso_grabar. On success the full key is
    ''' restored and loaded; a missing parent cancels the edit instead.
    ''' </summary>
    Private Sub Verifica_CuentaAnt()
        strCtaContabAnt = strCtaContab
        bolExisteCntAnt = True
        Verifica_EstructuraJerarquica()
        If bolExisteCntAnt = False Then
            MessageBox.Show("No existe la estructura jerárquica  " & vbCr & strCtaContab &
                                "               de la cuenta contable " & vbCr & strCtaContabAnt,
                                  "Alta de cuenta no permitida",
                                  MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call Proceso_cancelar()
            Exit Sub
        End If
        strCtaContab = strCtaContabAnt
        Call Leer_CtaContab()
    End Sub


    ''' <summary>
    ''' Truncates strCtaContab to its parent key and checks that parent exists. Lengths follow
    ''' Agregar_espacios: 2 gives 1, 4 gives 2, 9 gives 4, 14 gives 9 and 19 gives 14. For example,
    ''' "1101 0001" checks "1101". Other lengths change nothing, so bolExisteCntAnt keeps the
    ''' caller's value.
    ''' </summary>
    Private Sub Verifica_EstructuraJerarquica()
        Select Case Len(strCtaContab)
            Case 2
                strCtaContab = Mid(strCtaContab, 1, Len(strCtaContab) - 1)
                Leer_CtaContabAnt()
            Case 4
                strCtaContab = Mid(strCtaContab, 1, Len(strCtaContab) - 2)
                Leer_CtaContabAnt()
            Case 9
                strCtaContab = Mid(strCtaContab, 1, Len(strCtaContab) - 5)
                Leer_CtaContabAnt()
            Case 14
                strCtaContab = Mid(strCtaContab, 1, Len(strCtaContab) - 5)
                Leer_CtaContabAnt()
            Case 19
                strCtaContab = Mid(strCtaContab, 1, Len(strCtaContab) - 5)
                Leer_CtaContabAnt()
        End Select
    End Sub

    ''' <summary>
    ''' Same reset as the end of Proceso_grabar, without writing anything.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)
        Call Activar_Cuenta(True)
        txtCc1.Focus()

    End Sub
    ''' <summary>
    ''' Exhibe_mensaje with intMensaje 1 sets Respuesta, and only a Yes deletes. The DELETE matches
    ''' the exact key only, so subaccounts are not removed with it.
    ''' </summary>
    Private Sub Proceso_borrar()
        intMensaje = 1
        Exhibe_mensaje()
        If Respuesta = vbYes Then
            Try
                strCuenta = "DELETE CntCat WHERE CntCat_Clave = " & PreparaStr(strCtaContab)
                dapCuenta.DeleteCommand = New SqlCommand(strCuenta, cnnBDCnt)
                strDatos = strCuenta
                Actualiza_datos()
                dapCuenta.Dispose()
                strTipo = "B"
                strActividad = "Baja: Cuenta contable, " & strCtaContab & ", " & txtDesc.Text
                Registra_seguridad()
                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            Finally
                dapCuenta.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs whatever query the caller left in strCdx. bolCdx is True only when it returns at least
    ''' one row; an error leaves it False.
    ''' </summary>
    Private Sub Leer_Cdx()
        bolCdx = False
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCdx.Open()
            cmdCdx = New SqlCommand(strCdx, cnnBDCdx)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            darCdx = cmdCdx.ExecuteReader()
            If darCdx.HasRows Then
                bolCdx = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCdx.Dispose()
            dapCdx.Dispose()
            If darCdx IsNot Nothing Then darCdx.Close()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Turns the bolCdx result from Leer_Cdx into bolBorrar, so it must run after Leer_Cdx. Any row
    ''' found blocks the deletion and explains why.
    ''' </summary>
    Private Sub Verifica_Cdx()
        If bolCdx Then
            MessageBox.Show("No se permite la baja de esta cuenta contable. " & vbCr &
                            "La subcuenta " & strCtaContab & " " & strMsg & vbCr &
                            "Tiene movimientos en cardex. ",
                               "Baja no autorizada ",
                               MessageBoxButtons.OK, MessageBoxIcon.Error)

            bolBorrar = False
        Else
            bolBorrar = True
        End If
    End Sub


End Class
End Namespace
