' Builds a trial balance for the catalogue accounts whose keys have 4, 9, 14 or 19 characters. It
' loads the keys into a DataView shown in grdCta and fills each row's opening balance, debits,
' credits and closing balance from vwDiaGrl for the working month. The user can then filter the
' view, print it, or write it as a zipped XML balance file. Exhibe_grdCta and Inicializa_Campos
' run once at load with bLoad set, so filter events stay quiet; after that the toolbar drives the
' form. The balance run happens on Bw1, and only when it completes does bolCalc let autoriza_boton
' enable the print, XML and filter controls. Calcular_Total, Crear_Xml and the row readers all
' walk davCta by moving grdCta.CurrentRowIndex, so the grid must stay bound to davCta while they
' run.
Imports VB = Microsoft.VisualBasic
Imports System.Xml
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Namespace TeldeLio
Partial Public Class frmCnt_RelAuxTodo2
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' cnnBDCnt serves Rango_Cuentas and the balance runs, cnnBDCntCdx carries the per-account sum
    ''' queries, and cnnBDCntCta is used only for the catalogue load; the method that opens one of
    ''' them also closes and disposes it.
    ''' </summary>
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCntCta As New SqlConnection
    Dim cnnBDCntCdx As New SqlConnection
    Dim cnnBDCntNomCta As New SqlConnection

    Dim dapCuenta As New SqlDataAdapter
    Dim cmdCuenta As New SqlCommand
    Dim darCuenta As SqlDataReader
    Dim strCuenta As String

    Dim cmdNomCta As New SqlCommand
    Dim strNomCta As String

    Dim cmdSum As New SqlCommand
    Dim strSum As String

    ''' <summary>
    ''' davCta is the DefaultView of the "grdCta" table in dasCta, so a RowFilter or sort set on it
    ''' changes which rows, and in what order, every row-walking method sees.
    ''' </summary>
    Dim dapCta As New SqlDataAdapter
    Dim dasCta As New DataSet
    Dim cmdCta As New SqlCommand
    Dim strCta As String
    Dim davCta As New DataView
    Dim datCta As New DataTable
    Dim darCta As SqlDataReader

    ''' <summary>
    ''' dasCdx and davCdx are rebuilt by each sum query and hold the single row of SUM results that
    ''' is read straight after the fill.
    ''' </summary>
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlCommand
    Dim strCdx As String
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    Dim darCdx As SqlDataReader

    Dim frmImpReporte As New frmCnt_ImpReportes
    Dim Respuesta

    ''' <summary>
    ''' dr1 is the table row that a balance run is currently writing its four amounts into.
    ''' </summary>
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim dr3 As DataRow
    Dim dr4 As DataRow
    Dim dr5 As DataRow

    Dim bolExisteCnt As Boolean
    Dim bolExisteCntAnt As Boolean


    ''' <summary>
    ''' Becomes true once balances have been computed; autoriza_boton reads it to decide which
    ''' toolbar buttons and filter controls are enabled.
    ''' </summary>
    Dim bolCalc As Boolean
    Dim MsgErr(10) As String
    Dim strClave As String
    Dim strCtaContab As String
    Dim strCtaContabAnt As String
    Dim strCtaContabSig As String
    Dim strDesc As String
    Dim strTip As String
    Dim strNat As String
    Dim strCtaM123 As String

    Dim intI As Integer
    Dim intJ As Integer
    Dim intReg As Integer
    Dim intMax As Integer
    Dim intMes As Integer
    Dim intLen As Integer
    Dim intAno As Integer

    ''' <summary>
    ''' Amounts of the current account, passed from the sum routines to the row write-back, and from
    ''' Asignar_Campos to Acumula_Cuenta.
    ''' </summary>
    Dim decIni As Decimal
    Dim decDeb As Decimal
    Dim decHab As Decimal
    Dim decFin As Decimal
    Dim decTot As Decimal

    Dim strFiltro As String
    Dim strFilZro As String
    Dim strFilNombre As String
    Dim strFilCtas As String
    Dim strFilCta As String
    Dim strCta1 As String
    Dim strCta2 As String

    Dim strRfc As String
    Dim strFil2Niv As String

    Dim strFilCodAgr As String
    Dim strCtaContab1 As String
    Dim strCtaContab2 As String

    Dim strMes As String

    Dim strArchXml As String
    Dim strArchZip As String
    Dim strTipEnv As String

    Dim decIni1 As Decimal
    Dim decDeb1 As Decimal
    Dim decHab1 As Decimal
    Dim decFin1 As Decimal

    Dim decIni2 As Decimal
    Dim decDeb2 As Decimal
    Dim decHab2 As Decimal
    Dim decFin2 As Decimal

    Dim decIni3 As Decimal
    Dim decDeb3 As Decimal
    Dim decHab3 As Decimal
    Dim decFin3 As Decimal

    ''' <summary>
    ''' Calcular_Total keeps the current key in strCtaCnt1 and the next row's key in strCtaCnt2 to
    ''' tell whether an account has children below it.
    ''' </summary>
    Dim strCtaCnt1, strCtaCnt2, strCtaCnt3 As String
    Dim strNumCta As String
    ''' <summary>
    ''' Filled row by row by Asignar_Variables for Crear_Xml.
    ''' </summary>
    Dim decSalIni, decDebe, decHaber, decSalFin As Decimal

    ''' <summary>
    ''' While true, the filter handlers return at once, so that setting controls in code does not
    ''' rebuild the RowFilter midway.
    ''' </summary>
    Private bLoad As Boolean = True

    ''' <summary>
    ''' One archiver instance, reused by every Compacta_Arch call; each call opens an archive and
    ''' then closes it.
    ''' </summary>
    Dim ZipForge As New ComponentAce.Compression.ZipForge.ZipForge

    Dim claRegSeg As New claseRegistraSeguridad

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmCnt_RelAuxTodo2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Cleared so that the catalogue pickers can tell, after their dialog closes, whether a key
        ' came back.
        modClaveCnt = ""
        strCuenta = ""
        Msg_Error()
        Tool_tips()

        ' The grid is loaded first. Inicializa_Campos then runs under bLoad because it rewrites
        ' the range and name boxes, and each change would otherwise fire Ejecuta_Filtro on a
        ' half-set range.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Exhibe_grdCta()
        bLoad = True
        Inicializa_Campos()
        bLoad = False
        System.Windows.Forms.Cursor.Current = Cursors.Default

        lblNomMes.Text = modNomMes

        ' No balances exist yet, so only the calculate button and the controls outside
        ' autoriza_boton's list are usable.
        bolCalc = False
        autoriza_boton()

        If mTit = 1 Then
            Me.Text = "Sistema de Contabilidad   -   Balanza   -   Contabilidad Electrónica"
        End If

        Carga_anos()

        ' The month list is zero-based: modMesOpe "03" selects index 2.
        cmbMes.SelectedIndex = CInt(modMesOpe) - 1

        ' Carga_anos fills cmbAno with 2000 through 2099, so the index is the year minus 2000; for
        ' example, 2024 selects index 24.
        intAno = Val(modAno) - 2000
        cmbAno.SelectedIndex = intAno

        ' Spaces, dashes, dots, commas and apostrophes are stripped, and the cleaned value is
        ' written back to modRfc, which Crear_Xml later places in the RFC attribute.
        strRfc = modRfc
        Try
            strRfc = VB.Replace(strRfc, "  ", "")
            strRfc = VB.Replace(strRfc, " ", "")
            strRfc = VB.Replace(strRfc, "-", "")
            strRfc = VB.Replace(strRfc, ".", "")
            strRfc = VB.Replace(strRfc, ",", "")
            strRfc = VB.Replace(strRfc, "'", "")
        Catch ex As Exception
        End Try

        modRfc = strRfc

        ' The default file name is the RFC, the selected year and month, and the suffix "BN";
        ' chkBC switches the suffix to "BC".
        txtXml.Text = strRfc & cmbAno.SelectedItem & cmbMes.SelectedItem & "BN"

        ' The 18th character of modVecCnt decides whether the aCodAgr filter frame is shown.
        If Mid(modVecCnt, 18, 1) = "1" Then
            fraCodAgr.Visible = True
        End If

        grdCta.Focus()

    End Sub

    Private Sub frmCnt_RelAuxTodo2_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Me.Close()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Each case handles one button position in tbaPrincipal.Buttons.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            ' Resets the date, zero check, account range and name, then rebuilds the filter so the
            ' grid shows the full catalogue range again.
            Case 2
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Inicializa_Campos()
                Ejecuta_Filtro()
                System.Windows.Forms.Cursor.Current = Cursors.Default
                grdCta.Focus()

            Case 4
                ' With no visible rows there is nothing to print.
                If davCta.Count = 0 Then Exit Sub
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Try
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    modRep = 31
                    modFecImp = dtpFecImp.Value.ToShortDateString
                    ' modFecSta is a blank when the chosen print date is today and "f" otherwise.
                    If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                        modFecSta = " "
                    Else
                        modFecSta = "f"
                    End If

                    ' The leaf totals must be in mDecIni through mDecFin before the view is handed
                    ' to the report form.
                    Calcular_Total()
                    modDataView = davCta

                    Try
                        frmImpReporte.ShowDialog()
                    Catch ex As Exception
                        System.Windows.Forms.MessageBox.Show(ex.Message.ToString)
                        Exit Try
                    End Try

                    ' After the dialog closes, the report is recorded with Registra_seguridad
                    ' using the values in strTipo and strActividad.
                    strTipo = "R"
                    strActividad = "Reporte: Relación de auxiliares. " & modCtaContab & ", " & modNomCtaContab
                    Registra_seguridad()

                Catch ex As Exception
                End Try
                grdCta.Focus()

            Case 6
                If Bw1.IsBusy Then Exit Sub
                ' The bar's maximum is the row count because Bw1 reports the row index, not a
                ' percentage, as its progress.
                intMax = davCta.Count
                Parametros_ProgressBar()
                btnCancelar.Visible = True
                ' The grid stays unbound and unsortable while the worker writes into its table;
                ' Bw1_RunWorkerCompleted binds it again.
                DataGridTableStyle2.AllowSorting = False
                grdCta.DataSource = Nothing

                ' Progress and cancellation are switched on before the run starts, so that
                ' ReportProgress and btnCancelar work during it.
                Bw1.WorkerReportsProgress = True
                Bw1.WorkerSupportsCancellation = True
                Bw1.RunWorkerAsync()

            Case Is = 8

                Try
                    ' A blank file name stops the export and marks txtXml through ErrorProv; a
                    ' valid name clears that mark.
                    If Len(txtXml.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtXml, "Debe indicar un nombre del archivo...")
                        txtXml.Focus()
                        Exit Sub
                    Else
                        ErrorProv.SetError(txtXml, "")
                    End If
                Catch ex As System.Exception
                End Try

                Beep()
                Respuesta = MessageBox.Show("Desea crear archivo XML Balanza de Comprobación: " & vbCr & txtXml.Text.Trim & ".xml ?" & vbCr & vbCr & "Este archivo se crea en " & mPathXml & modAno & "\Balanzas", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If Respuesta = MsgBoxResult.Yes Then
                    Crear_Xml()
                    Compacta_Arch()
                    ' Compacta_Arch deletes the .xml only after zipping, so a missing .xml here
                    ' means the .zip was written. If zipping failed, the .xml stays and no success
                    ' message appears.
                    If Not System.IO.File.Exists(strArchXml) Then
                        Beep()
                        MessageBox.Show("Archivo: " & txtXml.Text.Trim & ".zip, " & " creado en:" & vbCr & mPathXml & modAno & "\Balanzas", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If

            Case Is = 10    'Validar xml

                ' Opens the online XML validation portal in the default browser.
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Process.Start("https://ceportalvalidacionprod.clouda.sat.gob.mx/")  'Validar Xml
                System.Windows.Forms.Cursor.Current = Cursors.Default

            Case Is = 12
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                ' The annual balance form runs modally and is disposed when it closes.
                Dim BalAnualctas As New frmCnt_BalAnual
                BalAnualctas.ShowDialog()
                BalAnualctas.Dispose()
                System.Windows.Forms.Cursor.Current = Cursors.Default

        End Select
    End Sub

    ''' <summary>
    ''' Every filter control follows this pattern: it does nothing during load, and otherwise
    ''' rebuilds the RowFilter from all the controls.
    ''' </summary>
    Private Sub chkZero_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkZero.CheckedChanged
        If bLoad Then Exit Sub
        Ejecuta_Filtro()
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad Then Exit Sub
        Ejecuta_Filtro()
    End Sub

    Private Sub txtCc1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
        If bLoad Then Exit Sub
        Ejecuta_Filtro()
    End Sub

    Private Sub txtCc1x_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc1x.TextChanged
        If bLoad Then Exit Sub
        Ejecuta_Filtro()
    End Sub

    ''' <summary>
    ''' Opens the account catalogue to pick the lower bound of the range. A blank modClaveCnt
    ''' afterwards means no key was chosen.
    ''' </summary>
    Private Sub mnuCatCta1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCatCta1.Click
        Dim frmM As New frmCnt_CatCtaDesMay
        frmM.ShowDialog()
        frmM.Dispose()

        If modClaveCnt = "" Then
            txtCc1.Focus()
            Exit Sub
        End If

        ' The key is cut at fixed positions 1, 6, 11 and 16, four characters each; for example,
        ' "1101 0001 0002" gives "1101", "0001", "0002" and "".
        strCtaContab1 = modClaveCnt
        txtCc1.Text = Mid(strCtaContab1, 1, 4)
        strCtaContab1 = modClaveCnt
        txtCc2.Text = Mid(strCtaContab1, 6, 4)
        strCtaContab1 = modClaveCnt
        txtCc3.Text = Mid(strCtaContab1, 11, 4)
        strCtaContab1 = modClaveCnt
        txtCc4.Text = Mid(strCtaContab1, 16, 4)
        strCtaContab1 = modClaveCnt

        ' Setting txtCc1 already triggered a filter pass, but txtCc2 to txtCc4 have no handler, so
        ' this call is the one that applies the complete lower bound.
        Ejecuta_Filtro()

        txtCc1x.Focus()
    End Sub

    ''' <summary>
    ''' Same as mnuCatCta1_Click, but it fills the upper-bound boxes txtCc1x to txtCc4x.
    ''' </summary>
    Private Sub mnuCatCta2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCatCta2.Click

        Dim frmM As New frmCnt_CatCtaDesMay
        frmM.ShowDialog()
        frmM.Dispose()
        If modClaveCnt = "" Then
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
    ''' Sums only the rows that have no child rows, so that parent balances, which already include
    ''' their children, are not counted twice. It relies on the ORDER BY in Exhibe_grdCta, which
    ''' puts every child right after its parent.
    ''' </summary>
    Private Sub Calcular_Total()

        mDecIni = 0
        mDecDeb = 0
        mDecHab = 0
        mDecFin = 0


        strCtaCnt1 = ""
        strCtaCnt2 = ""

        ' intReg takes the row count only for reference; the loop itself uses davCta.Count.
        intReg = davCta.Count.ToString

        grdCta.CurrentRowIndex = 0

        ' The grid's current row is moved to each index because Asignar_Campos reads the view row
        ' at grdCta.CurrentRowIndex.
        For intI = 0 To davCta.Count - 1
            grdCta.CurrentRowIndex = intI     'Apunta al renglón actual del grid
            grdCta.UnSelect(grdCta.CurrentRowIndex) 'Deselecciona el renglón

            strCtaContab = davCta.Item(grdCta.CurrentRowIndex)("aCta").Trim
            strCtaCnt1 = strCtaContab.Trim
            ' With the rows "1101", "1101 0001", "1101 0001 0001" and "1101 0002": "1101" (length
            ' 4) is never added; "1101 0001" is skipped because the next key is longer; "1101 0001
            ' 0001" is added because the next key is not longer; and the last row "1101 0002" is
            ' added.
            Select Case Len(strCtaContab)
                Case 4          'Tipo 1
                Case 9
                    If intI = davCta.Count - 1 Then
                        Asignar_Campos()
                        Acumula_Cuenta()
                    Else
                        ' The grid is moved ahead only to read the next key, and then moved back
                        ' to intI before the amounts are read.
                        grdCta.CurrentRowIndex = intI + 1     'Apunta al renglón actual del grid
                        grdCta.UnSelect(grdCta.CurrentRowIndex) 'Deselecciona el renglón 
                        strCtaCnt2 = davCta.Item(grdCta.CurrentRowIndex)("aCta").Trim
                        If Len(strCtaCnt2) <= Len(strCtaCnt1) Then
                            grdCta.CurrentRowIndex = intI  'Apunta al renglón actual del grid
                            grdCta.UnSelect(grdCta.CurrentRowIndex) 'Deselecciona el renglón 
                            Asignar_Campos()
                            Acumula_Cuenta()
                        End If
                    End If
                Case 14
                    If intI = davCta.Count - 1 Then
                        Asignar_Campos()
                        Acumula_Cuenta()
                    Else
                        grdCta.CurrentRowIndex = intI + 1     'Apunta al renglón actual del grid
                        grdCta.UnSelect(grdCta.CurrentRowIndex) 'Deselecciona el renglón 
                        strCtaCnt2 = davCta.Item(grdCta.CurrentRowIndex)("aCta").Trim
                        If Len(strCtaCnt2) <= Len(strCtaCnt1) Then
                            grdCta.CurrentRowIndex = intI  'Apunta al renglón actual del grid
                            grdCta.UnSelect(grdCta.CurrentRowIndex) 'Deselecciona el renglón 
                            Asignar_Campos()
                            Acumula_Cuenta()
                        End If
                    End If
                ' A 19-character key is the deepest level, so it always counts as a leaf.
                Case 19
                    Asignar_Campos()
                    Acumula_Cuenta()
            End Select
        Next
        ' The loop leaves the grid on the last row it visited, so the grid is returned to the
        ' first row.
        If davCta.Count > 0 Then
            grdCta.CurrentRowIndex = 0     'Apunta al renglón actual del grid
            grdCta.Select(0)
        End If

    End Sub
    ''' <summary>
    ''' Reads the four amounts of the view row at grdCta.CurrentRowIndex, so the caller has to move
    ''' the grid first; a null or non-numeric cell counts as 0.
    ''' </summary>
    Private Sub Asignar_Campos()

        Try
            decIni = CDec(davCta.Item(grdCta.CurrentRowIndex)("aIni"))
        Catch ex As Exception
            decIni = 0
        End Try

        Try
            decDeb = CDec(davCta.Item(grdCta.CurrentRowIndex)("aDeb"))
        Catch ex As Exception
            decDeb = 0
        End Try

        Try
            decHab = CDec(davCta.Item(grdCta.CurrentRowIndex)("aHab"))
        Catch ex As Exception
            decHab = 0
        End Try

        Try
            decFin = CDec(davCta.Item(grdCta.CurrentRowIndex)("aFin"))
        Catch ex As Exception
            decFin = 0
        End Try

    End Sub
    Private Sub Acumula_Cuenta()

        mDecIni = mDecIni + decIni
        mDecDeb = mDecDeb + decDeb
        mDecHab = mDecHab + decHab
        mDecFin = mDecFin + decFin

    End Sub

    ''' <summary>
    ''' Rebuilds davCta.RowFilter from the account range, the name prefix and the three check boxes;
    ''' the parts are always combined with AND.
    ''' </summary>
    Private Sub Ejecuta_Filtro()
        strFiltro = ""
        strCtaContab1 = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
        strCtaContab2 = txtCc1x.Text & " " & txtCc2x.Text & " " & txtCc3x.Text & " " & txtCc4x.Text

        ' An empty lower bound becomes "1" and an empty upper bound becomes "9999 9999 9999 9999",
        ' so an empty box removes that side of the range.
        If Len(strCtaContab1.Trim) = 0 Then
            strCtaContab1 = "1"
        End If
        If Len(strCtaContab2.Trim) = 0 Then
            strCtaContab2 = "9999 9999 9999 9999"
        End If

        ' Square brackets, and any * or % that is neither first nor last, are wrapped in brackets
        ' so they match literally, and a trailing * turns the text into a prefix match. For
        ' example, "Ban*co" becomes "aNom LIKE 'Ban[*]co*'". An empty box gives "aNom LIKE '*'".
        strFilNombre = "(aNom LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtNombre.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"
        ' Keeps a row if at least one of its four amounts is not zero.
        strFilZro = "(aIni <> " & PreparaStr(0) & " OR " & "aDeb <> " & PreparaStr(0) & " OR " & "aHab <> " & PreparaStr(0) & " OR " & "aFin <> " & PreparaStr(0) & ")"
        ' Keys are compared as strings. With lower bound "1101" and upper bound "1102", "1101
        ' 0001" is inside the range, while "1102 0001" sorts after "1102" and is left out.
        strFilCtas = "(aCta >= " & PreparaStr(strCtaContab1) & " AND " & "aCta <= " & PreparaStr(strCtaContab2) & ")"
        ' Limits the rows to the first two key levels, which have 4 and 9 characters.
        strFil2Niv = "(aLen = " & PreparaStr("4") & " OR " & "aLen = " & PreparaStr("9") & ")"
        ' Keeps only the accounts that have a non-empty aCodAgr.
        strFilCodAgr = "(LEN(aCodAgr) > " & PreparaStr("0") & ")"

        ' strFiltro always starts with the range part, so the later parts are added with AND.
        strFiltro = strFilCtas
        If strFiltro = "" Then
            strFiltro = strFilNombre
        Else
            strFiltro = strFiltro & " AND " & strFilNombre
        End If

        If chkZero.Checked Then
            If strFiltro = "" Then
                strFiltro = strFilZro
            Else
                strFiltro = strFiltro & " AND " & strFilZro
            End If
        End If

        If chk2Niv.Checked Then
            strFiltro = strFiltro & " AND " & strFil2Niv
        End If

        If chkCodAgr.Checked Then
            strFiltro = strFiltro & " AND " & strFilCodAgr
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Setting RowFilter applies it at once; lblReg then shows how many rows are visible.
        davCta.RowFilter = strFiltro
        lblReg.Text = Format(davCta.Count, "##0")
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub Exhibe_grdCta()
        Try

            cnnBDCntCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntCta.Open()

            ' Loads only the keys with 4, 9, 14 or 19 characters, one per account level, with the
            ' amounts set to 0.00 until a balance run fills them. Sorting by key puts each child
            ' right after its parent, which Calcular_Total depends on.
            strCta = "SELECT LEFT(CntCat_Clave, 19) AS aCta, CntCat_Nombre AS aNom, LEFT(CntCat_Clave, 1) AS aRub, " & _
                     "0.00 AS aIni, 0.00 AS aDeb, 0.00 AS aHab, 0.00 AS aFin, " & _
                     "LEN(CntCat_Clave) AS aLen, CntCat_CodAgr AS aCodAgr FROM dbo.CntCat " & _
                     "WHERE LEN(CntCat_Clave) = " & PreparaStr("4") & " OR LEN(CntCat_Clave) = " & PreparaStr("9") & _
                     " OR LEN(CntCat_Clave) = " & PreparaStr("14") & " OR LEN(CntCat_Clave) = " & PreparaStr("19") & _
                     " ORDER BY CntCat_Clave"

            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCntCta)

            dasCta = New DataSet
            dapCta.Fill(dasCta, "grdCta")
            datCta = dasCta.Tables("grdCta")
            If Not dasCta Is Nothing Then
                davCta = New DataView
                davCta = dasCta.Tables("grdCta").DefaultView
                grdCta.DataSource = davCta

                ' If the grid has a current row, its key is taken into strCtaContab.
                If grdCta.CurrentRowIndex <> -1 Then
                    grdCta.Select(0)
                    Asigna_campos()
                End If

            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Try
        Finally
            dapCta.Dispose()
            dasCta.Dispose()
            cnnBDCntCta.Close()
            cnnBDCntCta.Dispose()
        End Try
        lblReg.Text = Format(davCta.Count, "##0")
    End Sub
    Private Sub Asigna_campos()
        ' Like Asignar_Campos, this reads the view row at the grid's current row index.
        strCtaContab = Me.davCta(grdCta.CurrentRowIndex).Item("aCta").ToString.Trim
    End Sub
    Private Sub Inicializa_Campos()
        ' Also called from toolbar Case 2, where bLoad is false, so each change made here can
        ' trigger its own filter pass.
        dtpFecImp.Value = Today.Date
        chkZero.Checked = False
        Rango_Cuentas()
        txtNombre.Text = ""
        ' The 17th character of modVecCnt decides whether the user may edit the XML file name.
        If Mid(modVecCnt, 17, 1) = "1" Then
            txtXml.Enabled = True
        Else
            txtXml.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Builds a quoted literal for filter or SQL text. Apostrophes are doubled and the value is
    ''' trimmed, so " a'b " becomes "'a''b'". A blank value gives the bare word NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = VB.Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Parameter version of PreparaStr: a blank value becomes DBNull.Value, and anything else is
    ''' passed trimmed with no quoting.
    ''' </summary>
    Private Function ParamStr(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

    Private Sub Msg_Error()
        ' Fills slots 0 to 7 of MsgErr with the validation messages.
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
        ToolTip1.SetToolTip(grdCta, "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Runs the balance on the UI thread. It walks the view by moving the grid's current row,
    ''' writes the amounts through the view row and advances PBar1 one step per row.
    ''' </summary>
    Private Sub Calcular_RelAux()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        If davCta.Count > 0 Then
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()

            ' CInt drops the leading zero, so "03" is sent to the queries as "3".
            strMes = CInt(modMesOpe).ToString

            DataGridTableStyle2.AllowSorting = False
            For intI = 0 To davCta.Count - 1
                PBar1.PerformStep()
                grdCta.CurrentRowIndex = intI
                If intI > 0 Then
                    grdCta.UnSelect(grdCta.CurrentRowIndex - 1)
                End If
                Try
                    strCtaContab = davCta.Item(grdCta.CurrentRowIndex)("aCta").Trim
                    intLen = Len(strCtaContab.Trim)
                    ' In January, the opening balance comes from the "PA" entries; in any other
                    ' month it comes from everything posted before the month.
                    If modMesOpe = "01" Then
                        Calcular_SaldoIni01()
                        Calcular_SaldosMes()
                    Else
                        Calcular_SaldoIni()
                        Calcular_SaldosMes()
                    End If
                    ' The closing balance is the opening balance plus debits minus credits; for
                    ' example, 800 + 300 − 100 = 1000.
                    decFin = decIni + decDeb - decHab

                    davCta.Item(grdCta.CurrentRowIndex)("aIni") = decIni
                    davCta.Item(grdCta.CurrentRowIndex)("aDeb") = decDeb
                    davCta.Item(grdCta.CurrentRowIndex)("aHab") = decHab
                    davCta.Item(grdCta.CurrentRowIndex)("aFin") = decFin
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                    Exit Try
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
        tbaPrincipal.Buttons(2).Enabled = True
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Does the same work as Calcular_RelAux, but it sizes the progress bar itself, disables the
    ''' grid, writes into the table rows by position, and stores 0 in any cell that rejects a value.
    ''' </summary>
    Private Sub Calcular_RelAux2()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        If davCta.Count > 0 Then

            intMax = davCta.Count
            Parametros_ProgressBar()

            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()
            strMes = CInt(modMesOpe).ToString

            grdCta.Enabled = False
            For intI = 0 To davCta.Count - 1
                PBar1.PerformStep()
                grdCta.CurrentRowIndex = intI
                If intI > 0 Then
                    grdCta.UnSelect(grdCta.CurrentRowIndex - 1)
                End If
                Try
                    dr1 = dasCta.Tables("grdCta").Rows(intI)
                    Try
                        strCtaContab = dr1("aCta").trim
                    Catch ex As Exception
                        strCtaContab = ""
                    End Try
                    intLen = Len(strCtaContab.Trim)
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
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    Private Sub Calcular_SaldoIni01()
        Try
            strCdx = "SELECT SUM(aDeb) AS aDeb, SUM(aHab) AS aHab" _
                                    & " FROM vwDiaGrl WHERE" _
                                    & " LEFT(aCta, @Len) = @Cta" _
                                    & " AND LEFT(aCve,2) = " & PreparaStr("PA")
            dasCdx.Clear()
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCntCdx)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Len", intLen)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Cta", ParamStr(strCtaContab.Trim))
            dapCdx.SelectCommand.CommandTimeout = mTimeOut
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = davCdx

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            Exit Try
        Finally
            dapCdx.Dispose()
        End Try

        ' SUM over no rows returns a single NULL row; CDec then throws and the amount stays 0, so
        ' an account with no entries gets zeros.
        decDeb = 0
        decHab = 0
        If davCdx.Count > 0 Then
            Try
                decDeb = CDec(davCdx.Item(0)("aDeb"))
            Catch ex As Exception
                decDeb = 0
            End Try
            Try
                decHab = CDec(davCdx.Item(0)("aHab"))
            Catch ex As Exception
                decHab = 0
            End Try
        End If
        ' For example, PA debits of 1000 and credits of 200 give an opening balance of 800.
        decIni = decDeb - decHab
    End Sub
    ''' <summary>
    ''' Month movements: sums the entries whose aMes equals strMes and whose aCve does not start
    ''' with "PA". It overwrites decDeb and decHab, so it must run after the opening-balance routine
    ''' has already folded those values into decIni.
    ''' </summary>
    Private Sub Calcular_SaldosMes()
        Try
            strCdx = "SELECT SUM(aDeb) AS aDeb, SUM(aHab) AS aHab" _
                                    & " FROM vwDiaGrl WHERE" _
                                    & " LEFT(aCta, @Len) = @Cta" _
                                    & " AND aMes = @Mes" _
                                    & " AND LEFT(aCve,2) <> " & PreparaStr("PA")
            dasCdx.Clear()
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCntCdx)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Len", intLen)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Cta", ParamStr(strCtaContab.Trim))
            dapCdx.SelectCommand.Parameters.AddWithValue("@Mes", ParamStr(strMes))
            dapCdx.SelectCommand.CommandTimeout = mTimeOut
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = davCdx

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            Exit Try
        Finally
            dapCdx.Dispose()
        End Try

        decDeb = 0
        decHab = 0
        If davCdx.Count > 0 Then
            Try
                decDeb = CDec(davCdx.Item(0)("aDeb"))
            Catch ex As Exception
                decDeb = 0
            End Try
            Try
                decHab = CDec(davCdx.Item(0)("aHab"))
            Catch ex As Exception
                decHab = 0
            End Try
        End If

    End Sub
    Private Sub Calcular_SaldoIni()

        Try
            strCdx = "SELECT SUM(aDeb) AS aDeb, SUM(aHab) AS aHab" _
                                    & " FROM vwDiaGrl WHERE" _
                                    & " LEFT(aCta, @Len) = @Cta" _
                                    & " AND aMes < @Mes"

            dasCdx.Clear()
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCntCdx)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Len", intLen)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Cta", ParamStr(strCtaContab.Trim))
            dapCdx.SelectCommand.Parameters.AddWithValue("@Mes", ParamStr(strMes))
            dapCdx.SelectCommand.CommandTimeout = mTimeOut
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = davCdx

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            Exit Try
        Finally
            dapCdx.Dispose()
        End Try

        decDeb = 0
        decHab = 0
        If davCdx.Count > 0 Then
            Try
                decDeb = CDec(davCdx.Item(0)("aDeb"))
            Catch ex As Exception
                decDeb = 0
            End Try
            Try
                decHab = CDec(davCdx.Item(0)("aHab"))
            Catch ex As Exception
                decHab = 0
            End Try
        End If
        decIni = decDeb - decHab
    End Sub

    ''' <summary>
    ''' The bar counts one step per row, from 0 up to intMax.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub
    ''' <summary>
    ''' Sets the range boxes to the lowest and highest keys in CntCat, each split at positions 1, 6,
    ''' 11 and 16. If a query fails, the bound falls back to "1" or to "9999 9999 9999 9999".
    ''' </summary>
    Private Sub Rango_Cuentas()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCta = "SELECT MIN(CntCat_Clave) FROM CntCat"
            cmdCta = New SqlCommand(strCta, cnnBDCnt)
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
            cmdCta = New SqlCommand(strCta, cnnBDCnt)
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
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    Private Sub autoriza_boton()
        ' Before a balance run, only calculating is offered; after it, printing, XML export and
        ' filtering are enabled, and calculating is switched off.
        If bolCalc Then
            tbaPrincipal.Buttons(4).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = False
            tbaPrincipal.Buttons(8).Enabled = True

            txtCc1.Enabled = True
            txtCc1x.Enabled = True

            fraZero.Enabled = True
            fra2Niv.Enabled = True
            fraCodAgr.Enabled = True

            fraNombre.Enabled = True
            dtpFecImp.Enabled = True
        Else
            tbaPrincipal.Buttons(4).Enabled = False
            tbaPrincipal.Buttons(6).Enabled = True
            tbaPrincipal.Buttons(8).Enabled = False

            txtCc1.Enabled = False
            txtCc1x.Enabled = False

            fraZero.Enabled = False
            fra2Niv.Enabled = False
            fraCodAgr.Enabled = False

            fraNombre.Enabled = False
            dtpFecImp.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. It takes rows from the table by position from 0 to davCta.Count -
    ''' 1 and writes the four amounts back into them. The grid, which shows the same table through
    ''' its DefaultView, is unbound for the run.
    ''' </summary>
    Private Sub Bw1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Bw1.DoWork
        If davCta.Count > 0 Then
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()

            ' The month is worked out once per run, with the leading zero dropped, for the @Mes
            ' parameter.
            strMes = CInt(modMesOpe).ToString

            For intI = 0 To davCta.Count - 1
                dr1 = dasCta.Tables("grdCta").Rows(intI)

                ' Cancellation is checked before each account, so the rows already processed keep
                ' their new amounts.
                If Bw1.CancellationPending Then
                    e.Cancel = True
                    Exit For

                End If
                ' The row index is sent as the progress value, and Bw1_ProgressChanged copies it
                ' straight into PBar1.
                Bw1.ReportProgress(intI)

                Try
                    Try
                        strCtaContab = dr1("aCta")
                    Catch ex As Exception
                        ' If the key cannot be read, "0000" is used for that row.
                        strCtaContab = "0000"
                    End Try

                    intLen = Len(strCtaContab.Trim)
                    If modMesOpe = "01" Then
                        Calcular_SaldoIni01()
                        Calcular_SaldosMes()
                    Else
                        Calcular_SaldoIni()
                        Calcular_SaldosMes()
                    End If
                    ' The closing balance is derived here rather than queried: decIni + decDeb −
                    ' decHab.
                    decFin = decIni + decDeb - decHab

                    dr1("aIni") = decIni
                    dr1("aDeb") = decDeb
                    dr1("aHab") = decHab
                    dr1("aFin") = decFin

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                    Exit Try
                End Try
            Next

            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End If
    End Sub

    Private Sub Bw1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles Bw1.ProgressChanged
        ' The value is a row index, not a percentage; it stays in range because PBar1.Maximum was
        ' set to the row count.
        PBar1.Value = e.ProgressPercentage
    End Sub

    Private Sub Bw1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Bw1.RunWorkerCompleted

        ' On cancel, bolCalc stays false, so the calculate button remains available for a new run.
        If e.Cancelled Then
            btnCancelar.Visible = False
            PBar1.Visible = False
            Beep()
            MessageBox.Show("Proceso Cancelado...", "Status...")
        Else
            If Not e.Error Is Nothing Then
                Beep()
                MessageBox.Show("Ocurrió un error...", "Status...")
            Else
                tbaPrincipal.Buttons(2).Enabled = True
                tbaPrincipal.Buttons(6).Enabled = False
                btnCancelar.Visible = False
                PBar1.Visible = False
                ' Only a full run sets bolCalc and enables printing, XML export and filtering.
                bolCalc = True
                autoriza_boton()
                Beep()
            End If
        End If

        ' In every outcome, sorting is turned back on and the grid is bound to davCta again.
        PBar1.Value = 0
        DataGridTableStyle2.AllowSorting = True
        grdCta.DataSource = davCta
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' This only raises CancellationPending; the worker stops before its next account.
        Bw1.CancelAsync()
    End Sub

    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        ' The file name ends in "BN" for a normal submission and in "BC" for a complementary one,
        ' and it is rebuilt whenever the year, month or type changes.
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

    Private Sub Carga_anos()
        ' Adds the years 2000 through 2099 in order, so a year's index in cmbAno is the year minus
        ' 2000.
        intI = 0
        intAno = 2000
        While intAno <= 2099
            cmbAno.Items.Add(intAno.ToString)
            intI = intI + 1
            intAno = intAno + 1
        End While
    End Sub
    ''' <summary>
    ''' Writes the balance XML into mPathXml\&lt;year&gt;\Balanzas under the name in txtXml, with
    ''' one Ctas element for each visible row of davCta.
    ''' </summary>
    Private Sub Crear_Xml()
        Dim bTrue As Boolean = True
        strArchXml = mPathXml & modAno & "\Balanzas\" & txtXml.Text.Trim & ".xml"
        ' An unchecked chkBC gives TipoEnvio "N", and a checked one gives "C".
        Select Case chkBC.Checked
            Case Not bTrue
                strTipEnv = "N"
            Case bTrue
                strTipEnv = "C"
        End Select
        Try
            ' Any earlier file with this name is deleted; if none exists, the error is ignored.
            Kill(strArchXml)             'Mata archivo anterior
        Catch ex As Exception
        End Try
        Dim myXmlTextWriter As New XmlTextWriter(strArchXml, System.Text.Encoding.UTF8)
        myXmlTextWriter.Formatting = Formatting.Indented                       'Identar
        myXmlTextWriter.Indentation = 4                                        'Indentacion


        myXmlTextWriter.WriteStartDocument()
        ' The root Balanza element and each Ctas element use the "BCE" prefix in the balance
        ' schema namespace, and the schema location is declared through xsi.
        myXmlTextWriter.WriteStartElement("BCE", "Balanza", "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/BalanzaComprobacion")
        myXmlTextWriter.WriteAttributeString("xmlns", "xsi", Nothing, "http://www.w3.org/2001/XMLSchema-instance")

        myXmlTextWriter.WriteAttributeString("xsi", "schemaLocation", Nothing, "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/BalanzaComprobacion http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/BalanzaComprobacion/BalanzaComprobacion_1_3.xsd")

        '--------------------------------------------------
        'Inicia atributos
        '--------------------------------------------------
        'Version
        myXmlTextWriter.WriteStartAttribute("Version")
        myXmlTextWriter.WriteValue("1.3")
        myXmlTextWriter.WriteEndAttribute()

        'RFC
        myXmlTextWriter.WriteStartAttribute("RFC")
        myXmlTextWriter.WriteValue(modRfc.Trim)
        myXmlTextWriter.WriteEndAttribute()

        'Mes
        myXmlTextWriter.WriteStartAttribute("Mes")
        myXmlTextWriter.WriteValue(cmbMes.SelectedItem.ToString)
        myXmlTextWriter.WriteEndAttribute()

        'Anio
        myXmlTextWriter.WriteStartAttribute("Anio")
        myXmlTextWriter.WriteValue(cmbAno.SelectedItem.ToString)
        myXmlTextWriter.WriteEndAttribute()

        'TipoEnvio (N = Normal; C = Complementaria)
        myXmlTextWriter.WriteStartAttribute("TipoEnvio")
        myXmlTextWriter.WriteValue(strTipEnv)
        myXmlTextWriter.WriteEndAttribute()

        'FechaModBal (Es obligatorio llenar la fecha de modificación cuando sea tipo de envío complementario)
        If strTipEnv = "C" Then
            myXmlTextWriter.WriteStartAttribute("FechaModBal")
            myXmlTextWriter.WriteValue(Format(dtpFecMod.Value.Date, "yyyy-MM-dd"))
            myXmlTextWriter.WriteEndAttribute()
        End If

        ' The progress bar is sized to the number of rows that will be written.
        intMax = davCta.Count
        Parametros_ProgressBar()

        ' The rows follow the current filter and sort of davCta, so only the accounts visible in
        ' the grid go into the file.
        For intJ = 0 To davCta.Count - 1
            PBar1.PerformStep()
            grdCta.CurrentRowIndex = intJ
            grdCta.UnSelect(grdCta.CurrentRowIndex) 'Deselecciona el renglón 

            myXmlTextWriter.WriteStartElement("BCE", "Ctas", "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/BalanzaComprobacion")

            ' Reads the key and the four amounts of the grid's current row into strNumCta and
            ' decSalIni through decSalFin.
            Asignar_Variables()

            myXmlTextWriter.WriteStartAttribute("NumCta")                          'numeroCuenta (NVARCHAR (50))
            myXmlTextWriter.WriteValue(strNumCta)
            myXmlTextWriter.WriteEndAttribute()

            myXmlTextWriter.WriteStartAttribute("SaldoIni")                        'saldoIniciaPeriodo
            ' The amounts are written with two decimals and no thousands grouping; for example,
            ' 1234.5 becomes "1234.50" and -3 becomes "-3.00".
            myXmlTextWriter.WriteValue(Format(decSalIni, "##0.00"))
            myXmlTextWriter.WriteEndAttribute()

            myXmlTextWriter.WriteStartAttribute("Debe")                        'debe
            myXmlTextWriter.WriteValue(Format(decDebe, "##0.00"))
            myXmlTextWriter.WriteEndAttribute()

            myXmlTextWriter.WriteStartAttribute("Haber")                        'haber
            myXmlTextWriter.WriteValue(Format(decHaber, "##0.00"))
            myXmlTextWriter.WriteEndAttribute()

            myXmlTextWriter.WriteStartAttribute("SaldoFin")                        'saldoFinal
            myXmlTextWriter.WriteValue(Format(decSalFin, "##0.00"))
            myXmlTextWriter.WriteEndAttribute()

            myXmlTextWriter.WriteEndElement()
        Next

        myXmlTextWriter.WriteEndElement()
        myXmlTextWriter.WriteEndDocument()
        myXmlTextWriter.Flush()
        myXmlTextWriter.Close()

        ' The grid is returned to its first row once writing is done.
        If grdCta.CurrentRowIndex <> -1 Then
            grdCta.CurrentRowIndex = 0
            grdCta.Select(0)
        End If


        PBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Same reading pattern as Asignar_Campos; a key that cannot be read becomes "", and an amount
    ''' that cannot be read becomes 0.
    ''' </summary>
    Private Sub Asignar_Variables()
        Try
            strNumCta = davCta.Item(grdCta.CurrentRowIndex)("aCta").Trim
        Catch ex As Exception
            strNumCta = ""
        End Try

        Try
            decSalIni = CDec(davCta.Item(grdCta.CurrentRowIndex)("aIni"))
        Catch ex As Exception
            decSalIni = 0
        End Try

        Try
            decDebe = CDec(davCta.Item(grdCta.CurrentRowIndex)("aDeb"))
        Catch ex As Exception
            decDebe = 0
        End Try

        Try
            decHaber = CDec(davCta.Item(grdCta.CurrentRowIndex)("aHab"))
        Catch ex As Exception
            decHaber = 0
        End Try

        Try
            decSalFin = CDec(davCta.Item(grdCta.CurrentRowIndex)("aFin"))
        Catch ex As Exception
            decSalFin = 0
        End Try
    End Sub

    Private Sub chkBC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBC.CheckedChanged
        ' Besides setting the file suffix, this shows the modification-date frame only for a
        ' complementary submission.
        If chkBC.Checked = False Then
            txtXml.Text = strRfc & cmbAno.SelectedItem & cmbMes.SelectedItem & "BN"
            fraFecMod.Visible = False
        Else
            txtXml.Text = strRfc & cmbAno.SelectedItem & cmbMes.SelectedItem & "BC"
            fraFecMod.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Zips the .xml that Crear_Xml wrote into a .zip with the same name in the same folder,
    ''' replacing any older .zip, and then deletes the .xml.
    ''' </summary>
    Private Sub Compacta_Arch()

        strArchZip = mPathXml & modAno & "\Balanzas\" & txtXml.Text.Trim & ".zip"

        'Valida que no existe el archivo actual Zip y lo mata.
        Try
            Kill(strArchZip)             'Mata el archivo existente
        Catch ex As Exception
        End Try

        ' The working directory is moved to the Balanzas folder, so the archive name and the added
        ' file can be given without a path.
        strArchZip = mPathXml & modAno & "\Balanzas\"  'Cambio de disco y Dir_
        ChDir(strArchZip)

        Try
            With ZipForge
                .FileName = txtXml.Text.Trim & ".zip"
                ' FileMode.Create starts a new archive, and BaseDir makes the .xml be stored
                ' without its folder path.
                .OpenArchive(System.IO.FileMode.Create)
                .BaseDir = strArchZip
                .AddFiles(txtXml.Text.Trim & ".xml")
            End With
        Catch ex As System.Exception
            ' Exit Sub skips the .xml deletion, but the Finally block still closes the archive.
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            'Aquí cerramos el archivo ZIP
            ZipForge.CloseArchive()
        End Try

        'Valida que no existe el archivo actual .xml y lo mata.
        Try
            ' Only the .zip is left in the folder. When zipping fails, the .xml is kept.
            Kill(strArchZip & txtXml.Text.Trim & ".xml")      'Despues de compactarlo, lo mata junto con el path lecturaDir_ seguido del archivo.xml
        Catch ex As Exception
        End Try

    End Sub

    Private Sub chk2Niv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2Niv.CheckedChanged
        If bLoad Then Exit Sub
        Ejecuta_Filtro()

    End Sub

    Private Sub chkCodAgr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCodAgr.CheckedChanged
        If bLoad Then Exit Sub
        Ejecuta_Filtro()
    End Sub


End Class

End Namespace
