' Handles the bank and fiscal-folio part of the policy entry form, plus a rotating logo. Filling a
' bank key box to its full length triggers a parameterized SQL Server lookup. Leer_Banco and
' Leer_BancoSat return their results through the shared fields strNomBan, strCtaBan, strBanSat and
' bolExisteBanSat. strBan and strBanSat also hold query text inside these routines, so they are
' only valid right after the call that set them. A complete folio is checked with Leer_Asignacion
' and optionally Validar_InfoUuid before Registrar_Movimiento runs. Timer2 counts ticks and then
' starts Timer1, which turns the logo one degree per tick through a full circle.
Option Explicit On
Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_ManModPol
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the entry fields, labels, error marks and SAT field state to their blank starting
    ''' values, and recomputes the date key and month labels from dtpFecha and modMesOpe.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        ' With strTraSat empty, txtRfcBenef_KeyDown takes its Case Else branch and skips the
        ' reference checks.
        strTraSat = ""
        lblRfcBenef.Text = "Rfc del beneficiario"
        ErrorProv.SetError(txtUuid, "")
        bolFolFis = False
        lblPol.Text = ""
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
        ' Clearing the previous folio means the next complete folio is treated as new.
        strUuidAnt = ""
        fraCamposSat.Enabled = False
        txtTip.Text = ""
        Inicializar_cuenta()
        Inicializa_Movimiento()
        txtConcPol.Text = ""
        txtConc.Text = ""
        lblFolio.Text = ""
        txtConcPol.Text = ""
        chkPoliza.Checked = False
        ' The picker date becomes an eight-digit key, for example the fifth of March gives year
        ' followed by "0305".
        strFechaG = Format(CDate(dtpFecha.Text), "yyyyMMdd")
        ' Pads the month to two characters, so "3" shows as "03"; modMesOpe must have at most two
        ' characters, since StrDup rejects a negative count.
        lblMes.Text = StrDup(2 - Len(modMesOpe), "0") + modMesOpe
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
        'Iniciamos todos los campos del detalle de la cuenta contable
        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""
    End Sub

    ''' <summary>
    ''' Builds a quoted SQL literal: " O'Hara " becomes "'O''Hara'", because quotes are doubled
    ''' before trimming; blank or all-space input becomes the unquoted word NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'Esta función se usa para prepara un valor de cadena antes de actualizarlo a la base de datos
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return ("'" & strValor.Trim & "'")
        End If
    End Function

    ''' <summary>
    ''' Blank input becomes DBNull.Value. In an equality WHERE clause this matches no rows, so an
    ''' empty key reports the record as not found.
    ''' </summary>
    Private Function PreparaParam(ByVal strValor As String) As Object
        'Esta función se usa para preparar un valor de cadena como parámetro de una consulta
        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function

#Region "Validación de información de la póliza"

    ''' <summary>
    ''' Fills the validation messages at indexes 0 through 9, so MsgErr needs at least ten elements.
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

#End Region

    ''' <summary>
    ''' Each logo path is modPathImag joined with a fixed file name by a backslash.
    ''' </summary>
    Private Sub Carga_ParametrosImagenes()
        modLogoChico = modPathImag & "\Sierra1x.png"
        modLogoGrande = modPathImag & "\Sierra1.png"
        modLogoSolo = modPathImag & "\Sierra6.jpg"
        modLogoSierra = modPathImag & "\Sierra4.jpg"
        modSierraNet = modPathImag & "\SierraNet.png"
    End Sub

    ''' <summary>
    ''' Draws the original logo from PicLogoF rotated by the current angle into a new bitmap, sized
    ''' to the rotated bounding box, and shows it in PicLogo.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The angle used on this tick is intIr before the increment, kept as text and parsed back
        ' below.
        strRota = intIr
        intIr = intIr + 1

        Dim bImagenOriginal As New Bitmap(PicLogoF.Image)
        Dim bm As Bitmap
        'es para calcular donde estan las coordenadas donde se colocara la imagen ya rotada
        Dim pnts() As Point
        Dim coseno, pfx, pfy As Single
        Dim g As Graphics
        Dim sngAltoPiclogo As Single
        Dim lonNumPoi As Long
        Dim seno, angulorad As Single
        Dim sngAnchoPiclogo As Single = bImagenOriginal.Width
        sngAltoPiclogo = bImagenOriginal.Height
        Dim xx, minx, yy, miny As Single

        ' The corners are upper-left, upper-right, lower-left and lower-right; the first three are
        ' the order DrawImage expects for a destination parallelogram.
        Dim arrPt(3) As Point
        arrPt(0) = New Point(0, 0)
        arrPt(1) = New Point(CInt(sngAnchoPiclogo), 0)

        arrPt(2) = New Point(0, CInt(sngAltoPiclogo))

        arrPt(3) = New Point(CInt(sngAnchoPiclogo), CInt(sngAltoPiclogo))

        pnts = arrPt
        ' ROTAMOS LAS IMAGENES ESTABLECIDAS CON EL ANGULO DE ROTACION
        pfx = sngAnchoPiclogo / 2
        pfy = sngAltoPiclogo / 2
        ' Moves the corners so the image centre is the origin; rotation then turns the image about
        ' its centre.
        For lonNumPoi = 0 To 3
            pnts(lonNumPoi).X -= pfx
            pnts(lonNumPoi).Y -= pfy
        Next lonNumPoi
        'obtenemos el coseno y seno de los grados, RADIANES
        angulorad = CSng(Single.Parse(strRota) * Math.PI / 180)
        seno = CSng(Math.Sin(angulorad))
        coseno = CSng(Math.Cos(angulorad))
        ' Rotates each corner. For a 100x60 image at 90 degrees, sine is 1 and cosine is 0, so (x,
        ' y) becomes (y, -x): the corner (-50,-30) goes to (-30,50) and (50,-30) goes to
        ' (-30,-50).
        For lonNumPoi = 0 To 3
            xx = pnts(lonNumPoi).X
            yy = pnts(lonNumPoi).Y
            pnts(lonNumPoi).X = CInt(xx * coseno + yy * seno)
            pnts(lonNumPoi).Y = CInt(-xx * seno + yy * coseno)
        Next lonNumPoi
        ' encontramos el minimo x & y
        minx = pnts(0).X
        miny = pnts(0).Y
        ' The smallest X and Y among the rotated corners mark the left and top edges of the
        ' bounding box.
        For lonNumPoi = 1 To 3
            If minx > pnts(lonNumPoi).X Then minx = pnts(lonNumPoi).X
            If miny > pnts(lonNumPoi).Y Then miny = pnts(lonNumPoi).Y
        Next lonNumPoi
        'traemos las puntas de las esquinas
        For lonNumPoi = 0 To 3
            ' Shifts the corners so the box starts at (0,0). The centred corners are symmetric
            ' about the origin, so the box is -2*minx wide and -2*miny high; the 90-degree example
            ' gives minx -30 and miny -50, a 60x100 bitmap.
            pnts(lonNumPoi).X -= minx
            pnts(lonNumPoi).Y -= miny
        Next lonNumPoi

        'creamos un bitmap y graficamos con los puntos espejeados(mirror point)
        bm = New Bitmap(CInt(-2 * minx), CInt(-2 * miny))
        g = Graphics.FromImage(bm)
        ' Keeps only the first three corners, since DrawImage with a point array takes exactly
        ' three, and the fourth follows from them.
        ReDim Preserve pnts(2)
        g.DrawImage(bImagenOriginal, pnts)
        g.Dispose()
        bImagenOriginal.Dispose()

        'dibujamos el bitmap en pantalla
        Dim imgAnt As Image = PicLogo.Image
        PicLogo.Image = bm
        ' PicLogoF keeps the original logo, the source of every turn; it is not disposed.
        If imgAnt IsNot Nothing AndAlso imgAnt IsNot PicLogoF.Image Then imgAnt.Dispose()
        ' After the tick that draws 360 degrees, intIr passes 360, so the rotation stops on an
        ' upright image. Resetting intIr to 1 makes the next turn start at one degree.
        If intIr > 360 Then
            Timer1.Enabled = False
            intIr = 1
        End If
    End Sub

    ''' <summary>
    ''' intJr counts ticks until it equals intSegundos, then starts the rotation and restarts at 1,
    ''' so every later cycle lasts intSegundos minus one ticks.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        intJr = intJr + 1
        If intJr = intSegundos Then
            Timer1.Enabled = True
            intJr = 1
        End If
    End Sub

#Region "Funciones y subrutinas para leer la información específica de la empresa"

    ''' <summary>
    ''' Reads the company parameter row with key "0001" from CntPrm into modMesOpe and modVecAud,
    ''' and reports any error in a message box.
    ''' </summary>
    Private Sub Leer_Parametros()
        'Esta subrutina se utiliza para leer los parámetros de la empresa
        Try
            bolExisteRegistro = False
            ' The shared connection is disposed at the end of every routine, so each routine sets
            ' the connection string again before opening it.
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm " _
                   & "WHERE CntPrm_Cve = " & PreparaStr("0001")
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader
            If darCnt.HasRows Then
                If darCnt.Read Then
                    'Leemos el identificador de registros de auditoria
                    Try
                        modMesOpe = darCnt.GetString(1).Trim
                        ' Column 1 is the operating month, padded to two characters as in the
                        ' month label.
                        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim
                    Catch ex As Exception
                        ' If column 1 can't be read as a string, for example when it is NULL, the
                        ' current month is used instead, padded the same way.
                        modMesOpe = StrDup(2 - Len(Today.Month.ToString.Trim), "0") + Today.Month.ToString.Trim
                    End Try
                    Try
                        modVecAud = darCnt.GetString(2)
                        ' bolExisteRegistro turns true only after column 2 has been read, so a row
                        ' with an unreadable column 2 counts as missing.
                        bolExisteRegistro = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cmdCnt IsNot Nothing Then cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub


#End Region

    ''' <summary>
    ''' Limits dtpFecha to the operating month of year modAno and picks a default date.
    ''' </summary>
    Private Sub Inicializar_Fechas()
        intMes = Val(modMesOpe)
        Calcular_UltDia()
        ' Widening to the whole year first lets the narrower month bounds below be set within it,
        ' since a DateTimePicker rejects a MinDate above its MaxDate.
        dtpFecha.MinDate = New Date(modAno, 1, 1)
        dtpFecha.MaxDate = New Date(modAno, 12, 31)
        ' Only the month is compared. When it matches today's month, dates run from the first of
        ' the month to today. Otherwise the whole month is allowed, and the last day becomes the
        ' default.
        If Val(Today.Month.ToString) = Val(modMesOpe) Then
            dtpFecha.MinDate = New Date(modAno, Val(modMesOpe), 1)
            dtpFecha.MaxDate = Today.Date
            dtpFecha.Text = Today.ToShortDateString
        Else
            dtpFecha.MinDate = New Date(modAno, Val(modMesOpe), 1)
            dtpFecha.MaxDate = New Date(modAno, Val(modMesOpe), modDia)
            dtpFecha.Text = New Date(modAno, Val(modMesOpe), modDia).ToShortDateString
        End If
    End Sub
    ''' <summary>
    ''' Stores the number of days in month intMes in modDia as text; a month outside 1 to 12 leaves
    ''' modDia unchanged.
    ''' </summary>
    Private Sub Calcular_UltDia()
        'Esta subrutina calcula el último día del mes
        Select Case intMes
            Case 1, 3, 5, 7, 8, 10, 12
                modDia = CStr(31)
            Case 4, 6, 9, 11
                modDia = CStr(30)
            Case 2
                'Verificamos si el año es bisiesto
                If (Val(modAno) - 1900) Mod 4 = 0 Then
                    modDia = CStr(29)
                Else
                    modDia = CStr(28)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' The SAT lookup runs only when the key reaches the control's MaxLength, whether it was typed
    ''' or set from code. A found bank shows its name and moves on to the beneficiary RFC; an
    ''' unknown key is marked and keeps the focus.
    ''' </summary>
    Private Sub txtBanOriSat_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBanOriSat.TextChanged
        If Len(txtBanOriSat.Text) = txtBanOriSat.MaxLength Then
            strBan = txtBanOriSat.Text
            Leer_BancoSat()
            If bolExisteBanSat Then
                lblNomBanOri.Text = strNomBan
                ErrorProv.SetError(txtBanOriSat, "")
                txtRfcBenef.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtBanOriSat, "No existe la clave del banco origen, en catálogo del SAT")
                txtBanOriSat.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter or Down only flags or clears a length error; focus does not move from here.
    ''' </summary>
    Private Sub txtBanOriSat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBanOriSat.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtBanOriSat.Text) <> txtBanOriSat.MaxLength Then
                Beep()
                ErrorProv.SetError(txtBanOriSat, "La longitud de la clave debe ser de 3 dígitos")
            Else
                ErrorProv.SetError(txtBanOriSat, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Swallows Enter, Tab and Escape, and lets digits and other control characters such as
    ''' Backspace through. Char.IsNumber also accepts Unicode numeric characters beyond 0 to 9.
    ''' </summary>
    Private Sub txtBanOriSat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBanOriSat.KeyPress
        If (e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27)) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks up the key in strBan in the SAT bank table ChpSatBan. bolExisteBanSat turns true only
    ''' when a row is read, and strNomBan then holds its name or "".
    ''' </summary>
    Private Sub Leer_BancoSat()
        'Esta subrutina se utiliza para leer la tabla de bancos del SAT
        Try
            strNomBan = ""
            bolExisteBanSat = False
            cnnBDCntSat.ConnectionString = modstrcnnBDCnt
            cnnBDCntSat.Open()
            ' strBanSat is overwritten with the query text here, so a SAT key that Leer_Banco left
            ' in it is lost after this call.
            strBanSat = "SELECT * FROM ChpSatBan " _
                   & "WHERE ChpSatBan_Cve = @ChpSatBan_Cve"
            cmdBanSat = New SqlClient.SqlCommand(strBanSat, cnnBDCntSat)
            cmdBanSat.Parameters.AddWithValue("@ChpSatBan_Cve", PreparaParam(strBan))
            dapBanSat.SelectCommand = New SqlClient.SqlCommand(strBanSat, cnnBDCntSat)
            dapBanSat.SelectCommand.Parameters.AddWithValue("@ChpSatBan_Cve", PreparaParam(strBan))
            darBanSat = cmdBanSat.ExecuteReader
            If darBanSat.HasRows Then
                If darBanSat.Read Then
                    Try
                        ' Only the first 17 characters of the name are kept; a NULL name still
                        ' counts as an existing bank.
                        strNomBan = Mid(darBanSat.GetString(1).Trim, 1, 17)
                    Catch ex As Exception
                        strNomBan = ""
                    End Try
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

    ''' <summary>
    ''' Opens the SAT bank search and copies the chosen key, returned in mCveSat, into the origin
    ''' SAT box.
    ''' </summary>
    Private Sub cmsBancosSat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsBancosSat.Click
        ' Any exception is reported, and the steps after it are skipped.
        Dim frmBus As frmCnt_ConsultarBcoSat = Nothing
        Try
            frmBus = New frmCnt_ConsultarBcoSat
            mTipRep = 1
            frmBus.ShowDialog()
            frmBus.Dispose()
            If mCveSat = "" Then
                txtBanOriSat.Focus()
                Exit Sub
            End If
            ' Setting the text fires txtBanOriSat_TextChanged, which may move focus to the RFC
            ' box; the Focus call that follows runs last and puts the cursor in txtCtaOri.
            txtBanOriSat.Text = mCveSat
            txtCtaOri.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If frmBus IsNot Nothing Then frmBus.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same as the origin search, but fills the destination SAT box and then focuses txtCtaDes.
    ''' </summary>
    Private Sub cmsBancosSatDes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsBancosSatDes.Click
        Try
            Dim frmBus As New frmCnt_ConsultarBcoSat
            mTipRep = 1
            frmBus.ShowDialog()
            frmBus.Dispose()
            If mCveSat = "" Then
                txtBanDesSat.Focus()
                Exit Sub
            End If
            txtBanDesSat.Text = mCveSat
            txtCtaDes.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter or Down on the origin account goes to the origin SAT bank key.
    ''' </summary>
    Private Sub txtCtaOri_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCtaOri.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtBanOriSat.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down on the destination account goes straight to the beneficiary RFC.
    ''' </summary>
    Private Sub txtCtaDes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCtaDes.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtRfcBenef.Focus()
        End If
    End Sub

    ''' <summary>
    ''' What follows the RFC depends on strTraSat. Code "0" requires a cheque number in txtRef, and
    ''' code "4" requires a foreign document number; any other code goes straight to the concept.
    ''' </summary>
    Private Sub txtRfcBenef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRfcBenef.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case strTraSat
                Case "0" 'Cheques 
                    If Len(txtRef.Text) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtRef, "Debe indicar el número de cheque")
                        txtRef.Focus()
                    Else
                        ErrorProv.SetError(txtRef, "")
                        txtConc.Focus()
                    End If
                Case "4" 'Cheques a cuentas de otro país
                    If Len(txtRef.Text) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtRef, "Debe indicar el número de documento extranjero")
                        txtRef.Focus()
                    Else
                        ErrorProv.SetError(txtRef, "")
                        ' For code "4", the exchange-rate box is next instead of the concept.
                        txtRfcBenef.Enabled = True
                        txtTc.Focus()
                    End If
                Case Else
                    txtConc.Focus()
            End Select

        End If
    End Sub
    ''' <summary>
    ''' Requires a 36-character folio before registering the movement. A folio already tied to
    ''' another policy, according to bolAsig and strCvePol as Leer_Asignacion leaves them, is
    ''' cleared and rejected.
    ''' </summary>
    Private Sub txtNomBenef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNomBenef.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtUuid.Text) <> 36 Then
                Beep()
                ErrorProv.SetError(txtUuid, "El folio fiscal debe ser de 36 caracteres")
                txtUuid.Focus()
            Else
                ErrorProv.SetError(txtUuid, "")
                strUuid = txtUuid.Text
                ' A folio made of 36 zeros skips the assignment check and the validation, and is
                ' registered directly.
                If strUuid <> StrDup(36, "0") Then
                    'Debemos validar que el uuid no esté ya asignado
                    Leer_Asignacion()
                    If bolAsig Then
                        Beep()
                        MessageBox.Show("El folio fiscal " & strUuid & ", " & Chr(13) &
                                                "ya está asignado a la póliza " & strCvePol, "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        txtUuid.Text = ""
                        txtUuid.Focus()
                        Exit Sub
                    End If

                    ' When the 15th character of modVecCnt is "1", the validation is skipped and the
                    ' movement is registered directly.
                    If Mid(modVecCnt, 15, 1) <> "1" Then
                        If Not Validar_InfoUuid() Then
                            Exit Sub
                        End If
                        Registrar_Movimiento()
                    Else
                        Registrar_Movimiento()
                    End If


                Else
                    Registrar_Movimiento()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs only while bolUuid is set and the folio reaches MaxLength, and stops if Validar_Rfc
    ''' fails. This is the second path into Registrar_Movimiento, besides txtNomBenef_KeyDown.
    ''' </summary>
    Private Sub txtUuid_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUuid.TextChanged
        If bolUuid AndAlso Len(txtUuid.Text) = txtUuid.MaxLength Then
            If Not Validar_Rfc() Then
                Exit Sub
            End If
            strUuid = txtUuid.Text
            ' mUuid holds the last complete folio. When the new one equals it, the assignment
            ' check is skipped and the movement is registered directly.
            strUuidAnt = mUuid
            mUuid = strUuid
            If strUuid <> StrDup(36, "0") Then
                If strUuidAnt <> strUuid Then
                    'Debemos validar que el uuid no esté ya asignado
                    Leer_Asignacion()
                    If bolAsig Then
                        Beep()
                        MessageBox.Show("El folio fiscal " & strUuid & "," & Chr(13) &
                                        "ya está asignado a la póliza " & strCvePol & ".", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' Puts the previous folio back so the rejected one isn't taken as already
                        ' entered.
                        mUuid = strUuidAnt
                        ' Clearing the text fires this handler again, but an empty folio is
                        ' shorter than MaxLength, so nothing else runs.
                        txtUuid.Text = ""
                        txtUuid.Focus()
                    ElseIf Mid(modVecCnt, 15, 1) <> "1" Then
                        If Not Validar_InfoUuid() Then
                            Exit Sub
                        End If
                        Registrar_Movimiento()
                    Else
                        Registrar_Movimiento()
                    End If
                Else
                    Registrar_Movimiento()
                End If
            Else
                Registrar_Movimiento()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only flags a short folio; a correct length doesn't clear the mark here.
    ''' </summary>
    Private Sub txtUuid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUuid.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtUuid.Text) <> 36 Then
                Beep()
                ErrorProv.SetError(txtUuid, "El folio fiscal debe ser de 36 caracteres")
                txtUuid.Focus()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Mirrors the origin lookup for the destination key; on success it also moves on to the
    ''' beneficiary RFC.
    ''' </summary>
    Private Sub txtBanDesSat_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBanDesSat.TextChanged
        If Len(txtBanDesSat.Text) = txtBanDesSat.MaxLength Then
            strBan = txtBanDesSat.Text
            Leer_BancoSat()
            If bolExisteBanSat Then
                lblNomBanDes.Text = strNomBan
                ErrorProv.SetError(txtBanDesSat, "")
                txtRfcBenef.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtBanDesSat, "No existe la clave del banco destino, en catálogo del SAT")
                txtBanDesSat.Focus()
            End If
        End If
    End Sub
    Private Sub txtBanDesSat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBanDesSat.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtBanDesSat.Text) <> txtBanDesSat.MaxLength Then
                Beep()
                ErrorProv.SetError(txtBanDesSat, "La longitud de la clave debe ser de 3 dígitos")
            Else
                ErrorProv.SetError(txtBanDesSat, "")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same key filter as the origin SAT key box.
    ''' </summary>
    Private Sub txtBanDesSat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBanDesSat.KeyPress
        If (e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27)) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picks an internal bank, with the result in modClaveBan, and fills the origin name, account
    ''' and SAT key from its ChpBan row.
    ''' </summary>
    Private Sub cmsBancosOrigen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsBancosOrigen.Click
        'Consultamos los bancos existentes para ver si elegimos alguno
        Dim frmBus As New frmCnt_ConsultarBancos
        frmBus.ShowDialog()
        frmBus.Dispose()
        If modClaveBan = "" Then
            txtOri.Focus()
            Exit Sub
        End If
        txtOri.Text = modClaveBan
        strCveBan = txtOri.Text
        Leer_Banco()
        lblNomBanOri.Text = strNomBan
        txtCtaOri.Text = strCtaBan
        ' If this changes the text and reaches MaxLength, the SAT lookup runs and replaces
        ' lblNomBanOri with the SAT name, cut to 17 characters. An empty SAT key leaves the name
        ' from ChpBan.
        txtBanOriSat.Text = strBanSat
        txtRfcBenef.Focus()
    End Sub

    ''' <summary>
    ''' Shows the wait cursor while the bank creation form is built, and returns focus to the origin
    ''' bank box afterwards.
    ''' </summary>
    Private Sub mnuAltaBancos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltaBancos.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmBus As New frmCnt_AltaBancos
        frmBus.ShowDialog()
        frmBus.Dispose()
        txtOri.Focus()
        Cursor.Current = Cursors.Default
    End Sub


#Region "Funciones y subrutinas para leer la información específica de la empresa"

    ''' <summary>
    ''' Reads the bank numbered strCveBan from ChpBan into strNomBan, strCtaBan and strBanSat, each
    ''' starting as "" so a missing row leaves all three empty.
    ''' </summary>
    Private Sub Leer_Banco()
        'Esta subrutina se utiliza para saber si ya existe el banco 
        Try
            strNomBan = ""
            strCtaBan = ""
            strBanSat = ""
            bolExisteBan = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strBan = "SELECT * FROM ChpBan " _
                   & "WHERE ChpBan_Num = @ChpBan_Num"
            cmdBan = New SqlClient.SqlCommand(strBan, cnnBDCnt)
            cmdBan.Parameters.AddWithValue("@ChpBan_Num", PreparaParam(strCveBan))
            dapBan.SelectCommand = New SqlClient.SqlCommand(strBan, cnnBDCnt)
            dapBan.SelectCommand.Parameters.AddWithValue("@ChpBan_Num", PreparaParam(strCveBan))
            darBan = cmdBan.ExecuteReader
            If darBan.HasRows Then
                If darBan.Read Then
                    ' Each column is read in its own Try, so a NULL in one of columns 1, 3 or 12
                    ' gives "" for that field without losing the others.
                    Try
                        strNomBan = darBan.GetString(1).Trim
                    Catch ex As Exception
                        strNomBan = ""
                    End Try
                    Try
                        strCtaBan = darBan.GetString(3).Trim
                    Catch ex As Exception
                        strCtaBan = ""
                    End Try
                    Try
                        strBanSat = darBan.GetString(12).Trim
                    Catch ex As Exception
                        strBanSat = ""
                    End Try

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdBan IsNot Nothing Then cmdBan.Dispose()
            dapBan.Dispose()
            If darBan IsNot Nothing Then darBan.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

#End Region

End Class
End Namespace
