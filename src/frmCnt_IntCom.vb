' Builds the document set for a purchase or billing accounting voucher on one date. On load it
' picks the voucher type from modBan, reads the configured VAT and sales accounts, and limits the
' date picker to the open period. The warehouse box looks up the warehouse description and
' accounts as the user types. The toolbar action loads the day's documents for one warehouse or
' for all of them, recomputes each document's subtotal and total from its movement rows, and
' passes the rows and running totals to module-level variables before closing. Many fields are
' shared across methods (strClave, strCveAlm, strDoc, davDoc, cnnBDOpeAlm), so call order matters:
' Leer_Alm needs cnnBDOpeAlm open, and a Leer_Docs method must set davDoc before Carga_Subtotal
' runs.
Imports System.Data.SqlClient
Namespace TeldeLio
Partial Public Class frmCnt_IntCom

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()
    End Sub

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDOpe As New SqlConnection
    Dim cnnBDOpeCdxIns As New SqlConnection
    Dim cnnBDOpeDoc As New SqlConnection
    Dim cnnBDOpeMov As New SqlConnection
    ''' <summary>
    ''' cnnBDOpeAlm is reused: every caller sets its connection string, opens it around Leer_Alm,
    ''' then closes and disposes it, so the string is set again before each Open.
    ''' </summary>
    Dim cnnBDOpeAlm As New SqlConnection
    Dim cnnBDOpeMov2 As New SqlConnection
    Dim cnnBDOpeIns As New SqlConnection
    Dim cnnBDOpeIni As New SqlConnection
    Dim dapCnt As New SqlDataAdapter
    Dim darCnt As SqlDataReader
    Dim cmdCnt As New SqlCommand
    ''' <summary>
    ''' davDoc and dasDoc hold the latest document query. Carga_Subtotal reads rows by position from
    ''' its tabDoc table, and Inicia_Proceso publishes both through modDataView and modDataSet.
    ''' </summary>
    Dim davDoc As New DataView
    Dim dapDoc As New SqlDataAdapter
    Dim dasDoc As New DataSet
    Dim datDoc As New DataTable
    ''' <summary>
    ''' Leer_Docs and Leer_DocsTodo build strDoc themselves, but Leer_DocsCli runs whatever query
    ''' Inicia_Proceso placed here.
    ''' </summary>
    Dim strDoc As String
    Dim cmdDoc As New SqlCommand
    Dim darDoc As SqlDataReader
    Dim dapOpe As New SqlDataAdapter
    Dim dasOpe As New DataSet
    Dim darOpe As SqlDataReader
    Dim cmdOpe As New SqlCommand
    Dim davOpe As New DataView
    Dim strOpe As String
    Dim davCdxIns As New DataView
    Dim dapCdxIns As New SqlDataAdapter
    Dim dasCdxIns As New DataSet
    Dim datCdxIns As New DataTable
    Dim strCdxIns As String
    Dim cmdCdxIns As New SqlCommand
    Dim darCdxIns As SqlDataReader
    Dim dapIns As New SqlDataAdapter
    Dim dasIns As New DataSet
    Dim cmdIns As New SqlCommand
    Dim strIns As String
    Dim davIns As New DataView
    Dim datIns As New DataTable
    Dim dapMov As New SqlDataAdapter
    Dim dasMov As New DataSet
    Dim cmdMov As New SqlCommand
    Dim strMov As String
    Dim davMov As New DataView
    Dim datMov As New DataTable
    Dim darMov As SqlDataReader
    Dim dapMov2 As New SqlDataAdapter
    Dim dasMov2 As New DataSet
    Dim cmdMov2 As New SqlCommand
    Dim strMov2 As String
    Dim davMov2 As New DataView
    Dim datMov2 As New DataTable
    Dim darMov2 As SqlDataReader
    Dim dapAlm As New SqlDataAdapter
    Dim cmdAlm As New SqlCommand
    Dim darAlm As SqlDataReader
    Dim dasAlm As New DataSet
    Dim strAlm As String
    Dim dapIni As New SqlDataAdapter
    Dim dasIni As New DataSet
    Dim cmdIni As New SqlCommand
    Dim strIni As String
    Dim davIni As New DataView
    Dim datIni As New DataTable
    Dim darIni As SqlDataReader
    Dim strPrm As String
    Dim cmdDatos As New SqlCommand
    Dim strDatos As String
    ''' <summary>
    ''' Holds validation messages. Msg_Error fills indexes 0 to 7, and the remaining slots of the 11
    ''' stay Nothing.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim bolError As Boolean
    Dim bolExisteAlm As Boolean
    Dim strTemporal As String
    Dim strI As String
    Dim strTit As String
    Dim intMax As Integer = 55
    Dim PluC(55) As String
    Dim PluI(55) As Decimal
    Dim intP As Integer
    Dim intPR As Integer
    Dim intPM As Integer
    Dim strMensaje As String
    Dim intMensaje As Integer
    Dim strPF As String
    Dim strPathWget As String
    Dim Respuesta As Object
    Dim decTip(5) As Decimal
    Dim decTotalLoc(9) As Decimal
    Dim decTotalHor(24) As Decimal
    Dim decTotalPago(9) As Decimal
    Dim decTotalSup(8) As Decimal
    Dim decSupP(8) As Decimal
    Dim decTem As Decimal
    Dim decTem2 As Decimal
    Dim decTem3 As Decimal
    Dim intI As Integer
    Dim intK As Integer
    Dim intJ As Integer
    Dim intR As Integer
    Dim intTip As Integer
    Dim decTotal As Decimal
    Dim decCanInvFisico As Decimal
    Dim decPromedio As Decimal
    Dim decCan As Decimal
    Dim decCom As Decimal
    Dim decCanInvFisicoInicial As Decimal
    Dim decIniI As Decimal
    Dim decPrmAnual As Decimal
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim dr3 As DataRow
    Dim dr4 As DataRow
    ''' <summary>
    ''' strClave is "0001" while Leer_Parametros runs, and later holds each document key (aCve)
    ''' during the Carga_Subtotal loop.
    ''' </summary>
    Dim strClave As String
    Dim strFec1 As String
    Dim strFec2 As String
    Dim strMes As String
    Dim strFiltro As String
    Dim strTip As String
    Dim strAlmX As String
    Dim strCveAlm As String
    Dim strAlmo As String
    Dim strNomAlmo As String
    Dim strNomAlm As String
    Dim datFecha1 As DateTime
    Dim datFecha2 As DateTime
    Dim strFecha As String
    Dim decSub As Decimal
    Dim intAlm As Integer

    ''' <summary>
    ''' Order matters here: strClave and strTip must be set before Leer_Parametros, which uses both.
    ''' Limite_Fecha relies on modAno, modMesOpe and modDia already holding values.
    ''' </summary>
    Private Sub frmCnt_IntCom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Call Msg_Error()

        ' On a 64-bit processor architecture, the 32-bit Program Files folder is used to build the
        ' wget path.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        strPathWget = strPF & "\Utilerias Contoso\Utilerias de Base de Datos SQL\wget.exe"

        ' Warehouse "001" is looked up explicitly so that lblAlm and the warehouse accounts are
        ' filled before any typing.
        txtAlo.Text = "001"
        strCveAlm = txtAlo.Text
        'Carga descripcion del almacen
        cnnBDOpeAlm.ConnectionString = modstrcnnBDOpe
        cnnBDOpeAlm.Open()
        Call Leer_Alm()
        cnnBDOpeAlm.Close()
        cnnBDOpeAlm.Dispose()

        strClave = "0001"
        ' A modBan of 0 gives a purchase voucher; any other value gives billing.
        If modBan = 0 Then
            strTip = "C"
            Me.Text = "Crear Póliza de Compras"
        Else
            strTip = "F"
            Me.Text = "Crear Póliza de Facturación"
        End If

        Call Leer_Parametros()
        Call Limite_Fecha()

        ' Uses the same rule as chkAlm_CheckedChanged: fraAlm2 is visible only while chkAlm is
        ' unchecked, which is single-warehouse processing.
        If chkAlm.Checked = False Then
            fraAlm2.Visible = True
        Else
            fraAlm2.Visible = False
        End If

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Only the button at index 2 acts. It runs the whole process under a wait cursor and then
        ' closes the form, leaving the results in module variables.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Cursor.Current = Cursors.WaitCursor
                Call Inicia_Proceso()
                Cursor.Current = Cursors.Default
                Me.Close()
        End Select
    End Sub

    Private Sub txtAlo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlo.TextChanged

        ' The lookup fires only once the box is full, for example after txtAlo_KeyDown pads "7" to
        ' "007". Shorter text is ignored.
        If Len(txtAlo.Text) = txtAlo.MaxLength Then
            strCveAlm = txtAlo.Text
            'Carga descripcion del almacen
            cnnBDOpeAlm.ConnectionString = modstrcnnBDOpe
            cnnBDOpeAlm.Open()
            Call Leer_Alm()
            cnnBDOpeAlm.Close()
            cnnBDOpeAlm.Dispose()

            ' A missing warehouse keeps focus in the box with an error icon. A found one clears
            ' the error and moves focus to the date.
            If bolExisteAlm = False Then
                Beep()
                ErrorProv.SetError(txtAlo, "No existe el almacen")
                txtAlo.Focus()
            Else
                ErrorProv.SetError(txtAlo, "")
                dtpFecha.Focus()
            End If
        End If

    End Sub

    Private Sub txtAlo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlo.KeyPress
        ' Enter, Tab and Escape are swallowed here, after KeyDown has already padded the code. Any
        ' other key passes only if it is a digit or a control character, so letters never reach
        ' the text.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtAlo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtAlo.Text) = 0 Then
                Exit Sub
            Else
                ' Left-pads with zeros to three characters, so "12" becomes "012". The change
                ' raises TextChanged, which then runs the lookup.
                txtAlo.Text = StrDup(3 - Len(txtAlo.Text), "0") & txtAlo.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' The caller must open cnnBDOpeAlm and set strCveAlm. Column 1 goes to lblAlm and columns 2
    ''' and 3 to modCtaAlm and modCtaAlmNom, each set to "" if it cannot be read as a string.
    ''' bolExisteAlm ends True only when a row was read; if none is found, lblAlm keeps its previous
    ''' text.
    ''' </summary>
    Private Sub Leer_Alm()
        Try
            'Carga la descripcion del almacen
            bolExisteAlm = False

            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = @Clave"
            cmdAlm = New SqlCommand(strAlm, cnnBDOpeAlm)
            cmdAlm.Parameters.AddWithValue("@Clave", PreparaStr(strCveAlm))
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpeAlm)
            darAlm = cmdAlm.ExecuteReader()
            If darAlm.HasRows Then
                If darAlm.Read = True Then

                    Try
                        lblAlm.Text = darAlm.GetString(1).Trim
                    Catch ex As Exception
                    End Try

                    Try
                        modCtaAlm = darAlm.GetString(2).Trim
                    Catch ex As Exception
                        modCtaAlm = ""
                    End Try

                    Try
                        modCtaAlmNom = darAlm.GetString(3).Trim
                    Catch ex As Exception
                        modCtaAlmNom = ""
                    End Try

                    bolExisteAlm = True
                End If

            End If
        Catch objError As Exception
            MessageBox.Show(objError.Message.ToString)
        Finally
            cmdAlm.Dispose()
            dapAlm.Dispose()
            ' Closing the reader frees cnnBDOpeAlm for the next command, since Inicia_Proceso
            ' calls this method repeatedly on the same open connection.
            If Not darAlm Is Nothing Then darAlm.Close()
        End Try

    End Sub


    Private Sub chkAlm_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAlm.CheckedChanged
        If chkAlm.Checked = False Then
            fraAlm2.Visible = True
        Else
            fraAlm2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' modClaveAlm is read after the dialog closes; an empty value means nothing was picked.
    ''' </summary>
    Private Sub mnuAlm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAlm.Click
        Dim frm As New frmCnt_ConsultaAlmacen
        frm.ShowDialog()
        frm.Dispose()

        If modClaveAlm = "" Then
            txtAlo.Focus()
        Else
            txtAlo.Text = modClaveAlm
            strCveAlm = txtAlo.Text
            'Carga descripcion del almacen
            cnnBDOpeAlm.ConnectionString = modstrcnnBDOpe
            cnnBDOpeAlm.Open()
            Call Leer_Alm()
            cnnBDOpeAlm.Close()
            cnnBDOpeAlm.Dispose()

            dtpFecha.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Warehouse, name and date are captured into module variables first, because in the
    ''' all-warehouses path Leer_Alm rewrites lblAlm with each warehouse found.
    ''' </summary>
    Private Sub Inicia_Proceso()
        modAlm = txtAlo.Text
        modNomAlm = lblAlm.Text
        modFecCom = dtpFecha.Value.ToShortDateString
        ' The yyyyMMdd format matches the string the Leer_ methods pass as @Fec.
        strFecha = Format(dtpFecha.Value, "yyyyMMdd")

        'Carga documentos
        cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
        ' These three connections stay open for the whole run and are closed at the end. The
        ' Leer_Docs methods use cnnBDOpeDoc, Carga_RegsFactura uses cnnBDOpeCdxIns and Leer_Alm
        ' uses cnnBDOpeAlm.
        cnnBDOpeDoc.Open()
        cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
        cnnBDOpeCdxIns.Open()
        cnnBDOpeAlm.ConnectionString = modstrcnnBDOpe
        cnnBDOpeAlm.Open()
        If strTip = "C" Then
            If chkAlm.Checked = False Then
                modChkAlm = "0"
                strCveAlm = txtAlo.Text
                Call Leer_Docs()
            Else
                modChkAlm = "1"
                ' Clears per-warehouse slots 1 to 100 so that entries from a previous run do not
                ' survive.
                For intAlm = 1 To 100
                    modNumAlm(intAlm) = ""
                    modCtaCntAlm(intAlm) = ""
                    modNomCtaAlm(intAlm) = ""
                    modDecTotAlm(intAlm) = 0
                Next
                ' Tries keys "001" to "100". For each warehouse with documents on that date,
                ' Carga_Subtotal resets modDecTotal and leaves that warehouse's sum in it,
                ' Leer_Alm supplies its accounts, and all are stored at the same index. For
                ' example, if only 001 and 004 have documents, slots 1 and 4 are filled and the
                ' rest stay empty.
                For intAlm = 1 To 100
                    ' Zero-pads the counter, so 4 becomes "004" and 100 stays "100".
                    strCveAlm = StrDup(3 - Len(intAlm.ToString.Trim), "0") & intAlm.ToString.Trim
                    Call Leer_Docs()
                    If davDoc.Count > 0 Then
                        Call Carga_Subtotal()
                        Call Leer_Alm()
                        modNumAlm(intAlm) = strCveAlm
                        modCtaCntAlm(intAlm) = modCtaAlm
                        modNomCtaAlm(intAlm) = modCtaAlmNom
                        modDecTotAlm(intAlm) = modDecTotal
                    End If

                Next
                ' After the loop, davDoc is replaced by every document on the date, so the
                ' published view covers all warehouses.
                Call Leer_DocsTodo()
            End If
        Else
            ' Billing reads vwDocCli and applies the warehouse filter only when a single warehouse
            ' is chosen.
            If chkAlm.Checked = False Then
                strDoc = "SELECT * FROM vwDocCli WHERE aTip = @Tip AND aAlo = @Alo AND aFec = @Fec ORDER BY aNum, aFac"
            Else
                strDoc = "SELECT * FROM vwDocCli WHERE aTip = @Tip AND aFec = @Fec ORDER BY aNum, aFac"
            End If
            Call Leer_DocsCli()
        End If

        modDataView = davDoc
        modDataSet = dasDoc

        ' Recomputes subtotals over the final document set, so modDecTotal and modDecIva end as
        ' totals of everything published. In the all-warehouses path this repeats the work done
        ' for the per-warehouse sums.
        If davDoc.Count > 0 Then
            Call Carga_Subtotal()
        End If

        cnnBDOpeDoc.Close()
        cnnBDOpeDoc.Dispose()
        cnnBDOpeCdxIns.Close()
        cnnBDOpeCdxIns.Dispose()
        cnnBDOpeAlm.Close()
        cnnBDOpeAlm.Dispose()

    End Sub

    ''' <summary>
    ''' For each document row, this loads its movement rows by key aCve, sums aExt into aSub and
    ''' sets aTot = aSub + aIva on the row itself, so modDataSet consumers see the recomputed
    ''' values. For example, movements with aExt 100 and 50 and an aIva of 24 give aSub 150 and aTot
    ''' 174, adding 150 to modDecTotal and 24 to modDecIva. A failure on one row shows a message and
    ''' the loop moves on to the next.
    ''' </summary>
    Private Sub Carga_Subtotal()

        If davDoc.Count <= 0 Then Exit Sub
        modDecTotal = 0
        modDecIva = 0
        For intI = 0 To davDoc.Count - 1
            ' Rows are taken from the table by position while the count comes from the view. These
            ' match because the view is the table's DefaultView, with no filter or sort set here.
            Try : dr1 = dasDoc.Tables("tabDoc").Rows(intI)
                Try : strClave = dr1("aCve")
                    Call Carga_RegsFactura()
                    ' With no movements the subtotal is zero, since Compute with SUM over no rows
                    ' yields DBNull rather than a number.
                    If datCdxIns.Rows.Count = 0 Then
                        decSub = 0
                    Else
                        decSub = datCdxIns.Compute("SUM(aExt)", "")
                    End If
                    dr1("aSub") = decSub
                    dr1("aTot") = decSub + dr1("aIva")
                    modDecTotal = modDecTotal + decSub
                    modDecIva = modDecIva + dr1("aIva")
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Catch objError As Exception
                MessageBox.Show(objError.Message.ToString)
            End Try
        Next

    End Sub
    ''' <summary>
    ''' Runs on cnnBDOpeCdxIns, which Inicia_Proceso keeps open, and rethrows errors so
    ''' Carga_Subtotal reports them for the row. datCdxIns keeps a reference to the filled table,
    ''' which is read after this method returns.
    ''' </summary>
    Private Sub Carga_RegsFactura()
        Try
            strCdxIns = "SELECT * FROM vwMov WHERE aCve = @Cve"
            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dapCdxIns.SelectCommand.Parameters.AddWithValue("@Cve", PreparaStr(strClave))
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")
            If dasCdxIns Is Nothing Then Exit Sub
            davCdxIns = New DataView
            davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
        Catch objException As Exception
            Throw
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fetches documents of type strTip for warehouse strCveAlm on the picker date into a new
    ''' DataSet and points davDoc at its default view. On an error the message is shown and davDoc
    ''' keeps the view from the previous call.
    ''' </summary>
    Private Sub Leer_Docs()
        Try
            strFecha = Format(dtpFecha.Value, "yyyyMMdd")
            strDoc = "SELECT * FROM vwDoc WHERE aTip = @Tip AND aAlo = @Alo AND aFec = @Fec ORDER BY aNum, aFac"
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand.Parameters.AddWithValue("@Tip", PreparaStr(strTip))
            dapDoc.SelectCommand.Parameters.AddWithValue("@Alo", PreparaStr(strCveAlm))
            dapDoc.SelectCommand.Parameters.AddWithValue("@Fec", PreparaStr(strFecha))
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")
            If dasDoc Is Nothing Then Exit Sub
            davDoc = New DataView
            davDoc = dasDoc.Tables("tabDoc").DefaultView
        Catch objException As Exception
            MessageBox.Show(objException.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Works like Leer_Docs without the warehouse filter. It runs once, after the per-warehouse
    ''' loop.
    ''' </summary>
    Private Sub Leer_DocsTodo()
        Try
            strFecha = Format(dtpFecha.Value, "yyyyMMdd")
            strDoc = "SELECT * FROM vwDoc WHERE aTip = @Tip AND aFec = @Fec ORDER BY aNum, aFac"
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand.Parameters.AddWithValue("@Tip", PreparaStr(strTip))
            dapDoc.SelectCommand.Parameters.AddWithValue("@Fec", PreparaStr(strFecha))
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")
            If dasDoc Is Nothing Then Exit Sub
            davDoc = New DataView
            davDoc = dasDoc.Tables("tabDoc").DefaultView
        Catch objException As Exception
            MessageBox.Show(objException.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
        End Try
    End Sub

    Private Sub Leer_DocsCli()
        Try
            strFecha = Format(dtpFecha.Value, "yyyyMMdd")
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand.Parameters.AddWithValue("@Tip", PreparaStr(strTip))
            dapDoc.SelectCommand.Parameters.AddWithValue("@Alo", PreparaStr(txtAlo.Text))
            dapDoc.SelectCommand.Parameters.AddWithValue("@Fec", PreparaStr(strFecha))
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")
            If dasDoc Is Nothing Then Exit Sub
            davDoc = New DataView
            davDoc = dasDoc.Tables("tabDoc").DefaultView
        Catch objException As Exception
            MessageBox.Show(objException.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Only code 1 is handled: it asks whether to register the voucher again and stores the Yes/No
    ''' result in Respuesta. Other codes do nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Esta fecha de venta ya fué registrada." & vbCr & "Desea volver a registrar la póliza?.", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        End Select
    End Sub

    ''' <summary>
    ''' Runs the statement in strDatos against the accounting database, opening and closing cnnBDCnt
    ''' around that one call. The caller must set strDatos first.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch objError As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Blank or whitespace-only values become DBNull, so the parameter is sent as SQL NULL. Other
    ''' values are sent trimmed, so " 001 " becomes "001". A Nothing argument throws.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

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

    ''' <summary>
    ''' Reads the parameter row for strClave. Purchases take the VAT account and name from columns
    ''' 21 and 22. Billing takes them from columns 27 and 28, plus the sales account and name from
    ''' 33 and 34. Each value falls back to "" if it cannot be read as a string, and modCtaVta is
    ''' left untouched for purchases.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = @Cve"
            cmdOpe = New SqlCommand(strPrm, cnnBDOpe)
            cmdOpe.Parameters.AddWithValue("@Cve", PreparaStr(strClave))
            dapOpe.SelectCommand = New SqlCommand(strPrm, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader()
            If darOpe.HasRows = True Then
                If darOpe.Read() = True Then
                    If strTip = "C" Then
                        Try
                            modCtaIva = darOpe.GetString(21)
                        Catch ex As Exception
                            modCtaIva = ""
                        End Try

                        Try
                            modCtaIvaNom = darOpe.GetString(22)
                        Catch ex As Exception
                            modCtaIvaNom = ""
                        End Try
                    Else
                        Try
                            modCtaIva = darOpe.GetString(27)
                        Catch ex As Exception
                            modCtaIva = ""
                        End Try

                        Try
                            modCtaIvaNom = darOpe.GetString(28)
                        Catch ex As Exception
                            modCtaIvaNom = ""
                        End Try

                        Try
                            modCtaVta = darOpe.GetString(33)
                        Catch ex As Exception
                            modCtaVta = ""
                        End Try

                        Try
                            modCtaVtaNom = darOpe.GetString(34)
                        Catch ex As Exception
                            modCtaVtaNom = ""
                        End Try

                    End If

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdOpe.Dispose()
            dapOpe.Dispose()
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' MaxDate is pushed to the year end before MinDate is raised, because the picker rejects a
    ''' MinDate later than its current MaxDate.
    ''' </summary>
    Private Sub Limite_Fecha()
        dtpFecha.MaxDate = New Date(modAno, 12, 31)
        dtpFecha.MinDate = New Date(modAno, CInt(Val(modMesOpe)), 1)

        ' In the current month the range ends today. Otherwise it ends at day modDia of the
        ' operating month, and that day is preselected; with modMesOpe 3 during month 5, only days
        ' 1 to modDia of month 3 can be picked. Only the month is compared, not the year.
        If modMesOpe = Month(Today.Date) Then
            dtpFecha.MaxDate = Today.Date
            dtpFecha.Value = Today.Date
            dtpFecha.Text = Today.ToShortDateString
        Else
            dtpFecha.MaxDate = New Date(modAno, CInt(Val(modMesOpe)), modDia)
            dtpFecha.Value = New Date(modAno, CInt(Val(modMesOpe)), modDia)
            dtpFecha.Text = dtpFecha.Value.ToShortDateString
        End If

    End Sub

End Class
End Namespace
