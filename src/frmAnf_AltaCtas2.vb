' Links rows of the vwAnfCta view to accounting accounts. The user picks a row in the grid, types
' a numeric account or chooses one from a catalog dialog, and the account is looked up in CntCat.
' Only when the account is found does Proceso_grabar write the account key and description back to
' AnfCta. Each save is logged through Registra_seguridad, the inputs are cleared, and the grid is
' reloaded. Leer_CtaContab must run before Proceso_grabar, because it sets bolExisteCnt and fills
' lblDesCta, which Proceso_grabar then saves.
Imports System
Imports System.data
Imports System.Data.sqlclient
Namespace TeldeLio
Public Class frmAnf_AltaCtas2
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Three connections serve three routines: cnnBDRaf for writes in Actualiza_datos, cnnBDCnt for
    ''' the lookup in Leer_CtaContab, and cnnBDCdx for the grid load; each routine sets the
    ''' connection string, opens, then closes and disposes in Finally.
    ''' </summary>
    Dim cnnBDRaf As New SqlConnection
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCdx As New SqlConnection
    Dim dapRaf As New SqlDataAdapter
    Dim cmdRaf As New sqlCommand
    Dim darRaf As SqlDataReader
    Dim dasRaf As New DataSet
    Dim strRaf As String

    Dim dapCuenta As New SqlDataAdapter
    Dim cmdCuenta As New SqlCommand
    Dim darCuenta As SqlDataReader
    Dim strCuenta As String
    Dim dasCuenta As New DataSet
    Dim davCuenta As New DataView
    Dim datCuenta As New DataTable

    Dim dapCdx As New SqlDataAdapter
    Dim cmdCdx As New SqlCommand
    Dim darCdx As SqlDataReader
    Dim strCdx As String
    Dim dasCdx As New DataSet
    Dim davCdx As New DataView
    Dim datCdx As New DataTable

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim frmReporte As New frmCnt_ImpReportes

    Dim intMensaje As Integer
    Dim Respuesta As Object
    ''' <summary>
    ''' Set by Actualiza_datos when the statement throws; Proceso_grabar checks it to skip logging.
    ''' </summary>
    Dim bolError As Boolean
    Dim bolExisteRaf As Boolean
    ''' <summary>
    ''' Result of the last Leer_CtaContab call; every save path tests it before calling
    ''' Proceso_grabar.
    ''' </summary>
    Dim bolExisteCnt As Boolean
    Dim strTemporal As String
    Dim strDescCta As String
    ''' <summary>
    ''' Eleven slots, of which Msg_Error fills indexes 0 through 7.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim intI As Integer
    Dim intJ As Integer

    Dim strClaveIns As String = ""

    Dim decCan As Decimal = Nothing

    Dim strCve As String
    Dim strDes As String
    Dim strCtaCnt As String
    Dim strDesCnt As String

    Dim strCta01 As String
    Dim strCta02 As String
    Dim strCta03 As String
    Dim strCta04 As String
    Dim strCta05 As String
    Dim strCta06 As String

    ''' <summary>
    ''' Grid row remembered from the last click so that Exhibe_Cdx can reselect it after a reload;
    ''' the load event starts it at 0.
    ''' </summary>
    Dim intCRI As Integer

    Dim claRegSeg As New claseRegistraSeguridad

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

#Region " Inicio - Form_load"
    ''' <summary>
    ''' Shows the logo, clears modClaveGpo and strCve, and resets the inputs to disabled before the
    ''' grid is loaded, so nothing can be saved until a row is clicked.
    ''' </summary>
    Private Sub frmAnf_AltaCtas2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClaveGpo = ""
        strCve = ""

        Msg_Error()
        Inicializar_camposTxt()

        intCRI = 0

        Exhibe_Cdx()
    End Sub

#End Region

#Region " Fin - Form_closed"

    Private Sub frmAnf_AltaCtas2_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Inicializar_camposTxt()
        lblCve.Focus()
    End Sub
#End Region

#Region " Elección tool bar"
    ''' <summary>
    ''' Only toolbar positions 2 and 4 act: 2 abandons the current edit and ignores any error, and 4
    ''' opens the report over davCdx and then logs it with type "R".
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Dim intIndice As Integer

        intIndice = tbaPrincipal.Buttons.IndexOf(e.Button)

        Select Case intIndice
            Case 2
                Try
                    Proceso_cancelar()
                
                Catch ex As Exception

                End Try
            Case 4
                Try
                    ' These values and modDataView are set before the modal report opens.
                    mRep = 1
                    modRep = 2
                    modDataView = davCdx
                    frmReporte.ShowDialog()

                    'Reporte del elemento de la consulta
                    strTipo = "R"
                    strActividad = "Reporte: Conceptos para Razones Financieras"
                    Registra_seguridad()

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 6
        End Select
    End Sub
#End Region

#Region " Lectura de cuenta contable"

    Private Sub txtCta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCta.KeyDown
        ' Enter or Down arrow both look up and save; an unknown account leaves focus in the box
        ' with an error icon and nothing is written.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            strCtaContab = txtCta.Text.Trim
            Leer_CtaContab()

            If bolExisteCnt = False Then
                Beep()
                ErrorProv.SetError(txtCta, "No existe la cuenta contable")
                txtCta.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtCta, "")
            End If

            Proceso_grabar()

        End If
    End Sub

    Private Sub txtCta_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCta.KeyPress
        ' Swallowing Enter, Tab and Escape characters together with every non-digit, non-control
        ' character means only digits reach the box; Char.IsNumber also accepts non-ASCII digits.
        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The catalog dialog reports its choice through modClaveCnt; empty means nothing was chosen.
    ''' Unlike the key path, an unknown account here is skipped silently with no error icon.
    ''' </summary>
    Private Sub mnuCta01_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCta01.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmGetConRazon As New frmAnf_ConsultarCatCtas

        frmGetConRazon.ShowDialog()
        If modClaveCnt = "" Then
            txtCta.Focus()
        Else
            txtCta.Text = modClaveCnt
            strCtaContab = modClaveCnt
            Leer_CtaContab()

            If bolExisteCnt = True Then Proceso_grabar()
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same lookup-then-save sequence as pressing Enter in txtCta.
    ''' </summary>
    Private Sub btnGrabar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        strCtaContab = txtCta.Text.Trim
        Leer_CtaContab()

        If bolExisteCnt = False Then
            Beep()
            ErrorProv.SetError(txtCta, "No existe la cuenta contable")
            txtCta.Focus()
            Exit Sub
        Else
            ErrorProv.SetError(txtCta, "")
        End If

        Proceso_grabar()
    End Sub

#End Region

#Region " Elección de grid"

    ''' <summary>
    ''' Single and double clicks both load the row. Storing CurrentRowIndex in intCRI means that,
    ''' for example, after clicking row 3 and saving, the reload reselects row 3.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI

        ' With an empty view there is no row to read, so the inputs stay disabled.
        If davCdx.Count > 0 Then
            lblCve.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve").ToString.Trim
            lblDes.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aDes").ToString.Trim

            txtCta.Enabled = True
            ' The current account and its description are copied in so the user edits the existing
            ' link.
            txtCta.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCtaCnt").ToString.Trim
            lblDesCta.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCtaDes").ToString.Trim

            grdCdx.Select(grdCdx.CurrentRowIndex)

            btnGrabar.Visible = True

            txtCta.Focus()
        End If
    End Sub
#End Region

#Region " Exhibe el catálogo de cadenas"
    ''' <summary>
    ''' Reads all of vwAnfCta into a fresh DataSet table named tabCdx and binds its DefaultView to
    ''' the grid, so davCdx always reflects what the grid shows and the report prints.
    ''' </summary>
    Private Sub Exhibe_Cdx()
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCdx.Open()

            strCdx = "SELECT * FROM vwAnfCta "

            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet

            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")

            If dasCdx Is Nothing Then
                Exit Sub
            Else
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                grdCdx.DataSource = davCdx

                ' A CurrentRowIndex of -1 means the grid has no current row, so there is nothing
                ' to reselect.
                If grdCdx.CurrentRowIndex = -1 Then
                Else
                    grdCdx.CurrentRowIndex = intCRI
                    grdCdx.Select(intCRI)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()

            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub
#End Region


#Region " Inicializar"
    ''' <summary>
    ''' Also hides Grabar and disables txtCta, which blocks any save until the grid is clicked
    ''' again.
    ''' </summary>
    Private Sub Inicializar_camposTxt()

        lblCve.Text = ""
        lblDes.Text = ""
        
        txtCta.Text = ""
        lblDesCta.Text = ""
        ErrorProv.SetError(txtCta, "")

        txtCta.Enabled = False

        btnGrabar.Visible = False

    End Sub
#End Region

#Region " Instrucciones del proceso"
    ''' <summary>
    ''' Looks up strCtaContab in CntCat. A blank key becomes DBNull, and comparing with = NULL
    ''' matches no row under the default ANSI_NULLS setting, so blank input reads as not found.
    ''' </summary>
    Private Sub Leer_CtaContab()
        strDescCta = ""
        Try
            bolExisteCnt = False

            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strCuenta = "SELECT * FROM CntCat " & _
                    "WHERE CntCat_Clave = @Clave"

            cmdCuenta = New sqlCommand(strCuenta, cnnBDCnt)
            cmdCuenta.Parameters.AddWithValue("@Clave", ValorParametro(strCtaContab))

            dapCuenta.SelectCommand = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)

            darCuenta = cmdCuenta.ExecuteReader
            ' Only the first matching row is used, and its second column becomes the description;
            ' a NULL there makes GetString throw, which leaves the label blank while the account
            ' still counts as found.
            If darCuenta.HasRows Then
                Do While darCuenta.Read
                    Try
                        lblDesCta.Text = darCuenta.GetString(1).Trim
                    Catch ex As Exception
                        lblDesCta.Text = ""
                    End Try
                    bolExisteCnt = True
                    Exit Do
                Loop
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            ' The reader may be unset if Open or the query threw, so it is closed only when it
            ' exists, before the connection.
            If darCuenta IsNot Nothing Then darCuenta.Close()

            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Writes the typed account and the description shown in lblDesCta to the AnfCta row whose key
    ''' is in lblCve; a blank description is stored as NULL through ValorParametro.
    ''' </summary>
    Private Sub Proceso_grabar()
        Try
            strCtaCnt = txtCta.Text.Trim
        Catch ex As Exception
            strCtaCnt = ""
        End Try
        Try
            strDesCnt = lblDesCta.Text.Trim
        Catch ex As Exception
            strDesCnt = ""
        End Try

        Try
            strRaf = "UPDATE AnfCta SET " & _
                    "AnfCta_CtaCnt = @CtaCnt" & _
                    " ,AnfCta_CtaDes = @CtaDes" & _
                    " WHERE AnfCta_Cve = @Cve"


            dapRaf.UpdateCommand = New SqlClient.SqlCommand(strRaf, cnnBDRaf)

            ' Actualiza_datos reads the SQL from strDatos, so this assignment must come before the
            ' call.
            strDatos = strRaf
            Actualiza_datos(New SqlParameter("@CtaCnt", ValorParametro(strCtaCnt)), _
                            New SqlParameter("@CtaDes", ValorParametro(strDesCnt)), _
                            New SqlParameter("@Cve", ValorParametro(lblCve.Text)))
            ' On failure the log entry and beep are skipped, but the form is still cleared and
            ' reloaded below.
            If bolError Then Exit Try

            'Modificación de razón
            strTipo = "M"
            strActividad = "Modificación: Concepto, " & lblCve.Text & " " & lblDes.Text.Trim & ", " & txtCta.Text.Trim & "  " & lblDesCta.Text.Trim
            Registra_seguridad()

            Beep()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapRaf.Dispose()
        End Try

        ' Runs whether or not the update succeeded, so the user must click the row again to retry.
        Proceso_cancelar()

        Exhibe_Cdx()
    End Sub

    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        txtCta.Enabled = False
    End Sub

    ''' <summary>
    ''' Asks for confirmation first; only a Yes runs the DELETE by the key in lblCve and logs it
    ''' with type "B". The inputs are cleared in either case.
    ''' </summary>
    Private Sub Proceso_borrar()
        intMensaje = 1
        Exhibe_mensaje()
        If Respuesta = vbYes Then
            Try
                strRaf = "DELETE AnfRaf " & _
                        "WHERE AnfRaf_Cve = @Cve"

                dapRaf.DeleteCommand = New SqlClient.SqlCommand(strRaf, cnnBDRaf)

                strDatos = strRaf
                Actualiza_datos(New SqlParameter("@Cve", ValorParametro(lblCve.Text)))

                'Baja de razón
                strTipo = "B"
                strActividad = "Baja: Razon financiera, " & lblCve.Text & ", " & lblDes.Text.Trim
                Registra_seguridad()

                Beep()

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            Finally
                dapRaf.Dispose()
            End Try
        End If

        Proceso_cancelar()
    End Sub

    ''' <summary>
    ''' Runs strDatos as a non-query with the given parameters on a freshly opened cnnBDRaf. Any
    ''' exception is shown and turned into bolError = True instead of being rethrown.
    ''' </summary>
    Private Sub Actualiza_datos(ByVal ParamArray parametros() As SqlParameter)
        bolError = False
        Try
            cnnBDRaf.ConnectionString = modstrcnnBDCnt
            cnnBDRaf.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDRaf)
            cmdDatos.Parameters.AddRange(parametros)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            bolError = True
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()

            cnnBDRaf.Close()
            cnnBDRaf.Dispose()
        End Try
    End Sub

#End Region

#Region " Descripciones de errores"
    ''' <summary>
    ''' Fills the message table used for field validation texts.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub
#End Region

#Region " Funciones generales"

    Private Function ValidaDesc() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Builds an SQL literal: blank gives the keyword NULL; otherwise quotes are doubled and the
    ''' value wrapped, so "O'Neil " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'Esta funcion se hace para modificar el valor del string a grabar, es
        'muy importante en los campos que aceptan la comilla.

        If strValor.Trim = "" Then
            Return "NULL"
        End If

        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Trims the value, so "  105 " becomes "105", while "   " becomes DBNull.Value.
    ''' </summary>
    Private Function ValorParametro(ByVal strValor As String) As Object
        'Valor de un parámetro de texto: NULL si está vacío.

        If strValor.Trim = "" Then
            Return DBNull.Value
        End If

        Return strValor.Trim
    End Function

#End Region

#Region " Exhibe mensajes"
    Private Sub Exhibe_mensaje()
        ' Case 1 stores the Yes/No answer in Respuesta for Proceso_borrar; case 2 only informs and
        ' leaves Respuesta unchanged.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub


#End Region

End Class
End Namespace
