' Edits a single parameter row of the CntPrm table: a VAT flag, a VAT percentage, an
' eight-character vector with one type index per slot, and a text field. On load the form fills
' the type combo from vwTipos, reads the row through Leer_Parametros into both form fields and
' module-level values, and then shows it through Exhibe_parametros, which looks up each slot's
' description in OpeTip with Leer_Tipo. Clicking a slot button selects it and writes the combo's
' current index into that slot of strVecSup. The save button runs Grabar_parametros, which updates
' the row, refreshes the display and module values, calls Registra_seguridad and closes the form.
Option Explicit On
Option Strict On

Imports System.Data.SqlTypes
Imports System.Data.SqlClient

Namespace TeldeLio
Public Class frmCnt_Parametros
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo

    Private cnnBDCnt As SqlConnection = New SqlConnection
    Private cnnBDOpe As SqlConnection = New SqlConnection

    Private dapCnt As SqlDataAdapter = New SqlDataAdapter
    Private darCnt As SqlDataReader

    Private cmdCnt As SqlCommand = New SqlCommand

    Private dapOpe As SqlDataAdapter = New SqlDataAdapter
    Private darOpe As SqlDataReader
    Private cmdOpe As New SqlCommand
    Dim strPrm As String

    Private cmdDatos As SqlCommand = New SqlCommand
    Private strDatos As String

    Private dapTip As SqlDataAdapter = New SqlDataAdapter
    Private dasTip As New DataSet()
    Private cmdTip As New SqlCommand
    Private strTip As String
    Private davTip As New DataView()
    Private datTip As DataTable = New DataTable
    Private dr1, dr2 As DataRow

    ''' <summary>
    ''' Selected slot, from 1 to 8. It is 0 only until the first slot button is clicked.
    ''' </summary>
    Private intColor As Integer

    ''' <summary>
    ''' strVecSup holds one digit per slot, so position n stores the combo index chosen for slot n.
    ''' </summary>
    Private strVecRep, strVecSup As String
    Private strIva As String
    Private decIva As Decimal
    Private strCon As String
    Private strDep As String
    Private strDes As String

    ''' <summary>
    ''' Key of the only CntPrm row that this form reads and updates.
    ''' </summary>
    Private strClave As String = "0001"

    Private bolExisteRegistro As Boolean

    ''' <summary>
    ''' Both arrays are sized to hold indexes 0 to 8, but only 1 to 8 are filled, which lets a slot
    ''' number index them directly. Index 0 stays Nothing.
    ''' </summary>
    Private ctrlBtnS(8) As Control
    Private ctrlLblS(8) As Control


    Private intI As Integer
    ''' <summary>
    ''' Key passed to Leer_Tipo. It must be set before each call because Leer_Tipo reads this field
    ''' instead of taking a parameter.
    ''' </summary>
    Private intJ As Integer
    Private strLbl As String
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    Private Sub frmCnt_Parametros_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' The control arrays must be filled before Asigna_color or Exhibe_parametros index them.
        Carga_controles()
        ' With 0 no button matches, so every button is painted blue. The label write then fails on
        ' the empty index-0 entry and is ignored, which leaves strVecSup unchanged at load.
        intColor = 0
        Asigna_color()

        Cargar_CmbTip()
        ' Left unselected when vwTipos returned no rows, since index 0 would then be out of
        ' range.
        If cmbTipo.Items.Count > 0 Then cmbTipo.SelectedIndex = 0


        Leer_Parametros()
        Exhibe_parametros()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Only the button at index 2 (save) is handled. Clicks on any other toolbar button do
        ' nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2              'Grabar
                Try
                    Grabar_parametros()

                    ' This has to be set after Grabar_parametros, because its Exhibe_parametros
                    ' call runs Leer_Tipo eight times and each run overwrites strTipo.
                    strTipo = "M"
                    strActividad = "Modificación parámetros: " & modIva & ", " & modDecIva & ", " & strVecSup
                    Registra_seguridad()

                Catch ex As InvalidCastException
                    ' A non-numeric percentage makes CDec in Grabar_parametros throw before any
                    ' update, so the form stays open for correction.
                    MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Catch ex As Exception

                End Try
                ' Runs after saving or after a failed update. Actualiza_datos shows its own errors
                ' and rethrows them, so no audit entry is written after a failed update.
                Close()
        End Select
    End Sub

    Private Sub btnS1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnS1.Click
        intColor = 1
        Asigna_color()

    End Sub

    Private Sub btnS2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnS2.Click
        intColor = 2
        Asigna_color()

    End Sub

    Private Sub btnS3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnS3.Click
        intColor = 3
        Asigna_color()

    End Sub

    Private Sub btnS4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnS4.Click
        intColor = 4
        Asigna_color()

    End Sub

    Private Sub btnS5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnS5.Click
        intColor = 5
        Asigna_color()

    End Sub

    Private Sub btnS6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnS6.Click
        intColor = 6
        Asigna_color()
    End Sub

    Private Sub btnS7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnS7.Click
        intColor = 7
        Asigna_color()

    End Sub

    Private Sub btnS8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnS8.Click
        intColor = 8
        Asigna_color()

    End Sub

    Private Sub Asigna_color()
        ' Paints the selected slot red and every other slot blue.
        For intI = 1 To 8
            If intColor = intI Then
                ctrlBtnS(intI).BackColor = Color.Red
                ctrlBtnS(intI).ForeColor = Color.White

            Else
                ctrlBtnS(intI).BackColor = Color.Blue
                ctrlBtnS(intI).ForeColor = Color.White


            End If
        Next

        ' Before any slot is selected, intColor is 0 and ctrlLblS(0) is Nothing, so the catch
        ' skips both writes. An empty combo gives index -1, and only its "-" is stored, which Val
        ' later reads as 0.
        Try
            ctrlLblS(intColor).Text = CStr(cmbTipo.SelectedItem)
            ' Replaces the character at position intColor. For example, "00000000" with button 3
            ' and index 2 gives "00200000". Only one character is written, so index 10 would store
            ' "1". A missing or short vector is first padded with "0" to eight characters.
            strVecSup = If(strVecSup, "").PadRight(8, "0"c)
            Mid(strVecSup, intColor, 1) = cmbTipo.SelectedIndex.ToString

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Carga_controles()
        ' Positions 1 to 8 match the slot numbers used by intColor and the characters of
        ' strVecSup.
        ctrlBtnS(1) = btnS1
        ctrlBtnS(2) = btnS2
        ctrlBtnS(3) = btnS3
        ctrlBtnS(4) = btnS4
        ctrlBtnS(5) = btnS5
        ctrlBtnS(6) = btnS6
        ctrlBtnS(7) = btnS7
        ctrlBtnS(8) = btnS8

        ctrlLblS(1) = lblS1
        ctrlLblS(2) = lblS2
        ctrlLblS(3) = lblS3
        ctrlLblS(4) = lblS4
        ctrlLblS(5) = lblS5
        ctrlLblS(6) = lblS6
        ctrlLblS(7) = lblS7
        ctrlLblS(8) = lblS8


    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        ' strTip is also used as the SQL text in Cargar_CmbTip. Selecting an item overwrites it
        ' with the index.
        strTip = cmbTipo.SelectedIndex.ToString
    End Sub

    Private Sub Leer_Parametros()

        Try
            bolExisteRegistro = False


            ' The shared connection was disposed at the end of its last use, so the connection
            ' string is set again before every Open.
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            ' The key is built into the SQL as a quoted literal, so "0001" becomes '0001'.
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClave)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)

            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)

            darCnt = cmdCnt.ExecuteReader()

            If darCnt.HasRows Then
                If darCnt.Read Then


                    ' Columns are read by position: 30 holds the VAT flag, 31 the percentage, 32
                    ' the slot vector and 33 the text. Each read has its own Try, so one NULL or
                    ' wrongly typed column shows a message while the others still load.
                    Try
                        strIva = darCnt.GetString(30).Trim
                        modIva = strIva

                    Catch exc As Exception
                        MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                    Try
                        modDecIva = darCnt.GetDecimal(31)
                        decIva = modDecIva
                        ' Only the module value is changed from 0 to 1. decIva keeps 0, so the
                        ' form still shows 0.0000.
                        If modDecIva = 0 Then
                            modDecIva = 1
                        End If

                    Catch exc As Exception
                        MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                    Try
                        strVecSup = darCnt.GetString(32).Trim
                        modVecSup = strVecSup

                    Catch exc As Exception
                        MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                    Try
                        strDes = darCnt.GetString(33).Trim
                    Catch exc As Exception
                        MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try


                End If
            End If


        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            'Cerrar el objeto DataReader
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            'Cerrar la conexion
            cnnBDCnt.Close()
            'Liberar la conexion de la memoria
            cnnBDCnt.Dispose()

        End Try

    End Sub

    Private Sub Exhibe_parametros()
        ' The box is checked only for the exact string "1". Any other value, including Nothing,
        ' leaves it unchecked.
        If strIva = "1" Then
            chkIva.CheckState = CheckState.Checked
        Else
            chkIva.CheckState = CheckState.Unchecked
        End If

        ' For example, 16 becomes "16.0000" and 0.5 becomes "0.5000".
        ctxtIva.Text = Format(decIva, "##0.0000")


        For intI = 1 To 8
            ' Reads the digit for slot intI. For "00200000", slot 3 gives 2. A vector shorter than
            ' intI yields an empty string, which Val turns into 0.
            intJ = CInt(Val(Mid(strVecSup, intI, 1)))
            ' This opens a new connection for each of the 8 slots, and each call sets strTipo,
            ' which is then copied into the label.
            Leer_Tipo()
            ctrlLblS(intI).Text = strTipo
        Next

        txtDes.Text = strDes

    End Sub

    ''' <summary>
    ''' Runs the SQL in strDatos, which must be set before the call. Errors are shown here and then
    ''' rethrown.
    ''' </summary>
    Private Sub Actualiza_datos(ByVal ParamArray parDatos() As SqlParameter)
        ' The connection is opened and disposed here, so callers need not manage it.
        Try
            'Abrir la conexion
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.Parameters.AddRange(parDatos)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        Finally
            'Cerrar elobjeto 
            cmdDatos.Dispose()
            'Cerrar la conexion
            cnnBDCnt.Close()
            'Liberar la conexion de la memoria 
            cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub Grabar_parametros()

        ' Parsed before anything is written, so a bad entry leaves the database untouched.
        modDecIva = CDec(ctxtIva.Text)      'Porcentaje de iva

        If chkIva.Checked = True Then
            strIva = "1"
        Else
            strIva = "0"
        End If

        modIva = strIva
        Try
            ' Every value is sent as a parameter. Only the fixed key is built into the SQL text.
            strPrm = "UPDATE CntPrm SET CntPrm_Iva = @Iva ,CntPrm_IvaPor = @IvaPor ,CntPrm_Sup = @Sup ,CntPrm_ConVta = @ConVta WHERE CntPrm_Cve = " & PreparaStr(strClave)

            dapCnt.UpdateCommand = New SqlCommand(strPrm, cnnBDCnt)

            strDatos = strPrm
            ' Blank texts are stored as NULL through PreparaValor. strVecSup holds whatever the
            ' slot clicks wrote into it.
            Actualiza_datos(New SqlParameter("@Iva", PreparaValor(modIva)), New SqlParameter("@IvaPor", modDecIva), New SqlParameter("@Sup", PreparaValor(strVecSup)), New SqlParameter("@ConVta", PreparaValor(txtDes.Text.Trim)))

            ' Re-reads the slot descriptions, so the labels show what OpeTip holds for the saved
            ' digits.
            Exhibe_parametros()

            ' The module values are updated only after the database update succeeds, because a
            ' failure rethrows before these lines.
            modIvaInc = strIva
            modVecSup = strVecSup
            modConVta = txtDes.Text.Trim
            Beep()

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        Finally
            dapCnt.Dispose()
        End Try

    End Sub


    Private Function PreparaStr(ByVal strValor As String) As String
        ' A blank value becomes an unquoted NULL, so a comparison such as "= NULL" in the callers'
        ' queries matches no row.
        If strValor.Trim = "" Then
            Return ("NULL")
        End If
        ' Doubles single quotes so the value stays inside one SQL literal. For example, O'Neil
        ' becomes 'O''Neil'. Trimming happens after the quotes are doubled.
        strValor = Replace(strValor, "'", "''")

        Return "'" & strValor.Trim & "'"
    End Function

    Private Function PreparaValor(ByVal strValor As String) As Object
        ' A blank or whitespace-only value is stored as a database NULL. Any other value is
        ' trimmed first.
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If

        Return strValor.Trim
    End Function


    Private Sub Cargar_CmbTip()

        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strTip = "SELECT * FROM vwTipos "
            dapTip.SelectCommand = New SqlCommand(strTip, cnnBDOpe)
            dasTip = New DataSet()


            dapTip.Fill(dasTip, "tblTip")
            datTip = dasTip.Tables("tblTip")

            'Definir DataView
            If (Not dasTip Is Nothing) Then
                davTip = New DataView()
                davTip = dasTip.Tables("tblTip").DefaultView

            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            'Cerrar el objeto DataAdapter
            dapTip.Dispose()
            'Cerrar el objeto
            dasTip.Dispose()
            'Cerrar la conexion
            cnnBDOpe.Close()
            'Liberar la conexion de la memoria
            cnnBDOpe.Dispose()
        End Try

        ' Runs even when the query failed, and it then adds whatever davTip still holds.
        Carga_CmbTip()

    End Sub

    Private Sub Carga_CmbTip()
        'Inicializar el combo
        cmbTipo.Items.Clear()

        ' The loop bound comes from the default view, while rows are taken by position from its
        ' table. These match because no filter or sort is set on the view. Any row that fails to
        ' read is skipped.
        For intI = 0 To davTip.Count - 1
            Try
                dr1 = dasTip.Tables("tblTip").Rows(intI)

                cmbTipo.Items.Add(dr1("aDes"))

            Catch ex As Exception
            End Try
        Next


    End Sub

    Private Sub Leer_Tipo()


        Try
            ' Cleared first so that a missing OpeTip row or any error leaves an empty label
            ' instead of the previous slot's text.
            strTipo = ""

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' intJ becomes a quoted key. For example, 2 gives OpeTip_Cve = '2', and the
            ' description is read from column 1.
            strPrm = "SELECT * FROM OpeTip WHERE OpeTip_Cve = " & PreparaStr(intJ.ToString)
            cmdOpe = New SqlCommand(strPrm, cnnBDOpe)

            dapOpe.SelectCommand = New SqlCommand(strPrm, cnnBDOpe)

            darOpe = cmdOpe.ExecuteReader()

            If darOpe.HasRows Then
                If darOpe.Read Then


                    Try
                        strTipo = darOpe.GetString(1).Trim

                    Catch exc As Exception
                        strTipo = ""
                    End Try

                End If
            End If


        Catch exc As Exception
        Finally
            'Cerrar el objeto DataReader
            cmdOpe.Dispose()
            dapOpe.Dispose()
            If darOpe IsNot Nothing Then darOpe.Close()
            'Cerrar la conexion
            cnnBDOpe.Close()
            'Liberar la conexion de la memoria
            cnnBDOpe.Dispose()
        End Try

    End Sub


End Class
End Namespace
