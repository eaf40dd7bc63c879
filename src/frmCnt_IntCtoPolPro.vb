' Windows form that values the stock of one warehouse for the operating month with one of three
' cost methods, and leaves the totals in the shared array modImpIntVta. Toolbar button 2 resets
' the totals, runs Inicia_Proceso and closes the form. Leer_Ins loads the vwExi rows.
' Cargar_InventarioFisico then walks each row and calls the count, monthly-average, opening-stock
' and yearly-average helpers in a fixed order; they hand results to each other through shared
' fields such as strClave, dr3, decCanInvFisicoInicial and decIniI. Each query helper opens its
' own connection, fills a fresh DataSet and closes and disposes the connection in Finally.
Namespace TeldeLio
Public Class frmCnt_IntCtoPolPro

    Private claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Each query helper uses its own connection. Because every helper disposes its connection at
    ''' the end, each one sets ConnectionString again before Open on the next call.
    ''' </summary>
    Private cnnBDCnt As New SqlClient.SqlConnection
    Private cnnBDOpe As New SqlClient.SqlConnection
    Private cnnBDOpeMov As New SqlClient.SqlConnection
    Private cnnBDOpeAlm As New SqlClient.SqlConnection
    Private cnnBDOpeMov2 As New SqlClient.SqlConnection
    Private cnnBDOpeIns As New SqlClient.SqlConnection
    Private cnnBDOpeIni As New SqlClient.SqlConnection

    Private dapCnt As New SqlClient.SqlDataAdapter
    Private darCnt As SqlClient.SqlDataReader
    Private cmdCnt As New SqlClient.SqlCommand

    Private dapIns As New SqlClient.SqlDataAdapter
    Private dasIns As New DataSet
    Private cmdIns As New SqlClient.SqlCommand
    Private strIns As String
    Private davIns As New DataView
    Private datIns As New DataTable

    Private dapMov As New SqlClient.SqlDataAdapter
    Private dasMov As New DataSet
    Private cmdMov As New SqlClient.SqlCommand
    Private strMov As String
    Private davMov As New DataView
    Private datMov As New DataTable
    Private darMov As SqlClient.SqlDataReader

    Private dapMov2 As New SqlClient.SqlDataAdapter
    Private dasMov2 As New DataSet
    Private cmdMov2 As New SqlClient.SqlCommand
    Private strMov2 As String
    Private davMov2 As New DataView
    Private datMov2 As New DataTable
    Private darMov2 As SqlClient.SqlDataReader

    Private dapAlm As New SqlClient.SqlDataAdapter
    Private cmdAlm As New SqlClient.SqlCommand
    Private darAlm As SqlClient.SqlDataReader
    Private dasAlm As New DataSet
    Private strAlm As String

    Private dapIni As New SqlClient.SqlDataAdapter
    Private dasIni As New DataSet
    Private cmdIni As New SqlClient.SqlCommand
    Private strIni As String
    Private davIni As New DataView
    Private datIni As New DataTable
    Private darIni As SqlClient.SqlDataReader

    Private strPrm As String
    Private cmdDatos As New SqlClient.SqlCommand
    Private strDatos As String
    ''' <summary>
    ''' Holds 11 slots, of which Msg_Error fills indexes 0 to 7.
    ''' </summary>
    Private MsgErr(10) As String
    Private bolError As Boolean
    Private bolExisteAlm As Boolean

    Private strTemporal, strI, strTit As String
    ''' <summary>
    ''' The value 55 sizes PluC and PluI (indexes 0 to 55) when the form is built.
    ''' Cargar_InventarioFisico later reuses intMax as the progress-bar maximum, and that
    ''' reassignment does not resize the arrays.
    ''' </summary>
    Private intMax As Integer = 55
    Private PluC(intMax) As String
    Private PluI(intMax) As Decimal
    Private intP, intPR, intPM As Integer
    Private strMensaje As String
    Private intMensaje As Integer
    Private strPF As String
    Private strPathWget As String
    Private Respuesta
    ''' <summary>
    ''' decTip uses indexes 1 to 5, one per item type: decTip(1) holds type "0" through decTip(5)
    ''' holding type "4".
    ''' </summary>
    Private decTip(5), decTotalLoc(9), decTotalHor(24), decTotalPago(9), decTotalSup(8), decSupP(8) As Decimal
    Private decTem, decTem2, decTem3 As Decimal
    Private intI, intK As Integer
    Private intJ, intR, intTip As Integer
    Private decTotal, decCanInvFisico, decPromedio As Decimal
    Private decCan, decCom As Decimal
    Private decCanInvFisicoInicial, decIniI, decPrmAnual As Decimal
    Private dr1, dr2, dr3, dr4 As DataRow
    Private strClave, strFec1, strFec2, strMes, strFiltro, strTip, strAlmX As String
    Private strAlmo, strNomAlmo, strNomAlm As String
    Private datFecha1, datFecha2 As Date

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Private Sub frmCnt_IntCtoPolPro_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' The month index is zero-based, so modMesOpe 1 selects index 0, which Asignar_InvFisico
        ' maps to column Ene. The combo is locked, so the month always follows the module value.
        Msg_Error()

        ' On AMD64 the (x86) Program Files folder is used as the root of the wget path; otherwise
        ' the plain Program Files folder is used.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        strPathWget = strPF + "\Utilerias Contoso\Utilerias de Base de Datos SQL\wget.exe"

        cmbMes.SelectedIndex = modMesOpe - 1
        cmbMes.Enabled = False
        cmbCosto.SelectedIndex = 0
        ' The default warehouse "001" is looked up right away, so lblAlm shows its name before any
        ' typing.
        txtAlo.Text = "001"
        Leer_Alm()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                ' Inicializar_variables must run first so modImpIntVta and PluI start from zero.
                ' The form closes right after, so modImpIntVta is the only place the results
                ' remain.
                Inicializar_variables()
                Inicia_Proceso()
                Me.Close()
        End Select
    End Sub

    Private Sub txtAlo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlo.TextChanged
        ' The lookup runs only once the code reaches full MaxLength. A missing warehouse beeps,
        ' flags the box and keeps focus there; a found one clears the flag and moves focus on.
        If Len(txtAlo.Text) = txtAlo.MaxLength Then
            Leer_Alm()
            If bolExisteAlm = False Then
                Beep()
                ErrorProv.SetError(txtAlo, "No existe el almacen")
                txtAlo.Focus()
            Else
                ErrorProv.SetError(txtAlo, "")
                cmbCosto.Focus()
            End If
        End If
    End Sub

    Private Sub txtAlo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlo.KeyPress
        ' Enter, Tab and Escape are swallowed so they are not typed into the box. Digits and other
        ' control keys such as Backspace pass; every other character is rejected.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If

        If Not Char.IsNumber(e.KeyChar) Then
            If Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtAlo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtAlo.Text) <> 0 Then
                ' Left-pads with zeros to three characters, so "7" becomes "007". Setting Text
                ' raises txtAlo_TextChanged, which does the lookup if the new length equals
                ' MaxLength.
                txtAlo.Text = StrDup(3 - Len(txtAlo.Text), "0") + txtAlo.Text
            End If
        End If
    End Sub

    Private Sub Leer_Alm()
        Try
            ' The flag is cleared first, so a failed query or a missing row leaves the warehouse
            ' marked as absent.
            bolExisteAlm = False
            cnnBDOpeAlm.ConnectionString = modstrcnnBDOpe
            cnnBDOpeAlm.Open()
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAlo.Text)
            cmdAlm = New SqlClient.SqlCommand(strAlm, cnnBDOpeAlm)
            dapAlm.SelectCommand = New SqlClient.SqlCommand(strAlm, cnnBDOpeAlm)
            darAlm = cmdAlm.ExecuteReader()          ' Load data to data reader.
            If darAlm.HasRows Then
                If darAlm.Read() Then
                    Try
                        ' Column 1 is taken as the name. If it cannot be read as a string, the
                        ' label keeps its old text, but the warehouse still counts as found.
                        lblAlm.Text = darAlm.GetString(1).Trim
                    Catch ex As Exception
                    End Try
                    bolExisteAlm = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Runs whether or not the query succeeded; the reader is closed before the connection.
            cmdAlm.Dispose()
            dapAlm.Dispose()
            If Not darAlm Is Nothing Then darAlm.Close()
            cnnBDOpeAlm.Close()
            cnnBDOpeAlm.Dispose()
        End Try
    End Sub

    Private Sub mnuAlm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAlm.Click
        Dim frm As New frmCnt_ConsultaAlmacen
        frm.ShowDialog()
        frm.Dispose()
        ' An empty modClaveAlm after the dialog closes means nothing was chosen, so focus goes
        ' back to the code box.
        If modClaveAlm = "" Then
            txtAlo.Focus()
        Else
            txtAlo.Text = modClaveAlm
            Leer_Alm()
            cmbCosto.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Prices the warehouse's stock for the month; Calcular_CostoVenta leaves the totals in modImpIntVta.
    ''' </summary>
    Private Sub Inicia_Proceso()
        ' Zeroes decTotal and decTip(1..5) before Calcular_CostoVenta fills them again.
        Iniciar_CamposCalcular()
        Calcular_CostoVenta()
    End Sub

    Private Sub Calcular_CostoVenta()
        ' Order matters: Cargar_InventarioFisico writes aIfi, aPrm, aPra, aTuc, aTpm and aTpa into
        ' the rows Leer_Ins loaded into datIns, and only then does Compute sum those columns.
        strIns = "SELECT * FROM vwExi  ORDER BY aIns"
        Leer_Ins()
        Cargar_InventarioFisico()
        ' Index 0 sums aTuc (count × aPco), index 1 sums aTpm (count × monthly average) and index
        ' 2 sums aTpa (count × yearly average). Any other index leaves decTip at the zeros
        ' Iniciar_CamposCalcular set.
        Select Case cmbCosto.SelectedIndex
            Case 0                                                                  ' Ultimo costo
                For intTip = 1 To 5
                    strTip = CStr(intTip - 1)
                    Try
                        ' The filter compares aTip with a quoted string, for example (aTip = '0')
                        ' for decTip(1). When no row matches, Compute returns DBNull; assigning it
                        ' to a Decimal throws, and the Catch turns it into 0.
                        decTip(intTip) = datIns.Compute("SUM(aTuc)", "(aTip = " & PreparaStr(strTip) & ")")
                    Catch ex As Exception
                        decTip(intTip) = 0
                    End Try
                Next intTip
            Case 1                                                                  ' Costo promedio
                For intTip = 1 To 5
                    strTip = CStr(intTip - 1)
                    Try
                        decTip(intTip) = datIns.Compute("SUM(aTpm)", "(aTip = " & PreparaStr(strTip) & ")")
                    Catch ex As Exception
                        decTip(intTip) = 0
                    End Try
                Next intTip
            Case 2                                                                  ' Costo promedio anual
                For intTip = 1 To 5
                    strTip = CStr(intTip - 1)
                    Try
                        decTip(intTip) = datIns.Compute("SUM(aTpa)", "(aTip = " & PreparaStr(strTip) & ")")
                    Catch ex As Exception
                        decTip(intTip) = 0
                    End Try
                Next intTip
        End Select
        decTotal = 0
        For intI = 1 To 5
            decTotal += decTip(intI)
        Next intI
        ' Copies PluI(36..55) into the same slots of modImpIntVta.
        For intI = 36 To 55
            If PluI(intI) <> 0 Then
                modImpIntVta(intI) = PluI(intI)
            Else : modImpIntVta(intI) = 0
            End If
        Next intI
        ' Slot 9 receives the grand total and slots 10 to 14 the per-type sums, so decTip(1) lands
        ' in modImpIntVta(10).
        modImpIntVta(9) = decTotal
        For intI = 1 To 5
            modImpIntVta(intI + 9) = decTip(intI)
        Next intI
    End Sub

    Private Sub Cargar_InventarioFisico()
        ' Nothing is done when vwExi returned no rows; the progress bar then stays hidden and
        ' every decTip stays 0.
        If davIns.Count > 0 Then
            strMov = "SELECT * FROM vwMov  ORDER BY aFec, aNum, aFac"
            Leer_Mov()
            ' The progress bar's maximum becomes the row count, so one PerformStep per row fills
            ' it.
            intMax = davIns.Count
            Parametros_ProgressBar()

            For intI = 0 To davIns.Count - 1
                PBar1.PerformStep()
                Try
                    dr4 = dasIns.Tables("tblIns").Rows(intI)
                    Try
                        ' The helper order is required. Calcular_InvFisico and the others read
                        ' strClave. Calcular_CostoPrmAnual uses decCanInvFisicoInicial and decIniI
                        ' set by the two calls just before it. Example: 10 opening units at cost
                        ' 5, plus 30 units bought in the year for 200, give (50+200)/40 = 6.25.
                        strClave = dr4.Item("aIns")
                        Calcular_InvFisico()
                        dr4.Item("aIfi") = decCanInvFisico
                        Calcular_CostoPrm()
                        dr4.Item("aPrm") = decPromedio
                        Calcular_InvFisicoInicial()
                        Calcular_ImpInvFisicoInicial()
                        Calcular_CostoPrmAnual()
                        dr4.Item("aPra") = decPrmAnual
                        ' The three valuations all multiply the same month-end count by a
                        ' different unit cost.
                        dr4.Item("aTuc") = decCanInvFisico * dr4.Item("aPco")
                        dr4.Item("aTpm") = decCanInvFisico * dr4.Item("aPrm")
                        dr4.Item("aTpa") = decCanInvFisico * dr4.Item("aPra")
                    Catch ex As Exception
                        ' An error on one item shows a message and the loop moves on to the next
                        ' row. Columns already written for that row keep their new values.
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next intI
            PBar1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Runs the same vwIfi2 query as Calcular_InvFisico but reads column Ini. The key is the
    ''' warehouse code joined to the item key, so "001" and "123" become '001123'.
    ''' </summary>
    Private Sub Calcular_InvFisicoInicial()
        Try
            cnnBDOpeIni.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIni.Open()
            strIni = "SELECT * FROM vwIfi2 WHERE aCve = " & PreparaStr(txtAlo.Text + strClave)
            dapIni.SelectCommand = New SqlClient.SqlCommand(strIni, cnnBDOpeIni)
            dasIni = New DataSet()
            dapIni.Fill(dasIni, "tblIni")
            datIni = dasIni.Tables("tblIni")
            If Not dasIni Is Nothing Then
                davIni = New DataView
                davIni = dasIni.Tables("tblIni").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIni.Dispose()
            dasIni.Dispose()
            cnnBDOpeIni.Close()
            cnnBDOpeIni.Dispose()
        End Try
        Try
            ' If Fill failed or found no row, Tables or Rows(0) throws here and the opening
            ' quantity becomes 0.
            dr3 = dasIni.Tables("tblIni").Rows(0)
            decCanInvFisicoInicial = dr3.Item("Ini")
        Catch ex As Exception
            decCanInvFisicoInicial = 0
        End Try
    End Sub

    ''' <summary>
    ''' Stores the row in dr3 for Asignar_InvFisico, which picks the month column. A missing row
    ''' makes the count 0.
    ''' </summary>
    Private Sub Calcular_InvFisico()
        ' Inventario físico al final del mes
        Try
            cnnBDOpeIni.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIni.Open()
            strIni = "SELECT * FROM vwIfi2 WHERE aCve = " & PreparaStr(txtAlo.Text + strClave)
            dapIni.SelectCommand = New SqlClient.SqlCommand(strIni, cnnBDOpeIni)
            dasIni = New DataSet()
            dapIni.Fill(dasIni, "tblIni")
            datIni = dasIni.Tables("tblIni")
            If Not dasIni Is Nothing Then
                davIni = New DataView
                davIni = dasIni.Tables("tblIni").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIni.Dispose()
            dasIni.Dispose()
            cnnBDOpeIni.Close()
            cnnBDOpeIni.Dispose()
        End Try

        Try
            dr3 = dasIni.Tables("tblIni").Rows(0)
            Asignar_InvFisico()
        Catch ex As Exception
            decCanInvFisico = 0
        End Try
    End Sub

    ''' <summary>
    ''' Reads column Ini of vwCif2 for the same key. Calcular_CostoPrmAnual multiplies this value by
    ''' the opening quantity to get the opening stock's value.
    ''' </summary>
    Private Sub Calcular_ImpInvFisicoInicial()
        Try
            cnnBDOpeIni.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIni.Open()
            strIni = "SELECT * FROM vwCif2 WHERE aCve = " & PreparaStr(txtAlo.Text + strClave)
            dapIni.SelectCommand = New SqlClient.SqlCommand(strIni, cnnBDOpeIni)
            dasIni = New DataSet()
            dapIni.Fill(dasIni, "tblIni")
            datIni = dasIni.Tables("tblIni")
            If Not dasIni Is Nothing Then
                davIni = New DataView
                davIni = dasIni.Tables("tblIni").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIni.Dispose()
            dasIni.Dispose()
            cnnBDOpeIni.Close()
            cnnBDOpeIni.Dispose()
        End Try
        Try
            dr3 = dasIni.Tables("tblIni").Rows(0)
            decIniI = dr3.Item("Ini")
        Catch ex As Exception
            decIniI = 0
        End Try
    End Sub

    Private Sub Calcular_CostoPrmAnual()
        decPrmAnual = 0
        ' The yearly range runs from modAno followed by 0101 to modAno followed by 1231, in the
        ' yyyyMMdd shape the procedure also receives from Calcular_CostoPrm.
        strFec1 = modAno & "0101" : strFec2 = modAno & "1231"
        ' In Visual Basic a string compared with Nothing is treated as empty, so an empty key also
        ' skips the query and leaves the result at 0.
        If strClave <> Nothing Then
            strMov2 = "EXEC sp_ComCanCto " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strClave) & ", " & PreparaStr("C") & ", " & PreparaStr(Me.txtAlo.Text)
            Carga_Movs2()
            ' Only the first row's aCan and aExt are used. If the procedure returns no row, the
            ' yearly average stays 0 even when opening stock exists.
            If datMov2.Rows.Count > 0 Then
                dr2 = dasMov2.Tables("tblMov2").Rows(0)
                Try
                    decCan = dr2.Item("aCan")
                Catch ex As Exception
                    decCan = 0
                End Try
                decCan = decCanInvFisicoInicial + decCan
                Try
                    decCom = dr2.Item("aExt")
                Catch ex As Exception
                    decCom = 0
                End Try
                decCom = (decIniI * decCanInvFisicoInicial) + decCom
                ' Guards the division, so a zero or negative combined quantity yields 0 instead of
                ' an error.
                If decCan > 0 Then
                    decPrmAnual = decCom / decCan
                Else
                    decPrmAnual = 0
                End If
            End If
        End If
    End Sub

    Private Sub Asignar_InvFisico()
        ' Indexes 0 to 11 map to columns Ene to Dic of dr3. A missing column or a DBNull value
        ' gives a count of 0.
        Select Case cmbMes.SelectedIndex
            Case 0
                Try
                    decCanInvFisico = dr3.Item("Ene")
                Catch ex As Exception
                    decCanInvFisico = 0
                End Try
            Case 1
                Try
                    decCanInvFisico = dr3.Item("Feb")
                Catch ex As Exception
                    decCanInvFisico = 0
                End Try
            Case 2
                Try
                    decCanInvFisico = dr3.Item("Mar")
                Catch ex As Exception
                    decCanInvFisico = 0
                End Try
            Case 3
                Try
                    decCanInvFisico = dr3.Item("Abr")
                Catch ex As Exception
                    decCanInvFisico = 0
                End Try
            Case 4
                Try
                    decCanInvFisico = dr3.Item("May")
                Catch ex As Exception
                    decCanInvFisico = 0
                End Try
            Case 5
                Try
                    decCanInvFisico = dr3.Item("Jun")
                Catch ex As Exception
                    decCanInvFisico = 0
                End Try
            Case 6
                Try
                    decCanInvFisico = dr3.Item("Jul")
                Catch ex As Exception
                    decCanInvFisico = 0
                End Try
            Case 7
                Try
                    decCanInvFisico = dr3.Item("Ago")
                Catch ex As Exception
                    decCanInvFisico = 0
                End Try
            Case 8
                Try
                    decCanInvFisico = dr3.Item("Sep")
                Catch ex As Exception
                    decCanInvFisico = 0
                End Try
            Case 9
                Try
                    decCanInvFisico = dr3.Item("Oct")
                Catch ex As Exception
                    decCanInvFisico = 0
                End Try
            Case 10
                Try
                    decCanInvFisico = dr3.Item("Nov")
                Catch ex As Exception
                    decCanInvFisico = 0
                End Try
            Case 11
                Try
                    decCanInvFisico = dr3.Item("Dic")
                Catch ex As Exception
                    decCanInvFisico = 0
                End Try
        End Select
    End Sub

    Private Sub Calcular_CostoPrm()
        decPromedio = 0
        ' Mes solicitado Costo promedio
        strMes = CStr(Me.cmbMes.SelectedIndex + 1)
        strMes = StrDup(2 - Len(strMes), "0") + strMes
        datFecha1 = DateSerial(CInt(modAno), CInt(strMes), CInt("01"))
        ' Sets modDia, which the next line needs as the last day.
        Calcular_UltDia()
        datFecha2 = DateSerial(CInt(modAno), CInt(strMes), CInt(modDia))
        strFec1 = Format(datFecha1.Date, "yyyyMMdd")
        strFec2 = Format(datFecha2.Date, "yyyyMMdd")
        If strClave <> Nothing Then
            strMov2 = "EXEC sp_ComCanCto " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strClave) & ", " & PreparaStr("C") & ", " & PreparaStr(Me.txtAlo.Text)
            Carga_Movs2()
            If datMov2.Rows.Count > 0 Then
                dr2 = dasMov2.Tables("tblMov2").Rows(0)
                Try
                    decCan = dr2.Item("aCan")
                Catch ex As Exception
                    decCan = 0
                End Try
                Try
                    decCom = dr2.Item("aExt")
                Catch ex As Exception
                    decCom = 0
                End Try
                ' Monthly average = purchase amount / purchase quantity. For example 120 over 8
                ' units gives 15; a quantity that is not positive gives 0.
                If decCan > 0 Then
                    decPromedio = decCom / decCan
                Else
                    decPromedio = 0
                End If
            End If
        End If
    End Sub

    Private Sub Calcular_UltDia()
        ' Determina el ultimo dia del mes indicado en la variable strMes
        Select Case Val(strMes)
            Case 1
                modDia = 31
            Case 3
                modDia = 31
            Case 5
                modDia = 31
            Case 7
                modDia = 31
            Case 8
                modDia = 31
            Case 10
                modDia = 31
            Case 12
                modDia = 31
            Case 4
                modDia = 30
            Case 6
                modDia = 30
            Case 9
                modDia = 30
            Case 11
                modDia = 30
            Case 2
                If (Val(modAno) - 1900) Mod 4 = 0 Then
                    modDia = 29
                Else
                    modDia = 28
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Runs whatever statement is in strMov2 and exposes its result as datMov2 and davMov2 for the
    ''' two average calculations.
    ''' </summary>
    Private Sub Carga_Movs2()
        Try
            cnnBDOpeMov2.ConnectionString = modstrcnnBDOpe
            cnnBDOpeMov2.Open()
            dapMov2.SelectCommand = New SqlClient.SqlCommand(strMov2, cnnBDOpeMov2)
            dasMov2 = New DataSet()
            dapMov2.Fill(dasMov2, "tblMov2")
            datMov2 = dasMov2.Tables("tblMov2")
            If Not dasMov2 Is Nothing Then
                davMov2 = New DataView
                davMov2 = dasMov2.Tables("tblMov2").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMov2.Dispose()
            dasMov2.Dispose()
            cnnBDOpeMov2.Close()
            cnnBDOpeMov2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills dasIns, datIns and davIns from strIns. Cargar_InventarioFisico then writes computed
    ''' columns into these rows in memory only.
    ''' </summary>
    Private Sub Leer_Ins()
        Try
            cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIns.Open()
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpeIns)
            dasIns = New DataSet()
            dapIns.Fill(dasIns, "tblIns")
            datIns = dasIns.Tables("tblIns")
            If Not dasIns Is Nothing Then
                davIns = New DataView
                davIns = dasIns.Tables("tblIns").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
            dasIns.Dispose()
            cnnBDOpeIns.Close()
            cnnBDOpeIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads strMov into the dasMov, datMov and davMov fields, following the same open, fill, close
    ''' pattern.
    ''' </summary>
    Private Sub Leer_Mov()
        Try
            cnnBDOpeMov.ConnectionString = modstrcnnBDOpe
            cnnBDOpeMov.Open()
            dapMov.SelectCommand = New SqlClient.SqlCommand(strMov, cnnBDOpeMov)
            dasMov = New DataSet()
            dapMov.Fill(dasMov, "tblMov")
            datMov = dasMov.Tables("tblMov")
            If Not dasMov Is Nothing Then
                davMov = New DataView
                davMov = dasMov.Tables("tblMov").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMov.Dispose()
            dasMov.Dispose()
            cnnBDOpeMov.Close()
            cnnBDOpeMov.Dispose()
        End Try
    End Sub

    Private Sub Iniciar_CamposCalcular()
        decTotal = 0
        For intR = 1 To 5
            decTip(intR) = 0
        Next intR
    End Sub

    ''' <summary>
    ''' Clears indexes 1 and up only; index 0 of each array is left alone. modImpIntVta(1..55) is
    ''' cleared here so that slots this run does not set read as 0.
    ''' </summary>
    Private Sub Inicializar_variables()
        For intI = 1 To 9
            decTotalPago(intI) = 0
            decTotalLoc(intI) = 0
        Next intI
        For intI = 1 To 8
            decTotalSup(intI) = 0
            decSupP(intI) = 0
        Next intI
        For intI = 1 To 55
            PluI(intI) = 0
            modImpIntVta(intI) = 0
        Next intI
    End Sub

    ''' <summary>
    ''' Step 1 combined with a maximum equal to the row count makes the bar full after the last row.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' For case 1 the Yes/No answer is kept in Respuesta.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Esta fecha de venta ya fué registrada." + Chr(13) + "Desea volver a registrar la póliza?.", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        End Select
    End Sub

    ''' <summary>
    ''' Runs strDatos as a non-query against the modstrcnnBDCnt connection; a failure shows Err's
    ''' number and description.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number.ToString & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        'Graba con comillas sencillas, para el caracter de comilla sencilla
        ' se usan dos comillas sencillas (stored procedures)
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub Msg_Error()
        ' Fills the messages in MsgErr(0) to MsgErr(7).
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub
End Class
End Namespace
