' Builds a SAT PolizasPeriodo 1.3 XML file from the vouchers listed in the form's grid and reports
' progress on a progress bar. Crear_Xml writes the root attributes from the form's combo boxes and
' text boxes. It then walks the davPol rows, making each row the grid's current row so that
' Asignar_VariablesPol can copy that row into form fields. For each voucher it calls Leer_Movs and
' writes one Transaccion per davCdx movement, filled by Asignar_VariablesCdx, with Asigna_DecImp
' choosing the amount. All values pass through shared form fields, so each loader must run before
' the attributes that read its fields are written.
Imports System
Imports System.Math
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Xml
Imports System.Diagnostics.Process

Namespace TeldeLio
Partial Public Class frmCnt_ConsultarPolsRes
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

    ''' <summary>
    ''' Returns a quoted SQL literal. Whitespace-only input gives the bare word NULL; otherwise
    ''' single quotes are doubled and the trimmed text is wrapped, so "O'Hara " becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If

        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Writes the whole export in one pass and needs an open-able database connection string in
    ''' modstrcnnBDCnt. An exception propagates to the caller after the Finally block closes the
    ''' writer and connection, and the grid reselection and progress-bar hiding at the end are then
    ''' skipped.
    ''' </summary>
    Private Sub Crear_Xml()

        ' Declared outside the Try so the Finally block can close it.
        Dim Xnewxmlw As System.Xml.XmlTextWriter

        Try
            ' Keeps the first two characters of the selected request type, so an item beginning
            ' "AF" gives "AF". "AF" is also the value used when reading the combo box throws.
            strTipSol = Mid$(CStr(cmbTipSol.SelectedItem), 1, 2)
        Catch ex As Exception
            strTipSol = "AF"
        End Try

        Try
            strNumOrd = txtNumOrd.Text.Trim
        Catch ex As Exception
            strNumOrd = ""
        End Try

        Try
            strNumTra = txtNumTra.Text.Trim
        Catch ex As Exception
            strNumTra = ""
        End Try

        ' These fixed values feed later attributes: strMetPag becomes MetPagoPol in every
        ' OtrMetodoPago element.
        decTc = 1
        strMetPag = "01"

        Try
            ' Removes any earlier file of the same name. Errors such as a missing file are
            ' swallowed so that the export continues.
            Microsoft.VisualBasic.FileSystem.Kill(mPathXml & modAno & "\Polizas\" & txtXml.Text.Trim & ".xml")
        Catch ex As Exception
        End Try

        ' The file name is the text of txtXml, placed under the year folder's Polizas subfolder,
        ' and the file is written as UTF-8.
        Xnewxmlw = New System.Xml.XmlTextWriter(mPathXml & modAno & "\Polizas\" & txtXml.Text.Trim & ".xml", System.Text.Encoding.UTF8)
        Try
        Xnewxmlw.Formatting = Formatting.Indented
        Xnewxmlw.Indentation = 4

        Xnewxmlw.WriteStartDocument()

        'ROOT
        Xnewxmlw.WriteStartElement("PLZ", "Polizas", "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/PolizasPeriodo")
        ' The xsi prefix must be declared on the root before the schemaLocation attribute below
        ' can use it.
        Xnewxmlw.WriteAttributeString("xmlns", "xsi", Nothing, "http://www.w3.org/2001/XMLSchema-instance")
        Xnewxmlw.WriteAttributeString("xsi", "schemaLocation", Nothing, "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/PolizasPeriodo http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/PolizasPeriodo/PolizasPeriodo_1_3.xsd")

        Xnewxmlw.WriteStartAttribute("Version")
        Xnewxmlw.WriteValue("1.3")
        Xnewxmlw.WriteEndAttribute()

        Xnewxmlw.WriteStartAttribute("RFC")
        Xnewxmlw.WriteValue(modRfc.Trim)
        Xnewxmlw.WriteEndAttribute()

        Xnewxmlw.WriteStartAttribute("Mes")
        ' If no month or year is selected, SelectedItem is Nothing and ToString throws. The
        ' Finally block then closes the writer.
        Xnewxmlw.WriteValue(cmbMes.SelectedItem.ToString)
        Xnewxmlw.WriteEndAttribute()

        Xnewxmlw.WriteStartAttribute("Anio")
        Xnewxmlw.WriteValue(cmbAno.SelectedItem.ToString)
        Xnewxmlw.WriteEndAttribute()

        Xnewxmlw.WriteStartAttribute("TipoSolicitud")
        Xnewxmlw.WriteValue(strTipSol)
        Xnewxmlw.WriteEndAttribute()

        ' Indexes 0 and 1 of the request-type list add NumOrden, and 2 and 3 add NumTramite. Any
        ' other index, including -1 for no selection, adds neither attribute.
        Select Case cmbTipSol.SelectedIndex
            Case 0, 1
                Xnewxmlw.WriteStartAttribute("NumOrden")
                Xnewxmlw.WriteValue(strNumOrd)
                Xnewxmlw.WriteEndAttribute()
            Case 2, 3
                Xnewxmlw.WriteStartAttribute("NumTramite")
                Xnewxmlw.WriteValue(strNumTra)
                Xnewxmlw.WriteEndAttribute()
        End Select

        ' The connection is opened once here, stays open through the whole voucher loop, and is
        ' closed after the document ends.
        cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
        cnnBDCntCdx.Open()

        ' intMax is set to the full row count before the progress bar is configured.
        intMax = davPol.Count

        Parametros_ProgressBar()

        ' Each voucher (aCve) is written once, whatever the order of the grid.
        Dim hsPol As New HashSet(Of String)
        For intJ = 0 To davPol.Count - 1
            ' HashSet.Add returns False for a key already seen, so rows with aCve "P1", "P2", "P1"
            ' produce only two Poliza elements, and the third row does not advance the progress
            ' bar.
            If Not hsPol.Add(davPol(intJ)("aCve")) Then Continue For
            'PolizasPeriodo
            Xnewxmlw.WriteStartElement("PLZ", "Poliza", "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/PolizasPeriodo")
            PBar1.PerformStep()

            ' Asignar_VariablesPol reads the row at CurrentRowIndex, so the grid must be moved to
            ' row intJ first. UnSelect then clears the highlight that the move leaves.
            grdPol.CurrentRowIndex = intJ
            grdPol.UnSelect(grdPol.CurrentRowIndex)

            Asignar_VariablesPol()

            'Polizas
            Xnewxmlw.WriteStartAttribute("NumUnIdenPol")
            Xnewxmlw.WriteValue(strNumPol)
            Xnewxmlw.WriteEndAttribute()

            Xnewxmlw.WriteStartAttribute("Fecha")
            ' The voucher date is written as a four-digit year, month and day separated by dashes.
            Xnewxmlw.WriteValue(Format(datFecPol, "yyyy-MM-dd"))
            Xnewxmlw.WriteEndAttribute()

            Xnewxmlw.WriteStartAttribute("Concepto")
            Xnewxmlw.WriteValue(strConceptoPol)
            Xnewxmlw.WriteEndAttribute()

            ' The movements for this voucher are loaded into davCdx here, so the inner loop's
            ' count is taken only after this call.
            Leer_Movs()

            For intK = 0 To davCdx.Count - 1
                Xnewxmlw.WriteStartElement("PLZ", "Transaccion", "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/PolizasPeriodo")

                ' Asignar_VariablesCdx reads movement intK of the view.
                Asignar_VariablesCdx()

                Xnewxmlw.WriteStartAttribute("NumCta")
                Xnewxmlw.WriteValue(strNumCta)
                Xnewxmlw.WriteEndAttribute()

                Xnewxmlw.WriteStartAttribute("DesCta")
                Xnewxmlw.WriteValue(strNomCta)
                Xnewxmlw.WriteEndAttribute()

                Xnewxmlw.WriteStartAttribute("Concepto")
                Xnewxmlw.WriteValue(strConcepto)
                Xnewxmlw.WriteEndAttribute()

                Xnewxmlw.WriteStartAttribute("Debe")
                ' "##0.00" always gives two decimals and no thousands separator: 1234.5 becomes
                ' "1234.50" and 0 becomes "0.00".
                Xnewxmlw.WriteValue(Format(decDebe, "##0.00"))
                Xnewxmlw.WriteEndAttribute()

                Xnewxmlw.WriteStartAttribute("Haber")
                Xnewxmlw.WriteValue(Format(decHaber, "##0.00"))
                Xnewxmlw.WriteEndAttribute()

                ' The payment type picks the child element: "0" Cheque, "1" Transferencia, "2"
                ' OtrMetodoPago, "3" CompNal, "4" CompExt. Any other value, including "5", leaves
                ' the Transaccion with no payment child.
                Select Case strTraSat
                    Case "0"
                        Xnewxmlw.WriteStartElement("PLZ", "Cheque", "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/PolizasPeriodo")

                        Xnewxmlw.WriteStartAttribute("Num")
                        Xnewxmlw.WriteValue(strRef)
                        Xnewxmlw.WriteEndAttribute()

                        ' intNac is set to 0 immediately before the Select, so the national
                        ' attribute BanEmisNal is the one written.
                        intNac = 0 'Nacional (MXN)
                        Select Case intNac
                            Case 0
                                Xnewxmlw.WriteStartAttribute("BanEmisNal")
                                Xnewxmlw.WriteValue(strBanOri)
                                Xnewxmlw.WriteEndAttribute()
                            Case 1
                                Xnewxmlw.WriteStartAttribute("BanEmisExt")
                                Xnewxmlw.WriteValue(strBanOri)
                                Xnewxmlw.WriteEndAttribute()
                        End Select

                        Xnewxmlw.WriteStartAttribute("CtaOri")
                        Xnewxmlw.WriteValue(strCtaBanOri)
                        Xnewxmlw.WriteEndAttribute()

                        Xnewxmlw.WriteStartAttribute("Fecha")
                        Xnewxmlw.WriteValue(Format(datFec, "yyyy-MM-dd"))
                        Xnewxmlw.WriteEndAttribute()

                        Xnewxmlw.WriteStartAttribute("Benef")
                        Xnewxmlw.WriteValue(strNomBenef)
                        Xnewxmlw.WriteEndAttribute()

                        Xnewxmlw.WriteStartAttribute("RFC")
                        Xnewxmlw.WriteValue(strRfcBenef)
                        Xnewxmlw.WriteEndAttribute()

                        ' The amount must be picked right before Monto, because decDebe and
                        ' decHaber belong to the current movement.
                        Asigna_DecImp()

                        Xnewxmlw.WriteStartAttribute("Monto")
                        Xnewxmlw.WriteValue(Format(decImp, "##0.00"))
                        Xnewxmlw.WriteEndAttribute()

                        Xnewxmlw.WriteStartAttribute("Moneda")
                        Xnewxmlw.WriteValue(strMon)
                        Xnewxmlw.WriteEndAttribute()
                        Xnewxmlw.WriteEndElement()
                    Case "1"
                        Xnewxmlw.WriteStartElement("PLZ", "Transferencia", "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/PolizasPeriodo")

                        Xnewxmlw.WriteStartAttribute("CtaOri")
                        Xnewxmlw.WriteValue(strCtaBanOri)
                        Xnewxmlw.WriteEndAttribute()

                        ' Both the origin and the destination bank attributes follow the same
                        ' pattern: intNac is 0, so the Nal variants are written.
                        intNac = 0 'Nacional (MXN)
                        Select Case intNac
                            Case 0
                                Xnewxmlw.WriteStartAttribute("BancoOriNal")
                                Xnewxmlw.WriteValue(strBanOri)
                                Xnewxmlw.WriteEndAttribute()
                            Case 1
                                Xnewxmlw.WriteStartAttribute("BancoOriExt")
                                Xnewxmlw.WriteValue(strBanOri)
                                Xnewxmlw.WriteEndAttribute()
                        End Select

                        Xnewxmlw.WriteStartAttribute("CtaDest")
                        Xnewxmlw.WriteValue(strCtaDes)
                        Xnewxmlw.WriteEndAttribute()

                        intNac = 0 'Nacional (MXN)
                        Select Case intNac
                            Case 0
                                Xnewxmlw.WriteStartAttribute("BancoDestNal")
                                Xnewxmlw.WriteValue(strBanDes)
                                Xnewxmlw.WriteEndAttribute()
                            Case 1
                                Xnewxmlw.WriteStartAttribute("BancoDestExt")
                                Xnewxmlw.WriteValue(strBanDes)
                                Xnewxmlw.WriteEndAttribute()
                        End Select

                        Xnewxmlw.WriteStartAttribute("Fecha")
                        Xnewxmlw.WriteValue(Format(datFec, "yyyy-MM-dd"))
                        Xnewxmlw.WriteEndAttribute()

                        Xnewxmlw.WriteStartAttribute("Benef")
                        Xnewxmlw.WriteValue(strNomBenef)
                        Xnewxmlw.WriteEndAttribute()

                        Xnewxmlw.WriteStartAttribute("RFC")
                        Xnewxmlw.WriteValue(strRfcBenef)
                        Xnewxmlw.WriteEndAttribute()

                        Asigna_DecImp()

                        Xnewxmlw.WriteStartAttribute("Monto")
                        Xnewxmlw.WriteValue(Format(decImp, "##0.00"))
                        Xnewxmlw.WriteEndAttribute()

                        Xnewxmlw.WriteStartAttribute("Moneda")
                        Xnewxmlw.WriteValue(strMon)
                        Xnewxmlw.WriteEndAttribute()
                        Xnewxmlw.WriteEndElement()
                    ' OtrMetodoPago takes its method code from strMetPag, which was fixed at "01"
                    ' at the start of Crear_Xml.
                    Case "2"
                        Xnewxmlw.WriteStartElement("PLZ", "OtrMetodoPago", "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/PolizasPeriodo")

                        Xnewxmlw.WriteStartAttribute("MetPagoPol")
                        Xnewxmlw.WriteValue(strMetPag)
                        Xnewxmlw.WriteEndAttribute()

                        Xnewxmlw.WriteStartAttribute("Fecha")
                        Xnewxmlw.WriteValue(Format(datFec, "yyyy-MM-dd"))
                        Xnewxmlw.WriteEndAttribute()

                        Xnewxmlw.WriteStartAttribute("Benef")
                        Xnewxmlw.WriteValue(strNomBenef)
                        Xnewxmlw.WriteEndAttribute()

                        Xnewxmlw.WriteStartAttribute("RFC")
                        Xnewxmlw.WriteValue(strRfcBenef)
                        Xnewxmlw.WriteEndAttribute()

                        Asigna_DecImp()

                        Xnewxmlw.WriteStartAttribute("Monto")
                        Xnewxmlw.WriteValue(Format(decImp, "##0.00"))
                        Xnewxmlw.WriteEndAttribute()

                        Xnewxmlw.WriteStartAttribute("Moneda")
                        Xnewxmlw.WriteValue(strMon)
                        Xnewxmlw.WriteEndAttribute()
                        Xnewxmlw.WriteEndElement()
                    Case "3"
                        Xnewxmlw.WriteStartElement("PLZ", "CompNal", "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/PolizasPeriodo")

                        ' Vouchers whose key starts with "PN" take their UUIDs from the employee
                        ' view davEmp, and only when mCnxNom is 1. With any other mCnxNom value,
                        ' such a voucher gets no UUID_CFDI attribute.
                        If Mid(modClavePol, 1, 2) = "PN" Then
                            If mCnxNom = 1 Then
                                Try
                                    ' Leer_FolNom, Exhibe_gridNom and carga_Vista run in this
                                    ' order before davEmp is read. Any exception in the block is
                                    ' caught and ignored, and the CompNal element goes on with RFC
                                    ' and amount.
                                    Leer_FolNom()

                                    Exhibe_gridNom()

                                    carga_Vista()

                                    For intI = 0 To davEmp.Count - 1
                                        Try
                                            ' A DBNull or missing aUuid makes CStr throw, so the
                                            ' row is treated as having no UUID and is skipped.
                                            strUuid = CStr(davEmp(intI).Item("aUuid"))
                                        Catch ex As Exception
                                            strUuid = ""
                                        End Try
                                        If strUuid <> "" Then
                                            Xnewxmlw.WriteStartAttribute("UUID_CFDI")
                                            Xnewxmlw.WriteValue(strUuid)
                                            Xnewxmlw.WriteEndAttribute()
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                            End If
                        Else
                            ' Other vouchers use whatever strUuid currently holds. An empty value
                            ' writes the fixed all-zero text instead.
                            Dim intLenUuid As Integer

                            intLenUuid = Len(strUuid)

                            If intLenUuid = 0 Then
                                Xnewxmlw.WriteStartAttribute("UUID_CFDI")
                                Xnewxmlw.WriteValue("00000000-0000-0000-0000-000000000000")
                                Xnewxmlw.WriteEndAttribute()
                            Else
                                Xnewxmlw.WriteStartAttribute("UUID_CFDI")
                                Xnewxmlw.WriteValue(strUuid)
                                Xnewxmlw.WriteEndAttribute()
                            End If
                        End If

                        Dim intLenRfc As Integer

                        ' Len of an empty or Nothing string is 0, so a missing beneficiary RFC is
                        ' written as "XXXX000000000".
                        intLenRfc = Len(strRfcBenef)

                        If intLenRfc = 0 Then
                            Xnewxmlw.WriteStartAttribute("RFC")
                            Xnewxmlw.WriteValue("XXXX000000000")
                            Xnewxmlw.WriteEndAttribute()
                        Else
                            Xnewxmlw.WriteStartAttribute("RFC")
                            Xnewxmlw.WriteValue(strRfcBenef)
                            Xnewxmlw.WriteEndAttribute()
                        End If

                        Asigna_DecImp()

                        ' CompNal and CompExt carry the amount as MontoTotal, whereas Cheque,
                        ' Transferencia and OtrMetodoPago use Monto.
                        Xnewxmlw.WriteStartAttribute("MontoTotal")
                        Xnewxmlw.WriteValue(Format(decImp, "##0.00"))
                        Xnewxmlw.WriteEndAttribute()

                        Xnewxmlw.WriteStartAttribute("Moneda")
                        Xnewxmlw.WriteValue(strMon)
                        Xnewxmlw.WriteEndAttribute()
                        Xnewxmlw.WriteEndElement()
                    Case "4"
                        Xnewxmlw.WriteStartElement("PLZ", "CompExt", "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/PolizasPeriodo")

                        ' CompExt identifies the document only by strNumFacExt and has no RFC or
                        ' UUID attribute.
                        Xnewxmlw.WriteStartAttribute("NumFacExt")
                        Xnewxmlw.WriteValue(strNumFacExt)
                        Xnewxmlw.WriteEndAttribute()

                        Asigna_DecImp()

                        Xnewxmlw.WriteStartAttribute("MontoTotal")
                        Xnewxmlw.WriteValue(Format(decImp, "##0.00"))
                        Xnewxmlw.WriteEndAttribute()

                        Xnewxmlw.WriteStartAttribute("Moneda")
                        Xnewxmlw.WriteValue(strMon)
                        Xnewxmlw.WriteEndAttribute()
                        Xnewxmlw.WriteEndElement()
                    Case "5"

                End Select

                ' Closes the Transaccion element opened at the top of the movement loop.
                Xnewxmlw.WriteEndElement()
            Next

            ' Closes the Poliza element; the writer's element stack must match the nesting opened
            ' above.
            Xnewxmlw.WriteEndElement()
        Next

        ' Closes the root Polizas element, after which WriteEndDocument completes the file.
        Xnewxmlw.WriteEndElement() 'Polizasperiodo

        Xnewxmlw.WriteEndDocument()
        Xnewxmlw.Flush()
        Xnewxmlw.Close()

        cnnBDCntCdx.Close()
        cnnBDCntCdx.Dispose()
        Finally
            ' The Finally block closes the writer and connection even when writing fails part-way.
            ' Without it, a failure would leave the file handle and the database connection open.
            Xnewxmlw.Close()
            cnnBDCntCdx.Close()
        End Try

        ' After the export moves the current row through every voucher, the first row is selected
        ' again when the grid has any rows.
        If grdPol.DataSource.Count > 0 Then
            grdPol.CurrentRowIndex = 0
            grdPol.Select(0)
        End If

        PBar1.Visible = False

    End Sub

    ''' <summary>
    ''' Takes the debit when it is positive and the credit otherwise. Debe 150.00 with Haber 0 gives
    ''' 150.00, Debe 0 with Haber 80.00 gives 80.00, and a zero or negative Debe always yields
    ''' Haber.
    ''' </summary>
    Private Sub Asigna_DecImp()
        If decDebe > 0 Then
            decImp = decDebe
        Else
            decImp = decHaber
        End If
    End Sub

    ''' <summary>
    ''' Copies the voucher-level columns of the davPol row at grdPol.CurrentRowIndex into the *Pol
    ''' fields, so the caller must position the grid first. Each column is read in its own Try, and
    ''' a missing column, DBNull or conversion failure gives a default. Text fields default to an
    ''' empty string, the date to today with no time part, the exchange rate to 1, and strUuidXX to
    ''' thirty-six "0" characters.
    ''' </summary>
    Private Sub Asignar_VariablesPol()

#Region "Definir Variables"

        Try
            strTipSat = davPol.Item(grdPol.CurrentRowIndex).Item("aTipSat").Trim
        Catch ex As Exception
            strTipSat = ""
        End Try

        Try
            strNumPol = davPol.Item(grdPol.CurrentRowIndex).Item("aCve").Trim
        Catch ex As Exception
            strNumPol = ""
        End Try

        Try
            ' CDate accepts a date value or date-like text. Anything else makes CDate throw, and
            ' the fallback date is used.
            datFecPol = CDate(davPol.Item(grdPol.CurrentRowIndex).Item("aFec"))
        Catch ex As Exception
            datFecPol = Now.Date
        End Try

        Try
            strConceptoPol = davPol.Item(grdPol.CurrentRowIndex).Item("aDescPol").Trim
        Catch ex As Exception
            strConceptoPol = ""
        End Try


        Try
            strBanOriPol = davPol.Item(grdPol.CurrentRowIndex).Item("aBanOri").Trim
        Catch ex As Exception
            strBanOriPol = ""
        End Try

        Try
            strCtaOriPol = davPol.Item(grdPol.CurrentRowIndex).Item("aCtaBanOri").Trim
        Catch ex As Exception
            strCtaOriPol = ""
        End Try

        Try
            strBanDesPol = davPol.Item(grdPol.CurrentRowIndex).Item("aBanDes").Trim
        Catch ex As Exception
            strBanDesPol = ""
        End Try

        Try
            strCtaDesPol = davPol.Item(grdPol.CurrentRowIndex).Item("aCtaBanDes").Trim
        Catch ex As Exception
            strCtaDesPol = ""
        End Try

        Try
            strRfcBenefPol = davPol.Item(grdPol.CurrentRowIndex).Item("aRfcBenef").Trim
        Catch ex As Exception
            strRfcBenefPol = ""
        End Try

        Try
            strNomBenefPol = davPol.Item(grdPol.CurrentRowIndex).Item("aNomBenef").Trim
        Catch ex As Exception
            strNomBenefPol = ""
        End Try

        Try
            strMetPagPol = davPol.Item(grdPol.CurrentRowIndex).Item("aMetPag").Trim
        Catch ex As Exception
            strMetPagPol = ""
        End Try

        Try
            ' A DBNull aTc makes CDec throw, so decTcPol falls back to 1.
            decTcPol = CDec(davPol.Item(grdPol.CurrentRowIndex).Item("aTc"))
        Catch ex As Exception
            decTcPol = CDec("1")
        End Try

        Try
            strUuidXX = CStr(davPol.Item(grdPol.CurrentRowIndex).Item("aUuid"))
        Catch ex As Exception
            strUuidXX = StrDup(36, "0")
        End Try

#End Region

    End Sub

End Class
End Namespace
