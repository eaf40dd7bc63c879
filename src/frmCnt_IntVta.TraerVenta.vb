' Fetches one day's sales backup for the chosen date, unpacks it and totals it into the form's
' labels. The query button builds a BK zip name from the picked date. Borrar_archivos keeps
' "VA"-prefixed copies of the current working files and then deletes them. The zip is downloaded
' over HTTP when it is not already in modPathVenta, and four files are extracted and checked. When
' all four exist, Calcular_venta totals the order file and the VA copies are deleted; otherwise
' the VA copies are copied back. The steps share state through module fields such as bolErrTransf
' and strBKmmddaaaa, and through the current directory, which most steps set with ChDir before
' using relative file names.
Imports System.Math
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.ServiceModel
Namespace TeldeLio
Partial Public Class frmCnt_IntVta
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The VAT rate is stored as a fraction: with modIva "1" and modDecIva 16, decIvaPor is 0.16.
    ''' Any other modIva gives 0, so the net and VAT split in Traer_venta2 leaves amounts unchanged.
    ''' </summary>
    Private Sub frmCnt_IntVta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-- Exhibe logo
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Call Msg_Error()

        '--> Iva
        If modIva = "1" Then
            decIvaPor = modDecIva / 100
        Else
            decIvaPor = 0
        End If
        If modStaCnx = "1" Then Call Grabar_ClasificacionContab()
        Call Carga_lblTit()
        Call Carga_lblImp()
        Call Carga_lblPlu()
        Call Carga_Titulos()
        Call Rango_Fecha()
        ' On an AMD64 process the 32-bit Program Files folder is used. strPF is reused later to
        ' locate TrfHtp.exe.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        strPathWget = strPF & "\Utilerias Sierra\Utilerias de Base de Datos SQL\wget.exe"
    End Sub
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, _
                ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Dim intIdx As Integer
        ' Buttons are chosen by their position in the toolbar, so reordering the buttons changes
        ' which case runs.
        intIdx = tbaPrincipal.Buttons.IndexOf(e.Button)
        Select Case intIdx
            Case 2  '-- Consulta venta diaria
                Inicializar_variables()

                '*** Uso de terminales
                If Mid(modVecCnt, 26, 1) = "1" Then
                    ' The 26th character of modVecCnt selects the terminal path; any other value
                    ' uses the HTTP download path in Traer_venta2.
                    Call Traer_ventaPdv()
                Else
                    '*** Modificado el 15032018 para Navegador
                    Call Traer_venta2()
                End If

                '*** Agregado el 10072011. Bitácora/historia de facturas
                If bolErrTransf = False Then
                    ' Registra_seguridad reads strTipo and strActividad, so both must be set
                    ' first. The entry is written only when the transfer flag reports no error.
                    strTipo = "A"
                    strActividad = "Proceso automático: Interfase ventas. Consulta venta diaria del " & dtpFecha.Value.ToShortDateString
                    Call Registra_seguridad()
                End If

            Case 4  '-- Limpiar
                ' Only labels 1 to intMaxCon are blanked; totals held in fields stay until the
                ' next query resets them.
                For intI = 1 To intMaxCon
                    lblImp(intI).Text = ""
                Next
        End Select
    End Sub
    Private Sub Traer_venta2()
        ' The month and day are padded to two digits and followed by the four-digit year, so the
        ' backup is "BK" plus MMDDYYYY plus ".zip". strFechag uses year-month-day order instead.
        strFechaBk = Format(dtpFecha.Value.Month, "00") & Format(dtpFecha.Value.Day, "00") & dtpFecha.Value.Year
        strBKmmddaaaa = "BK" & strFechaBk & ".zip"
        strFechag = Format(dtpFecha.Value.Date, "yyyyMMdd")   '--> para el reporte
        '*** Trae, descompacta y transfiere los archivos al POS de facturación
        Call ProcesoTraer_archivos()
        ' The same check runs again here because ProcesoTraer_archivos may have restored posb,
        ' which can change the outcome.
        If Valida_archivosTransf() Then
            '*** Cálcula la venta
            Call Calcular_venta()

            '-- Acumula importe de gran venta
            For intI = 36 To 55
                ' Slots 36 to 55 hold the category totals filled by Calcular_venta. Slot 54 is
                ' treated as VAT-inclusive: with PluI(54)=116 and decIvaPor 0.16, label 54 shows
                ' 100.00 and label 55 shows 16.00. A zero PluI(55) leaves label 55 as written; a
                ' nonzero one overwrites it.
                If Not PluI(intI) = 0 Then
                    lblImp(intI).Text = Format(PluI(intI), "#,##0.00")
                    If intI = 54 Then
                        lblImp(intI).Text = Format(PluI(intI) / (1 + decIvaPor), "#,##0.00")
                        decIvaAnt = PluI(intI) - (PluI(intI) / (1 + decIvaPor))
                        lblImp(intI + 1).Text = Format(decIvaAnt, "#,##0.00")
                    Else
                        decIvaAnt = 0
                    End If
                Else
                    If Not intI = 55 Then
                        lblImp(intI).Text = ""
                    End If
                End If
            Next
            ' This call leaves the current directory at mstrPathCnt, so the relative Kill that
            ' follows removes the zip from that folder.
            Call Borra_archivosVentaAnterior()
            Try
                Kill(strBKmmddaaaa)
            Catch ex As Exception
            End Try
        Else
            ' bolErrTransf separates a failed download from a download whose extracted files are
            ' incomplete.
            If bolErrTransf Then
                strMensaje = "Error al consultar venta..."
                MessageBox.Show("El servidor no está disponible, o" & _
                    vbCr & "no hay conexión por internet, o" & vbCr & _
                    "la venta no existe.", _
                    "Error al consultar venta...", MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
            Else
                strMensaje = "La información solicitada, no existe..."
                MessageBox.Show(strMensaje, "Contabilidad", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ' The VA copies are put back so the previous day's working files remain in place after
            ' a failed query.
            Call Restaura_ventaAnterior()
        End If
    End Sub
    Private Sub ProcesoTraer_archivos()
        Call Borrar_archivos()

        ' When the 6th character of modVecCnt is "1", the cached zip is deleted so that the day is
        ' always downloaded again.
        If Mid(modVecCnt, 6, 1) = "1" Then '--- Transfiere bk de *\TpvSvr al PC conectado por HTTP
            Try
                Kill(modPathVenta & "\" & strBKmmddaaaa)
            Catch ex As Exception

            End Try
        End If

        ' Dir returns an empty string for a missing file. A zip already present in modPathVenta
        ' counts as a successful transfer without downloading.
        If Dir(modPathVenta & "\" & strBKmmddaaaa, vbNormal) = "" Then
            Call Traer_archivos()
        Else
            bolErrTransf = False
        End If
        If Not bolErrTransf Then
            Call Descompacta_Bk()
            ChDir(mstrPathCnt)
            Try
                strFue = mstrPathCnt & "\POS-B"
                ' Mid(CurDir, 1, 2) takes the drive and colon of mstrPathCnt, so POS-B files go to
                ' \Pos on that drive. Copy failures are ignored.
                strDes = Mid(CurDir, 1, 2) & "\Pos\POS-B"
                FileCopy(strFue, strDes)
            Catch ex As Exception
            End Try
            Try
                strFue = mstrPathCnt & "\POS-B.XXX"
                strDes = Mid(CurDir, 1, 2) & "\Pos\POS-B.XXX"
                FileCopy(strFue, strDes)
            Catch ex As Exception
            End Try

            ' When the zip held no posb, the extracted pposb is used in its place.
            If Dir(strPosb, vbNormal) = "" Then
                Call Copiar_pposb()
            End If

            Call Crear_AscB()

            ' Restaura_PosB runs when any of the four required files is still missing after
            ' extraction.
            If Not Valida_archivosTransf() Then
                Call Restaura_PosB()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns False at the first missing file, checked in this order: order, posb, posb.xxx, Pluto
    ''' CSV. It leaves a message in strMensaje. The ChDir is needed because all four names are
    ''' relative.
    ''' </summary>
    Private Function Valida_archivosTransf() As Boolean
        strMensaje = "Archivos transferidos correctamente..."
        ChDir(mstrPathCnt)
        If Dir(strOrder1, vbNormal) = "" Then
            strMensaje = "Error al transferir archivos..."
            Return False
        End If

        If Dir(strPosb, vbNormal) = "" Then
            strMensaje = "Error al transferir archivos..."
            Return False
        End If

        If Dir(strPosbxxx, vbNormal) = "" Then
            strMensaje = "Error al transferir archivos..."
            Return False
        End If

        If Dir(strPluToCsv, vbNormal) = "" Then
            strMensaje = "Error al transferir archivo..."
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' strOrder1 is read as fixed-column text and its first line is skipped. Column 9 "0" lines
    ''' feed the customer, VAT, change, subtotal and folio totals. Column 9 "1" lines feed the
    ''' amount totals when column 30 is not "V". Other lines whose column 31 is not "9" add to
    ''' decCancela when columns 91-94 and 123-126 differ. Errors inside a line are swallowed and
    ''' reading continues with the next line.
    ''' </summary>
    Private Sub Calcular_venta()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Call Inicia_camposCalcular()

        Call Calcula_registros()
        Call Obtener_nombres_supercategorias()

        Call Parametros_ProgressBar()
        intLinea = 0

        Try
            FileOpen(1, mstrPathCnt & "\" & strOrder1, OpenMode.Input)
            Do While Not EOF(1)
                strLinea = LineInput(1)
                PBar1.PerformStep()

                intLinea += 1
                If intLinea > 1 Then
                    If Mid(strLinea, 9, 1) = "0" Then
                        Try
                            intClientes = Val(Mid(strLinea, 28, 2))
                            ' A blank or zero customer count is counted as one customer.
                            If intClientes = 0 Then intClientes = 1
                            decIva += CDec(Val(Mid(strLinea, 54, 8)))
                            decCambio += CDec(Val(Mid(strLinea, 70, 8)))
                            decSubtotalx = Mid(strLinea, 46, 8)
                            intTotClientes += intClientes
                            intTotCuentas += 1
                            decTotalx += decSubtotalx
                            strB40 = Mid(strLinea, 95, 4)

                            '*** Modificado el 13082021
                            Call Convertir_Base40_a_Base10()
                            ' Convertir_Base40_a_Base10 reads strB40 and writes strB10. strFolioSt
                            ' "1" marks that no folio has been seen yet, so the first one seeds
                            ' strFolioDe. The lowest and highest folios are then kept as strings,
                            ' so they follow text order.
                            strFolio = strB10
                            If strFolioSt = "1" Then
                                strFolioDe = strFolio
                                strFolioSt = "2"
                            End If
                            If strFolio < strFolioDe Then
                                strFolioDe = strFolio
                            End If
                            If strFolio > strFolioA Then
                                strFolioA = strFolio
                            End If
                        Catch ex As Exception
                        End Try
                    ElseIf Mid(strLinea, 9, 1) = "1" Then
                        '--- No incluir registros que se hayan ingresado con P.V. igual a "V" el 15072020
                        If Mid(strLinea, 30, 1) <> "V" Then

                            '--- Incluye registros con sistema de punto de venta " " o "P" o "9" el 15072020
                            If Mid(strLinea, 31, 1) <> "9" Then
                                Try
                                    decSubtotal = Val(Mid(strLinea, 70, 8))
                                    decTotal += decSubtotal
                                    ' The digit in column 31 picks a character of modVecSup, and
                                    ' that character plus one is the decTip slot. For example, a
                                    ' "3" in column 31 and a "2" as the third character of
                                    ' modVecSup adds to decTip(3). A blank, letter or "0" in
                                    ' column 31 adds to decTip(1).
                                    intSup = Val(Mid(" " & modVecSup, Val(Mid(strLinea, 31, 1)) + 1, 1)) + 1
                                    decTip(intSup) += decSubtotal
                                    ' Column 111 picks a location slot, and anything outside 1 to
                                    ' 9 goes to slot 1. Columns 5-6 pick an hour slot, and
                                    ' anything outside 1 to 23, including 0, goes to slot 24. A
                                    ' non-numeric value throws and drops the rest of that line.
                                    intLoc = Mid(strLinea, 111, 1)
                                    intHor = Mid(strLinea, 5, 2)
                                    If intLoc < 1 Or intLoc > 9 Then intLoc = 1
                                    If intHor < 1 Or intHor > 23 Then intHor = 24
                                    decTotalLoc(intLoc) += decSubtotal
                                    decTotalHor(intHor) += decSubtotal
                                    ' Unlike decTip, decTotalSup is indexed directly by the column
                                    ' 31 digit, without going through modVecSup.
                                    intK = Val(Mid(strLinea, 31, 1))
                                    decTotalSup(intK) += decSubtotal
                                    ' A decimal point in column 66 means the quantity is taken
                                    ' from columns 61-68; otherwise it is the single digit in
                                    ' column 29. CInt rounds the fractional quantities.
                                    If Mid(strLinea, 66, 1) = "." Then
                                        intTotPlus += CInt(Val(Mid(strLinea, 61, 8)))
                                    Else
                                        intTotPlus += CInt(Val(Mid(strLinea, 29, 1)))
                                    End If

                                Catch ex As Exception
                                End Try
                            Else
                                ' For lines whose column 31 is "9", column 32 selects the
                                ' decTotalPago slot and columns 62-69 add to decPropina.
                                Try
                                    decSubtotal = Val(Mid(strLinea, 70, 8))
                                    intK = Val(Mid(strLinea, 32, 1))
                                    decTotalPago(intK) += decSubtotal
                                    decPropina += CDec(Val(Mid(strLinea, 62, 8)))
                                Catch ex As Exception

                                End Try
                                '-- Acumula Plus categoria
                                For intPR = 36 To 55
                                    ' The five characters from column 31 are matched against
                                    ' PluC(36) to PluC(55), and only the first match is added.
                                    If PluC(intPR) = Mid(strLinea, 31, 5) Then
                                        If Mid(strLinea, 31, 5) = "92101" Then
                                            strTem = ""
                                        End If
                                        PluI(intPR) += decSubtotal
                                        Exit For
                                    End If
                                Next
                            End If
                        Else
                            ' Column 30 "V" lines are counted as cancellations only when column 31
                            ' is not "9" and the two four-character fields differ.
                            If Mid(strLinea, 31, 1) <> "9" Then
                                strIni = Mid(strLinea, 91, 4)
                                strFin = Mid(strLinea, 123, 4)
                                If strIni <> strFin Then
                                    decCancela += CDec(Val(Mid(strLinea, 70, 8)))
                                End If
                            End If
                        End If
                    End If
                End If
            Loop
        Catch ex As Exception
            ' After a read error, the Finally block still shows whatever has been summed so far
            ' and closes file number 1.
            MessageBox.Show(ex.Message)
        Finally
            PBar1.Visible = False
            Call Exhibe_venta()
            FileClose(1)
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Each VA copy is copied back over its working name and the copies are then deleted. A missing
    ''' copy is skipped silently.
    ''' </summary>
    Private Sub Restaura_ventaAnterior()
        ChDir(mstrPathCnt)

        '-- posb
        Try
            FileCopy("VA" & strPosb, strPosb)
        Catch ex As Exception

        End Try

        '-- Posb.xxx
        Try
            FileCopy("VA" & strPosbxxx, strPosbxxx)
        Catch ex As Exception

        End Try

        '-- Order1.d
        Try
            FileCopy("VA" & strOrder1, strOrder1)
        Catch ex As Exception

        End Try
        '-- Pluto.csv
        Try
            FileCopy("VA" & strPluToCsv, strPluToCsv)

        Catch ex As Exception
        End Try

        Call Borra_archivosVentaAnterior()
    End Sub
    Private Sub Borra_archivosVentaAnterior()
        ChDir(mstrPathCnt)

        '-- posb
        Try
            Kill("VA" & strPosb)
        Catch ex As Exception
        End Try
        '-- Posb.xxx
        Try
            Kill("VA" & strPosbxxx)
        Catch ex As Exception
        End Try

        '-- Order1.d
        Try
            Kill("VA" & strOrder1)
        Catch ex As Exception
        End Try
        '-- Pluto.csv
        Try
            Kill("VA" & strPluToCsv)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Respalda_ventaAnterior must run before the deletions so that Restaura_ventaAnterior has
    ''' something to bring back. Every Kill ignores missing files.
    ''' </summary>
    Private Sub Borrar_archivos()

        Call Respalda_ventaAnterior()

        ChDir(mstrPathCnt)

        '-- Order.d
        Try
            Kill(strOrder)
        Catch ex As Exception
        End Try
        '-- posb
        Try
            Kill(strPosb)
        Catch ex As Exception
        End Try
        '-- Posb.xxx
        Try
            Kill(strPosbxxx)
        Catch ex As Exception
        End Try
        '-- PPos.B
        Try
            Kill(strPposb)
        Catch ex As Exception
        End Try
        '-- Order1.d
        Try
            Kill(strOrder1)
        Catch ex As Exception
        End Try
        '-- Pluto.csv
        Try
            Kill(strPluToCsv)
        Catch ex As Exception
        End Try
        '-- BK******.zip
        Try
            Kill(strBKmmddaaaa)
        Catch ex As Exception
        End Try
        '-- BK****
        Try
            Kill(strBKmmddaa)
        Catch ex As Exception
        End Try
        '-- PlutoMxM.RPT
        Try
            Kill(strRpt)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Traer_archivos()
        ' These mod*Htp fields are the shared inputs of the HTTP transfer helpers. The final ChDir
        ' leaves the current directory at mstrPathCnt.
        modPathCarpPcHtp = mstrPathCnt
        modArchHtp = strBKmmddaaaa
        modPathSvrZalvirioSqlHtp = modPathUrl.Trim
        modPathCarpSvrZalvirioHtp = modPathVenta2
        modTitHtp = "Administrador Sierra  -  Transferir archivos  -  HTTP"
        Call Traer_BK()
        strArchivo = modArchHtp

        ChDir(modPathCarpPcHtp)
    End Sub
    Private Sub Traer_BK()
        ' The URL is plain concatenation, so modPathVenta2 must carry its own slashes.
        ' DownloadFile is called with empty credentials, a progress dialog, a 500 ms timeout and
        ' overwrite enabled. A cancel in the dialog throws.
        strFue = modPathUrl.Trim & modPathVenta2 & strBKmmddaaaa
        strDes = modPathVenta & "\" & strBKmmddaaaa
        Try
            My.Computer.Network.DownloadFile(strFue, strDes, "", "", True, 500, True, FileIO.UICancelOption.ThrowException)
            bolError = False
            ' A download that raises no exception but leaves no file is still marked as a failed
            ' transfer.
            If Dir(strDes, vbNormal) = "" Then
                bolErrTransf = True
            End If
        Catch ex As Exception
            If TypeOf ex Is OperationCanceledException Then
                MessageBox.Show("Operación cancelada...", "Status...")
            End If
            ' On an exception bolError and bolErrTransf are set, and any partial file is deleted below.
            bolError = True
            bolErrTransf = True
        End Try
        If bolError Then
            Try
                Kill(strDes)
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub Traer_Archivo_Http()
        ' This path runs the external TrfHtp.exe and waits for it to exit. Success is judged only
        ' by the zip appearing in modPathCarpPcHtp, after which the zip is copied into
        ' modPathVenta.
        Call Crear_Temps()
        ChDir(modPathCarpPcHtp)

        strSistema = strPF & "\Utilerias SIERRA\Utilerias de Base de Datos SQL\TrfHtp.exe"
        Try
            proLoc = New System.Diagnostics.Process
            proLoc.StartInfo.FileName = strSistema
            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proLoc.Start()
            proLoc.WaitForExit()
            proLoc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString & vbCr & strMensaje, "Status", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        ChDir(modPathCarpPcHtp)
        If Dir(strBKmmddaaaa, vbNormal) = "" Then
            bolErrTransf = True
        Else
            bolErrTransf = False
            Try
                FileCopy(strBKmmddaaaa, modPathVenta & "\" & strBKmmddaaaa)
            Catch ex As Exception
            End Try
        End If
        Call Borrar_Temp()
    End Sub
    ''' <summary>
    ''' Extraction stops at the first error, for example a missing entry, and later extracts are
    ''' skipped. The Finally block closes the archive, and Valida_archivosTransf later reports any
    ''' file that was not extracted.
    ''' </summary>
    Private Sub Descompacta_Bk()
        ChDir(mstrPathCnt)
        Try
            strZip = modPathVenta & "\" & strBKmmddaaaa
            ZipForge1.FileName = strZip
            ZipForge1.OpenArchive(System.IO.FileMode.Open)
            ZipForge1.BaseDir = mstrPathCnt
            ZipForge1.ExtractFiles(strOrder1)
            ZipForge1.ExtractFiles(strPosb)
            ZipForge1.ExtractFiles(strPosbxxx)
            ZipForge1.ExtractFiles(strPposb)

        Catch ex As Exception
        Finally
            ZipForge1.CloseArchive()
        End Try


    End Sub
    ''' <summary>
    ''' The posb copy fails when pposb is absent. Deleting pposb afterwards leaves only posb in
    ''' mstrPathCnt.
    ''' </summary>
    Private Sub Copiar_pposb()
        ChDir(mstrPathCnt)
        Try
            FileCopy(strPposb, strPosb)
        Catch ex As Exception

        End Try
        Try
            Kill(strPposb)
        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
