' Works out the month's cost of sales and stores it, with its date, in shared module fields. A
' toolbar click clears the module totals. Inicia_Proceso then finds the month's last day and loads
' the group and warehouse tables into grids. Rows marked aScv = 1 become SQL OR filters, and SUM
' queries run over vwIfiCif and vwMov. The result is opening physical inventory plus purchases
' minus closing inventory, each limited to the same month and filters. Almost all state lives in
' form-level fields, so the helpers depend on the order in which Calcular_CostoVenta calls them.
Namespace TeldeLio
Public Class frmCnt_IntCtoVta
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' One connection field per source. Calcular_CostoVenta, Cargar_Grupos and Cargar_Almacenes all
    ''' share cnnBDOpe, each setting its connection string and opening it in turn.
    ''' </summary>
    Dim cnnBDCnt As New SqlClient.SqlConnection, cnnBDOpeIfi As New SqlClient.SqlConnection
    Dim cnnBDOpe As New SqlClient.SqlConnection, cnnBDOpeCom As New SqlClient.SqlConnection
    Dim cnnBDOpeCdx As New SqlClient.SqlConnection, cnnBDOpeMov As New SqlClient.SqlConnection
    Dim cnnBDOpeAlm As New SqlClient.SqlConnection, cnnBDOpeMov2 As New SqlClient.SqlConnection
    Dim cnnBDOpeIns As New SqlClient.SqlConnection, cnnBDOpeIni As New SqlClient.SqlConnection
    Dim dapCnt As New SqlClient.SqlDataAdapter, darCnt As SqlClient.SqlDataReader
    Dim cmdCnt As New SqlClient.SqlCommand
    Dim dapIns As New SqlClient.SqlDataAdapter, dasIns As New DataSet, cmdIns As New SqlClient.SqlCommand
    Dim strIns As String, davIns As New DataView, datIns As New DataTable
    Dim dapCdx As New SqlClient.SqlDataAdapter, cmdCdx As New SqlClient.SqlCommand, darCdx As SqlClient.SqlDataReader
    Dim dasCdx As New DataSet, strCdx As String, davCdx As New DataView, datCdx As New DataTable
    Dim cmdSum As New SqlClient.SqlCommand, strSum As String
    Dim dapMov As New SqlClient.SqlDataAdapter, dasMov As New DataSet, cmdMov As New SqlClient.SqlCommand
    Dim strMov As String, davMov As New DataView, datMov As New DataTable, darMov As SqlClient.SqlDataReader
    Dim dapMov2 As New SqlClient.SqlDataAdapter, dasMov2 As New DataSet, cmdMov2 As New SqlClient.SqlCommand
    Dim strMov2 As String, davMov2 As New DataView, datMov2 As New DataTable, darMov2 As SqlClient.SqlDataReader
    Dim dapGpo As New SqlClient.SqlDataAdapter, cmdGpo As New SqlClient.SqlCommand, darGpo As SqlClient.SqlDataReader
    Dim dasGpo As New DataSet, strGpo As String, davGpo As New DataView, datGpo As New DataTable
    Dim dapAlm As New SqlClient.SqlDataAdapter, cmdAlm As New SqlClient.SqlCommand, darAlm As SqlClient.SqlDataReader
    Dim dasAlm As New DataSet, strAlm As String, davAlm As New DataView, datAlm As New DataTable
    Dim dapIni As New SqlClient.SqlDataAdapter, dasIni As New DataSet, cmdIni As New SqlClient.SqlCommand
    Dim strIni As String, davIni As New DataView, datIni As New DataTable, darIni As SqlClient.SqlDataReader
    Dim dapIfi As New SqlClient.SqlDataAdapter, cmdIfi As New SqlClient.SqlCommand, darIfi As SqlClient.SqlDataReader
    Dim dasIfi As New DataSet, strIfi As String, davIfi As New DataView, datIfi As New DataTable
    Dim dapCom As New SqlClient.SqlDataAdapter, dasCom As New DataSet, darCom As SqlClient.SqlDataReader
    Dim cmdCom As New SqlClient.SqlCommand, davCom As New DataView, strCom As String, strPrm As String

    Dim cmdDatos As New SqlClient.SqlCommand, strDatos As String
    Dim MsgErr(10) As String, bolError As Boolean
    Dim bolExisteAlm As Boolean, strTemporal As String, strI As String, strTit As String
    ''' <summary>
    ''' Array sizes are fixed from this value when the fields are created, so PluC and PluI keep
    ''' indexes 0 to 55. Setting intMax = 9 later only changes the progress bar's maximum.
    ''' </summary>
    Dim intMax As Integer = 55
    Dim PluC(intMax) As String, PluI(intMax) As Decimal, intP As Integer, intPR As Integer, intPM As Integer
    Dim strMensaje As String, intMensaje As Integer
    Dim strPF As String, strPathWget As String, Respuesta
    ''' <summary>
    ''' Totals are indexed from 1; Inicializar_variables clears 1 to 9 and 1 to 8, and leaves index
    ''' 0 as it is.
    ''' </summary>
    Dim decTip(5) As Decimal, decTotalLoc(9) As Decimal, decTotalHor(24) As Decimal, decTotalPago(9) As Decimal, decTotalSup(8) As Decimal, decSupP(8) As Decimal
    Dim decTem As Decimal, decTem2 As Decimal, decTem3 As Decimal, intI As Integer, intK As Integer, intJ As Integer, intR As Integer, intTip As Integer
    Dim intKontG As Integer, intKontA As Integer, decTotal As Decimal
    Dim decCanInvFisico As Decimal, decPromedio As Decimal, decCan As Decimal
    Dim decCom As Decimal, decCanInvFisicoInicial As Decimal, decIniI As Decimal, decPrmAnual As Decimal
    Dim dr1 As DataRow, dr2 As DataRow, dr3 As DataRow, dr4 As DataRow, dr5 As DataRow
    Dim strClave As String, strFec1 As String, strFec2 As String, strMes As String
    Dim strFiltro As String, strTip As String, strAlmX As String
    Dim strFilMes As String, strFilTip As String, strFilGpo As String, strFilAlm As String
    Dim strAlmo As String, strNomAlmo As String, strNomAlm As String
    Dim strCve As String, strScv As String, strVecAlm As String, strVecGpo As String
    Dim datFecha1 As Date, datFecha2 As Date, decIfiIni As Decimal, decIfiFin As Decimal
    ''' <summary>
    ''' intMes holds the month used by the SUM queries. The dec fields receive the results of those
    ''' queries.
    ''' </summary>
    Dim intMes As Integer, decInvIni As Decimal, decInvFin As Decimal, decCtoVta As Decimal, decCtoFac As Decimal, decFac As Decimal

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub frmCnt_IntCtoVta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Msg_Error()
        ' PROCESSOR_ARCHITECTURE reports AMD64 for a 64-bit process, and in that case the 32-bit
        ' Program Files folder comes from programfiles(x86). Otherwise programfiles already points
        ' there.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        strPathWget = strPF & "\Utilerias Sierra\Utilerias de Base de Datos SQL\wget.exe"

        ' The combo is set to the module's operating month and then locked. This keeps intMes,
        ' read from the combo later, equal to the month Calcular_UltDia takes from modMesOpe.
        cmbMes.SelectedIndex = modMesOpe - 1
        cmbMes.Enabled = False
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Buttons are matched by position in the toolbar collection, so inserting or reordering
        ' buttons, separators included, changes which action runs.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                ' Clears the totals and modImpIntVta slots before Inicia_Proceso writes slot 9.
                ' Once the result is stored, the form closes itself.
                Inicializar_variables()

                Inicia_Proceso()

                Close()
            Case 4

                Cursor.Current = Cursors.WaitCursor

                ' Opens the assignment form modally and disposes it as soon as it is closed,
                ' keeping the wait cursor up while it loads.
                Dim frmAsigCtoVta As New frmCnt_AsigCtoVta()
                frmAsigCtoVta.ShowDialog()
                frmAsigCtoVta.Dispose()

                Cursor.Current = Cursors.Default
        End Select
    End Sub

    ''' <summary>
    ''' Cost of sales of the month for the "CV" voucher: slot 9 of modImpIntVta, dated on the last
    ''' day of the month.
    ''' </summary>
    Private Sub Inicia_Proceso()
        ' Calcular_UltDia sets modDia from modMesOpe. Calcular_CostoVenta must run before the date
        ' is built, because it is what assigns intMes from the combo. Example: operating month 3
        ' of year 2023 gives modDia 31 and a date of 31 March 2023.
        Calcular_UltDia()
        Calcular_CostoVenta()
        modImpIntVta(9) = decCtoVta
        modFecCtoVta = New Date(CInt(modAno), intMes, CInt(modDia))
    End Sub

    ''' <summary>
    ''' Resets the running total and decTip slots 1 to 5; slot 0 is not touched.
    ''' </summary>
    Private Sub Iniciar_CamposCalcular()
        decTotal = 0
        For intR = 1 To 5
            decTip(intR) = 0
        Next
    End Sub

    Private Sub Inicializar_variables()
        ' The modImpIntVta loop runs from 1 to 55, so module slot 0 keeps its value.
        For intI = 1 To 9
            decTotalPago(intI) = 0
            decTotalLoc(intI) = 0
        Next
        For intI = 1 To 8
            decTotalSup(intI) = 0
            decSupP(intI) = 0
        Next
        For intI = 1 To 55
            PluI(intI) = 0
            modImpIntVta(intI) = 0
        Next
    End Sub

    ''' <summary>
    ''' Both callers set intMax first, so that the number of PerformStep calls fills the bar
    ''' exactly.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    Private Sub Exhibe_mensaje()
        ' Only case 1 asks a question; Respuesta holds the Yes/No result for the caller to test.
        ' Any other code shows nothing and leaves Respuesta unchanged.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Esta fecha de venta ya fué registrada." & Chr(13) & _
                    "Desea volver a registrar la póliza?.", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case Else
        End Select
    End Sub

    Private Sub Actualiza_datos()
        ' Runs whatever statement is in strDatos against the accounting connection. Errors are
        ' shown in a message box instead of being raised. The connection is closed and disposed
        ' whatever the outcome.
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, _
                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Turns text into a SQL literal. Blank or all-space input becomes the bare word NULL.
    ''' Otherwise embedded single quotes are doubled before trimming, and the result is wrapped in
    ''' quotes. Example: " O'Hara " becomes 'O''Hara', and month 3 becomes '3'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If

        strValor = Replace(strValor, "'", "''", , , vbBinaryCompare)
        PreparaStr = "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Fills slots 0 to 7 of the 11-slot message table; slots 8 to 10 stay empty.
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
    End Sub

    Private Sub Calcular_CostoVenta()
        ' Nine PerformStep calls follow, one before each stage, so a maximum of 9 makes the bar
        ' end full.
        intMax = 9

        Parametros_ProgressBar()

        decInvIni = 0

        decCom = 0

        decInvFin = 0

        decCtoVta = 0

        decCtoFac = 0

        decInvIni = 0

        PBar1.PerformStep()
        Cargar_Grupos()

        PBar1.PerformStep()
        Cargar_strFilGpo()

        PBar1.PerformStep()
        Cargar_Almacenes()

        PBar1.PerformStep()
        Cargar_strFilAlm()

        ' Opened once here and reused for all five SUM queries below, then closed at the end of
        ' this method.
        cnnBDOpe.ConnectionString = modstrCnnBDOpe
        cnnBDOpe.Open()

        ' The combo index is zero-based, so index 2 is month 3 and gives the filter (aMes = '3').
        intMes = cmbMes.SelectedIndex + 1
        strFilMes = "(aMes = " & PreparaStr(intMes.ToString) & ")"

        PBar1.PerformStep()
        Asigna_strSumInvIni()

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDOpe)
        Try
            ' SUM over no matching rows returns a database null, which cannot be converted to
            ' Decimal. The catch turns that, and any other query error, into zero.
            decInvIni = cmdSum.ExecuteScalar()
        Catch ex As Exception
            decInvIni = 0
        End Try

        PBar1.PerformStep()
        ' Purchases are vwMov rows of type C in the month and the selected groups. They are summed
        ' on aExt without the warehouse filter.
        strFilTip = "(aTip = " & PreparaStr("C") & ")"

        strSum = "SELECT SUM(aExt) FROM vwMov WHERE " & strFilMes & _
            " AND " & strFilTip & " AND " & strFilGpo
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDOpe)
        Try
            decCom = cmdSum.ExecuteScalar()
        Catch ex As Exception
            decCom = 0
        End Try

        PBar1.PerformStep()
        Asigna_strSumInvFin()

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDOpe)
        Try
            decInvFin = cmdSum.ExecuteScalar()
        Catch ex As Exception
            decInvFin = 0
        End Try

        ' Example: opening inventory 1000 plus purchases 400 minus closing inventory 600 gives a
        ' cost of sales of 800.
        decCtoVta = (decInvIni + decCom) - decInvFin

        PBar1.PerformStep()
        ' Type F rows are summed twice: first on aExt into decFac, then on aExc into decCtoFac.
        strFilTip = "(aTip = " & PreparaStr("F") & ")"

        strSum = "SELECT SUM(aExt) FROM vwMov WHERE " & strFilMes & _
            " AND " & strFilTip & " AND " & strFilGpo
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDOpe)
        Try
            decFac = cmdSum.ExecuteScalar()
        Catch ex As Exception
            decFac = 0
        End Try

        PBar1.PerformStep()
        'costo de ventas facturado
        strSum = "SELECT SUM(aExc) FROM vwMov WHERE " & strFilMes & _
            " AND " & strFilTip & " AND " & strFilGpo
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDOpe)
        Try
            decCtoFac = cmdSum.ExecuteScalar()
        Catch ex As Exception
            decCtoFac = 0
        End Try

        cnnBDOpe.Close()
        cnnBDOpe.Dispose()
        PBar1.Visible = False

    End Sub

    Private Sub Cargar_Grupos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' Reads every group row. The aScv column on each row marks whether that group is
            ' selected.
            strGpo = "SELECT * FROM vwGpo "
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            dasGpo = New DataSet
            dapGpo.Fill(dasGpo, "tabGpo")
            datGpo = dasGpo.Tables("tabGpo")

            If Not dasGpo Is Nothing Then
                davGpo = New DataView
                davGpo = dasGpo.Tables("tabGpo").DefaultView
                ' Mono moves no current row on a hidden grid until it has a window handle.
                If Not grdGpo.IsHandleCreated Then grdGpo.Handle.ToString()
                grdGpo.DataSource = davGpo

                ' Highlights the first row only when the bound grid reports a current row. An
                ' empty table leaves CurrentRowIndex at -1.
                If grdGpo.CurrentRowIndex <> -1 Then
                    grdGpo.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Cargar_strFilGpo()
        mFilGpo = ""
        strFilGpo = ""
        intKontG = 0
        For intI = 0 To davGpo.Count - 1
            ' Each row is read through the grid's current position, so the grid must already be
            ' bound to davGpo by Cargar_Grupos. A read that fails leaves that field as an empty
            ' string.
            grdGpo.CurrentRowIndex = intI

            Try
                strCve = davGpo(grdGpo.CurrentRowIndex).Item("aCve").ToString().Trim
            Catch ex As Exception
                strCve = ""
            End Try

            Try
                strScv = davGpo(grdGpo.CurrentRowIndex).Item("aScv").ToString().Trim
            Catch ex As Exception
                strScv = ""
            End Try

            If strScv = "1" Then
                If strFilGpo = "" Then
                    strFilGpo = "(aGpo = " & PreparaStr(strCve)
                Else
                    strFilGpo = strFilGpo & " OR aGpo = " & PreparaStr(strCve)
                End If
                mFilGpo = mFilGpo & strCve & " "

                intKontG = intKontG + 1
            End If
        Next

        Select Case davGpo.Count = intKontG
            Case True
                mFilGpo = "Todos"
        End Select

        ' The closing parenthesis is added only when at least one group was selected.
        ' Calcular_CostoVenta joins this text after AND, so it expects at least one marked group.
        If Len(strFilGpo) > 0 Then
            strFilGpo = strFilGpo & ")"
            mFilGpo = "GPO: " & mFilGpo
        Else
            mFilGpo = ""
            strFilGpo = ""
        End If
    End Sub

    Private Sub Cargar_Almacenes()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' Reads every warehouse row; aScv = 1 marks the warehouses to include.
            strAlm = "SELECT * FROM vwAlm "
            dapAlm.SelectCommand = New SqlClient.SqlCommand(strAlm, cnnBDOpe)
            dasAlm = New DataSet
            dapAlm.Fill(dasAlm, "tabAlm")
            datAlm = dasAlm.Tables("tabAlm")

            If Not dasAlm Is Nothing Then
                davAlm = New DataView
                davAlm = dasAlm.Tables("tabAlm").DefaultView
                If Not grdAlm.IsHandleCreated Then grdAlm.Handle.ToString()
                grdAlm.DataSource = davAlm

                If grdAlm.CurrentRowIndex <> -1 Then
                    grdAlm.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAlm.Dispose()
            dasAlm.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Cargar_strFilAlm()
        'cargar filtro de almacenes
        strVecAlm = ""
        mFilAlm = ""
        strFilAlm = ""
        intKontA = 0
        For intI = 0 To davAlm.Count - 1
            grdAlm.CurrentRowIndex = intI

            Try
                strCve = davAlm(grdAlm.CurrentRowIndex).Item("aCve").ToString().Trim
            Catch ex As Exception
                strCve = ""
            End Try

            Try
                strScv = davAlm(grdAlm.CurrentRowIndex).Item("aScv").ToString().Trim
            Catch ex As Exception
                strScv = ""
            End Try

            If strScv = "1" Then
                If strFilAlm = "" Then
                    strFilAlm = "(aAlm = " & PreparaStr(strCve)
                Else
                    strFilAlm = strFilAlm & " OR aAlm = " & PreparaStr(strCve)
                End If
                mFilAlm = mFilAlm & strCve & " "

                intKontA = intKontA + 1
            End If
        Next

        Select Case davAlm.Count = intKontA
            Case True
                mFilAlm = "Todos"
        End Select

        ' As with groups, an empty strFilAlm means no warehouse was marked. The inventory queries
        ' place this text before AND.
        If Len(strFilAlm) > 0 Then
            strFilAlm = strFilAlm & ")"
            mFilAlm = "ALM: " & mFilAlm
        Else
            mFilAlm = ""
            strFilAlm = ""
        End If
    End Sub

    ''' <summary>
    ''' Opening inventory for month m is column aE(m-1), the stock as of the end of the previous
    ''' month. Example: month 3 sums aE02. Month 1 uses aE00. Any month outside 1 to 12 leaves
    ''' strSum empty.
    ''' </summary>
    Private Sub Asigna_strSumInvIni()
        'si el mes = 1 el inv. fisico inicial será el mes anterior 12
        Select Case intMes
            Case 1
                strSum = "SELECT SUM(aE00) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 2
                strSum = "SELECT SUM(aE01) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 3
                strSum = "SELECT SUM(aE02) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 4
                strSum = "SELECT SUM(aE03) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 5
                strSum = "SELECT SUM(aE04) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 6
                strSum = "SELECT SUM(aE05) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 7
                strSum = "SELECT SUM(aE06) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 8
                strSum = "SELECT SUM(aE07) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 9
                strSum = "SELECT SUM(aE08) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 10
                strSum = "SELECT SUM(aE09) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 11
                strSum = "SELECT SUM(aE10) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 12
                strSum = "SELECT SUM(aE11) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case Else
                strSum = ""
        End Select
    End Sub

    ''' <summary>
    ''' Closing inventory for month m is column aE(m), one column after the opening figure. Example:
    ''' month 3 sums aE03, so the opening and closing figures for one month are adjacent columns.
    ''' </summary>
    Private Sub Asigna_strSumInvFin()
        Select Case intMes
            Case 1
                strSum = "SELECT SUM(aE01) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 2
                strSum = "SELECT SUM(aE02) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 3
                strSum = "SELECT SUM(aE03) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 4
                strSum = "SELECT SUM(aE04) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 5
                strSum = "SELECT SUM(aE05) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 6
                strSum = "SELECT SUM(aE06) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 7
                strSum = "SELECT SUM(aE07) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 8
                strSum = "SELECT SUM(aE08) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 9
                strSum = "SELECT SUM(aE09) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 10
                strSum = "SELECT SUM(aE10) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 11
                strSum = "SELECT SUM(aE11) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 12
                strSum = "SELECT SUM(aE12) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case Else
                strSum = ""
        End Select
    End Sub

    Private Sub Calcular_UltDia()
        'asigna último día del mes para formar pólizas diarias
        Select Case Val(modMesOpe)
            Case 1, 3, 5, 7, 8, 10, 12
                modDia = 31
            Case 4, 6, 9, 11
                modDia = 30
            Case 2
                ' Leap years are found by divisibility by 4 after subtracting 1900. Example: 2024
                ' gives 124 Mod 4 = 0, so February gets 29 days. Any month outside 1 to 12 leaves
                ' modDia unchanged.
                If (Val(modAno) - 1900) Mod 4 = 0 Then
                    modDia = 29
                Else
                    modDia = 28
                End If
        End Select
    End Sub

End Class
End Namespace
