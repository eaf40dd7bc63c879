' Builds a monthly folio auxiliary report as XML and supports it with packaging, validation and
' viewing routines. Crear_XmlFol walks every voucher row in davPol and writes one DetAuxFol
' element for each. For every voucher, Leer_Movs loads that voucher's movements into davCdx, and
' each movement becomes a CompNal element. The routines pass data through shared class fields
' rather than parameters: intJ, intK, strNumPol, decDebe, decHaber and the cnnBDCntCdx connection.
' That makes the call order matter: Asignar_VariablesPol, then Leer_Movs, then
' Asignar_VariablesCdx, then Asigna_DecImp. Validar_Polizas runs the same voucher and movement
' walk but writes missing-field lines to a text file, which Exhibe_ArchivoTxt opens in Notepad.
Imports System.IO
Imports System.Xml

Namespace TeldeLio
 Partial Public Class frmCnt_AuxUno
    Inherits System.Windows.Forms.Form

#Region "Exporta Auxiliar XML."
    ''' <summary>
    ''' The target is mPathXml &amp; modAno &amp; "\Auxiliares\" plus the trimmed txtXml name and
    ''' ".xml". On any failure inside the Try, the partial file is closed, deleted and the exception
    ''' rethrown. Because Throw leaves the method, the grid reset and progress bar hiding after End
    ''' Try run only on success.
    ''' </summary>
    Private Sub Crear_XmlFol()
        Dim xtwXml As XmlTextWriter
        Dim exFil As Exception

        'Para borrar el archivo que se va a crear
        Try
            ' Kill raises when the file does not exist yet, so the empty Catch lets a first export
            ' proceed.
            Kill(mPathXml & modAno & "\Auxiliares\" & txtXml.Text.Trim & ".xml")
        Catch exFil
        End Try

        ' The writer is created before the Try, so a bad or missing folder throws here, before the
        ' connection is opened.
        xtwXml = New XmlTextWriter(mPathXml & modAno & "\Auxiliares\" & txtXml.Text.Trim & ".xml", System.Text.Encoding.UTF8)
        Try
        xtwXml.Formatting = Formatting.Indented
        xtwXml.Indentation = 4
        xtwXml.WriteStartDocument()
        ' Every element below uses the same RepAux prefix and namespace, so all of them stay in
        ' the root's namespace.
        xtwXml.WriteStartElement("RepAux", "AuxiliarFolios", "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/AuxiliarFolios")
        ' Declaring the xsi prefix first is what allows the schemaLocation attribute on the next
        ' line to be written with that prefix.
        xtwXml.WriteAttributeString("xmlns", "xsi", Nothing, "http://www.w3.org/2001/XMLSchema-instance")
        xtwXml.WriteAttributeString("xsi", "schemaLocation", Nothing, "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/AuxiliarFolios http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/AuxiliarFolios/AuxiliarFolios_1_3.xsd")
        xtwXml.WriteStartAttribute("Version")
        xtwXml.WriteValue("1.3")
        xtwXml.WriteEndAttribute()
        xtwXml.WriteStartAttribute("RFC")
        xtwXml.WriteValue(modRfc.Trim)
        xtwXml.WriteEndAttribute()
        xtwXml.WriteStartAttribute("Mes")
        ' Mes and Anio are copied verbatim from the combo items' text, so the combo contents
        ' decide their format.
        xtwXml.WriteValue(cmbMes1.SelectedItem.ToString)
        xtwXml.WriteEndAttribute()
        xtwXml.WriteStartAttribute("Anio")
        xtwXml.WriteValue(cmbAno.SelectedItem.ToString)
        xtwXml.WriteEndAttribute()
        xtwXml.WriteStartAttribute("TipoSolicitud")
        xtwXml.WriteValue(strTipSol)
        xtwXml.WriteEndAttribute()
        ' Index 0 or 1 writes NumOrden and index 2 or 3 writes NumTramite, the same split
        ' cmbTipSol_SelectedIndexChanged uses to enable text boxes. Any other index, including -1
        ' with nothing selected, writes neither attribute.
        Select Case cmbTipSol.SelectedIndex
            Case 0, 1
                xtwXml.WriteStartAttribute("NumOrden")
                xtwXml.WriteValue(strNumOrd)
                xtwXml.WriteEndAttribute()
            Case 2, 3
                xtwXml.WriteStartAttribute("NumTramite")
                xtwXml.WriteValue(strNumTra)
                xtwXml.WriteEndAttribute()
        End Select
        ' The connection is opened once here so that every Leer_Movs call in the loop reuses it.
        cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
        cnnBDCntCdx.Open()
        ' intMax is set before Parametros_ProgressBar, and the loop then advances the bar one
        ' PerformStep per voucher.
        intMax = davPol.Count
        Parametros_ProgressBar()
        ' intJ is a class field rather than a local, because Asignar_VariablesPol reads
        ' davPol(intJ); the loop variable is how the row index reaches that routine.
        For intJ = 0 To davPol.Count - 1
            ' This DetAuxFol is left open so the movement elements nest inside it; it is closed
            ' after the movement loop.
            xtwXml.WriteStartElement("RepAux", "DetAuxFol", "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/AuxiliarFolios")
            PBar1.PerformStep()
            ' Asignar_VariablesPol reads row intJ of davPol by position (Mono's grid keeps its old
            ' current row after a rebind).
            grdPol.CurrentRowIndex = intJ
            grdPol.UnSelect(grdPol.CurrentRowIndex)
            Asignar_VariablesPol()
            xtwXml.WriteStartAttribute("NumUnIdenPol")
            xtwXml.WriteValue(strNumPol)
            xtwXml.WriteEndAttribute()
            xtwXml.WriteStartAttribute("Fecha")
            ' The date is written as four-digit year, month and day joined by dashes. When aFec
            ' could not be converted, Asignar_VariablesPol has set today's date instead.
            xtwXml.WriteValue(Format(datFec, "yyyy-MM-dd"))
            xtwXml.WriteEndAttribute()

            ' Leer_Movs filters by strNumPol, so it must follow Asignar_VariablesPol. It also
            ' rebinds grdCdx and davCdx to this voucher's movements, or to none when its query fails.
            Leer_Movs()
            ' When davCdx is empty, either because the voucher has no movements or because
            ' Leer_Movs failed and bound an empty view, the voucher is written with no child
            ' elements.
            For intK = 0 To davCdx.Count - 1
                intTipComp = 0
                Select Case intTipComp
                    Case 0 'Factura nacional
                        xtwXml.WriteStartElement("RepAux", "CompNal", "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/AuxiliarFolios")
                        ' Asignar_VariablesCdx reads davCdx(intK) through the intK field, so the
                        ' grid position and the field must both refer to the current movement.
                        grdCdx.CurrentRowIndex = intK
                        grdCdx.UnSelect(grdCdx.CurrentRowIndex)
                        ' This call overwrites strNumPol and datFec with the movement's values;
                        ' the voucher's NumUnIdenPol and Fecha attributes were already written, so
                        ' they are unaffected.
                        Asignar_VariablesCdx()
                        xtwXml.WriteStartAttribute("UUID_CFDI")
                        ' Of the values written in this element, only the amount is loaded by
                        ' Asignar_VariablesCdx; strUuid, strRfcBenef and strMon are fields filled
                        ' outside these routines.
                        xtwXml.WriteValue(strUuid)
                        xtwXml.WriteEndAttribute()
                        ' Must follow Asignar_VariablesCdx, because it reads the decDebe and
                        ' decHaber values just loaded for this movement.
                        Asigna_DecImp()
                        xtwXml.WriteStartAttribute("MontoTotal")
                        ' "##0.00" gives two decimals, at least one integer digit and no thousands
                        ' separator: 1234.5 becomes "1234.50" and 0 becomes "0.00".
                        xtwXml.WriteValue(Format(decImp, "##0.00"))
                        xtwXml.WriteEndAttribute()
                        xtwXml.WriteStartAttribute("RFC")
                        xtwXml.WriteValue(strRfcBenef)
                        xtwXml.WriteEndAttribute()
                        xtwXml.WriteStartAttribute("Moneda")
                        xtwXml.WriteValue(strMon)
                        xtwXml.WriteEndAttribute()
                        xtwXml.WriteEndElement()
                    Case 1 'Factura extranjera
                        xtwXml.WriteStartElement("RepAux", "CompExt", "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/AuxiliarFolios")
                        grdCdx.CurrentRowIndex = intK
                        grdCdx.UnSelect(grdCdx.CurrentRowIndex)
                        Asignar_VariablesCdx()
                        xtwXml.WriteStartAttribute("NumFactExt")
                        xtwXml.WriteValue(strNumFacExt)
                        xtwXml.WriteEndAttribute()
                        xtwXml.WriteStartAttribute("TaxID")
                        xtwXml.WriteValue(strTaxID)
                        xtwXml.WriteEndAttribute()
                        Asigna_DecImp()
                        xtwXml.WriteStartAttribute("MontoTotal")
                        xtwXml.WriteValue(Format(decImp, "##0.00"))
                        xtwXml.WriteEndAttribute()
                        xtwXml.WriteStartAttribute("RFC")
                        xtwXml.WriteValue(strRfcBenef)
                        xtwXml.WriteEndAttribute()
                        xtwXml.WriteStartAttribute("Moneda")
                        xtwXml.WriteValue(strMon)
                        xtwXml.WriteEndAttribute()
                        xtwXml.WriteEndElement()
                End Select
            Next
            xtwXml.WriteEndElement()
        Next
        xtwXml.WriteEndElement()
        ' WriteEndDocument closes any elements still open before the writer is flushed to disk.
        xtwXml.WriteEndDocument()
        xtwXml.Flush()
        Catch ex As Exception
            ' The writer must release the file before Kill can delete the partial XML.
            xtwXml.Close()
            Kill(mPathXml & modAno & "\Auxiliares\" & txtXml.Text.Trim & ".xml")
            Throw
        Finally
        xtwXml.Close()
        cnnBDCntCdx.Close()
        cnnBDCntCdx.Dispose()  'Libera la memoria usada por el objeto cnnBdCnt
        End Try
        ' The loop leaves the grid on the last voucher; the grid returns to row 0 and selects it
        ' only when rows exist.
        If grdPol.DataSource.Count > 0 Then
            grdPol.CurrentRowIndex = 0
            grdPol.Select(0)
        End If
        PBar1.Visible = False
        Exit Sub
    End Sub

    ''' <summary>
    ''' Uses the debit when it is above zero and the credit otherwise, never their sum. For example,
    ''' debit 150 with credit 0 gives 150, and debit 0 with credit 80 gives 80.
    ''' </summary>
    Private Sub Asigna_DecImp()
        If decDebe > 0 Then
            decImp = decDebe
        Else
            decImp = decHaber
        End If
    End Sub

    ''' <summary>
    ''' Loads from vwDiaGrl only the rows whose aCve equals strNumPol, then rebinds grdCdx to them.
    ''' Grid row indices therefore match the davCdx indices used by Asignar_VariablesCdx.
    ''' </summary>
    Private Sub Leer_Movs()
        Try
            strCdx = "SELECT * FROM vwDiaGrl WHERE aCve = @aCve"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCntCdx)
            ' If() turns a Nothing strNumPol into an empty string, so the parameter always carries
            ' a value; a voucher with no key matches rows whose aCve is empty.
            dapCdx.SelectCommand.Parameters.AddWithValue("@aCve", If(strNumPol, ""))
            ' mTimeOut is the command timeout in seconds.
            dapCdx.SelectCommand.CommandTimeout = mTimeOut
            ' A fresh DataSet on each call keeps Fill from appending this voucher's rows to the
            ' previous voucher's tabCdx table.
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
        Catch exCdx As Exception
            ' Binding an empty view makes every caller's movement loop run zero times. A message
            ' box is shown for each voucher that fails, pausing the loop until it is dismissed.
            davCdx = New DataView(New DataTable)
            grdCdx.DataSource = davCdx
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Disposing the adapter and DataSet does not empty tabCdx; davCdx keeps serving its
            ' rows until the next call replaces it.
            dapCdx.Dispose()
            dasCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Each column is read in its own Try, so a missing column, a null value or an unconvertible
    ''' date falls back to an empty string or today's date while the other fields still load.
    ''' </summary>
    Private Sub Asignar_VariablesPol()
        Try
            strNumPol = davPol(intJ)("aCve").Trim
        Catch exNum As Exception
            strNumPol = ""
        End Try
        Try
            datFec = CDate(davPol(intJ)("aFec"))
        Catch exFec As Exception
            datFec = Now.Date
        End Try
        Try
            strConcepto = davPol(intJ)("aDescPol").Trim
        Catch exDes As Exception
            strConcepto = ""
        End Try
        ' The voucher's concept is kept in strConceptoPol because Asignar_VariablesCdx later
        ' overwrites strConcepto with each movement's description.
        strConceptoPol = strConcepto
    End Sub

    ''' <summary>
    ''' Uses the same per-column fallback pattern on row intK of davCdx. Missing or null amounts
    ''' become 0, so Asigna_DecImp then yields 0. It also overwrites the shared strNumPol and datFec
    ''' fields.
    ''' </summary>
    Private Sub Asignar_VariablesCdx()
        Try
            strNumPol = davCdx(intK)("aCve").Trim
        Catch exNum As Exception
            strNumPol = ""
        End Try
        Try
            datFec = CDate(davCdx(intK)("aFec"))
        Catch exFec As Exception
            datFec = Now.Date
        End Try
        Try
            strNomCta = davCdx(intK)("aNom").Trim
        Catch exNom As Exception
            strNomCta = ""
        End Try
        Try
            strConcepto = davCdx(intK)("aDes").Trim
        Catch exDes As Exception
            strConcepto = ""
        End Try
        Try
            strNumCta = davCdx(intK)("aCta").Trim
        Catch exCta As Exception
            strNumCta = ""
        End Try
        Try
            decDebe = CDec(davCdx(intK)("aDeb"))
        Catch exDeb As Exception
            decDebe = 0
        End Try
        Try
            decHaber = CDec(davCdx(intK)("aHab"))
        Catch exHab As Exception
            decHaber = 0
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Builds the base file name from strRfc, the selected year, the selected month and a suffix:
    ''' "XC" for index 0 and "XF" for index 1. Crear_XmlFol and Compacta_Arch both take their file
    ''' names from txtXml.
    ''' </summary>
    Private Sub cmbTipAux_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipAux.SelectedIndexChanged
        'Crea el nombre de archivo xml.
        Select Case cmbTipAux.SelectedIndex
            Case 0  'Folios.
                txtXml.Text = strRfc & cmbAno.SelectedItem & cmbMes1.SelectedItem & "XC"
            Case 1  'Polizas.
                txtXml.Text = strRfc & cmbAno.SelectedItem & cmbMes1.SelectedItem & "XF"
        End Select
    End Sub
    ''' <summary>
    ''' Replaces any earlier zip of the same name, packs the XML into it from the Auxiliares folder,
    ''' and then deletes the XML.
    ''' </summary>
    Private Sub Compacta_Arch()
        Dim exFil, exArc As Exception

        strArchZip = mPathXml & modAno & "\Auxiliares\" & txtXml.Text.Trim & ".zip"
        Try
            Kill(strArchZip)
        Catch exFil
        End Try

        strArchZip = mPathXml & modAno & "\Auxiliares\"
        ' strArchZip now holds the folder path instead of the zip path. ChDir makes the relative
        ' .zip and .xml names below resolve inside that folder.
        ChDir(strArchZip)

        Try
            With ZipForge
                .FileName = txtXml.Text.Trim & ".zip"
                .OpenArchive(FileMode.Create)
                .BaseDir = strArchZip
                .AddFiles(txtXml.Text.Trim & ".xml")
            End With
        Catch exZip As Exception
            MsgBox(exZip.ToString)
            ' Exit Sub still runs the Finally block, and it skips the XML deletion, so the XML is
            ' kept whenever zipping fails.
            Exit Sub
        Finally
            ZipForge.CloseArchive()
        End Try

        'Borra el archivo xml después de empaquetarlo.
        Try
            Kill(strArchZip & txtXml.Text.Trim & ".xml")
        Catch exArc
        End Try
    End Sub
    ''' <summary>
    ''' Enables the order-number box for request types 0 and 1 and the procedure-number box for
    ''' types 2 and 3, matching the attribute Crear_XmlFol writes.
    ''' </summary>
    Private Sub cmbTipSol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipSol.SelectedIndexChanged
        Select Case cmbTipSol.SelectedIndex
            Case 0, 1
                txtNumOrd.Enabled = True
                txtNumTra.Enabled = False
            Case 2, 3
                txtNumTra.Enabled = True
                txtNumOrd.Enabled = False
        End Select
    End Sub

#Region "Valida archivo Txt Balanza"
    ''' <summary>
    ''' Writes strPathDocs\Polizas.txt with one line for each voucher or movement that lacks
    ''' required values. File number 1 stays open throughout because Registrar_Error writes to it.
    ''' </summary>
    Private Sub Validar_Polizas()
        strArch = strPathDocs & "\Polizas.txt"
        Dim exFil As Exception
        Try
            Kill(strArch)
        Catch exFil
        End Try

        FileOpen(1, strArch, OpenMode.Output)

        cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
        cnnBDCntCdx.Open()

        intMax = davPol.Count
        Parametros_ProgressBar()
        ' The two header lines go through Registrar_Error, and intKont is reset afterwards so it
        ' counts only the report lines.
        intKont = 0
        strLinea = "CAMPOS SIN ASIGNACION DE UN VALOR"
        Registrar_Error()
        strLinea = " "
        Registrar_Error()
        intKont = 0
        intPol = 0
        For intJ = 0 To davPol.Count - 1
            PBar1.PerformStep()
            grdPol.CurrentRowIndex = intJ
            grdPol.UnSelect(grdPol.CurrentRowIndex)
            Asignar_VariablesPol()
            strLinea = ""
            ' strTipSat and the payment fields tested below are not loaded by the two Asignar
            ' routines; they hold values set outside them. Each missing item appends a label, and
            ' the first one starts the line with the voucher key, so voucher "P12" missing both
            ' checks gives "P12  *Tipo I/E/C  *Número de póliza".
            If Len(strTipSat) = 0 Then
                If strLinea = "" Then
                    strLinea = strNumPol & "  *Tipo I/E/C"
                Else
                    strLinea = strLinea & "  *Tipo I/E/C"
                End If
            End If
            If Len(strConceptoPol) = 0 Then
                If strLinea = "" Then
                    strLinea = strNumPol & "  *Número de póliza"
                Else
                    strLinea = strLinea & "  *Número de póliza"
                End If
            End If
            If strLinea <> "" Then Registrar_Error()

            Leer_Movs()
            For intK = 0 To davCdx.Count - 1
                strLinea = ""
                grdCdx.CurrentRowIndex = intK
                grdCdx.UnSelect(grdCdx.CurrentRowIndex)
                Asignar_VariablesCdx()
                ' Pads the account to 19 characters so the labels line up in one column; for
                ' example, "1020" gets 15 trailing spaces.
                strCtaX = strNumCta.Trim & StrDup(19 - Len(strNumCta.Trim), " ")
                If Len(strConcepto) = 0 Then
                    If strLinea = "" Then
                        strLinea = strNumPol & "  " & strCtaX & "    *Concepto transacción"
                    Else
                        strLinea = strLinea & "     *Concepto transacción"
                    End If
                End If
                ' The concept check applies to every movement. strTraSat then chooses the extra
                ' checks: "0" tests cheque and bank details, "1" tests origin and destination bank
                ' details, "2" tests the CFDI UUID and RFC, and "3" or any other value adds
                ' nothing.
                Select Case strTraSat
                    Case "0"
                        If Len(strRef) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol & "  " & strCtaX & "    *número de cheque"
                            Else
                                strLinea = strLinea & "  *número de cheque"
                            End If
                        End If
                        If Len(strBanOri) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol & "  " & strCtaX & "    *Banco origen"
                            Else
                                strLinea = strLinea & "  *Banco origen"
                            End If
                        End If
                        If Len(strCtaBanOri) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol & "  " & strCtaX & "    *Cuenta de Banco origen"
                            Else
                                strLinea = strLinea & "  *Cuenta de Banco origen"
                            End If
                        End If
                        If Len(strNomBenef) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol & "  " & strCtaX & "    *Nombre de beneficiario"
                            Else
                                strLinea = strLinea & "  *Nombre de beneficiario"
                            End If
                        End If
                        If Len(strRfcBenef) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol & "  " & strCtaX & "    *Rfc de beneficiario"
                            Else
                                strLinea = strLinea & "  *Rfc de beneficiario"
                            End If
                        End If
                        ' A line is written only when at least one item was found missing.
                        If strLinea <> "" Then Registrar_Error()
                    Case "1"
                        If Len(strCtaBanOri) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol & "  " & strCtaX & "    *Cuenta de Banco origen"
                            Else
                                strLinea = strLinea & "  *Cuenta de Banco origen"
                            End If
                        End If
                        If Len(strBanOri) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol & "  " & strCtaX & "    *Banco origen"
                            Else
                                strLinea = strLinea & "  *Banco origen"
                            End If
                        End If
                        If Len(strCtaDes) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol & "  " & strCtaX & "    *Cuenta de Banco destino"
                            Else
                                strLinea = strLinea & "  *Cuenta de Banco destino"
                            End If
                        End If
                        If Len(strBanDes) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol & "  " & strCtaX & "    *Banco destino"
                            Else
                                strLinea = strLinea & "  *Banco destino"
                            End If
                        End If
                        If Len(strNomBenef) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol & "  " & strCtaX & "    *Nombre de beneficiario"
                            Else
                                strLinea = strLinea & "  *Nombre de beneficiario"
                            End If
                        End If
                        If Len(strRfcBenef) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol & "  " & strCtaX & "    *Rfc de beneficiario"
                            Else
                                strLinea = strLinea & "  *Rfc de beneficiario"
                            End If
                        End If
                        If strLinea <> "" Then Registrar_Error()
                    Case "2"
                        If Len(strUuid) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol & "  " & strCtaX & "    *Folio fiscal UUID_CFDI"
                            Else
                                strLinea = strLinea & "  *Folio fiscal UUID_CFDI"
                            End If
                        End If
                        If Len(strRfcBenef) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol & "  " & strCtaX & "    *Rfc de beneficiario"
                            Else
                                strLinea = strLinea & "  *Rfc de beneficiario"
                            End If
                        End If
                        If strLinea <> "" Then Registrar_Error()
                    Case "3"

                End Select
            Next
            ' strLinea here holds the last movement's line, or the voucher-level line when the
            ' voucher has no movements, so intPol is incremented only when that line is non-empty.
            If strLinea <> "" Then intPol = intPol + 1
        Next
        If grdPol.DataSource.Count > 0 Then
            grdPol.CurrentRowIndex = 0
            grdPol.Select(0)
        End If
        PBar1.Visible = False
        ' The file must be closed before Exhibe_ArchivoTxt opens it for viewing.
        FileClose(1)
        cnnBDCntCdx.Close()
        cnnBDCntCdx.Dispose()  'Libera la memoria usada por el objeto cnnBdCnt
    End Sub

    ''' <summary>
    ''' Print writes strLinea without a line break, and PrintLine then ends the line. If Print
    ''' fails, a message is shown, but the line break and the intKont count still happen.
    ''' </summary>
    Private Sub Registrar_Error()
        Try
            Print(1, strLinea)
        Catch exArch As Exception
            MessageBox.Show(exArch.Message.ToString)
        End Try
        PrintLine(1)
        intKont = intKont + 1
    End Sub

    ''' <summary>
    ''' Opens strArch, the report written by Validar_Polizas, in Notepad located under strPF &amp;
    ''' strDirUti. WaitForExit blocks the form until Notepad is closed.
    ''' </summary>
    Private Sub Exhibe_ArchivoTxt()
        ChDir(strPathDocs)
        Try
            proProc = New Process
            proProc.StartInfo.FileName = strPF & strDirUti & "\notepad.exe"
            proProc.StartInfo.Arguments = strArch
            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proProc.Start()
            proProc.WaitForExit()
            proProc.Close()
        Catch exProc As Exception
            MessageBox.Show(exProc.Message.ToString)
        End Try
    End Sub
#End Region
End Class
End Namespace
