' Manages the cost-centre checkboxes and catalogue updates for one accounting account on this
' form. Asignar_CC puts CheckBox1..CheckBox100 into the ctrlCC array, and every loop over
' 1..intMax reads that array, so Asignar_CC must run first. A cost-centre vector is a string of
' '0'/'1' characters in which character i matches checkbox i; the Exhibir/Asignar methods copy it
' to and from the boxes. Queries and updates are SQL text built with PreparaStr. The three
' "grabar" buttons copy the current account's values to every catalogue account whose key starts
' with strCtaContab. Most methods communicate through form fields such as strDatos, strNomCta and
' bolExisteCta rather than parameters.
Imports System.Security.Cryptography
Imports System.Text
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared


Namespace TeldeLio
Partial Public Class frmCnt_AltaCtaContab
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs whatever query the caller left in strNomCta and stores the first column of the first
    ''' row in strCtaM123. bolExisteCta stays False unless ExecuteScalar and the CStr conversion
    ''' both finish without an exception; on failure only the exception message is shown.
    ''' </summary>
    Private Sub Leer_NomCta()
        bolExisteCta = False
        Try
            ' The shared connection field is given its connection string on each call, so this
            ' method does not depend on an earlier open or close.
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            cmdNomCta =
                 New SqlCommand(strNomCta, cnnBDCntNomCta)
            strCtaM123 = CStr(cmdNomCta.ExecuteScalar)
            bolExisteCta = True
        Catch expr As Exception
            MessageBox.Show(expr.Message.ToString)
        Finally
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up txtCodAgr.Text in vwCatSat and leaves the trimmed first column in strCodAgr. If no
    ''' row matches, ExecuteScalar returns Nothing and .ToString throws; the inner Catch turns that
    ''' into "". A blank text box becomes "aCve = NULL" through PreparaStr.
    ''' </summary>
    Private Sub Leer_CodAgr()
        strCodAgr = ""
        ' This overwrites strNomCta, the same field Leer_NomCta executes, so callers must rebuild
        ' strNomCta after calling this method.
        strNomCta = "SELECT * FROM vwCatSat WHERE aCve = " + PreparaStr(txtCodAgr.Text)
        Try
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)
            Try
                strCodAgr = cmdNomCta.ExecuteScalar.ToString.Trim
            Catch expr As Exception
                strCodAgr = ""
            End Try
            ' This is reached whenever the connection and command succeed, whether or not a code
            ' was found, so callers must test strCodAgr rather than bolExisteCta.
            bolExisteCta = True
        Catch expr As Exception
            strCodAgr = ""
        Finally
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Executes strDatos as a non-query on a connection that is opened and closed here. Callers
    ''' assign strDatos first. Failures show a message box and are not rethrown, so callers cannot
    ''' tell success from failure.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch expr As Exception
            MessageBox.Show("Error al actualizar datos:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Variant for loops: it expects cnnBDCnt to be open already and disposes only the command, so
    ''' one connection serves many updates. The caller owns the open and the close.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch expr As Exception
            MessageBox.Show("Error al actualizar datos:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same as Actualiza_datos2, but on cnnBDCnt3, which the caller must have opened.
    ''' </summary>
    Private Sub Actualiza_datos3()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt3)
            cmdDatos.ExecuteNonQuery()
        Catch expr As Exception
            MessageBox.Show("Error al actualizar datos:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills MsgErr by index. ValidaCampos reads entry 0, so this must run before any validation.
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
    ''' The description fails when it is empty or starts with a space. For example, " Caja" fails
    ''' and "Caja " passes. On failure the ErrorProvider marker is set; on success it is cleared, so
    ''' a fixed field no longer shows the old error.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        If txtDesc.Text = "" Or Len(txtDesc.Text) = 0 Or Mid(txtDesc.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDesc, MsgErr(0))
            Return (False)
        Else
            ErrorProv.SetError(txtDesc, "")
        End If
        Return (True)
    End Function


    ''' <summary>
    ''' Turns a value into a SQL literal. Blank or all-space input becomes the unquoted word NULL.
    ''' Otherwise single quotes are doubled and the value is trimmed and wrapped, e.g. " O'Neil "
    ''' becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return ("NULL")
        End If
        strValor = Replace(strValor, "'", "''")
        Return ("'" + strValor.Trim + "'")
    End Function

    ''' <summary>
    ''' Same as PreparaStr but keeps leading and trailing spaces: " ab " becomes ' ab '. Blank input
    ''' is still NULL.
    ''' </summary>
    Private Function PreparaStr2(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return ("NULL")
        End If
        strValor = Replace(strValor, "'", "''")
        Return ("'" + strValor + "'")
    End Function

    ''' <summary>
    ''' With intMensaje 1 the user's Yes/No answer is stored in Respuesta. With 2 the user is only
    ''' informed. Any other value shows nothing and leaves Respuesta unchanged.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    ''' <summary>
    ''' Disables every box, then enables only those whose index equals the first column of a CntCec
    ''' row. For example, a row keyed "07" gives Val 7, and if 7 &lt;= intMax then ctrlCC(7) is
    ''' enabled. Rows whose number is greater than intMax are ignored. GetString(0) requires that
    ''' column to be text.
    ''' </summary>
    Private Sub Habilitar_Cc()
        Inhabilitar_Cc()
        Try
            cnnBDCec.ConnectionString = modstrcnnBDCnt
            cnnBDCec.Open()
            strCec = "SELECT * FROM CntCec"
            cmdCec = New SqlCommand(strCec, cnnBDCec)
            dapCec.SelectCommand = New SqlClient.SqlCommand(strCec, cnnBDCec)
            darCec = cmdCec.ExecuteReader
            If darCec.HasRows Then
                While (darCec.Read())
                    strCec = darCec.GetString(0)
                    If Val(strCec) <= intMax Then
                        ctrlCC(CInt(strCec)).Enabled = True
                    End If
                End While
            End If
        Catch expr As Exception
            MessageBox.Show(expr.Message.ToString())
        Finally
            cmdCec.Dispose()
            dapCec.Dispose()
            ' The reader is Nothing if Open or ExecuteReader failed, so it is closed only when it
            ' exists, and before its connection.
            If darCec IsNot Nothing Then darCec.Close()
            cnnBDCec.Close()
            cnnBDCec.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets bolExiste when CntCec holds any row keyed strClave. Quotes are doubled inline instead
    ''' of through PreparaStr, so a blank strClave is compared with '' rather than NULL.
    ''' </summary>
    Private Sub Leer_Trans()
        bolExiste = False
        Try
            cnnBDCntTrans.ConnectionString = modstrcnnBDCnt
            cnnBDCntTrans.Open()
            strTrans = "SELECT * FROM CntCec WHERE CntCec_Clave ='" + Replace(strClave, "'", "''") + "'"
            cmdTrans = New SqlCommand(strTrans, cnnBDCntTrans)
            dapTrans.SelectCommand = New SqlClient.SqlCommand(strTrans, cnnBDCntTrans)
            darTrans = cmdTrans.ExecuteReader
            If darTrans.HasRows Then
                bolExiste = True
            End If
        Catch expr As Exception
            MessageBox.Show(expr.Message.ToString())
        Finally
            cmdTrans.Dispose()
            dapTrans.Dispose()
            If darTrans IsNot Nothing Then darTrans.Close()
            cnnBDCntTrans.Close()
            cnnBDCntTrans.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Relies on Asignar_CC having filled slots 1..intMax. intI is not declared in these methods,
    ''' so it is a shared counter.
    ''' </summary>
    Private Sub Inhabilitar_Cc()
        For intI = 1 To intMax
            ctrlCC(intI).Enabled = False
        Next
    End Sub

    ''' <summary>
    ''' Slot 0 of ctrlCC is never filled. Every loop starts at 1 and reads slots up to intMax.
    ''' </summary>
    Private Sub Asignar_CC()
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
        ctrlCC(11) = CheckBox11
        ctrlCC(12) = CheckBox12
        ctrlCC(13) = CheckBox13
        ctrlCC(14) = CheckBox14
        ctrlCC(15) = CheckBox15
        ctrlCC(16) = CheckBox16
        ctrlCC(17) = CheckBox17
        ctrlCC(18) = CheckBox18
        ctrlCC(19) = CheckBox19
        ctrlCC(20) = CheckBox20
        ctrlCC(21) = CheckBox21
        ctrlCC(22) = CheckBox22
        ctrlCC(23) = CheckBox23
        ctrlCC(24) = CheckBox24
        ctrlCC(25) = CheckBox25
        ctrlCC(26) = CheckBox26
        ctrlCC(27) = CheckBox27
        ctrlCC(28) = CheckBox28
        ctrlCC(29) = CheckBox29
        ctrlCC(30) = CheckBox30
        ctrlCC(31) = CheckBox31
        ctrlCC(32) = CheckBox32
        ctrlCC(33) = CheckBox33
        ctrlCC(34) = CheckBox34
        ctrlCC(35) = CheckBox35
        ctrlCC(36) = CheckBox36
        ctrlCC(37) = CheckBox37
        ctrlCC(38) = CheckBox38
        ctrlCC(39) = CheckBox39
        ctrlCC(40) = CheckBox40
        ctrlCC(41) = CheckBox41
        ctrlCC(42) = CheckBox42
        ctrlCC(43) = CheckBox43
        ctrlCC(44) = CheckBox44
        ctrlCC(45) = CheckBox45
        ctrlCC(46) = CheckBox46
        ctrlCC(47) = CheckBox47
        ctrlCC(48) = CheckBox48
        ctrlCC(49) = CheckBox49
        ctrlCC(50) = CheckBox50
        ctrlCC(51) = CheckBox51
        ctrlCC(52) = CheckBox52
        ctrlCC(53) = CheckBox53
        ctrlCC(54) = CheckBox54
        ctrlCC(55) = CheckBox55
        ctrlCC(56) = CheckBox56
        ctrlCC(57) = CheckBox57
        ctrlCC(58) = CheckBox58
        ctrlCC(59) = CheckBox59
        ctrlCC(60) = CheckBox60
        ctrlCC(61) = CheckBox61
        ctrlCC(62) = CheckBox62
        ctrlCC(63) = CheckBox63
        ctrlCC(64) = CheckBox64
        ctrlCC(65) = CheckBox65
        ctrlCC(66) = CheckBox66
        ctrlCC(67) = CheckBox67
        ctrlCC(68) = CheckBox68
        ctrlCC(69) = CheckBox69
        ctrlCC(70) = CheckBox70
        ctrlCC(71) = CheckBox71
        ctrlCC(72) = CheckBox72
        ctrlCC(73) = CheckBox73
        ctrlCC(74) = CheckBox74
        ctrlCC(75) = CheckBox75
        ctrlCC(76) = CheckBox76
        ctrlCC(77) = CheckBox77
        ctrlCC(78) = CheckBox78
        ctrlCC(79) = CheckBox79
        ctrlCC(80) = CheckBox80
        ctrlCC(81) = CheckBox81
        ctrlCC(82) = CheckBox82
        ctrlCC(83) = CheckBox83
        ctrlCC(84) = CheckBox84
        ctrlCC(85) = CheckBox85
        ctrlCC(86) = CheckBox86
        ctrlCC(87) = CheckBox87
        ctrlCC(88) = CheckBox88
        ctrlCC(89) = CheckBox89
        ctrlCC(90) = CheckBox90
        ctrlCC(91) = CheckBox91
        ctrlCC(92) = CheckBox92
        ctrlCC(93) = CheckBox93
        ctrlCC(94) = CheckBox94
        ctrlCC(95) = CheckBox95
        ctrlCC(96) = CheckBox96
        ctrlCC(97) = CheckBox97
        ctrlCC(98) = CheckBox98
        ctrlCC(99) = CheckBox99
        ctrlCC(100) = CheckBox100
    End Sub

    ''' <summary>
    ''' Character i of modVecCC checks box i when it is '1'. Any other character, including
    ''' positions past the end where Mid returns "", unchecks it. For example, "101" with intMax 3
    ''' checks boxes 1 and 3.
    ''' </summary>
    Private Sub Exhibir_VecCC()
        For intI = 1 To intMax
            If Mid(modVecCC, intI, 1) = "1" Then
                ctrlCC(intI).Checked = True
            Else
                ctrlCC(intI).Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' The Mid statement replaces characters in place and never lengthens the string, so modVecCC
    ''' must already be intMax characters long for every box to be recorded.
    ''' </summary>
    Private Sub Asignar_VecCC()
        For intI = 1 To intMax
            If ctrlCC(intI).Checked Then
                Mid(modVecCC, intI, 1) = "1"
            Else
                Mid(modVecCC, intI, 1) = "0"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Pads strVecCC with '0' up to 100 characters before writing, because Mid cannot extend it.
    ''' For example, "11" becomes "11" followed by 98 zeros; positions 1..intMax then take the
    ''' checkbox states, and positions above intMax keep their previous characters. This uses intJ,
    ''' so the caller's loop over intI is left intact.
    ''' </summary>
    Private Sub Asignar_VecCCTemp()
        If Len(strVecCC) <> 100 Then
            strVecCC = strVecCC + StrDup((100 - Len(strVecCC)), "0")
        End If
        For intJ = 1 To intMax
            If ctrlCC(intJ).Checked Then
                Mid(strVecCC, intJ, 1) = "1"
            Else
                Mid(strVecCC, intJ, 1) = "0"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Binds the CntCec rows whose key is &lt;= strMax to grdCen through the table's DefaultView,
    ''' which allows sorting by column. strMax is compared as a quoted literal, and a blank strMax
    ''' becomes "&lt;= NULL".
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCec = "SELECT * FROM CntCec WHERE CntCec_Clave <= " + PreparaStr(strMax)
            dapCec.SelectCommand = New SqlClient.SqlCommand(strCec, cnnBDCnt)
            dasCec = New DataSet
            dapCec.Fill(dasCec, "grdCen")
            datCec = dasCec.Tables("grdCen")
            If Not dasCec Is Nothing Then
                davCec = New DataView
                davCec = dasCec.Tables("grdCen").DefaultView
                grdCen.DataSource = davCec
                ' The first row is selected only when there is one.
                If davCec.Count > 0 Then
                    grdCen.Select(0)
                End If
            End If
        Catch expr As Exception
            MessageBox.Show("Error al exhibir grid: " + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCec.Dispose()
            dasCec.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub Tool_tips()
        ' Chr(13) splits the tooltip into two lines.
        ToolTip1.SetToolTip(grdCen, "Doble click en registro para seleccionar" + Chr(13) + "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' After a Yes, writes txtCodAgr into CntCat_CodAgr for every key whose left Len(strCtaContab)
    ''' characters equal strCtaContab, including the account itself. For example, with "1101", both
    ''' 1101 and 110101 match, while 1201 does not. A blank code is written as NULL.
    ''' </summary>
    Private Sub btnGrabarNivInf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGrabarNivInf.Click

        Beep()
        Respuesta = MessageBox.Show("Desea grabar código agrupador del SAT, en todos" + Chr(13) + _
        "los niveles inferiores del catálogo de cuentas ? " + Chr(13) + Chr(13) + _
        "Confirmar....", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Respuesta = vbYes Then
            strCuenta = "UPDATE CntCat SET CntCat_CodAgr = " + PreparaStr(txtCodAgr.Text) + _
            " WHERE LEFT(CntCat_Clave, " + Len(strCtaContab).ToString + ") = " + PreparaStr(strCtaContab)
            dapCuenta.UpdateCommand = New SqlCommand(strCuenta, cnnBDCnt)
            ' The statement runs through strDatos and Actualiza_datos, which opens its own
            ' connection.
            strDatos = strCuenta
            Actualiza_datos()
            ' Nature is copied down only from a four-character key. The combo's SelectedIndex is
            ' stored as text, so an empty selection writes '-1'.
            If Len(strCtaContab) = 4 Then
                strNat = cmbNat.SelectedIndex.ToString
                strCuenta = "UPDATE CntCat SET CntCat_Nat = " + PreparaStr(strNat) + _
                " WHERE LEFT(CntCat_Clave, " + Len(strCtaContab).ToString + ") = " + PreparaStr(strCtaContab)
                dapCuenta.UpdateCommand = New SqlCommand(strCuenta, cnnBDCnt)
                strDatos = strCuenta
                Actualiza_datos()
            End If
            Beep()
        End If
    End Sub

    Private Sub btnGrabarNivInfUuid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGrabarNivInfUuid.Click

        Beep()
        Respuesta = MessageBox.Show("Desea grabar status para solicitar Uuid al registrar pólizas, " + Chr(13) + _
        "en todos los niveles inferiores del catálogo de cuentas ? " + Chr(13) + Chr(13) + _
        "Confirmar....", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Respuesta = vbYes Then
            ' Index 0 maps to "N" and index 1 to "S". Any other index leaves strStaUuid with its
            ' previous value, which is then written to every matching account.
            Select Case cmbStaUuid.SelectedIndex
                Case 0
                    strStaUuid = "N"
                Case 1
                    strStaUuid = "S"
            End Select
            strCuenta = "UPDATE CntCat SET CntCat_Uuid = " + PreparaStr(strStaUuid) + _
            " WHERE LEFT(CntCat_Clave, " + Len(strCtaContab).ToString + ") = " + PreparaStr(strCtaContab)
            dapCuenta.UpdateCommand = New SqlCommand(strCuenta, cnnBDCnt)
            strDatos = strCuenta
            Actualiza_datos()
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' Leer_CatCtas loads the whole catalogue into davCuenta before cnnBDCnt is reopened, because
    ''' that method opens and disposes the same connection itself. Each descendant is then read with
    ''' Leer_CtaContabCC, overlaid with the checkbox states and updated through Actualiza_datos2 on
    ''' the single open connection. Finally closes the connection even if the loop throws.
    ''' </summary>
    Private Sub btnGrabarNivelInfCC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGrabarNivelInfCC.Click
        Beep()
        Respuesta = MessageBox.Show("Desea grabar centro de costos, en todos" + Chr(13) + _
        "los niveles inferiores del catálogo de cuentas ? " + Chr(13) + Chr(13) + _
        "Confirmar....", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Respuesta = vbYes Then
            Leer_CatCtas()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            Try
            For intI = 0 To davCuenta.Count - 1
                Try
                    strCtaContabTemp = davCuenta.Item(intI).Item("aCve").ToString.Trim
                Catch expr As Exception
                    strCtaContab = ""
                End Try
                ' The descendant must be strictly longer than the parent key, so the account
                ' itself is skipped, unlike in the other two buttons. For example, with "1101",
                ' 110101 qualifies and 1101 does not. AndAlso skips the Mid comparison once the
                ' length test fails.
                If Len(strCtaContabTemp) > Len(strCtaContab) AndAlso strCtaContab = Mid(strCtaContabTemp, 1, Len(strCtaContab)) Then
                    Leer_CtaContabCC()
                    Asignar_VecCCTemp()
                    strCuenta = "UPDATE CntCat SET CntCat_Cen = " + PreparaStr(strVecCC) + _
                    " WHERE CntCat_Clave = " + PreparaStr(strCtaContabTemp)
                    dapCuenta.UpdateCommand = New SqlCommand(strCuenta, cnnBDCnt)
                    strDatos = strCuenta
                    Actualiza_datos2()
                End If
            Next intI
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
            Beep()
        End If

    End Sub

    ''' <summary>
    ''' Loads every catalogue account with its type and nature names. LEFT OUTER JOIN keeps accounts
    ''' that have no matching type or nature, with null names. The aliases (aCve, aVec and so on)
    ''' are the column names that callers read from davCuenta, and aRub is the key's first
    ''' character.
    ''' </summary>
    Private Sub Leer_CatCtas()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strCuenta = "SELECT CntCat.CntCat_Clave AS aCve, CntCat.CntCat_Nombre AS aNom, CntTip.CntTip_Nombre AS aTip, CntNat.CntNat_Nombre AS aNat, " + _
            "CntCat.CntCat_Cen AS aVec, LEFT(CntCat.CntCat_Clave, 1) AS aRub, CntCat.CntCat_Contra AS aContra, CntCat.CntCat_CodAgr AS aCodAgr, CntCat.CntCat_Mon AS aMon, " + _
            "CntCat.CntCat_Uuid AS aUuid " + _
            "FROM   CntCat LEFT OUTER JOIN " + _
            "CntTip ON CntCat.CntCat_Tip = CntTip.CntTip_Clave LEFT OUTER JOIN " + _
            "CntNat ON CntCat.CntCat_Nat = CntNat.CntNat_Clave"
            dapCuenta.SelectCommand = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            dasCuenta = New DataSet
            dapCuenta.Fill(dasCuenta, "grdCuenta")
            datCuenta = dasCuenta.Tables("grdCuenta")
            If Not (dasCuenta Is Nothing) Then
                davCuenta = New DataView
                ' davCuenta is the table's default view. If the query fails, davCuenta keeps
                ' whatever view it held before.
                davCuenta = dasCuenta.Tables("grdCuenta").DefaultView
            End If
        Catch expr As Exception
            MessageBox.Show("Error al exhibir grid: " + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCuenta.Dispose()
            dasCuenta.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

End Class
End Namespace
