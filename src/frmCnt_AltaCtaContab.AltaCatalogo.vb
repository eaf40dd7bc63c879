Option Strict Off
Option Explicit On


Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine


Namespace TeldeLio
Partial Public Class frmCnt_AltaCtaContab
    Inherits System.Windows.Forms.Form

    Private Sub Alta_Catalogo()
        modVecCC = StrDup(100, "0")
        strCodAgrX = ""
        strMonX = "MXN"
        strStaUuidX = "N"
        'Abre Catalogo
        FileOpen(1, strTxt, OpenMode.Input)
        Try
        intPriReg = 0
        intAlt = 0
        intMod = 0
        modVecCC = StrDup(100, "0")
        cnnBDCnt.ConnectionString = modstrcnnBDCnt
        cnnBDCnt.Open()
        cnnBDCnt3.ConnectionString = modstrcnnBDCnt
        cnnBDCnt3.Open()
        ' The progress bar maximum is set from intKont for this run; the previous intMax is kept
        ' and put back at the end.
        intMaxA = intMax
        intMax = intKont
        Parametros_ProgressBar()
        intNumCta = 0

        Do While Not EOF(1)
            PBar1.PerformStep()
            strLinea = LineInput(1)
            ' The first line is treated as a header and never imported, though it still advances
            ' the progress bar.
            If intPriReg = 0 Then
                intPriReg = 1
            Else
                Dim arrDatos() As String
                arrDatos = Dividir_LineaCsv(strLinea)

                'Obtiene dato
                Try
                    ' A line with too few fields raises an out-of-range error, which is caught and
                    ' treated as an empty field.
                    strCtaCnt = arrDatos(0).Trim
                Catch ex As Exception
                    strCtaCnt = ""
                End Try

                If strCtaCnt <> "" Then
                    'Obtiene dato
                    Dim arrDatX() As String
                    arrDatX = Split(strCtaCnt, ".")
                    ' A line with a segment longer than four digits is not a valid account and is skipped.
                    For Each strSeg As String In arrDatX
                        If Len(strSeg.Trim) > 4 Then Continue Do
                    Next
                    strCtaContab = ""
                    Try
                        strCtaCntX = arrDatX(0).Trim
                    Catch ex As Exception
                        strCtaCntX = ""
                    End Try
                    If strCtaCntX <> "" Then
                        ' Pads each segment to four digits and assumes no segment is longer than
                        ' four characters, e.g. "1.2.30" becomes "0001 0002 0030".
                        strCtaCntX = StrDup(4 - Len(strCtaCntX), "0") + strCtaCntX
                        strCtaContab = strCtaCntX
                    End If

                    Try
                        ' Missing segments come back empty and are skipped, so the code keeps one
                        ' to four segments joined by single spaces.
                        strCtaCntX = arrDatX(1).Trim
                    Catch ex As Exception
                        strCtaCntX = ""
                    End Try
                    If strCtaCntX <> "" Then
                        strCtaCntX = StrDup(4 - Len(strCtaCntX), "0") + strCtaCntX
                        strCtaContab = strCtaContab & " " & strCtaCntX
                    End If

                    Try
                        strCtaCntX = arrDatX(2).Trim
                    Catch ex As Exception
                        strCtaCntX = ""
                    End Try
                    If strCtaCntX <> "" Then
                        strCtaCntX = StrDup(4 - Len(strCtaCntX), "0") + strCtaCntX
                        strCtaContab = strCtaContab & " " & strCtaCntX
                    End If

                    Try
                        strCtaCntX = arrDatX(3).Trim
                    Catch ex As Exception
                        strCtaCntX = ""
                    End Try
                    If strCtaCntX <> "" Then
                        strCtaCntX = StrDup(4 - Len(strCtaCntX), "0") + strCtaCntX
                        strCtaContab = strCtaContab & " " & strCtaCntX
                    End If

                    'Obtiene dato
                    Try
                        strNom = arrDatos(1).Trim
                        strNom = Replace(strNom, ",", " ")
                    Catch ex As Exception
                        strNom = ""
                    End Try
                    'Obtiene dato
                    Try
                        strNat = arrDatos(3).Trim
                    Catch ex As Exception
                        strNat = ""
                    End Try
                    ' Values other than these two are stored unchanged.
                    Select Case strNat
                        Case "Deudora"
                            strNat = "0"
                        Case "Acreedora"
                            strNat = "1"
                    End Select
                    'Obtiene dato
                    Try
                        strTip = arrDatos(4).Trim
                    Catch ex As Exception
                        strTip = ""
                    End Try
                    ' Values other than these two are stored unchanged.
                    Select Case strTip
                        Case "Balance"
                            strTip = "0"
                        Case "Resultados"
                            strTip = "1"
                    End Select
                    ' The lookup must follow building strCtaContab, since it searches by that
                    ' padded code.
                    Existe_CtaContab()
                    If bolExisteCnt = False Then
                        Registrar_Cuenta()

                    Else
                        ' Accounts already in the catalog are only counted, never updated.
                        intMod = intMod + 1
                    End If
                End If
            End If

        Loop
        Finally
        PBar1.Visible = False
        cnnBDCnt.Close()
        cnnBDCnt.Dispose()
        cnnBDCnt3.Close()
        cnnBDCnt3.Dispose()

        FileClose(1)
        End Try
        strTipo = "A"
        ' The audit entry reports only the number of added accounts, not the skipped ones.
        strActividad = "Alta: Se importó catálogo  " + strTxt + "  con  " + intAlt.ToString() + " registros"
        Registra_seguridad()

        intMax = intMaxA
        Beep()

    End Sub

    ''' <summary>
    ''' Sets bolExisteCnt for strCtaContab using the open cnnBDCnt; on error it shows the message
    ''' and sets bolExisteCnt True so the account is not inserted again.
    ''' </summary>
    Private Sub Existe_CtaContab()
        Try
            bolExisteCnt = False

            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = @CntCat_Clave"

            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            cmdCuenta.Parameters.AddWithValue("@CntCat_Clave", strCtaContab)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand.Parameters.AddWithValue("@CntCat_Clave", strCtaContab)
            darCuenta = cmdCuenta.ExecuteReader()

            If darCuenta.HasRows Then
                If darCuenta.Read Then bolExisteCnt = True

            End If

        Catch er As Exception
            bolExisteCnt = True
            MessageBox.Show(er.Message.ToString)
        Finally
            'Libera recursos
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            ' Closing the reader frees cnnBDCnt for the next row's lookup, because a connection
            ' without MARS allows only one open reader.
            If darCuenta IsNot Nothing Then darCuenta.Close()
        End Try
    End Sub


End Class
End Namespace
