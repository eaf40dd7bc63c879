' Rebuilds one day's sales summary for the accounting entry from POS export files and leaves the
' figures in the shared modImpIntVta array. Pressing toolbar button 2 zeroes the accumulators and
' backs up the current working files under a "VA" prefix. It then takes the dated backup zip from
' the local sales folder, or downloads it through an external transfer program, extracts it and
' checks that the four required files exist. Calcular_venta reads order1.que into totals, and
' Exhibe_venta turns those totals into net and tax amounts. On failure the "VA" copies are put
' back. Most file names are relative, so each step first changes to the folder it needs.
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports ComponentAce.Compression.Archiver
Imports ComponentAce.Compression.Libs.zlib
Imports ComponentAce.Compression.ZipForge

Namespace TeldeLio
Public Class frmCnt_IntVtaPolPro

    'Declara variables.
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Leer_Registro and Actualiza_datos each set this connection's string from modstrcnnBDCnt and
    ''' open it. Their Finally blocks close and dispose it.
    ''' </summary>
    Dim cnnBDCnt As New SqlConnection
    Dim dapCnt As New SqlDataAdapter
    Dim darCnt As SqlDataReader
    Dim cmdCnt As New SqlCommand
    Dim strPrm As String
    Dim cmdDatos As New SqlCommand
    Dim strDatos As String
    ''' <summary>
    ''' Msg_Error fills only slots 0 to 7, at load.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim bolError As Boolean
    Dim strTemporal As String
    Dim strI, strTit As String
    ''' <summary>
    ''' Starts at 55, so Carga_Titulos reads CntVta entries 01 to 55 at load. Calcula_registros
    ''' later overwrites it with the line count of order1.que, which becomes the progress bar
    ''' maximum.
    ''' </summary>
    Dim intMax As Integer = 55
    ''' <summary>
    ''' For slots 36 to 55, PluC holds the code read from the third column of CntVta. A tip line
    ''' whose five characters at column 31 equal one of these codes adds its amount to the same slot
    ''' of PluI.
    ''' </summary>
    Dim PluC(55) As String
    Dim PluI(55) As Decimal
    Dim intP, intPR, intPM As Integer
    Dim strRegTem As New RegistroTem
    Dim strMensaje As String
    ''' <summary>
    ''' These names are used relative to mstrPathCnt. Each method using them calls ChDir first,
    ''' because Dir, Kill and FileCopy resolve against the current directory.
    ''' </summary>
    Dim strOrder As String = "order.que"
    Dim strPosb As String = "pos-b"
    Dim strPosbxxx As String = "pos-b.xxx"
    Dim strPluToCsv As String = "PLUtoCSV.csv"
    Dim strOrder1 As String = "order1.que"
    ''' <summary>
    ''' Traer_venta2 replaces this with the name built from the selected date. strBKmmddaa keeps its
    ''' initial value and is only deleted.
    ''' </summary>
    Dim strBKmmddaaaa As String = "BKddmmaaaa.zip"
    Dim strBKmmddaa As String = "BKddmmaa.zip"
    ''' <summary>
    ''' Drive letter and colon of the current directory when the form is created, plus a fixed
    ''' folder name. Crear_Temps writes its temp files here.
    ''' </summary>
    Dim strPathDocs As String = Mid(CurDir(), 1, 2) & "\SierraDocs"
    Dim strPposb As String = "ppos-b"
    Dim strRpt As String = "Rpt.txt"
    Dim strPathPos As String = "\Pos"
    Dim strFue, strDes As String
    Dim strLinea, strClientes As String
    Dim strManual, strCuenta, strFolio, strFolioDe, strFolioA, strFolioSt As String
    Dim strIni, strFin As String
    Dim intLinea, intReg As Integer
    Dim decSubtotal, decTotal, decIva, decTotalIva, decPagos, decAbierto, decSubtotalx, decTotalx As Decimal
    Dim decCambio, decPropina, decCancela As Decimal
    ''' <summary>
    ''' Index ranges the code uses: decTip 1 to 5, decTotalLoc 1 to 9, decTotalHor 1 to 24,
    ''' decTotalPago 0 to 9, decTotalSup 0 to 8.
    ''' </summary>
    Dim decTip(5), decTotalLoc(9), decTotalHor(24), decTotalPago(9), decTotalSup(8), decSupP(8) As Decimal
    Dim decTem, decTem2, decTem3 As Decimal
    Dim strSupT(8) As String
    Dim intLoc, intHor, intTotClientes, intClientes, intTotCuentas, intTotPlus As Integer
    ''' <summary>
    ''' Traer_Archivo_Http sets this when no zip arrives. ProcesoTraer_archivos clears it when a
    ''' cached zip exists. Traer_venta2 reads it to pick its error text.
    ''' </summary>
    Dim bolErrTransf As Boolean = False
    Dim strFechag, strFechaBk As String
    Dim strB10, strB40 As String
    Dim decB10, decP1, decP2, decP3, decP4 As Decimal
    Dim intI, intK, intJ, intR As Integer
    ''' <summary>
    ''' Descompacta_Bk reuses this one archiver instance. It sets FileName each time and closes the
    ''' archive in a Finally block.
    ''' </summary>
    Dim ZipForge1 As New ZipForge
    Dim strZip As String
    Dim proLoc As New Process
    Dim strClaveFecha, strNombre, strUrl, strUrlVideo, strLoc, strTem, strCdx, strPlu, strCat, _
        strSistema As String
    Dim decIvaPor, decIva97, decIvaAnt As Decimal
    Dim intSup As Integer
    Dim strPF, strPathWget, strArchivo, strArch As String
    Dim intVec As Integer
    Dim intMensaje As Integer
    Dim Respuesta As Object


    'Al cargar la forma.
    Private Sub frmCnt_IntVtaPolPro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Load runs the steps in this order: logo, messages, tax rate, CntVta codes, date range,
        ' Program Files path. With modDecIva 16, decIvaPor is 0.16. When modIva isn't "1" the rate
        ' is 0, so the later divisions by (1 + decIvaPor) leave amounts unchanged.
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Msg_Error()
        If modIva = "1" Then
            decIvaPor = modDecIva / 100
        Else
            decIvaPor = 0
        End If
        Carga_Titulos()
        Rango_Fecha()
        ' On AMD64 the x86 Program Files folder is chosen, so both utility paths built from strPF
        ' point there.
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If
        strPathWget = strPF & "\Utilerias Sierra\Utilerias de Base de Datos SQL\wget.exe"

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        Dim btnboton As System.Windows.Forms.ToolBarButton = e.Button
        Dim intIndice As Integer

        ' Mostrar el índice del botón en el control ToolBar.
        intIndice = Me.tbaPrincipal.Buttons.IndexOf(btnboton)

        'Grabar.
        Select Case intIndice

            Case 2
                modFecha = dtpFecha
                ' modVecDia gives every month 31 slots, whatever the month's real length. Month 3,
                ' day 5 gives 31*2+5 = 67, so character 67 being "1" means that date was already
                ' recorded, and the user must confirm before it is recalculated.
                intVec = 31 * (dtpFecha.Value.Month - 1) + dtpFecha.Value.Day
                If Mid(modVecDia, intVec, 1) = "1" Then
                    intMensaje = 1
                    Exhibe_mensaje()
                    If Respuesta = MsgBoxResult.Yes Then
                        ' This must run before Traer_venta2. Inicia_camposCalcular does not clear
                        ' decTotalPago, decTotalLoc or PluI, and Calcular_venta adds into them.
                        Inicializar_variables()
                        Traer_venta2()
                        ' The form closes whether or not the calculation succeeded. Its results
                        ' stay in modImpIntVta.
                        Me.Close()
                    Else
                        dtpFecha.Focus()
                    End If
                Else
                    Inicializar_variables()
                    Traer_venta2()
                    Me.Close()

                End If

        End Select

    End Sub

    Private Sub Traer_venta2()

        ' Month and day are zero-padded and followed by the four-digit year. Month 3, day 5 gives
        ' "0305" plus the year, and that string goes into the zip name "BK…zip".
        Me.strFechaBk = Format(Me.dtpFecha.Value.Month, "00") & Format(Me.dtpFecha.Value.Day, "00") & Me.dtpFecha.Value.Year
        Me.strBKmmddaaaa = "BK" & Me.strFechaBk & ".zip"
        Me.strFechag = Format(Me.dtpFecha.Value.Date, "yyyyMMdd")
        ProcesoTraer_archivos()
        ' The files are validated again here because ProcesoTraer_archivos restores only POS-B,
        ' POS-B.XXX and the CSV on failure. A missing order1.que still fails. A restored file can
        ' let this check pass, so the calculation then uses those restored files.
        If Me.Valida_archivosTransf() Then

            'Procesos para llegar al formato de nipos importados de cju y alta de la venta
            Calcular_venta()
            ' Slot 54 is split at the tax rate. With 0.16, a value of 116 leaves net 100 in slot
            ' 54 and tax 16 in slot 55.
            For intI = 36 To 55
                If PluI(intI) <> 0 Then
                    modImpIntVta(intI) = PluI(intI)
                    If intI = 54 Then
                        modImpIntVta(intI) = PluI(intI) / (1 + decIvaPor)
                        decIvaAnt = PluI(intI) - (PluI(intI) / (1 + decIvaPor))
                        modImpIntVta(intI + 1) = decIvaAnt
                    Else
                        decIvaAnt = 0
                    End If

                Else
                    ' Slot 55 is not zeroed when its PluI is empty, so the tax written while
                    ' handling slot 54 survives. A nonzero PluI(55) replaces it, since slot 55 is
                    ' processed after 54.
                    If intI <> 55 Then

                        modImpIntVta(intI) = 0
                    End If

                End If
            Next
            ' On success the VA backups are no longer needed. The zip in mstrPathCnt is deleted,
            ' but the copy in modPathVenta stays for later runs on the same date.
            Me.Borra_archivosVentaAnterior()
            Try
                Kill(Me.strBKmmddaaaa)
            Catch ex As Exception
            End Try

        Else
            If bolErrTransf Then
                Me.strMensaje = "Error al consultar venta..."
                MessageBox.Show("El servidor no está disponible, o" & Chr(13) & _
                                "no hay conexión por internet, o" & Chr(13) & _
                                "la venta no existe.", "Error al consultar venta...", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)

            Else
                Me.strMensaje = "La información solicitada, no existe..."
                MessageBox.Show(strMensaje, "Contabilidad", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
            End If

            ' Copies the VA files back over whatever partial files were left, then deletes the
            ' backups.
            Me.Restaura_ventaAnterior()

        End If

    End Sub

    Private Sub ProcesoTraer_archivos()

        ' Borrar_archivos copies the working files to VA names before deleting them. Leftover
        ' files from an earlier date therefore can't pass Valida_archivosTransf for this one.
        Borrar_archivos()

        ' When character 6 of modVecCnt is "1", the cached zip is deleted, which forces a download
        ' on every run.
        If Mid(modVecCnt, 6, 1) = "1" Then
            Try
                Kill(modPathVenta & "\" & Me.strBKmmddaaaa)
            Catch ex As Exception
            End Try
        End If

        ' Dir returns "" when the file is not found. A cached zip skips the transfer entirely.
        If Dir(modPathVenta & "\" & Me.strBKmmddaaaa) = "" Then
            Me.Traer_archivos()
        Else
            bolErrTransf = False
        End If
        If Not bolErrTransf Then
            ' Extraction errors are swallowed. Any file that failed to extract is caught by
            ' Valida_archivosTransf below.
            Me.Descompacta_Bk()
            ' Descompacta_Bk already changed here, but the drive of the current directory also
            ' decides the \Pos destination below.
            ChDir(mstrPathCnt)
            Try
                Me.strFue = mstrPathCnt & "\" & "POS-B"
                ' The destination is the \Pos folder at the root of the current drive. Windows
                ' file names ignore case, so "POS-B" is the same file as strPosb.
                Me.strDes = Mid(CurDir(), 1, 2) & "\Pos" & "\" & "POS-B"
                FileCopy(Me.strFue, Me.strDes)
            Catch ex As Exception
            End Try
            Try
                Me.strFue = mstrPathCnt & "\" & "POS-B.XXX"
                Me.strDes = Mid(CurDir(), 1, 2) & "\Pos" & "\" & "POS-B.XXX"
                FileCopy(Me.strFue, Me.strDes)
            Catch ex As Exception
            End Try


            ' When the zip had no pos-b, the extracted ppos-b takes its place.
            If Dir(Me.strPosb) = "" Then
                Me.Copiar_pposb()
            End If

            ' Runs after the POS files are in place, so the exporter's CSV can then be copied back
            ' into mstrPathCnt.
            Me.Crear_AscB()

            ' If any required file is still missing, the previous POS-B, POS-B.XXX and CSV are
            ' restored from their VA copies.
            If Not Me.Valida_archivosTransf() Then
                Me.Restaura_PosB()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Looks in mstrPathCnt and returns False at the first missing file. strMensaje records the
    ''' outcome, but the callers show their own texts.
    ''' </summary>
    Private Function Valida_archivosTransf() As Boolean

        Me.strMensaje = "Archivos transferidos correctamente..."
        ChDir(mstrPathCnt)
        If Dir(Me.strOrder1) = "" Then
            Me.strMensaje = "Error al transferir archivos..."
            Return False
        End If
        If Dir(Me.strPosb) = "" Then
            Me.strMensaje = "Error al transferir archivos..."
            Return False
        End If
        If Dir(Me.strPosbxxx) = "" Then
            Me.strMensaje = "Error al transferir archivos..."
            Return False
        End If
        If Dir(Me.strPluToCsv) = "" Then
            Me.strMensaje = "Error al transferir archivo..."
            Return False
        End If
        Return True

    End Function

    Private Sub Calcular_venta()

        ' Order matters here: reset the totals, count the lines for the progress bar, load the
        ' supercategory names, then read the file. Obtener_nombres_supercategorias also counts the
        ' lines again.
        Cursor.Current = Cursors.WaitCursor

        Me.Inicia_camposCalcular()
        Me.Calcula_registros()
        Me.Obtener_nombres_supercategorias()
        Me.Parametros_ProgressBar()
        Me.intLinea = 0

        Try

            ' File number 1 is also used by Calcula_registros, Obtener_nombres_supercategorias and
            ' Grabar_Temp. Each closes it before the next one opens it.
            FileOpen(1, mstrPathCnt & "\" & Me.strOrder1, OpenMode.Input)

            While Not EOF(1)
                strLinea = LineInput(1)

                If Mid(strLinea, 1, 4) = "0085" Then
                    strTem = ""
                End If

                Me.PBar1.PerformStep()

                intLinea += 1
                ' The first line is skipped. Column 9 splits the rest: "0" lines carry per-account
                ' figures and "1" lines carry item, tip or tax details.
                If intLinea > 1 Then
                    If Mid(Me.strLinea, 9, 1) = "0" Then

                        Try
                            ' Guests are read from columns 28-29, and zero counts as 1. Tax comes
                            ' from columns 54-61 and change from 70-77. The subtotal uses CDec
                            ' without Val, so non-numeric text throws and the Catch skips the rest
                            ' of this line, including the counters.
                            Me.intClientes = CInt(Val(Mid(Me.strLinea, 28, 2)))
                            If Me.intClientes = 0 Then
                                Me.intClientes = 1
                            End If
                            Me.decIva += CDec(Val(Mid(Me.strLinea, 54, 8)))
                            Me.decCambio += CDec(Val(Mid(Me.strLinea, 70, 8)))
                            Me.decSubtotalx = CDec(Mid(Me.strLinea, 46, 8))
                            Me.intTotClientes += Me.intClientes
                            Me.intTotCuentas += 1
                            Me.decTotalx += Me.decSubtotalx
                            ' Columns 95-98 hold the folio in base 40. Convertir_Base40_a_Base10
                            ' returns it as a six-digit string in strB10.
                            Me.strB40 = Mid(Me.strLinea, 95, 4)
                            Me.Convertir_Base40_a_Base10()
                            Me.strFolio = Me.strB10
                            ' strFolioSt stays "1" until the first folio is seen, which then seeds
                            ' the lower bound.
                            If Me.strFolioSt = "1" Then
                                Me.strFolioDe = Me.strFolio
                                Me.strFolioSt = "2"
                            End If
                            ' These are string comparisons. They order folios numerically because
                            ' both sides are six zero-padded digits, so "000040" < "000100".
                            If Me.strFolio < Me.strFolioDe Then
                                Me.strFolioDe = Me.strFolio
                            End If
                            If Me.strFolio > Me.strFolioA Then
                                Me.strFolioA = Me.strFolio
                            End If
                        Catch ex As Exception

                        End Try
                    ElseIf Mid(Me.strLinea, 9, 1) = "1" Then 'Continuación.
                        If Mid(Me.strLinea, 30, 1) <> "V" Then 'Venta sin impuestos.
                            If Mid(Me.strLinea, 31, 1) <> "9" Then 'No es propina.
                                Try
                                    ' Val reads leading digits and returns 0 for blank text, so
                                    ' empty amounts add nothing.
                                    Me.decSubtotal = CDec(Val(Mid(strLinea, 70, 8)))
                                    Me.decTotal += Me.decSubtotal
                                    ' The digit at column 31 picks a character of modVecSup, and
                                    ' that character plus 1 is the decTip index. It must therefore
                                    ' map to 0-4 to stay within decTip. A blank, letter or 0
                                    ' adds to decTip(1).
                                    intSup = CInt(Val(Mid(" " & modVecSup, CInt(Val(Mid(Me.strLinea, 31, 1))) + 1, 1)) + 1)
                                    Me.decTip(intSup) += Me.decSubtotal
                                    intLoc = CInt(Mid(Me.strLinea, 111, 1))
                                    intHor = CInt(Mid(Me.strLinea, 5, 2))
                                    ' A location outside 1 to 9 is counted under 1. An hour
                                    ' outside 1 to 23, including 0, is counted under 24.
                                    If intLoc < 1 Or intLoc > 9 Then
                                        intLoc = 1
                                    End If
                                    If intHor < 1 Or intHor > 23 Then
                                        intHor = 24
                                    End If
                                    Me.decTotalLoc(intLoc) += Me.decSubtotal
                                    Me.decTotalHor(intHor) += Me.decSubtotal
                                    ' This branch excludes "9" at column 31, so intK is 0 to 8 and
                                    ' stays within decTotalSup.
                                    intK = CInt(Val(Mid(strLinea, 31, 1)))
                                    Me.decTotalSup(intK) += Me.decSubtotal

                                    ' A period at column 66 means the quantity is the eight
                                    ' characters from column 61. Otherwise it is the single digit
                                    ' at column 29.
                                    If Mid(strLinea, 66, 1) = "." Then
                                        Me.intTotPlus += CInt(Val(Mid(strLinea, 61, 8)))
                                    Else
                                        Me.intTotPlus += CInt(Val(Mid(strLinea, 29, 1)))
                                    End If
                                Catch ex As Exception
                                End Try
                            Else    'Es propina.
                                Try
                                    decSubtotal = CDec(Val(Mid(strLinea, 70, 8)))
                                    ' The digit at column 32 selects the payment form, 0 to 9. The
                                    ' tip amount at columns 62-69 accumulates separately in
                                    ' decPropina.
                                    intK = CInt(Val(Mid(Me.strLinea, 32, 1)))
                                    Me.decTotalPago(intK) += Me.decSubtotal
                                    Me.decPropina += CDec(Val(Mid(Me.strLinea, 62, 8)))
                                Catch ex As Exception
                                End Try

                                'Validar si la propina, es producto o es una forma de pago
                                For intPR = 36 To 55
                                    ' Compares the five characters at column 31 with the codes in
                                    ' slots 36 to 55. Only the first match receives the amount.
                                    If PluC(intPR) = Mid(Me.strLinea, 31, 5) Then
                                        If Mid(Me.strLinea, 31, 5) = "92101" Then
                                            strTem = ""
                                        End If

                                        PluI(intPR) += decSubtotal
                                        Exit For
                                    End If
                                Next

                            End If
                        Else    'Imptos.
                            If Mid(Me.strLinea, 31, 1) <> "9" Then   'No son para llevar.
                                ' When the four characters at columns 91-94 differ from those at
                                ' 123-126, the line's amount is added to decCancela.
                                Me.strIni = Mid(Me.strLinea, 91, 4)
                                Me.strFin = Mid(Me.strLinea, 123, 4)
                                If Me.strIni <> Me.strFin Then
                                    'Si son promociones afectar el total.
                                    Me.decCancela += CDec(Val(Mid(Me.strLinea, 70, 8)))
                                End If
                            End If
                        End If
                    End If
                End If
            End While
        Catch ex As Exception
            ' A read error only shows its message. Finally still hides the bar, runs Exhibe_venta
            ' on whatever was totalled so far, and closes the file.
            MessageBox.Show(ex.Message)
        Finally
            Me.PBar1.Visible = False
            Me.Exhibe_venta()
            FileClose(1)
        End Try
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub Restaura_ventaAnterior()
        ' Each copy's error is ignored, so a missing backup leaves the current file as it is. The
        ' backups are deleted afterward.
        ChDir(mstrPathCnt)
        Try
            FileCopy("VA" & Me.strPosb, Me.strPosb)
        Catch ex As Exception

        End Try
        Try
            FileCopy("VA" & Me.strPosbxxx, Me.strPosbxxx)
        Catch ex As Exception

        End Try
        Try
            FileCopy("VA" & Me.strOrder1, Me.strOrder1)
        Catch ex As Exception

        End Try
        Try
            FileCopy("VA" & Me.strPluToCsv, Me.strPluToCsv)
        Catch ex As Exception

        End Try
        Me.Borra_archivosVentaAnterior()
    End Sub
    Private Sub Borra_archivosVentaAnterior()
        ' Kill errors are ignored when a backup does not exist.
        ChDir(mstrPathCnt)
        Try
            Kill("VA" & Me.strPosb)
        Catch ex As Exception

        End Try
        Try
            Kill("VA" & Me.strPosbxxx)
        Catch ex As Exception

        End Try
        Try
            Kill("VA" & Me.strOrder1)
        Catch ex As Exception

        End Try
        Try
            Kill("VA" & Me.strPluToCsv)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Borrar_archivos()
        ' The backup must come first, because the deletions below remove the same files.
        Me.Respalda_ventaAnterior()

        ChDir(mstrPathCnt)

        Try
            Kill(Me.strOrder)
        Catch ex As Exception

        End Try
        Try
            Kill(Me.strPosb)
        Catch ex As Exception

        End Try
        Try
            Kill(Me.strPosbxxx)
        Catch ex As Exception

        End Try
        Try
            Kill(Me.strPposb)
        Catch ex As Exception

        End Try
        Try
            Kill(Me.strOrder1)
        Catch ex As Exception

        End Try
        Try
            Kill(Me.strPluToCsv)
        Catch ex As Exception

        End Try
        Try
            ' Removes only the zip copies in mstrPathCnt. The cached copy in modPathVenta is
            ' handled in ProcesoTraer_archivos.
            Kill(Me.strBKmmddaaaa)
        Catch ex As Exception

        End Try

        Try
            Kill(Me.strBKmmddaa)
        Catch ex As Exception

        End Try
        Try
            Kill(Me.strRpt)
        Catch ex As Exception

        End Try
    End Sub


    Private Sub Traer_archivos()

        ' Hands the local folder, zip name, server URL, server folder and window title to
        ' Crear_Temps through module variables.
        modPathCarpPcHtp = mstrPathCnt
        modArchHtp = Me.strBKmmddaaaa
        modPathSvrZalvirioSqlHtp = modPathUrl.Trim
        modPathCarpSvrZalvirioHtp = modPathVenta2
        modTitHtp = "Administrador Sierra  -  Transferir archivos  -  HTTP"

        Me.Traer_Archivo_Http()

        Me.strArchivo = modArchHtp
        ChDir(modPathCarpPcHtp)

    End Sub


    Private Sub Traer_Archivo_Http()

        ' The five temp files are written before the transfer program starts. Borrar_Temp removes
        ' them after it ends.
        Crear_Temps()
        ChDir(modPathCarpPcHtp)
        strSistema = strPF & "\Utilerias SIERRA\Utilerias de Base de Datos SQL\TrfHtp.exe"

        Try

            proLoc = New Process()
            proLoc.StartInfo.FileName = strSistema
            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proLoc.Start()
            ' WaitForExit blocks the form until the program ends, so the zip check below sees the
            ' final result.
            proLoc.WaitForExit()
            proLoc.Close()

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString & Chr(13) & Me.strMensaje, "Status", MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
        End Try

        ChDir(modPathCarpPcHtp)
        ' Success is judged only by the zip being present in modPathCarpPcHtp. The copy saved to
        ' modPathVenta lets a later run for the same date skip the download.
        If Dir(Me.strBKmmddaaaa) = "" Then
            bolErrTransf = True
        Else
            bolErrTransf = False
            Try
                FileCopy(Me.strBKmmddaaaa, modPathVenta & "\" & Me.strBKmmddaaaa)
            Catch ex As Exception
            End Try
        End If

        Borrar_Temp()
    End Sub

    Private Sub Descompacta_Bk()
        ChDir(mstrPathCnt)
        Try
            ' Opens the cached copy in modPathVenta, not the one in mstrPathCnt, and extracts into
            ' mstrPathCnt. CloseArchive runs even when opening failed.
            Me.strZip = modPathVenta & "\" & Me.strBKmmddaaaa
            Me.ZipForge1.FileName = Me.strZip
            Me.ZipForge1.OpenArchive(System.IO.FileMode.Open)
            Me.ZipForge1.BaseDir = mstrPathCnt
            Me.ZipForge1.ExtractFiles(Me.strOrder1)
            Me.ZipForge1.ExtractFiles(Me.strPosb)
            Me.ZipForge1.ExtractFiles(Me.strPosbxxx)
            Me.ZipForge1.ExtractFiles(Me.strPposb)
        Catch ex As Exception

        Finally
            Me.ZipForge1.CloseArchive()
        End Try
    End Sub

    Private Sub Copiar_pposb()
        ChDir(mstrPathCnt)
        Try
            ' After copying, ppos-b is deleted, so only pos-b remains.
            FileCopy(Me.strPposb, Me.strPosb)
        Catch ex As Exception

        End Try
        Try
            Kill(Me.strPposb)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Crear_AscB()
        ChDir(mstrPathCnt)
        Try
            proLoc = New Process()
            ' Starts hidden with fixed arguments and is waited for, so the CSV copy below runs
            ' after it finishes.
            proLoc.StartInfo.FileName = "SNC_Export.exe"
            proLoc.StartInfo.Arguments = " XXX XXX -S POSB_CSV"
            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            proLoc.Start()
            proLoc.WaitForExit()
            proLoc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Try
            ' strPathPos starts with a backslash, so it is rooted at the current drive.
            Me.strFue = Me.strPathPos & "\" & Me.strPluToCsv
            Me.strDes = mstrPathCnt & "\" & Me.strPluToCsv
            FileCopy(Me.strFue, Me.strDes)
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Restaura_PosB()
        ' order1.que is not restored here, and the VA backups are kept so Restaura_ventaAnterior
        ' can still use them.
        ChDir(mstrPathCnt)
        Try
            FileCopy("VA" & Me.strPosb, Me.strPosb)
        Catch ex As Exception

        End Try
        Try
            FileCopy("VA" & Me.strPosbxxx, Me.strPosbxxx)
        Catch ex As Exception

        End Try
        Try
            FileCopy("VA" & Me.strPluToCsv, Me.strPluToCsv)
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Inicia_camposCalcular()
        ' Exhibe_venta also calls this when the total is zero, so the counters go back to zero.
        ' Folio bounds restart at "0", with strFolioSt "1".
        Me.intLinea = 0
        Me.decTotal = 0
        For intR = 1 To 5
            Me.decTip(intR) = 0
        Next
        Me.decSubtotal = 0
        Me.decTotalx = 0
        Me.decSubtotalx = 0
        Me.intTotClientes = 0
        Me.intTotCuentas = 0
        Me.decCambio = 0
        Me.decPropina = 0
        Me.decPagos = 0
        Me.decIva = 0
        Me.decCancela = 0
        Me.decAbierto = 0
        Me.intTotPlus = 0

        Me.strFolioDe = "0"
        Me.strFolioA = "0"
        Me.strFolioSt = "1"
        For intI = 1 To 8
            modImpIntVta(intI) = 0
            Me.decTotalSup(intI) = 0
            Me.decSupP(intI) = 0
            Me.strSupT(intI) = ""
        Next

    End Sub
    Private Sub Calcula_registros()
        ' intReg stays 0 when order1.que can't be opened, so the progress bar maximum becomes 0.
        Me.intReg = 0
        Try
            FileOpen(1, mstrPathCnt & "\" & Me.strOrder1, OpenMode.Input)
            While Not EOF(1)
                strLinea = LineInput(1)
                intReg = intReg + 1
            End While
        Catch ex As Exception

        Finally
            FileClose(1)
        End Try
        intMax = intReg
    End Sub
    Private Sub Obtener_nombres_supercategorias()

        Me.Calcula_registros()
        Try
            FileOpen(1, mstrPathCnt & "\" & Me.strPluToCsv, OpenMode.Input)
            While Not EOF(1)
                strLinea = LineInput(1)
                ' CSV lines with a number from 1 to 8 in columns 7-11 give that supercategory's
                ' name from columns 42-49. Other lines are ignored.
                intK = CInt(Val(Mid(strLinea, 7, 5)))
                If intK >= 1 And intK <= 8 Then
                    Me.strSupT(intK) = Mid(strLinea, 42, 8)
                End If
                intLinea = intLinea + 1
            End While

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            FileClose(1)
        End Try
    End Sub

    Private Sub Parametros_ProgressBar()
        ' The bar advances one step per line of order1.que.
        Me.PBar1.Visible = True
        Me.PBar1.Minimum = 0
        Me.PBar1.Maximum = Me.intMax
        Me.PBar1.Value = 0
        Me.PBar1.Step = 1
    End Sub

    Private Sub Convertir_Base40_a_Base10()


        ' Each character minus code 48 ('0') is one digit, with weights 64000, 1600, 40 and 1.
        ' "0012" gives 1*40 + 2 = 42.
        Me.decP4 = CDec(Asc(Mid(strB40, 1, 1)) - 48)
        Me.decP3 = CDec(Asc(Mid(strB40, 2, 1)) - 48)
        Me.decP2 = CDec(Asc(Mid(strB40, 3, 1)) - 48)
        Me.decP1 = CDec(Asc(Mid(strB40, 4, 1)) - 48)
        Me.decB10 = (decP1 * 1) + _
        (decP2 * 40) + _
        (decP3 * 1600) + _
        (decP4 * 64000)
        Me.strB10 = CStr(decB10)
        ' Left-pads to six digits, so 42 becomes "000042".
        Me.strB10 = StrDup(6 - Len(Me.strB10), "0") & Me.strB10

    End Sub

    Private Sub Exhibe_venta()
        ' With a zero total, the counters are reset and a notice is shown. modImpIntVta is not
        ' written here.
        If Me.decTotal = 0 Then
            'Exhibe cero.
            Inicia_camposCalcular()
            Me.strMensaje = "No tiene venta registrada "
            MessageBox.Show(Me.strMensaje, "Comunicación remota",
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Me.decTotalIva = Me.decTotal + Me.decIva

            'Todos los impuestos
            For intI = 1 To 8
                If Me.decTotalSup(intI) <> 0 Then
                    ' Slots 1 to 8 get each supercategory total net of tax.
                    modImpIntVta(intI) = Me.decTotalSup(intI) / (1 + decIvaPor)

                Else
                    modImpIntVta(intI) = 0
                End If
            Next
            'Alimentos.
            If Me.decTotal <> 0 Then
                ' Slot 9 is the net total. With 0.16, a total of 116 gives 100.
                modImpIntVta(9) = Me.decTotal / (1 + decIvaPor)
            Else
                modImpIntVta(9) = 0
            End If

            'Tipos de propinas.
            If Me.decTip(1) <> 0 Then
                ' Slots 10 to 14 hold decTip(1) to decTip(5) net of tax.
                modImpIntVta(10) = Me.decTip(1) / (1 + Me.decIvaPor)
            Else
                modImpIntVta(10) = 0
            End If
            If Me.decTip(2) <> 0 Then
                modImpIntVta(11) = Me.decTip(2) / (1 + Me.decIvaPor)
            Else
                modImpIntVta(11) = 0
            End If
            If Me.decTip(3) <> 0 Then
                modImpIntVta(12) = Me.decTip(3) / (1 + Me.decIvaPor)
            Else
                modImpIntVta(12) = 0
            End If
            If Me.decTip(4) <> 0 Then
                modImpIntVta(13) = Me.decTip(4) / (1 + Me.decIvaPor)
            Else
                modImpIntVta(13) = 0
            End If
            If Me.decTip(5) <> 0 Then
                modImpIntVta(14) = Me.decTip(5) / (1 + Me.decIvaPor)
            Else
                modImpIntVta(14) = 0
            End If

            'IVA. 02072020
            If modIva = "1" Then
                ' With tax enabled, the header-line tax sum is replaced by the tax inside
                ' decTotal, so 116 gives 16.
                Me.decIva = Me.decTotal - (Me.decTotal / (1 + Me.decIvaPor))
            End If

            'IVA.
            If Me.decIva <> 0 Then
                modImpIntVta(15) = Me.decIva
            Else
                modImpIntVta(15) = 0
            End If

            Try
                Me.strTem = modImpIntVta(9).ToString
                Me.decTem = modImpIntVta(9)
                Me.strTem = Me.decTem.ToString
            Catch ex As Exception
                Me.decTem = 0
            End Try
            Try
                Me.decTem2 = modImpIntVta(15)
            Catch ex As Exception
                Me.decTem2 = 0
            End Try
            ' Slot 16 is slot 9 plus slot 15. With modIva "1" this equals decTotal, for example
            ' 100 + 16 = 116.
            Me.decTem += Me.decTem2
            If Me.decTem <> 0 Then
                modImpIntVta(16) = Me.decTem
            Else
                modImpIntVta(16) = 0
            End If


            'Formas de pago.
            Me.decIva97 = 0
            ' Payment forms 1 to 9 fill slots 17 to 25, and form 0 is not carried. Form 7 lands in
            ' slot 23 as a net magnitude, and its tax goes to slot 27: -116 gives 100 and 16.
            For intI = 1 To 9
                intJ = intI + 16
                If Me.decTotalPago(intI) <> 0 Then
                    modImpIntVta(intJ) = Me.decTotalPago(intI)
                    If intJ = 23 Then
                        modImpIntVta(intJ) = System.Math.Abs(Me.decTotalPago(intI)) / (1 + decIvaPor)
                        Me.decIva97 = System.Math.Abs(Me.decTotalPago(intI) - (Me.decTotalPago(intI) / (1 + decIvaPor)))
                    End If
                Else
                    modImpIntVta(intJ) = 0
                End If
                Me.decPagos += Me.decTotalPago(intI)
            Next

            'Propinas.
            If Me.decPropina <> 0 Then
                modImpIntVta(26) = Me.decPropina
            Else
                modImpIntVta(26) = 0
            End If


            modImpIntVta(27) = Me.decIva97

            If Me.decCambio <> 0 Then
            End If

            ' Slot 28 is payment 1 plus change minus tips, so 500 + 20 - 30 = 490. Slot 29 also
            ' adds payments 2 and 8.
            If Me.decTotalPago(1) + Me.decCambio - Me.decPropina <> 0 Then
                modImpIntVta(28) = Me.decTotalPago(1) + Me.decCambio - Me.decPropina
            Else
                modImpIntVta(28) = 0
            End If


            If Me.decTotalPago(1) + Me.decCambio + Me.decTotalPago(2) - Me.decPropina + Me.decTotalPago(8) <> 0 Then
                modImpIntVta(29) = Me.decTotalPago(1) + Me.decCambio + Me.decTotalPago(2) - Me.decPropina + Me.decTotalPago(8)
            Else
                modImpIntVta(29) = 0
            End If
            If Me.decTotalPago(4) <> 0 Then
                ' When modIva isn't "1", decIvaPor is 0, so the rate from modDecIva is applied
                ' directly. With modDecIva 16, 116 splits into 100 in slot 30 and 16 in slot 31.
                If modIva = "1" Then
                    modImpIntVta(30) = Me.decTotalPago(4) / (1 + decIvaPor)
                Else
                    modImpIntVta(30) = Me.decTotalPago(4) / (1 + (modDecIva / 100))
                End If
            Else
                modImpIntVta(30) = 0
            End If

            If modIva = "1" Then
                Me.decTem = Me.decTotalPago(4) - (Me.decTotalPago(4) / (1 + Me.decIvaPor))
            Else
                Me.decTem = Me.decTotalPago(4) - (Me.decTotalPago(4) / (1 + (modDecIva / 100)))
            End If
            If Me.decTem <> 0 Then
                modImpIntVta(31) = Me.decTem
            Else
                modImpIntVta(31) = 0
            End If
            ' Slot 32 is the total less payment 3, and slot 33 is payment 3 itself.
            If Me.decTotal - Me.decTotalPago(3) <> 0 Then
                modImpIntVta(32) = Me.decTotal - Me.decTotalPago(3)
            Else
                modImpIntVta(32) = 0
            End If
            If Me.decTotalPago(3) <> 0 Then
                modImpIntVta(33) = Me.decTotalPago(3)
            Else
                modImpIntVta(33) = 0
            End If


            ' With modIva "1", the tax is taken out of the amount (116 gives 16). Otherwise it is
            ' added on top (100 * 0.16 = 16).
            If modIva = "1" Then
                Me.decTem = modImpIntVta(32) - (modImpIntVta(32) / (1 + decIvaPor))
            Else
                Me.decTem = modImpIntVta(32) * (modDecIva / 100)
            End If
            If Me.decTem <> 0 Then
                modImpIntVta(34) = Me.decTem
            Else
                modImpIntVta(34) = 0
            End If

            If modIva = "1" Then
                Me.decTem = modImpIntVta(33) - (modImpIntVta(33) / (1 + decIvaPor))
            Else
                Me.decTem = modImpIntVta(33) * (modDecIva / 100)
            End If

            If Me.decTem <> 0 Then
                modImpIntVta(35) = Me.decTem
            Else
                modImpIntVta(35) = 0
            End If
        End If
    End Sub

    Private Sub Redondear()
        ' Rounds the accumulators to four decimal places.
        Me.decTotal = Math.Round(Me.decTotal, 4)
        For intR = 1 To 5
            Me.decTip(intR) = Math.Round(Me.decTip(intR), 4)
        Next
        Me.decIva = Math.Round(Me.decIva, 4)
        Me.decAbierto = Math.Round(Me.decAbierto, 4)
        Me.decTotalPago(4) = Math.Round(Me.decTotalPago(4), 4)
        Me.decCancela = Math.Round(Me.decCancela, 4)
        Me.decPropina = Math.Round(Me.decPropina, 4)

    End Sub
    Private Sub Respalda_ventaAnterior()
        ' Makes VA copies of the four working files so that either restore method can put them
        ' back. A missing source is skipped.
        ChDir(mstrPathCnt)
        Try
            FileCopy(Me.strPosb, "VA" & Me.strPosb)
        Catch ex As Exception

        End Try
        Try
            FileCopy(Me.strPosbxxx, "VA" & Me.strPosbxxx)
        Catch ex As Exception

        End Try
        Try
            FileCopy(Me.strOrder1, "VA" & Me.strOrder1)
        Catch ex As Exception

        End Try
        Try
            FileCopy(Me.strPluToCsv, "VA" & Me.strPluToCsv)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Exhibe_mensaje()
        ' Respuesta receives the dialog result that tbaPrincipal compares with Yes. Other
        ' intMensaje values leave it unchanged.
        Select Case intMensaje
            Case 1  'Esta fecha de ventas ya fué calculada, desea calcularla de nuevo?
                Respuesta = MessageBox.Show("Esta fecha de venta ya fué registrada." & Chr(13) _
                & "Desea volver a calcular la póliza?.", _
                "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)


        End Select
    End Sub
    Private Sub Carga_Titulos()

        ' Runs at load while intMax is still 55, formatting each number as two digits, such as
        ' "01". bolError is reset so only the first failure is reported.
        intP = 0
        bolError = False
        For intI = 1 To intMax
            strI = Format(Me.intI, "00")
            Leer_Registro()
        Next intI

    End Sub
    Private Sub Leer_Registro()

        ' Reads the field intI set by the Carga_Titulos loop. For entries above 35 it stores the
        ' third column as the code and zeroes the amount.
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntVta WHERE CntVta_Num = @CntVta_Num"
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            cmdCnt.Parameters.AddWithValue("@CntVta_Num", Me.strI.Trim)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand.Parameters.AddWithValue("@CntVta_Num", Me.strI.Trim)
            darCnt = cmdCnt.ExecuteReader

            If darCnt.HasRows Then
                If darCnt.Read Then
                    If intI > 35 Then
                        Try
                            PluC(intI) = darCnt.GetString(2).Trim
                            PluI(intI) = 0
                        Catch ex As Exception

                        End Try
                    End If
                End If
            End If

        Catch ex As Exception
            If Not bolError Then
                bolError = True
                MessageBox.Show("Error al cargar títulos: " & ex.Message, "Error", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
            End If
        Finally

            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then
                darCnt.Close()
            End If
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()

        End Try

    End Sub
    Private Sub Actualiza_datos()
        Try
            ' Runs whatever SQL text is in strDatos as a non-query. The error message shows the
            ' number and description from the Err object.
            cnnBDCnt.ConnectionString = modstrcnnBDCnt

            cnnBDCnt.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number _
                        & " " & Err.Description, "Error", MessageBoxButtons.OK, _
                         MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    Private Sub Inicializar_variables()

        ' Clears decTotalPago, decTotalLoc, decTotalSup, decSupP, PluI and modImpIntVta 1 to 55.
        ' decTotalHor is not cleared here.
        For intI = 1 To 9
            Me.decTotalPago(intI) = 0
            Me.decTotalLoc(intI) = 0
        Next

        For intI = 1 To 8
            Me.decTotalSup(intI) = 0
            Me.decSupP(intI) = 0
        Next

        For intI = 1 To 55
            PluI(intI) = 0
            modImpIntVta(intI) = 0
        Next

    End Sub
    Private Sub Rango_Fecha()

        ' In the current year and month, the range is the first of the month to today, and today
        ' is preselected. Otherwise the range ends on day modDia, and the first of the month is
        ' preselected.
        If Val(modAno) = Val(Today.Year.ToString) Then
            If Val(Today.Month.ToString) = Val(modMesOpe) Then
                Me.dtpFecha.MinDate = New Date(modAno, Val(modMesOpe), 1)
                Me.dtpFecha.MaxDate = Today.Date
                Me.dtpFecha.Text = Today.ToString
            Else
                Me.dtpFecha.MinDate = New Date(modAno, Val(modMesOpe), 1)
                Me.dtpFecha.MaxDate = New Date(modAno, Val(modMesOpe), modDia)
                Me.dtpFecha.Text = New Date(modAno, Val(modMesOpe), 1).ToShortDateString
            End If
        Else
            Me.dtpFecha.MinDate = New Date(modAno, Val(modMesOpe), 1)
            Me.dtpFecha.MaxDate = New Date(modAno, Val(modMesOpe), modDia)
            Me.dtpFecha.Text = New Date(modAno, Val(modMesOpe), 1).ToShortDateString
        End If

    End Sub
    ' ------------------------------------------------------------------------------
    Private Function PreparaStr(ByVal strValor As String) As String
        ' ------------------------------------------------------------------------------
        If strValor.Trim = "" Then
            ' Blank or whitespace input becomes the unquoted SQL word NULL.
            PreparaStr = "NULL"
            Exit Function
        End If
        ' Single quotes are doubled, then the value is trimmed and quoted, so " ab'c " becomes
        ' 'ab''c'.
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.Trim & "'"
    End Function
    Private Sub Msg_Error()

        ' Slots 8 to 10 stay empty.
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"

    End Sub


    Private Sub Crear_Temps()

        ' Writes the five values, each into its own file Temp1.dat to Temp5.dat in strPathDocs.
        ChDir(Me.strPathDocs)

        strTem = "Temp1.dat"
        strArch = modPathSvrZalvirioSqlHtp
        Me.Grabar_Temp()

        strTem = "Temp2.dat"
        strArch = modPathCarpPcHtp
        Me.Grabar_Temp()

        strTem = "Temp3.dat"
        strArch = modPathCarpSvrZalvirioHtp
        Me.Grabar_Temp()

        strTem = "Temp4.dat"
        strArch = modArchHtp
        Me.Grabar_Temp()

        strTem = "Temp5.dat"
        strArch = modTitHtp
        Me.Grabar_Temp()


    End Sub
    Private Sub Grabar_Temp()
        Try
            ' Any old file is deleted first. strRegTem is then written as one record in random
            ' mode with record length 128, using file number 1.
            Kill(strTem)
        Catch ex As Exception
        End Try
        strRegTem.RegTem = strArch
        Try
            FileOpen(1, strTem, OpenMode.Random, , , 128)
            FilePut(1, strRegTem)
            FileClose(1)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Borrar_Temp()
        ' Deletes the same five files in strPathDocs, whatever the transfer's outcome.
        ChDir(Me.strPathDocs)
        strTem = "Temp1.dat"
        Me.Borra()
        strTem = "Temp2.dat"
        Me.Borra()
        strTem = "Temp3.dat"
        Me.Borra()
        strTem = "Temp4.dat"
        Me.Borra()
        strTem = "Temp5.dat"
        Me.Borra()

    End Sub
    Private Sub Borra()
        Try
            ' The error is ignored when the file does not exist.
            Kill(strTem)
        Catch ex As Exception
        End Try
    End Sub


End Class
End Namespace
