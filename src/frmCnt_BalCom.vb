' Displays a balance grid of accounts, lets the user narrow it to a range of four-digit major
' accounts, and sends the visible rows to a report form. On load the range boxes are cleared,
' Exhibe_grid fills the grid from a stored procedure, and Calcula_total sums the six amount
' columns into the labels. Exhibe_grid gets sp_BalCom01 for month 1 and sp_BalCom for later
' months. Calcular_Col1y2 then nets two column pairs by account nature. It may also drop or flag
' the adjustment account row. Typing a full key in txtMay1 or txtMay2 checks it with sp_NomMayor
' and reapplies the RowFilter through Procesa_grid. The form shares state with other forms through
' module-level variables such as modDataView, modStrFiltro, modRep and modMgeCtaAju.
Namespace TeldeLio
Partial Public Class frmCnt_BalCom
    Inherits System.Windows.Forms.Form

    Private claExhibeLogo As New claseExhibeLogo

    Private cnnBDCnt As New SqlClient.SqlConnection
    Private cnnBDCntPol As New SqlClient.SqlConnection
    Private cnnBDCntNomCta As New SqlClient.SqlConnection
    Private cnnBDCntNat As New SqlClient.SqlConnection
    Private dapCdx As New SqlClient.SqlDataAdapter
    Private dasCdx As New DataSet
    Private cmdCdx As New SqlClient.SqlCommand
    Private strCdx As String
    ''' <summary>
    ''' The default view of the freshly filled "grdCdx" table. It is bound to the grid, filtered by
    ''' Ejecuta_Proceso, summed by Calcula_total and handed to the report form through modDataView.
    ''' </summary>
    Private davCdx As New DataView
    Private datCdx As New DataTable
    Private cnnBDCntCdx2 As New SqlClient.SqlConnection
    Private dapCdx2 As New SqlClient.SqlDataAdapter
    Private dasCdx2 As New DataSet
    Private cmdCdx2 As New SqlClient.SqlCommand
    Private strCdx2 As String
    Private davCdx2 As New DataView
    Private datCdx2 As New DataTable
    Private cnnBDCntCdx3 As New SqlClient.SqlConnection
    Private dapCdx3 As New SqlClient.SqlDataAdapter
    Private dasCdx3 As New DataSet
    Private cmdCdx3 As New SqlClient.SqlCommand
    Private strCdx3 As String
    Private davCdx3 As New DataView
    Private datCdx3 As New DataTable
    Private dapPol As New SqlClient.SqlDataAdapter
    Private cmdPol As New SqlClient.SqlCommand
    Private darPol As SqlClient.SqlDataReader
    Private strPol As String
    Private dapNat As New SqlClient.SqlDataAdapter
    Private cmdNat As New SqlClient.SqlCommand
    Private darNat As SqlClient.SqlDataReader
    Private strNat As String


    Private cnnBDCntSum As New SqlClient.SqlConnection
    Private strSum As String
    Private cmdSum As New SqlClient.SqlCommand
    'Para actualizar la base de datos CADENA FILTROS
    Private strDatos As String
    Private cmdDatos As New SqlClient.SqlCommand
    Private dapDatos As New SqlClient.SqlDataAdapter
    Private cmdNomCta As New SqlClient.SqlCommand
    Private claRegSeg As New claseRegistraSeguridad
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private strFiltro As String
    Private strFilNombre As String
    Private strCtaX As String
    ''' <summary>
    ''' Calcular_Col1y2 copies the adjustment account row's six amounts into these fields.
    ''' Exhibe_grid reads them to decide whether that row is dropped.
    ''' </summary>
    Private decDeb1X As Decimal
    Private decHab1X As Decimal
    Private decDeb2X As Decimal
    Private decHab2X As Decimal
    Private decDeb3X As Decimal
    Private decHab3X As Decimal
    Private decCar1 As Decimal
    Private decAbo1 As Decimal
    Private decCar3 As Decimal
    Private decAbo3 As Decimal
    Private intReg As Integer
    'Conteadores
    Private intI As Integer
    Private intM As Integer
    Private intMax As Integer
    Private intMes As Integer
    Private intCon As Integer
    ''' <summary>
    ''' bolExisteCtaAju is set by Calcular_Col1y2 when a row matches the adjustment account.
    ''' bolExisteCta is set by Leer_NomCta for the key being typed.
    ''' </summary>
    Private bolExisteCtaAju As Boolean
    Private bolExisteCta As Boolean
    'Calculos de los totales 
    Private decDeb1 As Decimal
    Private decDeb2 As Decimal
    Private DecDeb3 As Decimal
    Private decHab1 As Decimal
    Private decHab2 As Decimal
    Private decHab3 As Decimal
    Private decSalI As Decimal
    Private decCar As Decimal
    Private decAbo As Decimal
    Private decSal As Decimal
    Private decCarA As Decimal
    Private decAboA As Decimal
    Private decSum As Decimal
    Private decSalIni As Decimal
    'Para la funcion Libro Mayor
    Private decAboAant As Decimal
    Private decCarAant As Decimal
    'Cuenta contable
    Private strCta As String
    'Nombre de cuenta 
    Private strNomCta As String
    'Mes 
    Private strMes As String
    Private strNomMes As String
    'Clave de la poliza
    Private strCvePol As String
    'Son del filtro de cuentas
    Private strFechaG As String
    Private strNatCta As String
    'del filtro de mayores ctaauxiliar
    Private strCtaM123 As String
    Private strFilMay As String
    'Fecha de checheo

    Private datFec As Date
    Private bLoad As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmCnt_BalCom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        ' Cargando el logo
        claExhibeLogo.clase_ExhibeLogo()    ' Aquí se ejecuta una subrutina
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        bLoad = True
        ' Clearing the range boxes raises their TextChanged handlers, but those act only when the
        ' text length equals MaxLength.
        Inicializar_Filtros()
        bLoad = False
        Exhibe_grid()
        ' Totals must follow Exhibe_grid because they are summed from davCdx after the adjustment
        ' row has been netted or removed.
        Calcula_total()
        Tool_tips()
        dtpFecImp.Text = Today.ToShortDateString
        modStrSort = ""
        lblNomMes.Text = modNomMes
        dtpFecImp.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    'eventos del toolbar  
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Button index 2 clears the range and reloads every row, and index 4 opens the report.
        ' Other indexes do nothing here.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Exhibe todos
                Cursor.Current = Cursors.WaitCursor
                ' With both boxes empty, Ejecuta_Proceso leaves the new view unfiltered.
                Inicializar_Filtros()
                Exhibe_grid()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4 'Exhibe Reporte
                Try
                    Cursor.Current = Cursors.WaitCursor
                    mTipRep = 1
                    ' The checkbox picks which report number (35 or 10) the report form is asked
                    ' for.
                    If chkRep.Checked = True Then
                        modRep = 35
                    Else
                        modRep = 10
                    End If
                    modFecImp = dtpFecImp.Value.ToShortDateString
                    ' modFecSta is a blank when the print date is today and "f" for any other
                    ' date.
                    If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                        modFecSta = " "
                    Else
                        modFecSta = "f"
                    End If

                    ' The report receives the current view, so any range RowFilter applied to the
                    ' grid also limits the report.
                    modDataView = davCdx
                    ' Mostrando el formulario de impresion de documentos (reportes).
                    Dim frmCnt_ImpReportes As New frmCnt_ImpReportes
                    frmCnt_ImpReportes.ShowDialog()
                    ' These values describe the action for Registra_seguridad, which runs after
                    ' the report dialog closes.
                    strTipo = "R"
                    strActividad = "Reporte: Balanza de comprobación. "
                    Registra_seguridad()
                Catch ex As Exception
                End Try
                Cursor.Current = Cursors.Default
                Cursor.Current = Cursors.Default
        End Select

    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Procesa_grid()
    End Sub
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.CurrentCellChanged
        ' CurrentRowIndex is -1 when the grid has no rows. Otherwise the whole current row is
        ' highlighted on click or cell move.
        If grdCdx.CurrentRowIndex = -1 Then Exit Sub
        grdCdx.Select(grdCdx.CurrentRowIndex)
    End Sub
    'Enseña el DataView y resetea el datagrid
    Private Sub Procesa_grid()
        'Para formar la cadena de filtro
        Ejecuta_Proceso()
        'Resetea el datasource del datagrid (de nuevo: el DataGrid de Mono conserva los renglones de antes del filtro)
        grdCdx.DataSource = Nothing : grdCdx.DataSource = davCdx
        ' Row 0 is selected only when the filter leaves at least one row.
        If davCdx.Count > 0 Then
            grdCdx.Select(0)
        End If
    End Sub
    Private Sub Ejecuta_Proceso()
        ' The filter is a string comparison on aCta, inclusive at both ends. For example, "0100"
        ' and "0500" give (aCta >= '0100' AND aCta <= '0500'). This is why the KeyDown handlers
        ' zero-pad keys to four digits. An empty box turns into NULL.
        strFilMay = "(aCta >= " & PreparaStr(txtMay1.Text) & " AND aCta <= " & PreparaStr(txtMay2.Text) & ")"
        strFiltro = strFilMay
        ' The filter is applied only when both bounds have text, so a half-typed range keeps the
        ' previous RowFilter.
        If Not txtMay1.Text = "" Then
            If Not txtMay2.Text = "" Then
                davCdx.RowFilter = strFiltro
                ' exhibe el datagrid
            End If
        End If
        ' modStrFiltro is published even when the filter was not applied, so it may contain a NULL
        ' bound.
        modStrFiltro = strFiltro
    End Sub
    Private Sub Inactivar_campos()

        grdCdx.Enabled = False

        tbaPrincipal.Buttons(4).Enabled = False

        tbaPrincipal.Buttons(6).Enabled = False

    End Sub
    Private Sub Inicializar_Filtros()
        txtMay1.Text = ""
        txtMay2.Text = ""
    End Sub
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdCdx, "Click en columna para ordenar")
    End Sub
    Private Sub Exhibe_grid()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            ' For month 1 the procedure takes no arguments. Otherwise it receives the operating
            ' month and the month before, quoted by PreparaStr: month 5 passes 5 and 4.
            If Val(modMesOpe) = 1 Then
                strCdx = "EXEC sp_BalCom01 "
            Else
                modMes2 = modMesOpe - 1
                strCdx = "EXEC sp_BalCom " & PreparaStr(modMesOpe) & "," & PreparaStr(modMes2)
            End If
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCnt)
            ' A new DataSet per call keeps a reload from appending to the rows of the previous
            ' load.
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "grdCdx")
            datCdx = dasCdx.Tables("grdCdx")

            modMgeCtaAju = ""

            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("grdCdx").DefaultView
                grdCdx.DataSource = davCdx
                ' Calcular_Col1y2 walks the view by position while editing the table rows. This
                ' relies on the fresh view having no sort or filter yet. It also points
                ' grdCdx.CurrentRowIndex at the adjustment row.
                Calcular_Col1y2()
                davCdx = New DataView
                davCdx = dasCdx.Tables("grdCdx").DefaultView
                grdCdx.DataSource = davCdx
                If bolExisteCtaAju = True Then
                    ' The adjustment row is deleted only when all six amounts are zero. Otherwise
                    ' a note shows the first four characters of modCtaAju.
                    If decDeb1X = 0 And decHab1X = 0 And decDeb2X = 0 And decHab2X = 0 And decDeb3X = 0 And decHab3X = 0 Then
                        ' This deletes at the grid's current row, which Calcular_Col1y2 left on
                        ' the adjustment account.
                        davCdx.Delete(grdCdx.CurrentRowIndex)
                        grdCdx.DataSource = davCdx
                        modMgeCtaAju = ""
                    Else
                        modMgeCtaAju = "NOTA: La Balanza incluye Cuenta de Ajuste " & Mid(modCtaAju, 1, 4)
                    End If
                    lblMsgCtaAju.Text = modMgeCtaAju
                End If
                If grdCdx.CurrentRowIndex <> -1 Then
                    grdCdx.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        ' The row count is read after any deletion of the adjustment row.
        lblReg.Text = davCdx.Count.ToString
    End Sub
    ''' <summary>
    ''' Nets pairs 1 and 3 by the account's aNat value; pair 2 is left as loaded. With aNat 0, aDeb1
    ''' 100 and aHab1 30 become 70 and 0. With aNat 1 they become 0 and -70. Any other aNat leaves
    ''' the row unchanged.
    ''' </summary>
    Private Sub Calcular_Col1y2()
        bolExisteCtaAju = False
        For intI = 0 To davCdx.Count - 1
            Try
                dr1 = dasCdx.Tables("grdCdx").Rows(intI)
                Try
                    strCtaX = dr1("aCta")
                    strNat = dr1("aNat")
                    decCar1 = dr1("aDeb1")
                    decAbo1 = dr1("aHab1")
                    decCar3 = dr1("aDeb3")
                    decAbo3 = dr1("aHab3")
                    Select Case Val(strNat)
                        Case 0
                            dr1("aDeb1") = decCar1 - decAbo1
                            dr1("aHab1") = 0
                            dr1("aDeb3") = decCar3 - decAbo3
                            dr1("aHab3") = 0
                        Case 1
                            dr1("aDeb1") = 0
                            dr1("aHab1") = decAbo1 - decCar1
                            dr1("aDeb3") = 0
                            dr1("aHab3") = decAbo3 - decCar3
                    End Select
                    ' An account matches when its trimmed key equals the first four characters of
                    ' modCtaAju. If several rows match, the last one's values are kept.
                    If strCtaX.Trim = Mid(modCtaAju, 1, 4) Then
                        grdCdx.CurrentRowIndex = intI
                        decDeb1X = dr1("aDeb1")
                        decHab1X = dr1("aHab1")
                        decDeb2X = dr1("aDeb2")
                        decHab2X = dr1("aHab2")
                        decDeb3X = dr1("aDeb3")
                        decHab3X = dr1("aHab3")
                        bolExisteCtaAju = True
                    End If
                Catch ex As Exception
                    ' A row that fails here is reported and skipped, for example when a column
                    ' holds a value that cannot convert to Decimal. The remaining rows are still
                    ' netted.
                    MessageBox.Show(ex.Message)
                    Continue For
                End Try
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Next
    End Sub
    'Calcula el total de los debe y los haver y totaliza
    Private Sub Calcula_total()

        ' limpia los valores
        decDeb1 = 0
        decHab1 = 0
        decDeb2 = 0
        decHab2 = 0
        DecDeb3 = 0
        decHab3 = 0
        ' The count is converted to a string and back to an integer. With zero rows the loop is
        ' skipped and every label shows 0.00.
        intReg = davCdx.Count.ToString
        For intI = 1 To intReg

            grdCdx.CurrentRowIndex = intI - 1
            grdCdx.UnSelect(grdCdx.CurrentRowIndex)
            decDeb1 += davCdx(grdCdx.CurrentRowIndex).Item("aDeb1")
            decHab1 += davCdx(grdCdx.CurrentRowIndex).Item("aHab1")
            decDeb2 += davCdx(grdCdx.CurrentRowIndex).Item("aDeb2")
            decHab2 += davCdx(grdCdx.CurrentRowIndex).Item("aHab2")
            DecDeb3 += davCdx(grdCdx.CurrentRowIndex).Item("aDeb3")
            decHab3 += davCdx(grdCdx.CurrentRowIndex).Item("aHab3")
        Next
        ' despliega los totales de los deberes y haberes
        lblDeb1.Text = Format(decDeb1, "#,##0.00")
        lblHab1.Text = Format(decHab1, "#,##0.00")
        lblDeb2.Text = Format(decDeb2, "#,##0.00")
        lblHab2.Text = Format(decHab2, "#,##0.00")
        lblDeb3.Text = Format(DecDeb3, "#,##0.00")
        lblHab3.Text = Format(decHab3, "#,##0.00")
        ' After the loop the current row is the last one, so this test fails only when there are
        ' no rows.
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(grdCdx.CurrentRowIndex)

        End If

    End Sub

    ' funcion que devuelve un string preparado para sql
    Private Function PreparaStr(ByVal strValor As String) As String

        'si strValor es nulo, string vacío,
        ' o es una cadena compuesta sólo de espacios en blanco
        If strValor.Trim = "" Then
            Return "NULL"
        End If

        ' duplica los apóstrofos
        strValor = Replace(strValor, "'", "''")

        ' encierra el strValor entre apóstrofos y lo regresa
        Return "'" & strValor.Trim & "'"

    End Function
    
    ''' <summary>
    ''' Sets PBar1 up to step from 0 to intMax, so intMax must be assigned before this is called.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        Cursor.Current = Cursors.WaitCursor
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub
    ''' <summary>
    ''' Runs strDatos on cnnBDCntCdx2, which must already be open. Errors are shown, and the command
    ''' is disposed either way.
    ''' </summary>
    Private Sub Actualiza_Datos()
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCntCdx2)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ' Valida que exista la cuenta
    Private Sub txtMay1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMay1.TextChanged
        ' The lookup runs only once the key reaches MaxLength. A valid key reapplies the range
        ' filter and moves focus to the upper bound.
        If Len(txtMay1.Text) = txtMay1.MaxLength Then
            strCtaContab = txtMay1.Text
            strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If bolExisteCta = False Then
                Beep()
                ErrorProv.SetError(Me.txtMay1, "No existe la cuenta")
                txtMay1.Focus()
            Else
                ErrorProv.SetError(Me.txtMay1, "")
                Procesa_grid()
                txtMay2.Focus()
            End If
        End If

    End Sub
    'metodo valida tecla 
    Private Sub txtMay1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMay1.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtMay1.Text) <> 0 Then
                ' Pads the key with leading zeros to four characters, so "12" becomes "0012". The
                ' new text raises TextChanged, which can then run the lookup.
                txtMay1.Text = StrDup(4 - Len(txtMay1.Text), "0") + txtMay1.Text
            Else
                txtMay1.Focus()
            End If
        End If
    End Sub
    'metodo valida tecla 
    Private Sub txtMay1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMay1.KeyPress
        ' Enter, Tab and Escape are swallowed here because Enter's padding is done in KeyDown.
        If e.KeyChar = ControlChars.Cr Or e.KeyChar = ControlChars.Tab Or e.KeyChar = ChrW(27) Then
            e.Handled = True
            Exit Sub
        End If
        'solo acepta números y borrado con backspace
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            'no se requiere hacer nada
        Else
            'ignora la entrada
            e.Handled = True
        End If
    End Sub

    ' Valida que exista la cuenta
    Private Sub txtMay2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMay2.TextChanged
        ' Same check as for the lower bound. On success the filter is reapplied and focus stays on
        ' this box.
        If Len(txtMay2.Text) = txtMay2.MaxLength Then
            strCtaContab = txtMay2.Text
            strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If bolExisteCta = False Then
                Beep()
                ErrorProv.SetError(Me.txtMay1, "No existe la cuenta")
                txtMay2.Focus()
            Else
                Procesa_grid()
                ErrorProv.SetError(Me.txtMay1, "")
                txtMay2.Focus()
            End If
        End If

    End Sub

    'metodo valida tecla 
    Private Sub txtMay2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMay2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtMay2.Text) <> 0 Then
                ' Zero-pads the upper bound the same way, which keeps the string range comparison
                ' in Ejecuta_Proceso ordered.
                txtMay2.Text = StrDup(4 - Len(txtMay2.Text), "0") + txtMay2.Text
            Else
                txtMay2.Focus()
            End If
        End If
    End Sub
    'metodo valida tecla 
    Private Sub txtMay2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMay2.KeyPress
        If e.KeyChar = ControlChars.Cr Or e.KeyChar = ControlChars.Tab Or e.KeyChar = ChrW(27) Then
            e.Handled = True
            Exit Sub
        End If
        'solo acepta números y borrado con backspace
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            'no se requiere hacer nada
        Else
            'ignora la entrada
            e.Handled = True
        End If
    End Sub
    Private Sub Leer_NomCta()
        ' Reset first so that a failed query or connection leaves the account marked as missing.
        bolExisteCta = False
        Try
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            cmdNomCta = New SqlClient.SqlCommand(strNomCta, cnnBDCntNomCta)
            ' VB string comparison treats an empty string as equal to Nothing, so an empty name
            ' counts as a missing account, the same as no row.
            strCtaM123 = cmdNomCta.ExecuteScalar()
            ' bolExisteCta becomes True when the account has a name.
            bolExisteCta = strCtaM123 <> Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Opens the account lookup with mTipCon set to 1 for its duration. A chosen key's first four
    ''' characters go into txtMay1, which starts the TextChanged validation.
    ''' </summary>
    Private Sub ConsultarMayoresToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarMayoresToolStripMenuItem.Click
        mTipCon = 1

        Dim frmCnt_ConsultaCuentas As New frmCnt_ConsultaCuentas
        frmCnt_ConsultaCuentas.ShowDialog()

        mTipCon = 0

        If modClaveCnt = "" Then
            txtMay1.Focus()
        Else
            txtMay1.Text = Mid(modClaveCnt, 1, 4)
        End If


    End Sub

    ''' <summary>
    ''' Same lookup as for the lower bound, but the chosen key fills txtMay2 and is validated there.
    ''' </summary>
    Private Sub ConsultarMayoresToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarMayoresToolStripMenuItem1.Click

        mTipCon = 1

        Dim frmCnt_ConsultaCuentas As New frmCnt_ConsultaCuentas
        frmCnt_ConsultaCuentas.ShowDialog()

        mTipCon = 0

        If modClaveCnt = "" Then
            txtMay2.Focus()
        Else
            txtMay2.Text = Mid(modClaveCnt, 1, 4)
        End If

    End Sub
End Class
End Namespace
