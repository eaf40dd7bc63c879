' Supports the accounting voucher form: it reads account data from the accounting database,
' formats and parses account keys, resets the entry fields, enables menu items and toolbar buttons
' from a permission string, and tests the other database connections. Setup methods fill shared
' fields that later steps read. Carga_controles fills ctrlMenu before Autoriza_Opciones indexes
' it. Loop counters such as intJ, intAut and intI are form-level fields passed between methods
' instead of parameters. Two timers animate a logo: Timer2 counts ticks and starts Timer1, which
' draws one rotated frame per tick until a full turn is done.
Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_Poliza
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the query held in strNatCta as a scalar and keeps the result in strNat; any error is
    ''' only shown in a message box, so strNat keeps its previous value.
    ''' </summary>
    Private Sub Leer_NatCta()
        Try
            cnnBDCntNatCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNatCta.Open()

            cmdNatCta = New SqlCommand(strNatCta, cnnBDCntNatCta)
            strNat = cmdNatCta.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            ' The connection is closed and disposed on every path, so each call opens it again
            ' from modstrcnnBDCnt.
            If cmdNatCta IsNot Nothing Then cmdNatCta.Dispose()
            cnnBDCntNatCta.Close()
            cnnBDCntNatCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds strCtaContab from the four key boxes, split into groups of four separated by spaces;
    ''' for example "1100" &amp; "0001" &amp; "" &amp; "" gives "11000001", length 8, which becomes
    ''' "1100 0001".
    ''' </summary>
    Private Sub Agregar_espacios()

        strClave = (txtCc1.Text.Trim() & txtCc2.Text.Trim() & txtCc3.Text.Trim() & txtCc4.Text.Trim()).Trim()
        strCtaContab = ""
        ' Only lengths 1, 2, 4, 8, 12 and 16 are handled; any other length, including an empty
        ' key, leaves strCtaContab empty.
        Select Case Len(strClave)
            ' For a length of 1 or 2, Mid(…, 1, 4) returns the whole key unchanged.
            Case 4, 2, 1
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
    ''' Returns the form to a blank entry state with type "PD": SAT-related fields are cleared and
    ''' their frame is disabled, the account and movement are reset, and every field's error mark is
    ''' removed.
    ''' </summary>
    Private Sub Inicializar_camposTxt()

        mTip = "PD"
        mStaUuid = 0
        bolModUuid = False

        strTraSat = ""
        lblRfcBenef.Text = "Rfc del beneficiario"
        bolFolFis = False

        txtOri.Text = ""
        txtDes.Text = ""
        txtBanOriSat.Text = ""
        txtBanDesSat.Text = ""
        lblNomBanOri.Text = ""
        lblNomBanDes.Text = ""
        txtCtaOri.Text = ""
        txtCtaDes.Text = ""
        txtRfcBenef.Text = ""
        txtNomBenef.Text = ""
        txtMon.Text = ""
        txtTc.Text = ""
        txtMetPag.Text = ""
        txtUuid.Text = ""
        fraCamposSat.Enabled = False
        fraPeriodo.Enabled = True
        txtTip.Text = ""

        ' The combo selection is cleared only when the tenth character of modVecCnt is "1".
        If Mid(modVecCnt, 10, 1) = "1" Then
            cmbCta.SelectedItem = Nothing
        End If

        Inicializar_cuenta()
        Inicializa_Movimiento()
        txtConcPol.Text = ""
        txtConc.Text = ""
        lblFolio.Text = ""
        txtConcPol.Text = ""
        ' CDate throws if the picker text is not a valid date; the result is an eight-digit year,
        ' month, day string.
        strFechaG = Format(CDate(dtpFecha.Text), "yyyyMMdd")
        ' Left-pads the month to two characters, so "3" becomes "03" while "11" stays as it is.
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
        lblMes.Text = modMesOpe
        lblNomMes.Text = modNomMes

        ErrorProv.SetError(txtOri, "")
        ErrorProv.SetError(txtDes, "")
        ErrorProv.SetError(txtBanOriSat, "")
        ErrorProv.SetError(txtBanDesSat, "")
        ErrorProv.SetError(lblNomBanOri, "")
        ErrorProv.SetError(lblNomBanDes, "")
        ErrorProv.SetError(txtCtaOri, "")
        ErrorProv.SetError(txtCtaDes, "")
        ErrorProv.SetError(txtRef, "")
        ErrorProv.SetError(txtRfcBenef, "")
        ErrorProv.SetError(txtNomBenef, "")
        ErrorProv.SetError(txtMon, "")
        ErrorProv.SetError(txtTc, "")
        ErrorProv.SetError(txtMetPag, "")
        ErrorProv.SetError(txtUuid, "")

    End Sub

    Private Sub Inicializar_cuenta()

        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""

    End Sub

    ''' <summary>
    ''' Only message 1 is defined; the user's Yes/No answer is left in Respuesta for the caller to
    ''' read, and any other intMensaje value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()

        Select Case intMensaje
            Case 1
                'id = 1 de Existe este codigo
                Respuesta = MessageBox.Show("Esta fecha de venta ya fu" & Chr(233) & " registrada." & Chr(13) & "Desea crear otra p" & Chr(243) & "liza de venta?.", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

        End Select

    End Sub

    ''' <summary>
    ''' Turns a value into an SQL literal: blank input gives the unquoted word NULL, and otherwise
    ''' single quotes are doubled and the trimmed text is wrapped in quotes, so "O'Neil" becomes
    ''' 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If

        strValor = Replace(strValor, Chr(39), Chr(39) & Chr(39))
        PreparaStr = Chr(39) & strValor.Trim & Chr(39)
    End Function

    ''' <summary>
    ''' Fills the MsgErr slots 0 to 9 with validation texts that callers pick by index.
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
        MsgErr(8) = "No existe la clave de concepto"
        MsgErr(9) = "Está al máximo de registros"

    End Sub

    ''' <summary>
    ''' Places menu items in ctrlMenu slots 1 to 15, leaving slot 0 unused, so Autoriza_Opciones can
    ''' address each item by its loop index; it must run first.
    ''' </summary>
    Private Sub Carga_controles()

        ctrlMenu(1) = mncModPol
        ctrlMenu(2) = mncBorPol
        ctrlMenu(3) = mncModMes
        ctrlMenu(4) = mncDupPol
        ctrlMenu(5) = mnuGenPolVtaDia
        ctrlMenu(6) = mnuGenPolCtoVta
        ctrlMenu(7) = mnuGenPolCom
        ctrlMenu(8) = mnuGenPolFac
        ctrlMenu(9) = cmnuBalComp
        ctrlMenu(10) = cmnuUnaPol
        ctrlMenu(11) = cmnuRelAux
        ctrlMenu(12) = cmnuMovCta
        ctrlMenu(13) = mnuAuxTodCat
        ctrlMenu(14) = mnuGenPolDep
        ctrlMenu(15) = mnImpTxt

    End Sub

    ''' <summary>
    ''' For each menu index, sets intAut to a position in modOpciones and then calls a helper, which
    ''' reads both intAut and intJ from fields. The assignment must come before the call, and
    ''' indices above 16 do nothing.
    ''' </summary>
    Private Sub Autoriza_Opciones()

        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1 : intAut = 44 : Autoriza_opcion()
                Case 2 : intAut = 46 : Autoriza_opcion()
                Case 3 : intAut = 35 : Autoriza_opcion()
                Case 4 : intAut = 66 : Autoriza_opcion()
                Case 5 : intAut = 67 : Autoriza_opcion()
                Case 6 : intAut = 68 : Autoriza_opcion()
                Case 7 : intAut = 69 : Autoriza_opcion()
                Case 8 : intAut = 70 : Autoriza_opcion()
                Case 9 : intAut = 16 : Autoriza_opcion()
                Case 10 : intAut = 21 : Autoriza_opcion()
                Case 11 : intAut = 25 : Autoriza_opcion()
                Case 12 : intAut = 28 : Autoriza_opcion()
                Case 13 : intAut = 26 : Autoriza_opcion()
                Case 14 : intAut = 71 : Autoriza_opcion()
                Case 15 : intAut = 77 : Autoriza_opcion()
                ' Index 16 goes to ctrlMenuTs rather than ctrlMenu, through the separate helper.
                Case 16 : intAut = 78 : Autoriza_opcionTs()

            End Select
        Next

    End Sub


    ''' <summary>
    ''' Enables the item only when the character at position intAut is "1"; if modOpciones is
    ''' shorter than intAut, Mid returns "" and the item is disabled.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    Private Sub Autoriza_opcionTs()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenuTs(intJ).Enabled = True
        Else
            ctrlMenuTs(intJ).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Applies the same rule to toolbar buttons, each tied to one fixed position in modOpciones.
    ''' </summary>
    Private Sub Autoriza_botones()

        If Mid(modOpciones, 2, 1) = "1" Then
            tbaPrincipal.Buttons(10).Enabled = True
        Else
            tbaPrincipal.Buttons(10).Enabled = False
        End If

        If Mid(modOpciones, 3, 1) = "1" Then
            tbaPrincipal.Buttons(6).Enabled = True
        Else
            tbaPrincipal.Buttons(6).Enabled = False
        End If

        If Mid(modOpciones, 4, 1) = "1" Then
            tbaPrincipal.Buttons(14).Enabled = True
        Else
            tbaPrincipal.Buttons(14).Enabled = False
        End If

        If Mid(modOpciones, 16, 1) = "1" Then
            tbaPrincipal.Buttons(42).Enabled = True
        Else
            tbaPrincipal.Buttons(42).Enabled = False
        End If
        If Mid(modOpciones, 21, 1) = "1" Then
            tbaPrincipal.Buttons(44).Enabled = True
        Else
            tbaPrincipal.Buttons(44).Enabled = False
        End If
        If Mid(modOpciones, 25, 1) = "1" Then
            tbaPrincipal.Buttons(46).Enabled = True
        Else
            tbaPrincipal.Buttons(46).Enabled = False
        End If
        If Mid(modOpciones, 28, 1) = "1" Then
            tbaPrincipal.Buttons(48).Enabled = True
        Else
            tbaPrincipal.Buttons(48).Enabled = False
        End If
        If Mid(modOpciones, 26, 1) = "1" Then
            tbaPrincipal.Buttons(50).Enabled = True
        Else
            tbaPrincipal.Buttons(50).Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Builds the full paths of the logo images by adding file names to modPathImag.
    ''' </summary>
    Private Sub Carga_ParametrosImagenes()
        '*********** Modificaciones para la version grafica  24 de marzo de 2014
        modLogoChico = modPathImag & "\Sierra1x.png"
        modLogoGrande = modPathImag & "\Sierra1.png"
        modLogoSolo = modPathImag & "\Sierra6.jpg"
        modLogoSierra = modPathImag & "\Sierra4.jpg"
        modSierraNet = modPathImag & "\SierraNet.png"
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        '*********** Modificaciones para la version grafica  10 de abril de 2014
        strRota = intIr : intIr += 1
        ' Make a bitmap, and make a Graphics object for it.
        Dim bm_mask As New Bitmap(PicLogoF.Image)

        '************* La imagen se contruye con la imagen chica en otro picture *************
        Dim bm As Bitmap
        ' The angle in degrees is the value intIr had before this tick's increment, so each tick
        ' turns the logo one degree further.
        Dim src_points() As Point
        Dim position_x As Single
        Dim position_y As Single
        Dim logo_largo As Single = bm_mask.Width
        Dim logo_alto As Single = bm_mask.Height

        ' The corners of the rectangle in the image.
        src_points = New Point() {
                    New Point(logo_largo * 0, 0),
                    New Point(logo_largo, 0),
                    New Point(0, logo_alto),
                    New Point(logo_largo, logo_alto)}

        '****** Centrar la imagen 
        position_x = logo_largo / 2
        ' Subtracting half the width and height moves the logo's centre to the origin, so the
        ' rotation turns it about its middle.
        position_y = logo_alto / 2

        ' Perform the translation by hand.
        For i As Long = 0 To 3
            src_points(i).X -= position_x
            src_points(i).Y -= position_y
        Next i

        '***** Rotacioón
        Dim theta As Single
        Dim sinTheta As Single
        Dim cosTheta As Single
        Dim new_x, new_y As Single
        theta = CSng(strRota) * Math.PI / 180.0
        sinTheta = Math.Sin(theta)
        cosTheta = Math.Cos(theta)
        For j As Long = 0 To 3
            new_x = src_points(j).X
            new_y = src_points(j).Y
            ' Rotates each corner by theta: for a 100×60 logo at 90°, sin is 1 and cos is 0, so
            ' (-50,-30) becomes (-30,50) and the four corners span 60×100.
            src_points(j).X = CInt(new_x * cosTheta + new_y * sinTheta)
            src_points(j).Y = CInt(-new_x * sinTheta + new_y * cosTheta)
        Next j

        '******** Rotar
        Dim xmin As Single = src_points(0).X
        ' Finds the smallest X and Y of the rotated corners; because the corners are centred on
        ' the origin these are negative, and their doubled magnitude sizes the new bitmap: xmin
        ' -30 and ymin -50 give a 60×100 bitmap.
        Dim ymin As Single = src_points(0).Y
        For p As Long = 1 To 3
            If xmin > src_points(p).X Then xmin = src_points(p).X
            If ymin > src_points(p).Y Then ymin = src_points(p).Y
        Next p

        ' Shifts the corners so the smallest X and Y become 0, placing the rotated image inside
        ' the bitmap.
        For p As Long = 0 To 3
            src_points(p).X -= xmin
            src_points(p).Y -= ymin
        Next p
        'Create the new Bitmap.
        bm = New Bitmap(CInt(-2 * xmin), CInt(-2 * ymin))

        'Draw the result onto the output Bitmap.
        Dim gr_dest As Graphics = Graphics.FromImage(bm)
        ' DrawImage with a point array takes exactly three points (upper-left, upper-right,
        ' lower-left) and infers the fourth, so the array is cut to three.
        ReDim Preserve src_points(2)
        gr_dest.DrawImage(bm_mask, src_points)
        gr_dest.Dispose()
        bm_mask.Dispose()
        ' PicLogoF keeps the original logo, the source of every turn; it is not disposed.
        Dim imgAnt As Image = PicLogo.Image
        ' Each tick creates a new bitmap, so the previous frame is disposed once it is replaced.
        PicLogo.Image = bm
        If imgAnt IsNot Nothing AndAlso imgAnt IsNot PicLogoF.Image Then imgAnt.Dispose()


        ' After the 360-degree frame, rotation stops and intIr returns to 1 until Timer2 enables
        ' Timer1 again.
        If intIr > 360 Then
            '*** Reiniciar la variable tiempo en Via global
            Timer1.Enabled = False
            intIr = 1
        End If
    End Sub

    ''' <summary>
    ''' Counts ticks; when intJr reaches intSegundos it starts a new rotation. Because it resets to
    ''' 1 and not 0, later waits take one tick fewer than intSegundos. The test is equality only, so
    ''' a counter already past intSegundos never triggers.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        '**** Modificaciones para las imagenes rotatorias 15 de abril de 2014
        intJr += 1
        If intJr = intSegundos Then
            Timer1.Enabled = True
            intJr = 1
        End If
    End Sub

    ''' <summary>
    ''' Val("03") gives 3, so the padded month is accepted; a value outside 1 to 12 leaves strNomMes
    ''' unchanged.
    ''' </summary>
    Private Sub Nombre_Mes()

        Select Case Val(modMesOpe)
            Case 1 : strNomMes = "Enero"
            Case 2 : strNomMes = "Febrero"
            Case 3 : strNomMes = "Marzo"
            Case 4 : strNomMes = "Abril"
            Case 5 : strNomMes = "Mayo"
            Case 6 : strNomMes = "Junio"
            Case 7 : strNomMes = "Julio"
            Case 8 : strNomMes = "Agosto"
            Case 9 : strNomMes = "Septiembre"
            Case 10 : strNomMes = "Octubre"
            Case 11 : strNomMes = "Noviembre"
            Case 12 : strNomMes = "Diciembre"
        End Select
        lblMes.Text = modMesOpe
    End Sub

    ''' <summary>
    ''' This only disables items and never re-enables them, so it must run after Autoriza_Opciones,
    ''' which would otherwise turn these same menu slots back on.
    ''' </summary>
    Private Sub Habilita_Polizas_Operacion()
        ' Generacion de polizas - Verifica si existe conexion con la BD operativa
        If modStaCnx = "0" Then
            mnuGenPolCtoVta.Enabled = False
            mnuGenPolCom.Enabled = False
            mnuGenPolFac.Enabled = False
        End If
        If modStaCnxAct = "0" Then
            mnuGenPolDep.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fills cmbCta with one item per account row from Carga_Ctas; a row that raises an error is
    ''' skipped silently.
    ''' </summary>
    Private Sub Carga_ComboCnt()

        Carga_Ctas()
        For intI = 0 To davCuenta.Count - 1
            Try
                dr1 = dasCuenta.Tables("tabCuenta").Rows(intI)
                strCta = dr1("aCta").trim
                ' Pads each key before adding the name. A 4-character key gets 27 spaces plus one,
                ' so its name starts at column 33. A 19-character key gets none, so its name
                ' starts at column 21. Keys of other lengths are added without a name.
                Select Case Len(strCta)
                    Case 4
                        strCta = strCta + Space(31 - Len(strCta)) + " " & dr1("aNom").trim

                    Case 9
                        strCta = strCta + Space(27 - Len(strCta)) + " " & dr1("aNom").trim

                    Case 14
                        strCta = strCta + Space(23 - Len(strCta)) + " " & dr1("aNom").trim

                    Case 19
                        strCta = strCta + Space(19 - Len(strCta)) + " " & dr1("aNom").trim

                    Case Else

                End Select

                ' Because no key is longer than 19 characters and every name starts after column
                ' 19, the selection handlers can recover the key from the first 19 characters.
                cmbCta.Items.Add(strCta)

            Catch e As Exception
            End Try
        Next intI
    End Sub

    ''' <summary>
    ''' Loads the whole vwCatCtaM123 view into dasCuenta table "tabCuenta" and exposes its default
    ''' view as davCuenta, which Carga_ComboCnt counts and walks.
    ''' </summary>
    Private Sub Carga_Ctas()

        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCuenta = "SELECT * FROM vwCatCtaM123 "

            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)

            dasCuenta = New DataSet
            dapCuenta.Fill(dasCuenta, "tabCuenta")

            datCuenta = dasCuenta.Tables("tabCuenta")

            ' davCuenta is replaced only when the dataset exists; after a failure it keeps its
            ' previous value.
            If Not dasCuenta Is Nothing Then
                davCuenta = New DataView
                davCuenta = dasCuenta.Tables("tabCuenta").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCuenta.Dispose()
            dasCuenta.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Takes the key from the selected item and checks it with Verifica_Cc. When bolExisteNivInf
    ''' stays False, entry continues, with focus going to txtRef when strTraSat is "0" and to
    ''' txtConc otherwise. When it is True, the account and movement are reset and focus returns to
    ''' the first key box.
    ''' </summary>
    Private Sub cmbCta_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCta.SelectedIndexChanged

        modClaveCnt = Mid(cmbCta.SelectedItem, 1, 19).Trim
        Asigna_txtCC()
        Verifica_Cc()
        '*********************
        If bolExisteNivInf = False Then
            Activar_cancelar(False)
            If strTraSat = "0" Then
                txtRef.Focus()
            Else
                txtConc.Focus()
            End If
        Else
            Mensaje_ErrorCuenta()
            Activar_cuenta(True)
            Inicializar_cuenta()
            Inicializa_Movimiento()
            Activar_concepto(False)
            Activar_cancelar(True)
            txtCc1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Repeats the selection handling when Enter or Down is pressed, so a keyboard choice gives the
    ''' same result as a mouse selection.
    ''' </summary>
    Private Sub cmbCta_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbCta.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            modClaveCnt = Mid(cmbCta.SelectedItem, 1, 19).Trim
            Asigna_txtCC()
            Verifica_Cc()
            '********************
            If bolExisteNivInf = False Then
                Activar_cancelar(False)

                If strTraSat = "0" Then
                    txtRef.Focus()
                Else
                    txtConc.Focus()
                End If
            Else
                Mensaje_ErrorCuenta()
                Activar_cuenta(True)
                Inicializar_cuenta()
                Inicializa_Movimiento()
                Activar_concepto(False)
                Activar_cancelar(True)
                txtCc1.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Goes through the rows of davCdx, moving the grid cursor to each one, and looks up each row's
    ''' account in CntDot; the first match sets bolExisteCta and keeps its second column in strTip.
    ''' </summary>
    Private Sub Leer_CtaDiot()

        bolExisteCta = False

        strTip = ""

        cnnBDCntDot.ConnectionString = modstrcnnBDCnt
        cnnBDCntDot.Open()

        If davCdx.Count > 0 Then
            grdCdx.CurrentRowIndex = 0
            For intI = 0 To davCdx.Count - 1

                grdCdx.CurrentRowIndex = intI

                modCtaDot = davCdx(grdCdx.CurrentRowIndex)("aCta")

                Try
                    strCntDot = "SELECT * FROM CntDot WHERE CntDot_Cta = @Cta"

                    cmdCntDot = New SqlCommand(strCntDot, cnnBDCntDot)
                    ' A blank account is sent as DBNull, not as an empty string.
                    If modCtaDot.Trim = "" Then
                        cmdCntDot.Parameters.AddWithValue("@Cta", DBNull.Value)
                    Else
                        cmdCntDot.Parameters.AddWithValue("@Cta", modCtaDot.Trim)
                    End If
                    dapCntDot.SelectCommand = New SqlClient.SqlCommand(strCntDot, cnnBDCntDot)
                    darCntDot = cmdCntDot.ExecuteReader()

                    If darCntDot.HasRows Then
                        If darCntDot.Read() = True Then
                            Try
                                ' Column 1 is the second column; if it cannot be read as a string,
                                ' strTip becomes empty but the account still counts as found.
                                strTip = darCntDot.GetString(1)
                            Catch eg As Exception
                                strTip = ""
                            End Try

                            bolExisteCta = True
                            ' Leaving the loop inside the Try still runs the Finally block, so the
                            ' command is disposed and the reader is closed before the connection
                            ' is closed below.
                            Exit For
                        End If
                    End If

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    If cmdCntDot IsNot Nothing Then cmdCntDot.Dispose()
                    dapCntDot.Dispose()
                    If darCntDot IsNot Nothing Then darCntDot.Close()
                End Try

            Next intI
        End If

        cnnBDCntDot.Close()
        cnnBDCntDot.Dispose()

    End Sub

    ''' <summary>
    ''' Sets modStaCnx to "1" only when the operations database opens and the second character of
    ''' modVecCnt is not "0"; otherwise it is "0".
    ''' </summary>
    Private Sub Conexion_a_Ope()

        '***** Conexión con la BD de Comercial operaciones

        '*** Para la conexón tradicional vb.net
        If PruebaConexion_BDOpe() <> "" Then
            modStaCnx = "0"
        Else
            modStaCnx = "1"
        End If
        If Mid(modVecCnt, 2, 1) = "0" Then
            modStaCnx = "0"
        End If
    End Sub

    ''' <summary>
    ''' Returns "" on success or when cnnBDOpe is already open, since the test is then skipped; on
    ''' failure it returns the error text.
    ''' </summary>
    Function PruebaConexion_BDOpe(Optional UserName As String = "", Optional Password As String = "", Optional DataSource As String = "") As String
        If cnnBDOpe.State <> ConnectionState.Open Then
            Try
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()

                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                ' The connection is closed and disposed even after a successful open, because it
                ' only tests that the database is reachable.
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Same test for the cnnBDAct database, setting modStaCnxAct, which Habilita_Polizas_Operacion
    ''' reads; unlike Conexion_a_Ope, no modVecCnt flag overrides it.
    ''' </summary>
    Private Sub Conexion_a_Act()
        '******** Conexión tradicional vb.net
        If PruebaConexion_BDAct() <> "" Then
            modStaCnxAct = "0"
        Else
            modStaCnxAct = "1"
        End If
    End Sub

    ''' <summary>
    ''' Works like PruebaConexion_BDOpe but uses cnnBDAct and modstrcnnBDAct.
    ''' </summary>
    Function PruebaConexion_BDAct(Optional UserName As String = "", Optional Password As String = "", Optional DataSource As String = "") As String
        If cnnBDAct.State <> ConnectionState.Open Then
            Try
                cnnBDAct.ConnectionString = modstrcnnBDAct
                cnnBDAct.Open()

                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDAct.Close()
                cnnBDAct.Dispose()
            End Try
        End If
        Return ""
    End Function

End Class
End Namespace
