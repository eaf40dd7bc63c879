' Holds the save, delete, lookup and calculation routines for the budget form of one accounting
' account (strCtaContab). Form fields carry all state between routines: strDatos holds the SQL
' text, decMes and decPreMes hold the amounts, modVecCC holds the cost-centre flags and
' strFilMes/decCar/decAbo hold the ledger sums. Saving writes the twelve monthly amounts, the
' annual amount and the cost-centre string to CntCat through Actualiza_datos, which opens and
' closes its own connection. Deleting runs two DELETEs on a connection the caller opens, through
' Actualiza_datos2. Calcular_Saldo filters the ledger rows in datCdx by month, sums debits and
' credits, and compares the result with the captured budget.
Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_AltaPresup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Proceso_PreMes, Proceso_AdiMes, Proceso_PreAnu, Proceso_AdiAnu and Asignar_VecCC all run
    ''' before the UPDATE text is built, because that text reads decPreMes, decPreAnu and modVecCC.
    ''' Asignar_VecCC copies the current checkbox states into modVecCC.
    ''' </summary>
    Private Sub Proceso_grabar()
        'Presupuesto
        Proceso_PreMes()
        'Adicionales
        Proceso_AdiMes()
        'Presupuesto Anual
        Proceso_PreAnu()
        'Adicionales Anual
        Proceso_AdiAnu()
        'Centros de costo
        Asignar_VecCC()
        ' Character 19 of modVecCnt picks the slot. If modMesOpe is "03", Val gives 3 and only
        ' decMes(3) takes the amount; the other eleven slots keep whatever values they already
        ' held.
        If Mid$(modVecCnt, 19, 1) = "1" Then 'Cuenta mensual
            decMes(Val(modMesOpe)) = decPreMes 'Asigna el monto capturado de acuerdo al mes de operacion 
        Else 'Cuenta anual
            ' An annual account keeps its whole captured amount in the January slot.
            decMes(1) = decPreMes 'Asigna el monto capturado en Enero
        End If
        Try
            ' All twelve month columns are rewritten from decMes on every save, not just the month
            ' being edited. PreparaStr writes NULL for any value whose text is blank.
            strCuenta = "UPDATE CntCat SET " & _
            "CntCat_PreMes = " & PreparaStr(decMes(1)) & _
            " ,CntCat_PreMes02 = " & PreparaStr(decMes(2)) & _
            " ,CntCat_PreMes03 = " & PreparaStr(decMes(3)) & _
            " ,CntCat_PreMes04 = " & PreparaStr(decMes(4)) & _
            " ,CntCat_PreMes05 = " & PreparaStr(decMes(5)) & _
           " ,CntCat_PreMes06 = " & PreparaStr(decMes(6)) & _
            " ,CntCat_PreMes07 = " & PreparaStr(decMes(7)) & _
            " ,CntCat_PreMes08 = " & PreparaStr(decMes(8)) & _
           " ,CntCat_PreMes09 = " & PreparaStr(decMes(9)) & _
            " ,CntCat_PreMes10 = " & PreparaStr(decMes(10)) & _
           " ,CntCat_PreMes11 = " & PreparaStr(decMes(11)) & _
            " ,CntCat_PreMes12 = " & PreparaStr(decMes(12)) & _
            " ,CntCat_PreAnu = " & PreparaStr(decPreAnu) & _
            " ,CntCat_Cen = " & PreparaStr(modVecCC) & _
            " WHERE CntCat_Clave = " & PreparaStr(strCtaContab)
            ' The adapter's UpdateCommand is set here, but the statement itself runs in
            ' Actualiza_datos, which builds its own command from strDatos.
            dapCuenta.UpdateCommand = New SqlCommand(strCuenta, cnnBDCnt)
            strDatos = strCuenta
            ' Actualiza_datos opens cnnBDCnt itself, so cnnBDCnt must be closed at this point. Any
            ' database error is rethrown into the Catch below.
            Actualiza_datos()

            'Registro de seguridad
            strTipo = "M"
            ' The audit line records the raw text of the monthly, additional and annual boxes as
            ' the user typed it, not the parsed decimals.
            strActividad = "Modificación: Presupuesto, " & strCtaContab & ", M:" & txtPreMes.Text & "  D:" & txtAdiMes.Text & "  A:" & txtPreAnu.Text & ", " & lblDesc.Text.Trim
            Registra_seguridad()

            Actualizar_Aditiva() 'Actualiza array de montos adicionales
            Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            ' The early exit skips Proceso_cancelar, so after an error the fields stay filled for
            ' another try. The Finally block still disposes dapCuenta.
            Exit Sub
        Finally
            dapCuenta.Dispose()
        End Try

        'Fin
        Proceso_cancelar()
    End Sub

    ''' <summary>
    ''' Saves the account key and sets bolExisteCntAnt to True, which then serves as the result
    ''' flag. Verifica_EstructuraJerarquica cuts strCtaContab down to the parent key and looks it
    ''' up. If the account length is not one of the listed lengths, no lookup runs and the flag
    ''' stays True.
    ''' </summary>
    Private Sub Verifica_CuentaAnt()
        'Lee cuenta antigua
        strCtaContabAnt = strCtaContab 'Toma la cuenta contable anterior
        bolExisteCntAnt = True 'Para indicar en busqueda que se trata de cuenta anterior 
        'Busca la estructura jerarquica de la cuenta contable anterior
        Verifica_EstructuraJerarquica()
        If Not bolExisteCntAnt Then
            ' At this point strCtaContab still holds the cut-down parent key, so the message shows
            ' the missing parent first and the original account second.
            MessageBox.Show("No existe la estructura jerárquica  " & vbCr & strCtaContab & "               de la cuenta contable " & vbCr & strCtaContabAnt, "Alta de cuenta no permitida", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Proceso_cancelar()
        End If
        ' The key is restored even after a cancel, because otherwise strCtaContab would still hold
        ' the parent key and later routines would read it.
        strCtaContab = strCtaContabAnt 'Regresa el valor original de la cuenta contable
        Leer_CtaContab() 'para re establecer valor de variable en subrutinas de cargar estructura
    End Sub

    Private Sub Verifica_EstructuraJerarquica()
        ' Each length drops down to its parent key: 2 becomes 1 character, 4 becomes 2, and 9, 14
        ' and 19 each lose 5 characters. This forms the chain 19→14→9→4→2→1, so each level checks
        ' only its immediate parent.
        Select Case Len(strCtaContab)
            Case 2 'Verifica estructura colectora
                strCtaContab = Mid$(strCtaContab, 1, Len(strCtaContab) - 1)
                Leer_CtaContabAnt()
            Case 4 'Verifica estructura agrupadora
                strCtaContab = Mid$(strCtaContab, 1, Len(strCtaContab) - 2)
                Leer_CtaContabAnt()
            Case 9 'Verifica membresía
                strCtaContab = Mid$(strCtaContab, 1, Len(strCtaContab) - 5)
                Leer_CtaContabAnt()
            Case 14 'Verifica membresía
                strCtaContab = Mid$(strCtaContab, 1, Len(strCtaContab) - 5)
                Leer_CtaContabAnt()
            Case 19 'Verifica membresía subcta
                strCtaContab = Mid$(strCtaContab, 1, Len(strCtaContab) - 5)
                Leer_CtaContabAnt()
            Case Else
                Exit Select
        End Select
    End Sub

    ''' <summary>
    ''' Clears the text fields, locks the detail controls, unlocks account entry and puts focus on
    ''' txtCc1, ready for the next account.
    ''' </summary>
    Private Sub Proceso_cancelar()
        'para controles
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        Activar_Cuenta(True)
        txtCc1.Focus()
    End Sub

    ''' <summary>
    ''' Runs only when the Yes/No prompt from Exhibe_mensaje (intMensaje = 1) returns Yes. One open
    ''' connection serves both DELETEs, first the CntCat row and then its CntCatAdi rows.
    ''' </summary>
    Private Sub Proceso_borrar()
        'Para registro
        intMensaje = 1
        Exhibe_mensaje()
        If Respuesta = MsgBoxResult.Yes Then
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            ' Open sits before the Try, so a failure to open goes to this method's caller instead
            ' of to the message box below.
            cnnBDCnt.Open()
            Try
                'Actualiza catalogo de cuentas
                strCuenta = "DELETE CntCat WHERE CntCat_Clave = " & PreparaStr(strCtaContab)
                dapCuenta.DeleteCommand = New SqlCommand(strCuenta, cnnBDCnt)
                strDatos = strCuenta
                ' Actualiza_datos2 is used here because Actualiza_datos would close and dispose
                ' cnnBDCnt before the second DELETE could run.
                Actualiza_datos2()
                dapCuenta.Dispose()

                'Borrar tabla de importes
                strCuenta = "DELETE CntCatAdi WHERE CntCatAdi_Cta = " & PreparaStr(strCtaContab)
                dapCuenta.DeleteCommand = New SqlCommand(strCuenta, cnnBDCnt)
                strDatos = strCuenta
                Actualiza_datos2()
                dapCuenta.Dispose()

                ' The deletion is logged only after both statements succeed. An error jumps to the
                ' Catch and no log entry is written.
                strTipo = "B"
                strActividad = "Baja: Cuenta contable, " & strCtaContab & ", " & lblDesc.Text
                Registra_seguridad()

                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            Finally
                dapCuenta.Dispose()
            End Try
            ' Runs after both success and a caught error, because the Catch does not leave the
            ' method.
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Runs the query the caller placed in strCdx. bolCdx becomes True only when at least one row
    ''' comes back. On any error it stays False after the message is shown.
    ''' </summary>
    Private Sub Leer_Cdx()
        bolCdx = False
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCdx.Open()
            cmdCdx = New SqlCommand(strCdx, cnnBDCdx)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            darCdx = cmdCdx.ExecuteReader()
            If darCdx.HasRows = True Then
                bolCdx = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdCdx IsNot Nothing Then cmdCdx.Dispose()
            dapCdx.Dispose()
            If darCdx IsNot Nothing Then darCdx.Close()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub

    Private Sub Verifica_Cdx()
        ' Turns the result of Leer_Cdx into bolBorrar, so Leer_Cdx must run first. Any ledger
        ' movement blocks the deletion.
        If bolCdx Then
            MessageBox.Show("No se permite la baja de esta cuenta contable. " & vbCr & "La subcuenta " & strCtaContab & " " & strMsg & vbCr & "Tiene movimientos en cardex. ", "Baja no autorizada ", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            bolBorrar = False
        Else
            bolBorrar = True
        End If
    End Sub

    ''' <summary>
    ''' Runs the query in strNomCta and stores the scalar in strCtaM123. bolExisteCta becomes True
    ''' whenever the query runs without error, including when ExecuteScalar finds no row and returns
    ''' Nothing.
    ''' </summary>
    Private Sub Leer_NomCta()
        bolExisteCta = False
        Try
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)
            strCtaM123 = cmdNomCta.ExecuteScalar()
            bolExisteCta = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' This sets the connection string and opens cnnBDCnt itself, then closes and disposes it. Call
    ''' it only while cnnBDCnt is closed. An error here is passed on to the caller.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            ' The bare Throw keeps the original exception, so the caller's Catch sees the real
            ' database error.
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' This runs strDatos on cnnBDCnt as the caller left it, so the caller must open it first. An
    ''' error shows a message and is then passed on to the caller.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            ' Err.Number and Err.Description reflect the exception just caught. After this message
            ' the exception is rethrown, so Proceso_borrar then shows a second box with
            ' ex.Message.
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Throw
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Needs davCuenta, which Exhibe_CtasContab creates. Ejecuta_Proceso only changes its
    ''' RowFilter, and the grid is rebound and its first row selected again.
    ''' </summary>
    Private Sub Procesa_grid()
        'Arma el filtro
        Ejecuta_Proceso()
        'Asigna data view a grid
        grdCuenta.DataSource = davCuenta
        'Selecciona primer elemento de grid
        If davCuenta.Count > 0 Then
            grdCuenta.Select(0)
        End If
    End Sub

    Private Sub Ejecuta_Proceso()
        'For available data view
        strFilCta = "(" & "aCta" & " LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(Me.txtCta.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"
        strFilNombre = "(" & "aNom" & " LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(Me.txtNombre.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"
        ' aRub values 1 to 3 form one group and 4 to 5 form the other. modBalRes chooses which
        ' group is added below.
        strFilBal = "(aRub = '1' OR aRub = '2' OR aRub = '3')"
        strFilRes = "(aRub = '4' OR aRub = '5')"
        strFiltro = ""
        If txtCta.Text <> "" Then
            strFiltro = strFilCta
        End If
        If txtNombre.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilNombre
            Else
                strFiltro = strFiltro & " AND " & strFilNombre
            End If
        End If
        ' Val("1") adds the 1–3 group and Val("2") adds the 4–5 group. Anything else, including an
        ' empty string (Val = 0), adds no aRub clause. For example, account "11", an empty name
        ' and "1" give (aCta LIKE '11*') AND (aRub = '1' OR aRub = '2' OR aRub = '3').
        Select Case Val(modBalRes)
            Case 1
                If strFiltro = "" Then
                    strFiltro = strFilBal
                Else
                    strFiltro = strFiltro & " AND " & strFilBal
                End If
            Case 2
                If strFiltro = "" Then
                    strFiltro = strFilRes
                Else
                    strFiltro = strFiltro & " AND " & strFilRes
                End If
            Case Else
        End Select

        davCuenta.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub

    ''' <summary>
    ''' Fills slots 0 to 7 of MsgErr. It must run before ValidaCampos, which reads MsgErr(0).
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    ''' <summary>
    ''' Checks the description label rather than a typed field. It fails when the label is empty or
    ''' starts with a space, and shows the error icon next to txtPreMes.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        'Nombre
        If lblDesc.Text = "" Or Len(lblDesc.Text) = 0 Or Mid$(lblDesc.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtPreMes, MsgErr(0))
            Return (False)
        Else
            ErrorProv.SetError(txtPreMes, "")
            Return (True)
        End If
    End Function

    ''' <summary>
    ''' Blank or whitespace-only input returns the bare word NULL without quotes. Any other input
    ''' has its single quotes doubled and is trimmed and quoted, so "O'Neil " becomes 'O''Neil'. A
    ''' blank key in "= NULL" matches no rows under SQL Server's default null comparison.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'Para insertar campos
        If strValor.Trim = "" Then 'valor nulo
            Return ("NULL")
        Else
            'duplica comilla simple 
            strValor = Replace(strValor, "'", "''")
            Return ("'" & strValor.Trim & "'")
        End If
    End Function

    ''' <summary>
    ''' Works like PreparaStr but keeps leading and trailing spaces inside the quotes, so "ab "
    ''' becomes 'ab ' for searches where spaces matter.
    ''' </summary>
    Private Function PreparaStr2(ByVal strValor As String) As String
        'Para busquedas
        If strValor.Trim = "" Then 'valor nulo
            Return ("NULL")
        Else
            'duplica comilla simple 
            strValor = Replace(strValor, "'", "''")
            Return ("'" & strValor & "'")
        End If
    End Function

    ''' <summary>
    ''' Case 1 stores the Yes/No answer in Respuesta, which Proceso_borrar compares with
    ''' MsgBoxResult.Yes; both enumerations give Yes the value 6. Case 2 only informs the user and
    ''' leaves Respuesta unchanged.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Disables every checkbox first, then re-enables those whose CntCec key (column 0, read as a
    ''' string) has a value no greater than intMax. The string key is converted to a ctrlCC index,
    ''' so "03" enables box 3.
    ''' </summary>
    Private Sub Habilitar_Cc()
        Inhabilitar_Cc()
        Try
            cnnBDCec.ConnectionString = modstrcnnBDCnt
            cnnBDCec.Open()
            strCec = "SELECT * FROM CntCec"
            cmdCec = New SqlCommand(strCec, cnnBDCec)
            dapCec.SelectCommand = New SqlCommand(strCec, cnnBDCec)
            darCec = cmdCec.ExecuteReader
            If darCec.HasRows = True Then
                While darCec.Read()
                    strCec = darCec.GetString(0) 'CntCec_clave
                    If Val(strCec) <= intMax Then 'No sobrepasa el máximo de marcos
                        ctrlCC(strCec).Enabled = True
                    End If
                End While
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCec.Dispose()
            dapCec.Dispose()
            If darCec IsNot Nothing Then darCec.Close()
            cnnBDCec.Close()
            cnnBDCec.Dispose()
        End Try
    End Sub

    Private Sub Leer_Trans()
        bolExiste = False
        Try
            cnnBDCntTrans.ConnectionString = modstrcnnBDCnt
            cnnBDCntTrans.Open()
            'Registro especifico
            strTrans = "SELECT * FROM CntCec WHERE CntCec_Clave = @Clave"
            cmdTrans = New SqlCommand(strTrans, cnnBDCntTrans)
            ' Appending "" turns a Nothing strClave into an empty string, so the parameter always
            ' gets a value.
            cmdTrans.Parameters.AddWithValue("@Clave", strClave & "")
            dapTrans.SelectCommand = New SqlCommand(strTrans, cnnBDCntTrans)
            dapTrans.SelectCommand.Parameters.AddWithValue("@Clave", strClave & "")
            darTrans = cmdTrans.ExecuteReader
            If darTrans.HasRows Then
                bolExiste = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdTrans.Dispose()
            dapTrans.Dispose()
            If darTrans IsNot Nothing Then darTrans.Close()
            cnnBDCntTrans.Close()
            cnnBDCntTrans.Dispose()
        End Try
    End Sub

    Private Sub Inhabilitar_Cc()
        ' ctrlCC holds boxes 1 to 10 only after Asignar_CC has run, so intMax must stay within 10
        ' and Asignar_CC must come first.
        For intI = 1 To intMax
            ctrlCC(intI).Enabled = False
        Next
    End Sub

    Private Sub Asignar_CC()
        'Arreglo de cuadros de texto para tecla de abreviatura
        ctrlCC(1) = CheckBox1
        ctrlCC(2) = CheckBox2
        ctrlCC(3) = CheckBox3
        ctrlCC(4) = CheckBox4
        ctrlCC(5) = CheckBox5
        ctrlCC(6) = CheckBox6
        ctrlCC(7) = CheckBox7
        ctrlCC(8) = CheckBox8
        ctrlCC(9) = CheckBox9
        ctrlCC(10) = CheckBox10
    End Sub

    ''' <summary>
    ''' Character i of modVecCC drives checkbox i, so "1010000000" checks boxes 1 and 3. A position
    ''' past the end of the string gives "" and leaves the box unchecked.
    ''' </summary>
    Private Sub Exhibir_VecCC()
        For intI = 1 To intMax
            If Mid$(modVecCC, intI, 1) = "1" Then
                ctrlCC(intI).Checked = True
            Else
                ctrlCC(intI).Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' This is the reverse of Exhibir_VecCC. Mid assignment overwrites characters in place and
    ''' never lengthens modVecCC, so the string must already hold at least intMax characters.
    ''' </summary>
    Private Sub Asignar_VecCC()
        For intI = 1 To intMax
            If ctrlCC(intI).Checked = True Then
                Mid$(modVecCC, intI, 1) = "1"
            Else
                Mid$(modVecCC, intI, 1) = "0"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loads CntCec into a new DataSet and binds grdCen to the DefaultView of its table. The row
    ''' count goes to lblReg2 after the connection is closed.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCec = "SELECT * FROM CntCec WHERE CntCec_Clave <= " & PreparaStr(strMax)
            dapCec.SelectCommand = New SqlCommand(strCec, cnnBDCnt)
            dasCec = New DataSet
            dapCec.Fill(dasCec, "grdCen")
            '1
            datCec = dasCec.Tables("grdCen")
            If Not dasCec Is Nothing Then
                davCec = New DataView
                '2
                davCec = dasCec.Tables("grdCen").DefaultView
                '3
                grdCen.DataSource = davCec
                If davCec.Count > 0 Then
                    grdCen.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            dapCec.Dispose()
            dasCec.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        lblReg2.Text = davCec.Count.ToString
    End Sub

    ''' <summary>
    ''' Loads the whole vwCatCtaM123 view into davCuenta, which Ejecuta_Proceso later filters.
    ''' lblReg shows the total row count before any filter is applied.
    ''' </summary>
    Private Sub Exhibe_CtasContab()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCuenta = "SELECT * FROM vwCatCtaM123 "
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            dasCuenta = New DataSet
            dapCuenta.Fill(dasCuenta, "grdCuenta")
            '1
            datCuenta = dasCuenta.Tables("grdCuenta")
            If Not dasCuenta Is Nothing Then
                davCuenta = New DataView
                '2
                davCuenta = dasCuenta.Tables("grdCuenta").DefaultView
                '3
                grdCuenta.DataSource = davCuenta
                If davCuenta.Count > 0 Then
                    grdCuenta.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            dapCuenta.Dispose()
            dasCuenta.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        lblReg.Text = davCuenta.Count.ToString
    End Sub

    Private Sub Tool_tips()
        ' Only grdCen gets a tooltip.
        ToolTip1.SetToolTip(Me.grdCen, "Doble click en registro para seleccionar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Carga_grdCdx is called before the SUMs over datCdx below. Two filters are built from
    ''' modMesOpe. For "04" the first is (aMes &gt;= '4' AND aMes &lt;= '4'), which covers the month
    ''' alone, and the second runs from '1' to '4', which covers the year to date. Both skip rows
    ''' whose aCve starts with "PA".
    ''' </summary>
    Private Sub Calcular_Saldo()
        'Llena table de cardex
        Carga_grdCdx()

        'Calcula presupuesto mensual
        strFilMes = "(aMes >= " & PreparaStr(CInt(modMesOpe)) & " AND aMes <= " & PreparaStr(CInt(modMesOpe)) & ")" & _
            " AND NOT SUBSTRING(aCve,1,2) = " & PreparaStr("PA")
        ' The amount spent is the absolute value of debits minus credits. For example, debits of
        ' 1,500.00 and credits of 2,000.00 give 500.00, with the sign dropped.
        Calcular_DecSal()

        'Retorna montos adicionales
        Try
            ' An empty or non-numeric additional amount fails the conversion and counts as 0.
            decAdiMes = CType(Me.txtAdiMes.Text, Decimal)
        Catch ex As Exception 'Not assigned yet
            decAdiMes = 0.0
        End Try

        'Calcula saldo contable     
        'Cargos - Abonos
        decSalMes = Math.Abs(decCar - decAbo)

        'Presupuesto mensual
        lblPreMes.Text = Format(decSalMes, "#,##0.00")

        'Calcula por ejercer mes
        Calcular_PorEjercerMes()

        'Calcula presupuesto anual
        strFilMes = "(aMes >= " & PreparaStr(1) & " AND aMes <= " & PreparaStr(CInt(modMesOpe)) & ")" & _
            " AND NOT SUBSTRING(aCve,1,2) = " & PreparaStr("PA")
        ' This pass repeats the sums over the January-to-current-month range.
        ' Calcular_PorEjercerAnu then compares the result with the annual figures.
        Calcular_DecSal()
        strFiltro = strFilMes

        'Retorna montos adicionales
        Try
            decAdiAnu = CType(Me.txtAdiAnu.Text, Decimal)
        Catch ex As Exception 'Not assigned yet
            decAdiAnu = 0.0
        End Try
        'Calcula saldo contable acumulable          
        'Cargos - Abonos
        decSalAnu = Math.Abs(decCar - decAbo)
        'Presupuesto acumulable
        lblPreAnu.Text = Format(decSalAnu, "#,##0.00")

        'Calcula por ejercer anual
        Calcular_PorEjercerAnu()
    End Sub

    ''' <summary>
    ''' Copies strFilMes into strFiltro and sums aDeb and aHab over the rows that match. When no row
    ''' matches, Compute returns DBNull, the conversion fails and the total becomes 0.
    ''' </summary>
    Private Sub Calcular_DecSal()
        strFiltro = strFilMes
        'Calcula cargos
        Try
            decCar = CType(datCdx.Compute("SUM(aDeb)", strFiltro), Decimal)
        Catch ex As Exception
            decCar = 0
        End Try

        'Calcula abonos
        Try
            decAbo = CType(datCdx.Compute("SUM(aHab)", strFiltro), Decimal)
        Catch ex As Exception
            decAbo = 0
        End Try
    End Sub

    ''' <summary>
    ''' When the budget is zero, both labels are cleared. Otherwise the remaining amount is (budget
    ''' + additional) minus spent, and the percentage is spent / (budget + additional) × 100. For
    ''' example, 1,000 + 200 with 1,500 spent gives -300 in red and 125.0%. A negative budget gives
    ''' 0%, and a zero divisor throws and is caught as 0.
    ''' </summary>
    Private Sub Calcular_PorEjercerMes()

        If decPreMes = 0 Then 'No hay presupuesto
            decDif = 0
            decPor = 0
            lblEjeMes.Text = ""
            PorEjeMes.Text = ""
        Else
            'Calcula por ejercer
            decDif = (decPreMes + decAdiMes) - decSalMes
            lblEjeMes.Text = Format(decDif, "#,##0.00")
            'Calcula porcentaje ejercido
            Try
                If decPreMes > 0 Then
                    decPor = (decSalMes / (decPreMes + decAdiMes)) * 100
                Else
                    decPor = 0
                End If
            Catch ex As Exception
                decPor = 0
            End Try
            'Desborde
            If CType(decPor, Double) > 999.9 Then
                decPor = 999.9D
            End If
            PorEjeMes.Text = Format(decPor, "###0.0")
            'Exhibe lbl en color rojo si decDif es menor a cero
            If decDif < 0 Then
                lblEjeMes.ForeColor = System.Drawing.Color.Red
            Else
                lblEjeMes.ForeColor = System.Drawing.Color.Black
            End If
        End If

    End Sub


End Class

End Namespace
