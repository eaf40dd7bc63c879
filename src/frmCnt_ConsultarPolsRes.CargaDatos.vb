' Loads accounting movement and invoice rows into the form's shared fields and grids, and writes
' descriptions, beneficiary data and UUIDs back to the CntPol table. Cargar_grid walks the davPol
' view. It fills empty descriptions from vwDiaGrl through Leer_DescPol, using cnnBDCntDes.
' Leer_Uuid first calls Cargar_Facturas to rebind davCdx to the invoice rows, then looks up each
' client's RFC through Leer_Rfc on cnnBDOpe and updates CntPol row by row. All these methods pass
' their SQL text and results through form-level fields such as strDes, strDescPol and strRfcBenef,
' so calls must not overlap.
Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_ConsultarPolsRes
    Inherits System.Windows.Forms.Form

    ' Reads movement intK of davCdx by position (grdCdx is hidden, and Mono's DataGrid refuses a current row
    ' without a window).
    Private Sub Asignar_VariablesCdx()
        Try
            strTipSat = davCdx(intK)("aTipSat").Trim
        Catch ex As Exception
            strTipSat = ""
        End Try
        Try
            strNumPol = davCdx(intK)("aCve").Trim
        Catch ex As Exception
            strNumPol = ""
        End Try
        Try
            datFec = davCdx(intK)("aFec")
        Catch ex As Exception
            datFec = Now.Date
        End Try
        Try
            strNomCta = davCdx(intK)("aNom").Trim
        Catch ex As Exception
            strNomCta = ""
        End Try
        Try
            strConcepto = davCdx(intK)("aDes").Trim
        Catch ex As Exception
            strConcepto = ""
        End Try
        ' The Cdx copies keep this row's description, account, reference and UUID as read,
        ' separate from the working fields.
        strDesCdx = strConcepto

        Try
            strNumCta = davCdx(intK)("aCta").Trim
        Catch ex As Exception
            strNumCta = ""
        End Try
        strCtaCdx = strNumCta
        Try
            decDebe = davCdx(intK)("aDeb")
        Catch ex As Exception
            decDebe = 0
        End Try
        Try
            decHaber = davCdx(intK)("aHab")
        Catch ex As Exception
            decHaber = 0
        End Try
        Try
            strTipPol = davCdx(intK)("aTip").Trim
        Catch ex As Exception
            strTipPol = ""
        End Try
        Try
            strRef = davCdx(intK)("aRef").Trim
        Catch ex As Exception
            strRef = ""
        End Try
        strRefCdx = strRef
        Try
            strBanOri = davCdx(intK)("aBanOri").Trim
        Catch ex As Exception
            strBanOri = ""
        End Try
        Try
            strCtaBanOri = davCdx(intK)("aCtaBanOri").Trim
        Catch ex As Exception
            strCtaBanOri = ""
        End Try
        Try
            strNomBenef = davCdx(intK)("aNomBenef").Trim
        Catch ex As Exception
            strNomBenef = ""
        End Try
        Try
            strRfcBenef = davCdx(intK)("aRfcBenef").Trim
        Catch ex As Exception
            strRfcBenef = ""
        End Try
        Try
            strCtaDes = davCdx(intK)("aCtaBanDes").Trim
        Catch ex As Exception
            strCtaDes = ""
        End Try
        Try
            strBanDes = davCdx(intK)("aBanDes").Trim
        Catch ex As Exception
            strBanDes = ""
        End Try
        Try
            strUuid = davCdx(intK)("aUuidCdx").Trim
        Catch ex As Exception
            strUuid = ""
        End Try
        If strUuid = "000000000000000000000000000000000000" Then
            strUuid = ""
        End If
        strUuidCdx = strUuid
        Try
            strTraSat = davCdx(intK)("aTraSat").Trim
        Catch ex As Exception
            ' With no aTraSat value, the row takes the "3" branch of the Select below.
            strTraSat = "3"
        End Try
        Try
            strMon = davCdx(intK)("aMon").Trim
        Catch ex As Exception
            strMon = CStr(0)
        End Try
        Try
            strRfcCdx = davCdx(intK)("aRfcCdx").Trim
        Catch ex As Exception
            strRfcCdx = ""
        End Try
        Try
            decTc = davCdx(intK)("aTcCdx")
        Catch ex As Exception
            decTc = "1"
        End Try
        ' Only "3" changes anything: the beneficiary RFC becomes the row's aRfcCdx value, and
        ' strUuid is set again from the copy. Every other code, and any unlisted value, leaves the
        ' fields as read.
        Select Case strTraSat
            Case "0"
            Case "1"
            Case "2"
            Case "3"
                strRfcBenef = strRfcCdx
                strUuid = strUuidCdx
            Case "4"
            Case "5"
        End Select

    End Sub

    ''' <summary>
    ''' intMax must be set before this is called; Leer_Uuid sets it to the row count so that one
    ''' PerformStep per row fills the bar exactly.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        'Inicializar barra de progreso
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Fills cmbAno with 2000 through 2099, 100 entries, and leaves intI at 100.
    ''' </summary>
    Private Sub Carga_anos()
        intI = 0
        intAno = 2000
        Do
            cmbAno.Items.Add(intAno.ToString)
            intI += 1
            intAno += 1
        Loop While intAno <= 2099
    End Sub

    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        ' The month item and the year item are joined with no separator between them.
        txtXml.Text = "Polizas_" & strRfc & "_" & cmbMes.SelectedItem & cmbAno.SelectedItem
    End Sub

    Private Sub cmbAno_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAno.SelectedIndexChanged
        txtXml.Text = "Polizas_" & strRfc & "_" & cmbMes.SelectedItem & cmbAno.SelectedItem
    End Sub

    ''' <summary>
    ''' Opens cnnBDCntDes for the whole loop, because Leer_DescPol and the UPDATE below both use it
    ''' without opening it.
    ''' </summary>
    Private Sub Cargar_grid()
        cnnBDCntDes.ConnectionString = modstrcnnBDCnt
        cnnBDCntDes.Open()
        For intI = 0 To davPol.Count - 1
            ' Moving the current row and then unselecting it walks the grid without leaving rows
            ' highlighted.
            grdPol.CurrentRowIndex = intI
            grdPol.UnSelect(intI)
            Try
                strTipSat = davPol(grdPol.CurrentRowIndex)("aTipSat").ToString().Trim()
            Catch ex As Exception
                strTipSat = "2"
            End Try
            Try
                strClaSat = davPol(grdPol.CurrentRowIndex)("aTraSat").ToString().Trim()
            Catch ex As Exception
                strClaSat = "3"
            End Try
            ' Replaces numeric aTraSat codes 0 to 3 with the letters H, T, C and O in the view
            ' only. Values already turned into letters match no case and stay as they are. If the
            ' read fails, the "3" fallback writes "O".
            Select Case strClaSat
                Case "0"
                    davPol(grdPol.CurrentRowIndex)("aTraSat") = "H"
                Case "1"
                    davPol(grdPol.CurrentRowIndex)("aTraSat") = "T"
                Case "2"
                    davPol(grdPol.CurrentRowIndex)("aTraSat") = "C"
                Case "3"
                    davPol(grdPol.CurrentRowIndex)("aTraSat") = "O"
            End Select
            Try
                strNumPol = davPol(grdPol.CurrentRowIndex)("aCve").ToString().Trim()
            Catch ex As Exception
                strNumPol = ""
            End Try
            Try
                strDescPol = davPol(grdPol.CurrentRowIndex)("aDescPol").ToString().Trim()
            Catch ex As Exception
                strDescPol = ""
            End Try
            ' A description is looked up only when the row has none. It is saved to CntPol only if
            ' the lookup returned text.
            If strDescPol = "" Then
                strDes = "SELECT aDes FROM vwDiaGrl WHERE aCve = " & PreparaStr(strNumPol)
                Leer_DescPol()
                If strDescPol <> "" Then
                    strDes = "UPDATE CntPol SET CntPol_DescPol = " & PreparaStr(strDescPol) & " WHERE CntPol_Clave = " & PreparaStr(strNumPol)
                    dapDes.UpdateCommand = New SqlCommand(strDes, cnnBDCnt)
                    strDatos = strDes
                    Try
                        cmdDes = New SqlCommand(strDes, cnnBDCntDes)
                        ' Errors from this UPDATE are swallowed, so the loop goes on with the next
                        ' row.
                        cmdDes.ExecuteNonQuery()
                    Catch ex As Exception
                    Finally
                        cmdDes.Dispose()
                    End Try
                End If
            End If
        Next
        cnnBDCntDes.Close()
        cnnBDCntDes.Dispose()
        ' Puts the selection back on the first row after the loop has moved it.
        If grdPol.DataSource.Count > 0 Then
            grdPol.CurrentRowIndex = 0
            grdPol.Select(0)
        End If
    End Sub

    ''' <summary>
    ''' Runs whatever SQL is in strDatos, which is the last UPDATE built by Cargar_grid or
    ''' Leer_Uuid. cnnBDCntDes must already be open.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCntDes)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" + CStr(Err.Number) + " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' When no row matches, ExecuteScalar returns Nothing, ToString throws, and the exception is
    ''' swallowed. strDescPol keeps its earlier value and bolExisteDes stays False. A database null
    ''' becomes an empty string instead.
    ''' </summary>
    Private Sub Leer_DescPol()
        bolExisteDes = False
        Try
            cmdDes = New SqlCommand(strDes, cnnBDCntDes)
            strDescPol = cmdDes.ExecuteScalar().ToString.Trim
            bolExisteDes = True
        Catch ex As Exception
        Finally
            cmdDes.Dispose()
        End Try
    End Sub

    Private Sub Leer_Uuid()
        ' Must run first, because it rebinds davCdx to the invoice rows that the loop below reads.
        Cargar_Facturas()
        cnnBDCntDes.ConnectionString = modstrcnnBDCnt
        cnnBDCntDes.Open()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
        Catch ex As Exception
            cnnBDCntDes.Close()
            Throw
        End Try
        intMax = davCdx.Count
        Parametros_ProgressBar()
        For intI = 0 To davCdx.Count - 1
            PBar1.PerformStep()
            grdCdx.CurrentRowIndex = intI
            grdCdx.UnSelect(intI)
            Try
                strNumPol = davCdx(grdCdx.CurrentRowIndex)("aPol").ToString().Trim()
            Catch ex As Exception
                strNumPol = ""
            End Try
            Try
                strUuid = davCdx(grdCdx.CurrentRowIndex)("aUuid").ToString().Trim()
            Catch ex As Exception
                strUuid = ""
            End Try
            Try
                strNomBenef = davCdx(grdCdx.CurrentRowIndex)("aNom").ToString().Trim()
            Catch ex As Exception
                strNomBenef = ""
            End Try
            Try
                strNum = davCdx(grdCdx.CurrentRowIndex)("aNum").ToString().Trim()
            Catch ex As Exception
                strNum = ""
            End Try
            ' Looks up the RFC by the row's aNum value. Leer_Rfc resets strRfcBenef first, so a
            ' client that is not found writes an empty RFC into the UPDATE.
            strDes = "SELECT aRfc FROM vwCli WHERE aCve = " & PreparaStr(strNum)
            Leer_Rfc()
            strDes = "UPDATE CntPol SET CntPol_RfcBenef = " & PreparaStr(strRfcBenef) & " ,CntPol_NomBenef = " & PreparaStr(strNomBenef) & " ,CntPol_Uuid = " & PreparaStr(strUuid) & " WHERE CntPol_Clave = " & PreparaStr(strNumPol)
            dapDes.UpdateCommand = New SqlCommand(strDes, cnnBDCnt)
            strDatos = strDes
            Try
                cmdDes = New SqlCommand(strDes, cnnBDCntDes)
                cmdDes.ExecuteNonQuery()
            Catch ex As Exception
                ' A failed UPDATE shows a message but does not stop the loop; later rows are still
                ' written.
                MessageBox.Show("Error al actualizar datos:" + CStr(Err.Number) + " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                cmdDes.Dispose()
            End Try
        Next
        cnnBDCntDes.Close()
        cnnBDCntDes.Dispose()
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()
        PBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Selects vwDoc rows whose aFec month equals modMesOpe and whose aTip is "F", across all
    ''' years. The connection is opened and closed within this method.
    ''' </summary>
    Private Sub Cargar_Facturas()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCdx = "SELECT * FROM vwDoc WHERE MONTH(aFec) = " & PreparaStr(modMesOpe) & " AND aTip = " & PreparaStr("F")
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                ' Reading Handle creates the grid's window, so the binding and Select(0) below can
                ' work while the grid is hidden.
                If Not grdCdx.IsHandleCreated Then grdCdx.Handle.ToString()
                grdCdx.DataSource = davCdx
                If grdCdx.DataSource.Count > 0 Then
                    grdCdx.Select(0)
                End If
            End If
        Catch ex As Exception
            ' Any failure while loading or binding shows this message. davCdx then stays at its
            ' previous value.
            MessageBox.Show("Error al exhibir grid: " + CStr(Err.Number) + " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Uses cnnBDOpe, so the caller must have opened it. An empty or missing result leaves
    ''' strRfcBenef empty.
    ''' </summary>
    Private Sub Leer_Rfc()
        strRfcBenef = ""
        Try
            cmdDes = New SqlCommand(strDes, cnnBDOpe)
            strRfcBenef = cmdDes.ExecuteScalar().ToString.Trim
        Catch ex As Exception
        Finally
            cmdDes.Dispose()
        End Try
    End Sub

End Class
End Namespace
