' Writes the vouchers in davPol to a pipe-delimited text file in the Contabilidad folder under
' strPathDocs, one line per movement row. The 27th character of modVecCnt sets the file name and
' whether davPol is filtered by type. For each distinct voucher it fills form-level variables,
' pads them to fixed widths, then calls Leer_Movs and walks davCdx. Each row's account is rebuilt
' into dotted form and its voucher type is mapped through davTip. File number 1 and cnnBDCntCdx
' stay open for the whole export and are closed in a Finally block.
Imports System.Windows.Forms.MessageBox
Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_ConsultarPolsRes
    Inherits System.Windows.Forms.Form

    Private Sub Crear_ArchivoCsv()
        cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
        cnnBDCntCdx.Open()

        ' The progress maximum is taken before the case "1" type filter is applied, so it counts
        ' unfiltered rows.
        intMax = davPol.Count
        Parametros_ProgressBar()

        ' "0" uses the plain file name and loads the type table. "1" appends mTip and mRef to the
        ' name and limits davPol to rows of type mTip. Any other value leaves strArch unchanged.
        Select Case Mid(modVecCnt, 27, 1)
            Case "0"
                strArch = strPathDocs & "\Contabilidad\" & txtArch.Text.Trim & ".txt"
                Cargar_Tipos()
            Case "1"
                strArch = strPathDocs & "\Contabilidad\" & txtArch.Text.Trim & "_" & mTip & mRef & ".txt"
                davPol.RowFilter = ""
                davPol.RowFilter = "(aTip = " & PreparaStr(mTip) & ")"
            Case Else
        End Select

        Try
            ' Any earlier file with the same name is deleted; the exception raised when none
            ' exists is ignored.
            Kill(strArch)
        Catch ex As Exception

        End Try
        FileOpen(1, strArch, OpenMode.Output)
        Try
        ' Each voucher (aCve) is written once, whatever the order of the grid.
        Dim hsPol As New HashSet(Of String)
        For Me.intJ = 0 To davPol.Count - 1
            ' A repeated aCve neither steps the progress bar nor moves the grid.
            If Not hsPol.Add(davPol(Me.intJ)("aCve")) Then Continue For
            PBar1.PerformStep()
            grdPol.CurrentRowIndex = Me.intJ
            grdPol.UnSelect(grdPol.CurrentRowIndex)

            Asignar_VariablesPol()

            Try
                strTipPol = Mid(strNumPol, 1, 2)
            Catch ex As Exception
                strTipPol = StrDup(2, " ")
            End Try

            Try
                strFecPol = Format(datFecPol.Date, "dd/MM/yyyy")
            Catch ex As Exception
                strFecPol = Format(Now, "dd/MM/yyyy")
            End Try

            ' Each field below is padded to a fixed width. A longer value gives StrDup a negative
            ' count, which throws, so the field falls back to blanks: bank "12" becomes " 12", but
            ' "1234" becomes three spaces.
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

            ' The exchange rate gets five decimals and is right-aligned to 15 characters, so 19.5
            ' becomes "19.50000" after seven spaces.
            strTipCamPol = Format(decTcPol, "###0.00000").Trim
            Try
                strTipCamPol = StrDup(15 - Len(strTipCamPol), " ") & strTipCamPol
            Catch ex As Exception
                strTipCamPol = StrDup(15, " ")
            End Try

            ' After Leer_Movs, the inner loop writes one output line per davCdx row.
            Leer_Movs()

            For Me.intK = 0 To davCdx.Count - 1

                Asignar_VariablesCdx()

                Dim splitstCta() As String
                Try
                    ' The Trim empties the padding, so this only enforces the 19-character limit:
                    ' a longer code becomes 19 blanks and later yields an empty account.
                    strCtaCdx = strCtaCdx & StrDup(19 - Len(strCtaCdx), " ").Trim
                Catch ex As Exception
                    strCtaCdx = StrDup(19, " ")
                End Try
                ' The first space-separated segment is kept whole. Segments two to four lose their
                ' first character and are joined with dots, so "1105 001 002" gives "1105.01.02".
                ' Empty segments are skipped, and any segment past the fourth is dropped.
                splitstCta = Split(strCtaCdx, " ")
                strCtaContab = ""

                Try
                    strCtaCdx = splitstCta(0).Trim
                Catch ex As Exception
                    strCtaCdx = ""
                End Try
                If strCtaCdx <> "" Then
                    strCtaContab = strCtaCdx
                End If

                Try
                    strCtaCdx = splitstCta(1).Trim
                Catch ex As Exception
                    strCtaCdx = ""
                End Try
                If strCtaCdx <> "" Then
                    strCtaCdx = Mid(strCtaCdx, 2)
                    strCtaContab = strCtaContab & "." & strCtaCdx
                End If

                Try
                    strCtaCdx = splitstCta(2).Trim
                Catch ex As Exception
                    strCtaCdx = ""
                End Try
                If strCtaCdx <> "" Then
                    strCtaCdx = Mid(strCtaCdx, 2)
                    strCtaContab = strCtaContab & "." & strCtaCdx
                End If

                Try
                    strCtaCdx = splitstCta(3).Trim
                Catch ex As Exception
                    strCtaCdx = ""
                End Try
                If strCtaCdx <> "" Then
                    strCtaCdx = Mid(strCtaCdx, 2)
                    strCtaContab = strCtaContab & "." & strCtaCdx
                End If

                If Len(strDesCdx) > 80 Then
                    strDesCdx = Mid(strDesCdx, 1, 80)
                End If
                ' A positive debit is written as "C" with its amount. Otherwise the credit amount
                ' is written as "A", even when both are zero.
                If decDebe > 0 Then
                    decImp = decDebe
                    strTipo = "C"
                Else
                    decImp = decHaber
                    strTipo = "A"
                End If
                ' The type code is replaced by the aRef of the first davTip row whose aTip
                ' matches; with no match it stays as it is.
                For Me.intKont = 0 To davTip.Count - 1
                    If davTip(intKont)("aTip") = strTipPol Then
                        strTipPol = davTip(intKont)("aRef")
                        Exit For
                    End If
                Next

                ' The fields are type, the voucher number from its fifth character, date, empty,
                ' description, empty, account, C or A, and the amount (1234.5 gives "1234.50").
                ' Then come an empty field, the description again, three empty fields, "ALM" and
                ' nineteen trailing pipes.
                strLinea = strTipPol & "|"
                strLinea = strLinea & Mid(strNumPol, 5) & "|"
                strLinea = strLinea & strFecPol & "|"
                strLinea = strLinea & "" & "|"
                strLinea = strLinea & strDesCdx & "|"
                strLinea = strLinea & "" & "|"
                strLinea = strLinea & strCtaContab & "|"
                strLinea = strLinea & strTipo & "|"

                strLinea = strLinea & Format(decImp, "##0.00".ToString) & "|"

                strLinea = strLinea & StrDup(1, "|")
                strLinea = strLinea & strDesCdx & "|"
                strLinea = strLinea & StrDup(3, "|")
                strLinea = strLinea & "ALM|"
                strLinea = strLinea & StrDup(19, "|")

                Try
                    ' A failed write is shown in a message box and the export goes on; PrintLine
                    ' ends the line.
                    Print(1, strLinea)
                Catch myException As System.Exception
                    Show(myException.Message.ToString)
                End Try
                PrintLine(1)
            Next

        Next
        Finally
            FileClose(1)

            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End Try

        ' When davPol has no rows after any filter, the empty file is deleted.
        If davPol.Count <= 0 Then
            Try
                Kill(strArch)
            Catch ex As Exception
            End Try
        End If

        ' Selection returns to the first grid row.
        If grdPol.CurrentRowIndex <> -1 Then
            grdPol.CurrentRowIndex = 0
            grdPol.Select(0)
        End If
        PBar1.Visible = False

    End Sub

End Class
End Namespace
