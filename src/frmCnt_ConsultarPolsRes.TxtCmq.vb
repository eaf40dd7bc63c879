' Builds a fixed-width text file from the vouchers in davPol, writing lines through VB file number
' 1. For each distinct aCve it writes one "P" header line, then one "M1" line per movement in
' davCdx. After each movement it may write "AM" lines carrying UUIDs, which come from invoice
' folios listed after "Factura" in the concept or from strUuidXX. It ends each voucher with one
' "AD" line per UUID held in davUuid. The helpers it calls (Carga_vwUuid, Asignar_VariablesPol,
' Leer_Movs, Asignar_VariablesCdx, Leer_mFolioFac) communicate only through form-level variables,
' so their call order inside the loops matters. Connections and the file are opened before the
' loop and released in the Finally block.
Imports Microsoft.VisualBasic


Imports System.Data.DataSet
Imports System.Data.SqlClient
Imports System.Data
Imports TeldeLio.Module1

Imports System.Drawing.Printing
Imports System.Globalization.CultureInfo
Namespace TeldeLio
Partial Public Class frmCnt_ConsultarPolsRes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills shared variables and widths by hand; every field is padded to a fixed width so that
    ''' columns line up in the output file.
    ''' </summary>
    Private Sub Crear_ArchivoTxtCmq()
        ' aDescPol is overwritten with aDes for every row before any row filter is applied below.
        For intI = 0 To davPol.Count - 1
            davPol(intI)("aDescPol") = davPol(intI)("aDes")
        Next

        Try
        ' The rfc connection is opened only when mCnxBdRfc = 1; the same flag guards the
        ' Leer_mFolioFac calls and the close in Finally.
        cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
        cnnBDCntCdx.Open()

        cnnBDUuid.ConnectionString = modstrcnnBDCnt
        cnnBDUuid.Open()

        If mCnxBdRfc = 1 Then
            cnnBDrfc.ConnectionString = modstrcnnBDRfc
            cnnBDrfc.Open()
        End If

        ' intMax is taken here, before the aTip filter of case "1" is applied, so it counts the
        ' rows visible at this moment.
        intMax = davPol.Count
        Parametros_ProgressBar()

        ' Character 27 of modVecCnt picks the mode. With "0" the file is txtArch.txt and
        ' Cargar_Tipos runs. With "1" the name gains mTip and mRef (txtArch "A", mTip "B", mRef
        ' "C" gives A_BC.txt) and davPol keeps only rows whose aTip equals mTip. Any other value
        ' leaves strArch unchanged.
        Select Case Mid(modVecCnt, 27, 1)
            Case "0"
                strArch = strPathDocs & "\Contabilidad\" & Me.txtArch.Text.Trim & ".txt"
                Cargar_Tipos()
            Case "1"
                strArch = strPathDocs & "\Contabilidad\" & Me.txtArch.Text.Trim & "_" & mTip & mRef & ".txt"
                ' Clearing the filter first makes the aTip condition the only one in force.
                davPol.RowFilter = ""
                davPol.RowFilter = "(aTip = " & PreparaStr(mTip) & ")"
        End Select

        Try
            ' Removes a previous file of the same name; any failure, such as the file not
            ' existing, is ignored.
            Kill(strArch)
        Catch ex As Exception

        End Try

        ' File 1 is opened only when rows remain, and every Print below writes to it; the close in
        ' Finally uses the same test.
        If davPol.Count > 0 Then
            FileOpen(1, strArch, OpenMode.Output)
        End If

        ' Each voucher (aCve) is written once, whatever the order of the grid.
        Dim hsPol As New HashSet(Of String)
        ' HashSet.Add returns False for an aCve already seen, so repeated vouchers are skipped and
        ' do not advance the progress bar.
        For intJ = 0 To davPol.Count - 1
            If Not hsPol.Add(davPol(intJ)("aCve")) Then Continue For
            Carga_vwUuid()
            Me.PBar1.PerformStep()
            ' The grid's current row is moved to intJ before the voucher variables are loaded,
            ' then its highlight is removed.
            Me.grdPol.CurrentRowIndex = intJ
            Me.grdPol.UnSelect(Me.grdPol.CurrentRowIndex)
            Asignar_VariablesPol()

            Try
                ' The first two characters of strNumPol are the type code; strTipPolXX keeps this
                ' raw code before strTipPol is replaced by aRef below.
                strTipPol = Mid(strNumPol, 1, 2)
            Catch ex As Exception
                strTipPol = StrDup(2, " ")
            End Try
            strTipPolXX = strTipPol

            Try
                strFecPol = Format(datFecPol.Date, "yyyyMMdd")
            Catch ex As Exception
                strFecPol = Format(Now, "yyyyMMdd")
            End Try

            ' Padding pattern used throughout: StrDup with a negative count throws, so a value
            ' longer than the width becomes all blanks. For example, "12" becomes " 12" and "1234"
            ' becomes three blanks. Len of Nothing is 0, so Nothing also becomes blanks.
            Try
                strBanOriPol = StrDup(3 - Len(strBanOriPol), " ") & strBanOriPol
            Catch ex As Exception
                strBanOriPol = StrDup(3, " ")
            End Try

            Try
                strCtaOriPol = strCtaOriPol & StrDup(20 - Len(strCtaOriPol), " ")
            Catch ex As Exception
                strCtaOriPol = StrDup(20, " ")
            End Try

            Try
                strBanDesPol = StrDup(3 - Len(strBanDesPol), " ") & strBanDesPol
            Catch ex As Exception
                strBanDesPol = StrDup(3, " ")
            End Try

            Try
                strCtaDesPol = strCtaDesPol & StrDup(20 - Len(strCtaDesPol), " ")
            Catch ex As Exception
                strCtaDesPol = StrDup(20, " ")
            End Try

            Try
                strRfcBenefPol = strRfcBenefPol & StrDup(13 - Len(strRfcBenefPol), " ")
            Catch ex As Exception
                strRfcBenefPol = StrDup(13, " ")
            End Try

            Try
                strNomBenefPol = strNomBenefPol.Trim & StrDup(80 - Len(strNomBenefPol), " ")
            Catch ex As Exception
                strNomBenefPol = StrDup(80, " ")
            End Try

            Try
                strMetPagPol = StrDup(2 - Len(strMetPagPol), " ") & strMetPagPol
            Catch ex As Exception
                strMetPagPol = StrDup(2, " ")
            End Try

            ' "###0.00000" always gives five decimals, so 17.5 becomes "17.50000", which is then
            ' right-aligned in 15 characters.
            strTipCamPol = Format(decTcPol, "###0.00000").Trim
            Try
                strTipCamPol = StrDup(15 - Len(strTipCamPol), " ") & strTipCamPol
            Catch ex As Exception
                strTipCamPol = StrDup(15, " ")
            End Try

            Try
                strNumPolX = strNumPol
                ' Drops the two-character type, so "XY123" becomes "123" and is right-aligned to
                ' nine characters; the full value is kept in strNumPolX.
                strNumPol = Mid(strNumPol.Trim, 3)
                strNumPol = StrDup(9 - Len(strNumPol), " ") & strNumPol
            Catch ex As Exception
                strNumPol = StrDup(9, " ")
            End Try

            Try
                ' A Nothing concept throws on Trim and falls to 100 blanks; a concept over 100
                ' characters also becomes blanks.
                strConceptoPol = strConceptoPol.Trim
                strConceptoPol = strConceptoPol & StrDup(100 - Len(strConceptoPol), " ")
            Catch ex As Exception
                strConceptoPol = StrDup(100, " ")
            End Try

            ' The type code is replaced by the aRef of the first davTip row whose aTip matches;
            ' with no match the two-character code stays. In mode "1" davTip holds whatever it was
            ' loaded with earlier.
            For intKont = 0 To davTip.Count - 1
                If davTip(intKont)("aTip") = strTipPol Then
                    strTipPol = CStr(davTip(intKont)("aRef"))
                    Exit For
                End If
            Next

            ' Codes longer than four characters are left as they are, because the exception is
            ' swallowed.
            Try
                strTipPol = StrDup(4 - Len(strTipPol), " ") & strTipPol
            Catch ex As Exception

            End Try

            ' Header layout: "P", date yyyyMMdd, type (4), number (9), fixed literals, concept
            ' (100), more fixed literals and 36 blanks, each field separated by a space.
            strLinea = "P  "
            strLinea = strLinea & strFecPol & " "
            strLinea = strLinea & strTipPol & " "
            strLinea = strLinea & strNumPol & " "
            strLinea += "1 "
            strLinea += "0          "
            strLinea += strConceptoPol
            strLinea += " 11 "
            strLinea += "1 "
            strLinea += "0 "
            strLinea = strLinea & StrDup(36, " ") & " "
            Try
                Print(1, strLinea)
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
            ' Print writes the text without a line end; PrintLine(1) then ends the line.
            PrintLine(1)

            ' The unpadded number is restored before the movements are read.
            strNumPol = strNumPolX
            Leer_Movs()
            For intK = 0 To davCdx.Count - 1
                Asignar_VariablesCdx()

                Try
                    ' After spaces are removed, lengths 4, 8, 12 and 16 drop the characters at
                    ' positions 5, 9 and 13. For example, "1105-001-002" becomes "1105001002", is
                    ' zero-filled to "1105001002000" and is then blank-padded to 30. Other lengths
                    ' skip the reshaping.
                    strCtaCdx = strCtaCdx.Replace(" ", "")
                    Select Case Len(strCtaCdx)
                        Case 4
                        Case 8
                            strCtaCdx = Mid(strCtaCdx, 1, 4) & Mid(strCtaCdx, 6, 3)
                        Case 12
                            strCtaCdx = Mid(strCtaCdx, 1, 4) & Mid(strCtaCdx, 6, 3) & Mid(strCtaCdx, 10, 3)
                        Case 16
                            strCtaCdx = Mid(strCtaCdx, 1, 4) & Mid(strCtaCdx, 6, 3) & Mid(strCtaCdx, 10, 3) & Mid(strCtaCdx, 14, 3)
                    End Select
                    If Len(strCtaCdx) < 13 Then
                        strCtaCdx = strCtaCdx & StrDup(13 - Len(strCtaCdx), "0")
                    End If
                    strCtaCdx = strCtaCdx & StrDup(30 - Len(strCtaCdx), " ")
                Catch ex As Exception
                    strCtaCdx = StrDup(30, " ")
                End Try

                strDebCdx = Format(decDebe, "###0.00000").Trim
                Try
                    strDebCdx = StrDup(15 - Len(strDebCdx), " ") & strDebCdx
                Catch ex As Exception
                    strDebCdx = StrDup(15, " ")
                End Try
                strHabCdx = Format(decHaber, "###0.00000").Trim
                Try
                    strHabCdx = StrDup(15 - Len(strHabCdx), " ") & strHabCdx
                Catch ex As Exception
                    strHabCdx = StrDup(15, " ")
                End Try

                ' strCA is "1" when decDebe is zero, and the amount then comes from decHaber;
                ' otherwise it is "0" and the amount is decDebe.
                If decDebe = 0 Then
                    strCA = "1"
                    decImp = decHaber
                Else
                    strCA = "0"
                    decImp = decDebe
                End If

                ' decImp is written with its own ToString rather than the five-decimal format,
                ' right-aligned in 20; for example, 1500.5 gives 14 blanks followed by "1500.5".
                strImp = StrDup(20 - Len(decImp.ToString), " ") & decImp.ToString

                Try
                    strRefCdx = strRefCdx.Trim
                    ' Cutting the reference to 30 keeps the padding count from going negative, so
                    ' long references are truncated instead of blanked.
                    If Len(strRefCdx) > 30 Then
                        strRefCdx = Mid(strRefCdx, 1, 30)
                    End If
                    strRefCdx = strRefCdx & StrDup(30 - Len(strRefCdx), " ")
                Catch ex As Exception
                    strRefCdx = StrDup(30, " ")
                End Try

                Try
                    strDesCdx = strDesCdx & StrDup(100 - Len(strDesCdx), " ")
                Catch ex As Exception
                    strDesCdx = StrDup(100, " ")
                End Try

                Try
                    strRfcCdx = strRfcCdx & StrDup(13 - Len(strRfcCdx), " ")
                Catch ex As Exception
                    strRfcCdx = StrDup(13, " ")
                End Try

                Try
                    strUuidCdx = strUuidCdx & StrDup(36 - Len(strUuidCdx), " ")
                Catch ex As Exception
                    strUuidCdx = StrDup(36, " ")
                End Try

                ' A UUID of 36 zeros is treated as absent.
                If strUuidCdx = StrDup(36, "0") Then
                    strUuidCdx = StrDup(36, " ")
                End If

                strTipCamCdx = Format(decTc, "###0.00000").Trim
                Try
                    strTipCamCdx = StrDup(15 - Len(strTipCamCdx), " ") & strTipCamCdx
                Catch ex As Exception
                    strTipCamCdx = StrDup(15, " ")
                End Try

                ' Movement layout: "M1", account (30), reference (30), strCA, amount (20), fixed
                ' literals, description (100), blanks, 36 blanks and the voucher date.
                strLinea = "M1 "
                strLinea = strLinea & strCtaCdx & " "
                strLinea = strLinea & strRefCdx & " "
                strLinea = strLinea & strCA & " "
                strLinea = strLinea & strImp & " "
                strLinea += "0          "
                strLinea += "0.0                  "
                strLinea = strLinea & strDesCdx & " "
                strLinea += "     "
                strLinea = strLinea & StrDup(36, " ") & " "
                strLinea = strLinea & strFecPol & " "
                Try
                    Print(1, strLinea)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
                PrintLine(1)

                Try
                    ' InStr returns the 1-based position of "Factura", or 0 when it is missing; 0
                    ' selects the strUuidXX branch below.
                    strPos = InStr(strConceptoPol, "Factura")
                Catch ex As Exception
                    strPos = "0"
                End Try

                If strPos <> "0" Then
                    Try
                        ' The folios start eight characters after the match: "Pago Factura 101,
                        ' 102" gives position 6 and text "101, 102", which splits into 101 and
                        ' 102.
                        strFacturas = Mid(strConceptoPol, CInt(strPos) + 8)
                    Catch ex As Exception
                        strFacturas = ""
                    End Try

                    Dim strFact1() As String
                    strFact1 = Split(strFacturas, ",")

                    Try
                        intLen = strFact1.Count
                    Catch ex As Exception
                        intLen = 0
                    End Try

                    If intLen > 0 Then
                        For intM = 0 To intLen - 1
                            Try
                                ' Pieces that are not whole numbers become 0 and are skipped.
                                intFolio = CInt(strFact1(intM).Trim)
                            Catch ex As Exception
                                intFolio = 0
                            End Try
                            If intFolio <> 0 Then
                                If mCnxBdRfc = 1 Then
                                    ' mUuid is cleared before the lookup, so a folio that is not
                                    ' found leaves it empty. When mCnxBdRfc is not 1, mUuid keeps
                                    ' whatever value it already had.
                                    mUuid = "" : Leer_mFolioFac()
                                End If

                                If mUuid <> "" Then
                                    strUuidCdx = mUuid
                                    Try
                                        strUuidCdx = strUuidCdx & StrDup(36 - Len(strUuidCdx), " ")
                                    Catch ex As Exception
                                        strUuidCdx = StrDup(36, " ")
                                    End Try


                                    If strUuidCdx = StrDup(36, "0") Then
                                        strUuidCdx = StrDup(36, " ")
                                    End If


                                    ' Each non-blank invoice UUID gets an "AM" line and is added
                                    ' to davUuid if that padded value is not already there; errors
                                    ' while adding are ignored.
                                    If strUuidCdx <> StrDup(36, " ") Then
                                        strLinea = "AM "
                                        strLinea = strLinea & strUuidCdx & " "
                                        Try
                                            Print(1, strLinea)
                                        Catch ex As Exception
                                            MessageBox.Show(ex.Message.ToString)
                                        End Try
                                        PrintLine(1)

                                        bolExisteUuid = False
                                        For intL = 0 To davUuid.Count - 1
                                            If davUuid(intL)("aUuid") = strUuidCdx Then
                                                bolExisteUuid = True
                                            End If
                                        Next

                                        If bolExisteUuid = False Then
                                            Try
                                                Dim Rowvw As DataRowView
                                                Rowvw = davUuid.AddNew()
                                                With Rowvw
                                                    .BeginEdit()
                                                    .Item("aUuid") = strUuidCdx
                                                    .EndEdit()
                                                End With
                                            Catch ex As Exception

                                            End Try
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If
                Else
                    ' Without "Factura" in the concept, strUuidXX is used, and this runs once per
                    ' movement, so the "AM" line repeats for every movement of the voucher.
                    strUuidCdx = strUuidXX
                    Try
                        strUuidCdx = strUuidCdx & StrDup(36 - Len(strUuidCdx), " ")
                    Catch ex As Exception
                        strUuidCdx = StrDup(36, " ")
                    End Try

                    If strUuidCdx = StrDup(36, "0") Then
                        strUuidCdx = StrDup(36, " ")
                    End If

                    If strUuidCdx <> StrDup(36, " ") Then
                        strLinea = "AM "
                        strLinea = strLinea & strUuidCdx & " "
                        Try
                            Print(1, strLinea)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString)
                        End Try
                        PrintLine(1)

                        bolExisteUuid = False
                        For intL = 0 To davUuid.Count - 1
                            If davUuid(intL)("aUuid") = strUuidCdx Then
                                bolExisteUuid = True
                            End If
                        Next

                        If bolExisteUuid = False Then
                            Try
                                Dim Rowvw As DataRowView
                                Rowvw = davUuid.AddNew()
                                With Rowvw
                                    .BeginEdit()
                                    .Item("aUuid") = strUuidCdx
                                    .EndEdit()
                                End With
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                End If
            Next

            ' After all movements, one "AD" line is written for each row of davUuid, including the
            ' ones added above; an unreadable value writes "AD " with no UUID.
            For intL = 0 To davUuid.Count - 1
                Try
                    strUuidCdx = davUuid(intL)("aUuid")
                Catch ex As Exception
                    strUuidCdx = ""
                End Try

                strLinea = "AD "
                strLinea = strLinea & strUuidCdx & " "
                Try
                    Print(1, strLinea)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
                PrintLine(1)
            Next

        Next

        Finally
        ' Runs even after an exception, so file 1 and the connections are released; each
        ' connection is closed and disposed.
        If davPol.Count > 0 Then
            FileClose(1)
        End If

        cnnBDCntCdx.Close()
        cnnBDCntCdx.Dispose()

        cnnBDUuid.Close()
        cnnBDUuid.Dispose()

        If mCnxBdRfc = 1 Then
            cnnBDrfc.Close()
            cnnBDrfc.Dispose()
        End If
        End Try

        ' When the grid has a current row, selection returns to the first row; the progress bar is
        ' then hidden.
        If Me.grdPol.CurrentRowIndex <> -1 Then
            Me.grdPol.CurrentRowIndex = 0
            Me.grdPol.Select(0)
        End If

        Me.PBar1.Visible = False
    End Sub

End Class
End Namespace
