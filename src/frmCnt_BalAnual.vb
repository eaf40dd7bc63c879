' Loads the chart of accounts into a grid and computes, for each account, an opening balance,
' debits, credits and a closing balance from the journal view vwDiaGrl. The results can then be
' printed as a report or exported as a trial-balance XML file, which is zipped before the XML is
' deleted. Exhibe_grdCta fills the table behind davCta with zero amounts, and the other steps read
' or write that same view. These are the range and name filter, the background computation (Bw1),
' the print totals and the XML export. Computation must finish before printing and exporting:
' bolCalc records it, and autoriza_boton switches the toolbar buttons to match. The flag bLoad
' stops the filter handlers from running while the form is being set up.
Imports System.Data.SqlClient
Imports System.ComponentModel.BackgroundWorker
Imports ComponentAce.Compression.ZipForge
Imports System.Text

Namespace TeldeLio
''' <summary>
''' A form that builds the annual trial balance, using module-level values such as modstrcnnBDCnt,
''' modMesOpe, modAno, modRfc and mPathXml for its connection, period, taxpayer ID and output
''' folder.
''' </summary>
Public Class frmCnt_BalAnual
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Supplies the logo image that the Load handler copies into PicLogo.
    ''' </summary>
    Private claExhibeLogo As New claseExhibeLogo()
    'Conexiones para las bases de datos
    Private cnnBDCnt As New SqlClient.SqlConnection
    ''' <summary>
    ''' Used only by Exhibe_grdCta, which opens, closes and disposes it within the same call.
    ''' </summary>
    Private cnnBDCntCta As New SqlClient.SqlConnection
    ''' <summary>
    ''' Runs the journal sums in the Calcular_Saldo* methods; the computation opens it before its
    ''' loop and closes it afterwards.
    ''' </summary>
    Private cnnBDCntCdx As New SqlClient.SqlConnection
    Private cnnBDCntNomCta As New SqlClient.SqlConnection
    'Objetos para el catalogo de cuentas
    Private dapCuenta As New SqlClient.SqlDataAdapter
    Private cmdCuenta As New SqlClient.SqlCommand
    Private darCuenta As SqlClient.SqlDataReader
    Private strCuenta As String
    Private cmdNomCta As New SqlClient.SqlCommand
    Private strNomCta As String
    Private cmdSum As New SqlClient.SqlCommand
    Private strSum As String
    'Objetos para el grid de catalogo de cuentas
    Private dapCta As New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Holds the "grdCta" table. The background computation writes amounts into that table's rows
    ''' by position.
    ''' </summary>
    Private dasCta As New DataSet
    Private cmdCta As New SqlClient.SqlCommand
    Private strCta As String
    ''' <summary>
    ''' The default view of the "grdCta" table. Ejecuta_Filtro sets its RowFilter, and the totals,
    ''' XML export and grid all read rows through it in view order.
    ''' </summary>
    Private davCta As New DataView
    Private datCta As New DataTable
    Private darCta As SqlClient.SqlDataReader
    'Objetos para el catalogo de diarios
    Private dapCdx As New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Replaced by a new DataSet on every journal query; the old one is cleared first, so the view
    ''' left over from a failed query has no rows.
    ''' </summary>
    Private dasCdx As New DataSet
    Private cmdCdx As New SqlClient.SqlCommand
    Private strCdx As String
    Private davCdx As New DataView
    Private datCdx As New DataTable
    Private darCdx As SqlClient.SqlDataReader
    ''' <summary>
    ''' Created once with the form and shown modally on each print.
    ''' </summary>
    Private frmImpReporte As New frmCnt_ImpReportes

    Private Respuesta
    Private dr1, dr2, dr3, dr4, dr5 As DataRow
    Private bolExisteCnt, bolExisteCntAnt As Boolean
    ''' <summary>
    ''' False until a computation finishes; autoriza_boton uses it to choose which buttons and
    ''' filters are enabled.
    ''' </summary>
    Private bolCalc As Boolean
    Private MsgErr(10) As String
    Private strClave, strCtaContab, strCtaContabAnt, strCtaContabSig, strDesc, strTip, strNat, strCtaM123 As String
    Private intI, intJ, intReg, intMax, intMes, intLen, intAno As Integer
    ''' <summary>
    ''' Scratch amounts for one account. The Calcular_Saldo* methods fill them before they are
    ''' stored in a row, and Asignar_Campos reloads them from a row when totals are summed.
    ''' </summary>
    Private decIni, decDeb, decHab, decFin, decTot As Decimal
    Private strFiltro, strFilZro, strFilNombre, strFilCtas, strFilCta, strCta1, strCta2 As String
    Private strRfc, strCtaContab1, strCtaContab2, strMes, strArchXml, strArchZip, strTipEnv As String
    Private decIni1, decDeb1, decHab1, decFin1 As Decimal
    Private decIni2, decDeb2, decHab2, decFin2 As Decimal
    Private decIni3, decDeb3, decHab3, decFin3 As Decimal
    Private strCtaCnt1, strCtaCnt2, strCtaCnt3, strNumCta As String
    Private decSalIni, decDebe, decHaber, decSalFin As Decimal
    ''' <summary>
    ''' True while the form initialises fields, so that setting text boxes and the check box does
    ''' not refilter the grid on every change.
    ''' </summary>
    Private bLoad As Boolean = True
    ''' <summary>
    ''' Set by Compacta_Arch only after the archive has been written; the toolbar reads it to decide
    ''' whether to show the success message.
    ''' </summary>
    Private bolZipOk As Boolean = False
    ''' <summary>
    ''' A single archive component reused for every export; Compacta_Arch opens and closes it each
    ''' time.
    ''' </summary>
    Private ZipForge As New ComponentAce.Compression.ZipForge.ZipForge
    Private claRegSeg As New claseRegistraSeguridad()

    ''' <summary>
    ''' The order matters. The grid is loaded with zero amounts before the fields are initialised
    ''' under bLoad. Then bolCalc is set to False so that autoriza_boton leaves only the compute
    ''' button enabled. The combos are positioned last, once Carga_anos has filled the year list.
    ''' </summary>
    Private Sub frmCnt_BalAnual_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveCnt = "" : strCuenta = ""
        Msg_Error()
        Tool_tips()
        Cursor.Current = Cursors.WaitCursor
        Exhibe_grdCta()
        bLoad = True
        Inicializa_Campos()
        bLoad = False
        Cursor.Current = Cursors.Default
        lblNomMes.Text = modNomMes
        bolCalc = False
        autoriza_boton()
        ' mTit = 1 selects the electronic-accounting caption; any other value keeps the designer
        ' caption.
        If mTit = 1 Then
            Me.Text = "Sistema de Contabilidad   -   Balanza   -   Contabilidad Electrónica"
        End If
        Carga_anos()
        ' Month "03" gives index 2. Setting this index, and the year index below, fires the
        ' SelectedIndexChanged handlers, which rebuild txtXml before strRfc is cleaned; the name
        ' is set again at the end of this method.
        cmbMes.SelectedIndex = CInt(modMesOpe) - 1
        ' Carga_anos lists the years from 2000 upward, so the index is the year minus 2000; for
        ' example, year 2030 gives index 30.
        intAno = Val(modAno) - 2000
        cmbAno.SelectedIndex = intAno
        strRfc = modRfc
        Try
            ' Strips spaces, hyphens, dots, commas and apostrophes from the taxpayer ID. The
            ' cleaned value is written back to modRfc, which Crear_Xml puts in the RFC attribute.
            strRfc = Replace(strRfc, "  ", "")
            strRfc = Replace(strRfc, " ", "")
            strRfc = Replace(strRfc, "-", "")
            strRfc = Replace(strRfc, ".", "")
            strRfc = Replace(strRfc, ",", "")
            strRfc = Replace(strRfc, "'", "")
        Catch ex As Exception
        End Try
        modRfc = strRfc
        ' The default export name is the cleaned ID, then the year and month items, then "BN",
        ' because chkBC starts unchecked.
        txtXml.Text = strRfc & cmbAno.SelectedItem & cmbMes.SelectedItem & "BN"
        grdCta.Focus()
    End Sub

    Private Sub frmCnt_BalAnual_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Me.Close()
    End Sub

    ''' <summary>
    ''' Actions are chosen by each button's position in the Buttons collection; autoriza_boton and
    ''' the completion handler enable and disable the same positions, so moving buttons changes
    ''' behaviour.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            ' Resets the range, name and zero filters and applies them again. Computed amounts
            ' already in the rows are kept, and bolCalc is not changed.
            Case 2  'Inicializar
                Cursor.Current = Cursors.WaitCursor
                Inicializa_Campos()
                Ejecuta_Filtro()
                Cursor.Current = Cursors.Default
                grdCta.Focus()
            Case 4  'Imprimir
                ' Nothing is printed when the filter leaves no rows.
                If (davCta.Count = 0) Then
                    Exit Sub
                End If
                Cursor.Current = Cursors.WaitCursor
                Try
                    Cursor.Current = Cursors.WaitCursor
                    ' These module-level values are assigned before the report dialog opens.
                    ' modFecSta is a blank when the chosen print date is today and "f" otherwise.
                    modRep = 31
                    modFecImp = dtpFecImp.Value.ToShortDateString()
                    If dtpFecImp.Value.ToShortDateString() = Today.Date.ToShortDateString() Then
                        modFecSta = " "
                    Else
                        modFecSta = "f"
                    End If
                    ' Totals are summed from the rows the current filter shows, so the printed
                    ' totals match the filtered grid.
                    Calcular_Total()
                    modDataView = davCta
                    Try
                        frmImpReporte.ShowDialog()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString())
                    End Try
                    ' After the dialog closes, the print is recorded through Registra_seguridad
                    ' with type "R" and a description built from the module's current account key
                    ' and name.
                    strTipo = "R"
                    strActividad = "Reporte: Relación de auxiliares. " & modCtaContab & ", " & modNomCtaContab
                    Registra_seguridad()
                Catch ex As Exception
                End Try
                grdCta.Focus()
            Case 6
                ' Ignores the click while a computation is already running. DoWork walks the
                ' table's rows by position up to davCta.Count, which matches the table only while
                ' no filter is set. The filter boxes and frames stay disabled until bolCalc is
                ' set.
                If Bw1.IsBusy Then Exit Sub
                intMax = davCta.Count
                Parametros_ProgressBar()
                btnCancelar.Visible = True
                ' The grid stays unbound and unsortable while the worker writes into its table;
                ' Bw1_RunWorkerCompleted binds it again.
                DataGridTableStyle2.AllowSorting = False
                grdCta.DataSource = Nothing
                ' BackgroundWorker throws on ReportProgress and CancelAsync unless these flags are
                ' set before RunWorkerAsync.
                Bw1.WorkerReportsProgress = True
                Bw1.WorkerSupportsCancellation = True
                Bw1.RunWorkerAsync()
            ' Requires a non-empty file name, asks for confirmation, writes the XML, then zips it.
            ' The final message appears only when the archive was created.
            Case 8  'Crear XML
                Try
                    If Len(txtXml.Text.Trim()) = 0 Then
                        Beep()
                        ErrorProv.SetError(Me.txtXml, "Debe indicar un nombre del archivo...")
                        txtXml.Focus()
                        Exit Sub
                    Else
                        ErrorProv.SetError(Me.txtXml, "")
                    End If
                Catch ex As Exception
                End Try
                Beep()
                Respuesta = MessageBox.Show("Desea crear archivo XML Balanza de Comprobación: " & vbCr & txtXml.Text.Trim() & ".xml ?" & vbCr & vbCr & _
                                            "Este archivo se crea en " & mPathXml & modAno & "\Balanzas", _
                                            "Confirmar...", _
                                            MessageBoxButtons.YesNo, _
                                            MessageBoxIcon.Question)
                ' MessageBox.Show returns DialogResult.Yes, whose numeric value equals vbYes, so
                ' the comparison with the untyped Respuesta holds.
                If Respuesta = vbYes Then
                    Crear_Xml()
                    Compacta_Arch()
                    If Not bolZipOk Then Exit Sub
                    Beep()
                    MessageBox.Show("Archivo: " & txtXml.Text.Trim() & ".zip,  creado en:" & vbCr & mPathXml & modAno & "\Balanzas", _
                                    "Fin de proceso...", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Information)
                End If

        End Select
    End Sub


    ''' <summary>
    ''' Refilters live once loading is over. When checked, the grid shows only rows whose four
    ''' amounts are all zero.
    ''' </summary>
    Private Sub chkZero_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkZero.CheckedChanged
        If bLoad = False Then
            Ejecuta_Filtro()
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = False Then
            Ejecuta_Filtro()
        End If
    End Sub

    ''' <summary>
    ''' Only the first segment boxes of each bound refilter as the user types; edits to the other
    ''' segments take effect the next time Ejecuta_Filtro runs.
    ''' </summary>
    Private Sub txtCc1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
        If bLoad = False Then
            Ejecuta_Filtro()
        End If
    End Sub

    Private Sub txtCc1x_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc1x.TextChanged
        If bLoad = False Then
            Ejecuta_Filtro()
        End If
    End Sub

    ''' <summary>
    ''' Opens the account picker and reads the chosen key from modClaveCnt, which is cleared first
    ''' so an empty value means nothing was chosen. The key is split into 4-character segments at
    ''' positions 1, 6, 11 and 16; "1101 0001 0002 0003" gives "1101", "0001", "0002" and "0003".
    ''' Setting txtCc1 already refilters, and the explicit call at the end picks up the other
    ''' segments.
    ''' </summary>
    Private Sub mnuCatCta1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCatCta1.Click
        Dim frmCatCta As New frmCnt_CatCtaDesMay()
        frmCatCta.ShowDialog()
        frmCatCta.Dispose()
        If Len(modClaveCnt) = 0 Then
            txtCc1.Focus()
            Exit Sub
        End If
        strCtaContab1 = modClaveCnt
        txtCc1.Text = Mid(strCtaContab1, 1, 4)
        strCtaContab1 = modClaveCnt
        txtCc2.Text = Mid(strCtaContab1, 6, 4)
        strCtaContab1 = modClaveCnt
        txtCc3.Text = Mid(strCtaContab1, 11, 4)
        strCtaContab1 = modClaveCnt
        txtCc4.Text = Mid(strCtaContab1, 16, 4)
        strCtaContab1 = modClaveCnt
        Ejecuta_Filtro()
        txtCc1x.Focus()
    End Sub


    ''' <summary>
    ''' Same as the lower-bound picker but fills the upper-bound boxes; an empty pick returns focus
    ''' to txtCc1x without changing anything.
    ''' </summary>
    Private Sub mnuCatCta2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCatCta2.Click
        Dim frmCatCta As New frmCnt_CatCtaDesMay()
        frmCatCta.ShowDialog()
        frmCatCta.Dispose()
        If Len(modClaveCnt) = 0 Then
            txtCc1x.Focus()
            Exit Sub
        End If
        strCtaContab2 = modClaveCnt
        txtCc1x.Text = Mid(strCtaContab2, 1, 4)
        strCtaContab2 = modClaveCnt
        txtCc2x.Text = Mid(strCtaContab2, 6, 4)
        strCtaContab2 = modClaveCnt
        txtCc3x.Text = Mid(strCtaContab2, 11, 4)
        strCtaContab2 = modClaveCnt
        txtCc4x.Text = Mid(strCtaContab2, 16, 4)
        strCtaContab2 = modClaveCnt
        Ejecuta_Filtro()
        txtNombre.Focus()
    End Sub


    ''' <summary>
    ''' Sums the amounts into the module totals mDecIni, mDecDeb, mDecHab and mDecFin, counting each
    ''' balance once. Keys of length 4 are never added, and length 19 is always added. Lengths 9 and
    ''' 14 are added only when the next row's key is not longer, meaning no sub-account follows. For
    ''' example, "1101 0001" followed by "1101 0001 0001" is skipped, while that 14-character key
    ''' followed by "1102" is added. The parent test depends on rows being in key order, which the
    ''' loading query sets.
    ''' </summary>
    Private Sub Calcular_Total()
        mDecIni = 0.0
        mDecDeb = 0.0
        mDecHab = 0.0
        mDecFin = 0.0
        strCtaCnt1 = ""
        strCtaCnt2 = ""
        intReg = davCta.Count.ToString()
        grdCta.CurrentRowIndex = 0
        For intI = 0 To davCta.Count - 1 Step 1
            ' The amounts are read through the grid's current row index, so the row is moved
            ' before each read; UnSelect keeps the loop from leaving a highlight.
            grdCta.CurrentRowIndex = intI
            grdCta.UnSelect(grdCta.CurrentRowIndex)
            strCtaContab = davCta(grdCta.CurrentRowIndex).Item("aCta").Trim()
            strCtaCnt1 = strCtaContab.Trim()
            Select Case Len(strCtaContab)
                Case 4
                Case 9
                    ' The last row has no next row to compare, so it counts as a leaf.
                    If intI = davCta.Count - 1 Then
                        Asignar_Campos()
                        Acumula_Cuenta()
                        Continue For
                    End If
                    grdCta.CurrentRowIndex = intI + 1
                    grdCta.UnSelect(grdCta.CurrentRowIndex)
                    strCtaCnt2 = davCta(grdCta.CurrentRowIndex).Item("aCta").Trim()
                    If Len(strCtaCnt2) <= Len(strCtaCnt1) Then
                        ' The check moved the current row to the next one, so it is moved back
                        ' before Asignar_Campos reads the amounts.
                        grdCta.CurrentRowIndex = intI
                        grdCta.UnSelect(grdCta.CurrentRowIndex)
                        Asignar_Campos()
                        Acumula_Cuenta()
                    End If
                Case 14
                    If intI = davCta.Count - 1 Then
                        Asignar_Campos()
                        Acumula_Cuenta()
                        Continue For
                    End If
                    grdCta.CurrentRowIndex = intI + 1
                    grdCta.UnSelect(grdCta.CurrentRowIndex)
                    strCtaCnt2 = davCta(grdCta.CurrentRowIndex).Item("aCta").Trim()
                    If Len(strCtaCnt2) <= Len(strCtaCnt1) Then
                        grdCta.CurrentRowIndex = intI
                        grdCta.UnSelect(grdCta.CurrentRowIndex)
                        Asignar_Campos()
                        Acumula_Cuenta()
                    End If
                Case 19
                    Asignar_Campos()
                    Acumula_Cuenta()
            End Select
        Next
        ' Puts the grid back on the first row after the scan.
        If davCta.Count > 0 Then
            grdCta.CurrentRowIndex = 0
            grdCta.Select(0)
        End If
    End Sub

    ''' <summary>
    ''' Reads the four amounts of the grid's current row; a DBNull or non-numeric value fails the
    ''' conversion and becomes 0.
    ''' </summary>
    Private Sub Asignar_Campos()
        Try
            decIni = CDec(davCta(grdCta.CurrentRowIndex).Item("aIni"))
        Catch ex As Exception
            decIni = 0.0
        End Try
        Try
            decDeb = CDec(davCta(grdCta.CurrentRowIndex).Item("aDeb"))
        Catch ex As Exception
            decDeb = 0.0
        End Try
        Try
            decHab = CDec(davCta(grdCta.CurrentRowIndex).Item("aHab"))
        Catch ex As Exception
            decHab = 0.0
        End Try
        Try
            decFin = CDec(davCta(grdCta.CurrentRowIndex).Item("aFin"))
        Catch ex As Exception
            decFin = 0.0
        End Try
    End Sub

    ''' <summary>
    ''' Adds the current row's amounts to the module totals, which Calcular_Total zeroes before its
    ''' loop.
    ''' </summary>
    Private Sub Acumula_Cuenta()
        mDecIni = mDecIni + decIni
        mDecDeb = mDecDeb + decDeb
        mDecHab = mDecHab + decHab
        mDecFin = mDecFin + decFin
    End Sub

    ''' <summary>
    ''' Builds the davCta RowFilter from the account range, the name prefix and, optionally, the
    ''' all-zero condition, always joined with AND.
    ''' </summary>
    Private Sub Ejecuta_Filtro()
        'Inicaliza filtro
        strFiltro = ""
        'Limite 1
        strCtaContab1 = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
        ' Blank segments leave spaces that PreparaStr later trims. Because the comparison is on
        ' strings, a bound of "2000" alone keeps "1999 0001" but drops "2000 0001", since the
        ' longer key sorts after it.
        strCtaContab2 = txtCc1x.Text & " " & txtCc2x.Text & " " & txtCc3x.Text & " " & txtCc4x.Text
        ' An empty lower bound becomes "1" and an empty upper bound becomes the highest
        ' four-segment key, so an empty range still shows every row.
        If Len(strCtaContab1.Trim()) = 0 Then
            strCtaContab1 = "1"
        End If
        If Len(strCtaContab2.Trim()) = 0 Then
            strCtaContab2 = "9999 9999 9999 9999"
        End If
        ' A prefix match on the name. An empty name box gives aNom LIKE '*', which matches every
        ' non-null name; EscapaLike keeps brackets and inner wildcards from breaking the filter.
        strFilNombre = "(aNom LIKE " + PreparaStr(EscapaLike(txtNombre.Text) + "*") + ")"
        ' The integer 0 becomes the quoted literal '0'; the DataView converts it when comparing
        ' against the amount columns.
        strFilZro = "(aIni = " + PreparaStr(0) + " AND aDeb = " + PreparaStr(0) + " AND aHab = " + PreparaStr(0) + " AND aFin = " + PreparaStr(0) + ")"
        strFilCtas = "(aCta >= " + PreparaStr(strCtaContab1) + " AND aCta <= " + PreparaStr(strCtaContab2) + ")"
        strFiltro = strFilCtas
        ' strFilCtas is never empty, so in practice the range part always comes first and the name
        ' part is joined with AND.
        If strFiltro = "" Then
            strFiltro = strFilNombre
        Else
            strFiltro = strFiltro + " AND " + strFilNombre
        End If
        If chkZero.Checked = True Then
            If strFiltro = "" Then
                strFiltro = strFilZro
            Else
                strFiltro = strFiltro + " AND " + strFilZro
            End If
        End If
        Cursor.Current = Cursors.WaitCursor
        'Asigna filtro
        davCta.RowFilter = strFiltro
        ' Shows how many rows pass the filter.
        lblReg.Text = Format(davCta.Count, "##0")
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads only the keys of length 4, 9, 14 and 19, ordered by key, with the four amount columns
    ''' set to 0.00 for the computation to fill. aRub holds the first character of the key. The
    ''' table stays usable through davCta after the dataset and connection are disposed in Finally.
    ''' </summary>
    Private Sub Exhibe_grdCta()
        Try
            cnnBDCntCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntCta.Open()
            strCta = "SELECT LEFT(CntCat_Clave, 19) AS aCta, " & _
                            "CntCat_Nombre AS aNom, " & _
                            "LEFT(CntCat_Clave, 1) AS aRub, " & _
                            "0.00 AS aIni, " & _
                            "0.00 AS aDeb, " & _
                            "0.00 AS aHab, " & _
                            "0.00 AS aFin " & _
                            "FROM dbo.CntCat " & _
                            "WHERE LEN(CntCat_Clave) = " + PreparaStr("4") & " OR LEN(CntCat_Clave) = " + PreparaStr("9") + _
                                    " OR LEN(CntCat_Clave) = " + PreparaStr("14") & " OR LEN(CntCat_Clave) = " + PreparaStr("19") + " ORDER BY CntCat_Clave"
            dapCta.SelectCommand = New SqlClient.SqlCommand(strCta, cnnBDCntCta)
            dasCta = New DataSet
            dapCta.Fill(dasCta, "grdCta")
            datCta = dasCta.Tables("grdCta")
            If (dasCta IsNot Nothing) Then
                davCta = New DataView
                davCta = dasCta.Tables("grdCta").DefaultView
                grdCta.DataSource = davCta
                ' When the grid has a current row, it is selected and its key is kept in
                ' strCtaContab.
                If grdCta.CurrentRowIndex <> -1 Then
                    grdCta.Select(0)
                    Asigna_campos()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCta.Dispose()
            dasCta.Dispose()
            cnnBDCntCta.Close()
            cnnBDCntCta.Dispose()
        End Try
        ' Runs even when loading failed, in which case the count comes from whatever view davCta
        ' held before.
        lblReg.Text = Format(davCta.Count, "##0")
    End Sub

    ''' <summary>
    ''' Copies the trimmed key of the grid's current row into strCtaContab.
    ''' </summary>
    Private Sub Asigna_campos()
        strCtaContab = davCta.Item(grdCta.CurrentRowIndex)("aCta").ToString().Trim()
    End Sub

    ''' <summary>
    ''' Resets the print date to today, turns off the zero filter, and sets the range to the
    ''' catalog's lowest and highest keys. The export name box is enabled only when the 17th
    ''' character of modVecCnt is "1".
    ''' </summary>
    Private Sub Inicializa_Campos()
        dtpFecImp.Value = Today.Date
        chkZero.Checked = False
        Rango_Cuentas()
        txtNombre.Text = ""
        If Mid(modVecCnt, 17, 1) = "1" Then
            txtXml.Enabled = True
        Else
            txtXml.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A blank value becomes the bare word NULL. Any other value has its apostrophes doubled and is
    ''' trimmed and wrapped in quotes; for example, a'b gives 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim() = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim() + "'"
        End If
    End Function

    ''' <summary>
    ''' For example, "a*b" becomes "a[*]b", "[x" becomes "[[]x", and a leading or trailing "*" is
    ''' left as a wildcard.
    ''' </summary>
    Private Function EscapaLike(ByVal strValor As String) As String
        ' Corchetes, y comodines que no estén al inicio o al final, se toman como texto: en medio harían inválido el filtro.
        Return System.Text.RegularExpressions.Regex.Replace(strValor, "[\[\]]|(?<!^)[*%](?!$)", "[$0]")
    End Function

    ''' <summary>
    ''' Fills the first eight entries of the validation message table; the array has eleven slots.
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

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(Me.grdCta, "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' The same computation as the background worker, run on the UI thread and writing through the
    ''' view at the grid's current index. January uses only entries whose aCve begins with "PA" for
    ''' the opening balance; later months use every entry with aMes before the operating month. The
    ''' closing balance is opening plus debits minus credits; for example, 100 + 50 - 30 = 120.
    ''' </summary>
    Private Sub Calcular_RelAux()
        'Recorre los ceros para cada cuenta
        Cursor.Current = Cursors.WaitCursor
        If davCta.Count > 0 Then
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()
            'Valor de los meses anteriores al actual
            strMes = CInt(modMesOpe).ToString()
            DataGridTableStyle2.AllowSorting = False
            For intI = 0 To davCta.Count - 1 Step 1
                PBar1.PerformStep()
                grdCta.CurrentRowIndex = intI
                If intI > 0 Then
                    grdCta.UnSelect(grdCta.CurrentRowIndex - 1)
                End If
                Try
                    strCtaContab = davCta(grdCta.CurrentRowIndex).Item("aCta").Trim()
                    intLen = Len(strCtaContab.Trim())
                    If modMesOpe = "01" Then
                        Calcular_SaldoIni01()
                        Calcular_SaldosMes()
                    Else
                        Calcular_SaldoIni()
                        Calcular_SaldosMes()
                    End If
                    decFin = decIni + decDeb - decHab
                    davCta.Item(grdCta.CurrentRowIndex).Item("aIni") = decIni
                    davCta.Item(grdCta.CurrentRowIndex).Item("aDeb") = decDeb
                    davCta.Item(grdCta.CurrentRowIndex).Item("aHab") = decHab
                    davCta.Item(grdCta.CurrentRowIndex).Item("aFin") = decFin
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString())
                End Try
            Next
            DataGridTableStyle2.AllowSorting = True
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
            PBar1.Visible = False
        End If
        bolCalc = True
        autoriza_boton()
        Beep()
        ' Enables the toolbar button at position 2, which resets the filters.
        tbaPrincipal.Buttons(2).Enabled = True
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' A variant of Calcular_RelAux that writes into the table's rows by position with the grid
    ''' disabled. If storing a value fails, 0 is stored instead, and a failure on a whole row skips
    ''' that row silently.
    ''' </summary>
    Private Sub Calcular_RelAux2()
        'Recorre los ceros para cada cuenta
        Cursor.Current = Cursors.WaitCursor
        If davCta.Count > 0 Then
            'Parametros PBar1
            intMax = davCta.Count
            Parametros_ProgressBar()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()
            'Valor de los meses anteriores al actual
            strMes = CInt(modMesOpe).ToString()
            grdCta.Enabled = False
            For intI = 0 To davCta.Count - 1 Step 1
                PBar1.PerformStep()
                grdCta.CurrentRowIndex = intI
                If intI > 0 Then
                    grdCta.UnSelect(grdCta.CurrentRowIndex - 1)
                End If
                Try
                    ' The table's row at this position matches the view's row at the same index
                    ' only while the view is neither filtered nor sorted.
                    dr1 = dasCta.Tables("grdCta").Rows(intI)
                    '* Obtiene la cuenta del detalle
                    Try
                        strCtaContab = dr1("aCta").trim()
                    Catch ex As Exception
                        strCtaContab = ""
                    End Try
                    intLen = Len(strCtaContab.Trim())
                    If modMesOpe = "01" Then
                        Calcular_SaldoIni01()
                        Calcular_SaldosMes()
                    Else
                        Calcular_SaldoIni()
                        Calcular_SaldosMes()
                    End If
                    decFin = decIni + decDeb - decHab
                    Try
                        dr1("aIni") = decIni
                    Catch ex As Exception
                        dr1("aIni") = 0
                    End Try
                    Try
                        dr1("aDeb") = decDeb
                    Catch ex As Exception
                        dr1("aDeb") = 0
                    End Try
                    Try
                        dr1("aHab") = decHab
                    Catch ex As Exception
                        dr1("aHab") = 0
                    End Try
                    Try
                        dr1("aFin") = decFin
                    Catch ex As Exception
                        dr1("aFin") = 0
                    End Try
                Catch ex As Exception

                End Try
            Next
            grdCta.Enabled = True
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
            PBar1.Visible = False
        End If
        bolCalc = True
        autoriza_boton()
        tbaPrincipal.Buttons(2).Enabled = True
        Beep()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The opening balance from entries whose aCve begins with "PA". Matching on the first intLen
    ''' characters of aCta makes a parent key collect all its sub-accounts; for example, "1101" also
    ''' matches "1101 0001 0002". With debits of 500 and credits of 200, decIni is 300.
    ''' </summary>
    Private Sub Calcular_SaldoIni01()
        Try
            strCdx = "SELECT SUM(aDeb) AS aDeb, " + "SUM(aHab) AS aHab " + "FROM vwDiaGrl " + "WHERE LEFT(aCta, " & intLen & ") = " + PreparaStr(strCtaContab.Trim()) + " AND LEFT(aCve,2) = " + PreparaStr("PA")
            ' The previous result is cleared before the new query, so if the query fails, davCdx
            ' points at an empty table and both sums fall back to 0.
            dasCdx.Clear()
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCntCdx)
            dapCdx.SelectCommand.CommandTimeout = mTimeOut
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = davCdx
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            dapCdx.Dispose()
        End Try
        ' SUM over no matching rows returns one row of NULLs; CDec on DBNull throws, so the
        ' catches below leave the amounts at 0.
        decDeb = 0.0
        decHab = 0.0
        If davCdx.Count > 0 Then
            Try
                decDeb = CDec(davCdx(0).Item("aDeb"))
            Catch ex As Exception
                decDeb = 0.0
            End Try
            Try
                decHab = CDec(davCdx(0).Item("aHab"))
            Catch ex As Exception
                decHab = 0.0
            End Try
        End If
        decIni = decDeb - decHab
    End Sub

    ''' <summary>
    ''' Debits and credits from every entry for the account whose aCve does not begin with "PA",
    ''' with no month limit. It does not touch decIni, so a Calcular_SaldoIni* call must run first
    ''' for the row's opening balance to be correct.
    ''' </summary>
    Private Sub Calcular_SaldosMes()
        Try
            strCdx = "SELECT SUM(aDeb) AS aDeb, " + _
                    "SUM(aHab) AS aHab " + _
                    "FROM vwDiaGrl " + _
                    "WHERE LEFT(aCta, " & intLen & ") = " + PreparaStr(strCtaContab.Trim()) + " AND LEFT(aCve,2) <> " + PreparaStr("PA")
            dasCdx.Clear()
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCntCdx)
            dapCdx.SelectCommand.CommandTimeout = mTimeOut
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = davCdx
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            dapCdx.Dispose()
        End Try
        decDeb = 0.0
        decHab = 0.0
        If davCdx.Count > 0 Then
            Try
                decDeb = CDec(davCdx(0).Item("aDeb"))
            Catch ex As Exception
                decDeb = 0.0
            End Try
            Try
                decHab = CDec(davCdx(0).Item("aHab"))
            Catch ex As Exception
                decHab = 0.0
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The opening balance for months after January: all entries for the account with aMes before
    ''' strMes, whatever their aCve. It then leaves decDeb and decHab holding those prior sums until
    ''' Calcular_SaldosMes replaces them.
    ''' </summary>
    Private Sub Calcular_SaldoIni()
        Try
            strCdx = "SELECT SUM(aDeb) AS aDeb, " + _
                    "SUM(aHab) AS aHab " + _
                    "FROM vwDiaGrl " + _
                    "WHERE LEFT(aCta, " & intLen & ") = " + PreparaStr(strCtaContab.Trim()) + " AND aMes < " + PreparaStr(strMes)
            dasCdx.Clear()
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCntCdx)
            dapCdx.SelectCommand.CommandTimeout = mTimeOut
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = davCdx
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            dapCdx.Dispose()
        End Try
        decDeb = 0.0
        decHab = 0.0
        If davCdx.Count > 0 Then
            Try
                decDeb = CDec(davCdx(0).Item("aDeb"))
            Catch ex As Exception
                decDeb = 0.0
            End Try
            Try
                decHab = CDec(davCdx(0).Item("aHab"))
            Catch ex As Exception
                decHab = 0.0
            End Try
        End If
        decIni = decDeb - decHab
    End Sub

    ''' <summary>
    ''' Resets the bar with a step of 1 and a maximum of intMax, which callers set to the row count
    ''' beforehand.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Fills the range boxes with the lowest and highest keys of the whole catalog. On an empty
    ''' catalog, ExecuteScalar returns DBNull, assigning it to a String throws, and the catches use
    ''' "1" and the highest four-segment key instead. Mid past the end of a shorter key returns "",
    ''' so "1000" fills only the first box.
    ''' </summary>
    Private Sub Rango_Cuentas()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCta = "SELECT MIN(CntCat_Clave) FROM CntCat"
            cmdCta = New SqlClient.SqlCommand(strCta, cnnBDCnt)
            Try
                strCtaContab1 = cmdCta.ExecuteScalar
            Catch ex As Exception
                strCtaContab1 = "1"
            End Try
            txtCc1.Text = Mid(strCtaContab1, 1, 4)
            txtCc2.Text = Mid(strCtaContab1, 6, 4)
            txtCc3.Text = Mid(strCtaContab1, 11, 4)
            txtCc4.Text = Mid(strCtaContab1, 16, 4)
            strCta = "SELECT MAX(CntCat_Clave) FROM CntCat"
            cmdCta = New SqlClient.SqlCommand(strCta, cnnBDCnt)
            Try
                strCtaContab2 = cmdCta.ExecuteScalar
            Catch ex As Exception
                strCtaContab2 = "9999 9999 9999 9999"
            End Try
            txtCc1x.Text = Mid(strCtaContab2, 1, 4)
            txtCc2x.Text = Mid(strCtaContab2, 6, 4)
            txtCc3x.Text = Mid(strCtaContab2, 11, 4)
            txtCc4x.Text = Mid(strCtaContab2, 16, 4)
        Catch ex As Exception
        Finally
            ' The connection is closed and disposed after each use, so every method that uses it
            ' sets ConnectionString again right before Open.
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Before computation, only the compute button and no filter controls are enabled. Afterwards,
    ''' print and XML are enabled and compute is disabled.
    ''' </summary>
    Private Sub autoriza_boton()
        If bolCalc = True Then
            tbaPrincipal.Buttons(4).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = False
            tbaPrincipal.Buttons(8).Enabled = True
            txtCc1.Enabled = True
            txtCc1x.Enabled = True
            fraZero.Enabled = True
            fraNombre.Enabled = True
            dtpFecImp.Enabled = True
        Else
            tbaPrincipal.Buttons(4).Enabled = False
            tbaPrincipal.Buttons(6).Enabled = True
            tbaPrincipal.Buttons(8).Enabled = False
            txtCc1.Enabled = False
            txtCc1x.Enabled = False
            fraZero.Enabled = False
            fraNombre.Enabled = False
            dtpFecImp.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and fills the table's rows by position while the grid is unbound.
    ''' It checks for cancellation before each row. It always takes the opening balance from the
    ''' "PA" entries, whatever the operating month.
    ''' </summary>
    Private Sub Bw1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Bw1.DoWork
        'Recorre los ceros para cada cuenta
        If davCta.Count > 0 Then
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()
            'Valor de los meses anteriores al actual
            strMes = CInt(modMesOpe).ToString()
            For intI = 0 To davCta.Count - 1 Step 1
                dr1 = dasCta.Tables("grdCta").Rows(intI)
                If Bw1.CancellationPending Then
                    e.Cancel = True
                    Exit For
                End If
                ' The row index is passed as the progress value; this fits because the bar's
                ' Maximum is the row count rather than 100.
                Bw1.ReportProgress(intI)
                Try
                    '* Obtiene la cuenta del detalle
                    Try
                        strCtaContab = dr1("aCta")
                    Catch ex As Exception
                        ' A row with an unreadable key is queried as "0000".
                        strCtaContab = "0000"
                    End Try
                    intLen = Len(strCtaContab.Trim())
                    Calcular_SaldoIni01()
                    Calcular_SaldosMes()
                    decFin = decIni + decDeb - decHab
                    dr1("aIni") = decIni
                    dr1("aDeb") = decDeb
                    dr1("aHab") = decHab
                    dr1("aFin") = decFin
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString())
                End Try
            Next
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' ProgressPercentage carries the row index, which stays within 0 to Maximum.
    ''' </summary>
    Private Sub Bw1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles Bw1.ProgressChanged
        PBar1.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' On cancel or error, bolCalc stays False, so the compute button remains available and a new
    ''' run starts again from the first row. In every case, sorting is allowed again and the grid is
    ''' rebound to davCta.
    ''' </summary>
    Private Sub Bw1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Bw1.RunWorkerCompleted
        If e.Cancelled Then
            btnCancelar.Visible = False
            PBar1.Visible = False
            Beep()
            MessageBox.Show("Proceso Cancelado...", "Status...")
        ElseIf e.Error IsNot Nothing Then
            Beep()
            MessageBox.Show("Ocurrió un error...", "Status...")
        Else
            tbaPrincipal.Buttons(2).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = False
            btnCancelar.Visible = False
            PBar1.Visible = False
            bolCalc = True
            autoriza_boton()
            Beep()
        End If
        PBar1.Value = 0
        DataGridTableStyle2.AllowSorting = True
        grdCta.DataSource = davCta
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Only requests cancellation; DoWork stops at its next per-row check.
        Bw1.CancelAsync()
    End Sub

    ''' <summary>
    ''' The export name ends in "BN" when chkBC is unchecked and in "BC" when it is checked; the
    ''' year and month come from the current combo items.
    ''' </summary>
    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        If chkBC.Checked = False Then
            txtXml.Text = strRfc & cmbAno.SelectedItem & cmbMes.SelectedItem & "BN"
        Else
            txtXml.Text = strRfc & cmbAno.SelectedItem & cmbMes.SelectedItem & "BC"
        End If
    End Sub

    Private Sub cmbAno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAno.SelectedIndexChanged
        If chkBC.Checked = False Then
            txtXml.Text = strRfc & cmbAno.SelectedItem & cmbMes.SelectedItem & "BN"
        Else
            txtXml.Text = strRfc & cmbAno.SelectedItem & cmbMes.SelectedItem & "BC"
        End If
    End Sub

    ''' <summary>
    ''' Adds the years 2000 to 2099, 100 items, so a year's index is the year minus 2000, as the
    ''' Load handler assumes.
    ''' </summary>
    Private Sub Carga_anos()
        intI = 0
        intAno = 2000
        Do
            cmbAno.Items.Add(intAno.ToString)
            intI = intI + 1
            intAno = intAno + 1
        Loop Until intAno > 2099
    End Sub

    ''' <summary>
    ''' Writes the XML into the year's Balanzas folder under mPathXml, replacing any earlier file.
    ''' It writes one Ctas element per row of the filtered view, in view order, so the export
    ''' contains exactly what the grid shows.
    ''' </summary>
    Private Sub Crear_Xml()
        Dim bTrue As Boolean = True
        strArchXml = mPathXml & modAno & "\Balanzas\" & txtXml.Text.Trim() & ".xml"
        ' An unchecked chkBC gives TipoEnvio "N" and a checked one gives "C", matching the BN and
        ' BC name suffixes.
        Select Case chkBC.Checked
            Case Not bTrue
                strTipEnv = "N"
            Case bTrue
                strTipEnv = "C"
        End Select
        Try
            ' Deletes an existing file of the same name; the error raised when there is none is
            ' ignored.
            Kill(strArchXml)
        Catch ex As Exception
        End Try
        Dim myXmlTextWriter As System.Xml.XmlTextWriter = New System.Xml.XmlTextWriter(strArchXml, System.Text.Encoding.UTF8)
        myXmlTextWriter.Formatting = System.Xml.Formatting.Indented
        myXmlTextWriter.Indentation = 4
        myXmlTextWriter.WriteStartDocument()
        ' The root element under the BCE prefix carries Version, RFC, Mes, Anio and TipoEnvio as
        ' attributes.
        myXmlTextWriter.WriteStartElement("BCE", "Balanza", "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/BalanzaComprobacion")
        myXmlTextWriter.WriteStartAttribute("Version")
        myXmlTextWriter.WriteValue("1.3")
        myXmlTextWriter.WriteEndAttribute()
        myXmlTextWriter.WriteStartAttribute("RFC")
        myXmlTextWriter.WriteValue(modRfc.Trim())
        myXmlTextWriter.WriteEndAttribute()
        myXmlTextWriter.WriteStartAttribute("Mes")
        myXmlTextWriter.WriteValue(cmbMes.SelectedItem.ToString())
        myXmlTextWriter.WriteEndAttribute()
        myXmlTextWriter.WriteStartAttribute("Anio")
        myXmlTextWriter.WriteValue(cmbAno.SelectedItem.ToString())
        myXmlTextWriter.WriteEndAttribute()
        myXmlTextWriter.WriteStartAttribute("TipoEnvio")
        myXmlTextWriter.WriteValue(strTipEnv)
        myXmlTextWriter.WriteEndAttribute()
        If strTipEnv = "C" Then
        End If
        intMax = davCta.Count
        Parametros_ProgressBar()
        For intJ = 0 To davCta.Count - 1 Step 1
            PBar1.PerformStep()
            ' Asignar_Variables reads through the grid's current row index, so the current row is
            ' moved to the row being written.
            grdCta.CurrentRowIndex = intJ
            grdCta.UnSelect(grdCta.CurrentRowIndex)
            myXmlTextWriter.WriteStartElement("BCE", "Ctas", "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/BalanzaComprobacion")
            Asignar_Variables()
            myXmlTextWriter.WriteStartAttribute("NumCta")
            myXmlTextWriter.WriteValue(strNumCta)
            myXmlTextWriter.WriteEndAttribute()
            myXmlTextWriter.WriteStartAttribute("SaldoIni")
            ' The "##0.00" format gives two decimals with no thousands separator; for example,
            ' 1234.5 becomes "1234.50" and -7 becomes "-7.00".
            myXmlTextWriter.WriteValue(Format(decSalIni, "##0.00"))
            myXmlTextWriter.WriteEndAttribute()
            myXmlTextWriter.WriteStartAttribute("Debe")
            myXmlTextWriter.WriteValue(Format(decDebe, "##0.00"))
            myXmlTextWriter.WriteEndAttribute()
            myXmlTextWriter.WriteStartAttribute("Haber")
            myXmlTextWriter.WriteValue(Format(decHaber, "##0.00"))
            myXmlTextWriter.WriteEndAttribute()
            myXmlTextWriter.WriteStartAttribute("SaldoFin")
            myXmlTextWriter.WriteValue(Format(decSalFin, "##0.00"))
            myXmlTextWriter.WriteEndAttribute()
            myXmlTextWriter.WriteEndElement()
        Next
        ' Closes the root element after the last Ctas element.
        myXmlTextWriter.WriteEndElement()
        myXmlTextWriter.WriteEndDocument()
        myXmlTextWriter.Flush()
        myXmlTextWriter.Close()
        If grdCta.CurrentRowIndex <> -1 Then
            grdCta.CurrentRowIndex = 0
            grdCta.Select(0)
        End If
        PBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Reads the key and four amounts of the grid's current row for the XML; a failed read becomes
    ''' "" for the key or 0 for an amount.
    ''' </summary>
    Private Sub Asignar_Variables()
        Try
            strNumCta = davCta(grdCta.CurrentRowIndex).Item("aCta").Trim()
        Catch ex As Exception
            strNumCta = ""
        End Try
        Try
            decSalIni = CDec(davCta(grdCta.CurrentRowIndex).Item("aIni"))
        Catch ex As Exception
            decSalIni = 0.0
        End Try
        Try
            decDebe = CDec(davCta(grdCta.CurrentRowIndex).Item("aDeb"))
        Catch ex As Exception
            decDebe = 0.0
        End Try
        Try
            decHaber = CDec(davCta(grdCta.CurrentRowIndex).Item("aHab"))
        Catch ex As Exception
            decHaber = 0.0
        End Try
        Try
            decSalFin = CDec(davCta(grdCta.CurrentRowIndex).Item("aFin"))
        Catch ex As Exception
            decSalFin = 0.0
        End Try
    End Sub

    Private Sub chkBC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBC.CheckedChanged
        If chkBC.Checked = False Then
            txtXml.Text = strRfc & cmbAno.SelectedItem & cmbMes.SelectedItem & "BN"
        Else
            txtXml.Text = strRfc & cmbAno.SelectedItem & cmbMes.SelectedItem & "BC"
        End If
    End Sub

    ''' <summary>
    ''' Replaces any earlier archive with one holding only the new XML. It sets bolZipOk only when
    ''' the file was added, closes the archive in every case, and deletes the XML only after a
    ''' successful zip.
    ''' </summary>
    Private Sub Compacta_Arch()
        strArchZip = mPathXml & modAno & "\Balanzas\" & txtXml.Text.Trim() & ".zip"
        Try
            Kill(strArchZip)
        Catch ex As Exception
        End Try
        strArchZip = mPathXml & modAno & "\Balanzas\"
        ' The archive name below carries no folder, so the current directory is first changed to
        ' the Balanzas folder.
        ChDir(strArchZip)
        bolZipOk = False
        Try
            ZipForge.FileName = txtXml.Text.Trim() + ".zip"
            ZipForge.OpenArchive(IO.FileMode.Create)
            ZipForge.BaseDir = strArchZip
            ZipForge.AddFiles(txtXml.Text.Trim() + ".xml")
            bolZipOk = True
        Catch ex As Exception
            MsgBox(ex.ToString())
        Finally
            ZipForge.CloseArchive()
        End Try
        ' On failure, the XML is left in place and bolZipOk stays False, which stops the toolbar's
        ' success message.
        If Not bolZipOk Then Exit Sub
        Try
            Kill(strArchZip + txtXml.Text.Trim() + ".xml")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PicLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
End Namespace
