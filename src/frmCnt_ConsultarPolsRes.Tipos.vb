Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports ZipForge

Namespace TeldeLio
Partial Public Class frmCnt_ConsultarPolsRes

    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds davUuid as a view with a single text column aUuid by selecting one placeholder row
    ''' and then deleting that row. Fill opens a closed connection itself, so cnnBDUuid is not
    ''' opened here.
    ''' </summary>
    Private Sub Carga_vwUuid()

        Try
            strUuid = "SELECT '-' AS aUuid"
            dapUuid.SelectCommand = New SqlCommand(strUuid, cnnBDUuid)
            dasUuid = New DataSet
            dapUuid.Fill(dasUuid, "tabUuid")
            datUuid = dasUuid.Tables("tabUuid")
            If dasUuid IsNot Nothing Then
                davUuid = New DataView
                davUuid = dasUuid.Tables("tabUuid").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show("Error al exhibir grid: " & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapUuid.Dispose()
            dasUuid.Dispose()
        End Try
        Try
            ' Removes the placeholder row so the view starts empty but keeps the aUuid column.
            ' Errors are ignored, for example when the view was never built.
            davUuid(0).Delete()
        Catch exc As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Builds davTip with columns aTip and aRef the same way, then adds one row per line of the
    ''' text file.
    ''' </summary>
    Private Sub Cargar_Tipos()

        Try
            ' This connection is opened explicitly, and the Finally block closes and disposes it.
            cnnBDTip.ConnectionString = modstrcnnBDCnt
            cnnBDTip.Open()
            strTip = "SELECT '-' AS aTip, '-' AS aRef "
            dapTip.SelectCommand = New SqlCommand(strTip, cnnBDTip)
            dasTip = New DataSet
            dapTip.Fill(dasTip, "tabTip")
            datTip = dasTip.Tables("tabTip")
            If dasTip IsNot Nothing Then
                davTip = New DataView
                davTip = dasTip.Tables("tabTip").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show("Error al exhibir grid: " & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTip.Dispose()
            dasTip.Dispose()
            cnnBDTip.Close()
            cnnBDTip.Dispose()
        End Try
        Try
            davTip(0).Delete()
        Catch exc As Exception
        End Try
        Try
            Dim strEles() As String
            Dim expele1, expele2 As Exception
            FileOpen(2, "C:\SierraDocs\Contabilidad\TipPol.TXT", OpenMode.Input)
            While Not EOF(2)
                strLinea = LineInput(2)
                ' Each line is split at commas. For "IN, Ingreso", aTip gets "IN" and aRef gets
                ' "Ingreso". For "DR", indexing strEles(1) throws, so aRef becomes "".
                strEles = Split(strLinea, ",")
                Try
                    strTipPol = strEles(0).Trim
                Catch expele1
                    strTipPol = ""
                End Try
                Try
                    strRef = strEles(1).Trim
                Catch expele2
                    strRef = ""
                End Try
                Try
                    ' A row that fails to add is skipped silently, and reading continues with the
                    ' next line.
                    With davTip.AddNew
                        .BeginEdit()
                        .Item("aTip") = strTipPol
                        .Item("aRef") = strRef
                        .EndEdit()
                    End With
                Catch ex As Exception
                End Try
            End While
            FileClose(2)
        Catch ex As Exception
            ' Any exception while opening or reading the file ends here with the same message,
            ' including a missing file.
            MessageBox.Show("El archivo ya está abierto", "No autorizado")
            Beep()
        End Try

    End Sub

    ''' <summary>
    ''' Shows toolbar button 14 only while chkExpInn is checked. Together with the next handler,
    ''' this keeps the two boxes from being checked at the same time. Setting chkExpCom to False
    ''' here raises its handler, which does nothing for False, so there is no loop.
    ''' </summary>
    Private Sub chkExpInn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExpInn.CheckedChanged
        Select Case chkExpInn.Checked
            Case False
                tbaPrincipal.Buttons(14).Visible = False
            Case True
                tbaPrincipal.Buttons(14).Visible = True
                chkExpCom.Checked = False
        End Select

    End Sub
    Private Sub chkExpCom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExpCom.CheckedChanged
        Select Case chkExpCom.Checked
            Case True
                ' Unchecking chkExpInn raises its handler, which hides toolbar button 14.
                chkExpInn.Checked = False
        End Select

    End Sub

    ''' <summary>
    ''' When mCnxBdRfc is 1, looks up the RfcFgCaj row whose invoice number matches intFolio. It
    ''' sets bolExisteFac and takes mUuid from the eighth column. For any other value of mCnxBdRfc,
    ''' it only resets mFolios to 0.
    ''' </summary>
    Private Sub Leer_mFolioFac()

        mUuid = ""
        If mCnxBdRfc = 1 Then
            bolExisteFac = False
            Try
                strFechaG = Format(datFecha, "yyyyMMdd")
                strRfcx = "SELECT * FROM RfcFgCaj WHERE RfcFgCaj_Factura = " & PreparaStr(CStr(intFolio))
                cmdRfc = New SqlCommand(strRfcx, cnnBDrfc)
                dapRfc.SelectCommand = New SqlCommand(strRfc, cnnBDrfc)
                darRfc = cmdRfc.ExecuteReader
                If darRfc.HasRows = True Then
                    If darRfc.Read Then
                        Try
                            ' GetString throws on a null value, which leaves mUuid as an empty
                            ' string while the row still counts as found.
                            mUuid = darRfc.GetString(7).Trim
                        Catch ex As Exception
                            mUuid = ""
                        End Try
                        bolExisteFac = True
                    End If
                End If
            Catch ex As Exception
            Finally
                cmdRfc.Dispose()
                dapRfc.Dispose()
                ' The reader is closed so the connection can run later commands.
                If darRfc IsNot Nothing Then darRfc.Close()
            End Try
        Else
            mFolios = 0
        End If

    End Sub

End Class
End Namespace
