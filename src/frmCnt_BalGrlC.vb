' Builds a custom balance sheet for one month from a layout read from the view vwEfi. Each layout
' row describes two columns, and each column is an account total, a signed formula over account
' totals, a signed formula over earlier subtotals, or a title. Load shows the layout, checks
' through sp_NomSub that the result account in modCtaRes exists, and prepares the month; changing
' the month reloads the bare layout and disables printing. Calculate first gets the group totals
' and the period result decRes, then a BackgroundWorker walks the rows in aOrd order, queries
' sp_BalGrlRubCta per account and writes names and totals back into the rows. Nearly every
' intermediate value lives in a form field shared by these methods, so the order of calls matters.
Imports System.Data.SqlClient
Namespace TeldeLio
Public Class frmCnt_BalGrlC

    Dim claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Each query path has its own connection field; every method sets the ConnectionString before
    ''' opening and closes and disposes it before leaving, so the same field object is reused on the
    ''' next call.
    ''' </summary>
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCntSum As New SqlConnection
    Dim cnnBDCntAct As New SqlConnection
    Dim cnnBDCntPas As New SqlConnection
    Dim cnnBDCntCap As New SqlConnection
    Dim cnnBDCntCdxBG As New SqlConnection
    Dim cnnBDCntCdxTot As New SqlConnection
    Dim cnnBDCntNomCta As New SqlConnection
    Dim cnnBDCntTot As New SqlConnection
    Dim cnnBDCntMay As New SqlConnection
    Dim cnnBDCntRub As New SqlConnection

    Dim cmdNomCta As New SqlCommand
    Dim strNomCta As String
    ''' <summary>
    ''' Holds the scalar returned by sp_NomSub; Load treats both Nothing and an empty string as a
    ''' missing result account, because VB compares Nothing equal to an empty string.
    ''' </summary>
    Dim strCtaM123 As String
    Dim bolExisteCta As Boolean

    Dim dapCdx As New SqlDataAdapter
    Dim cmdCdx As New SqlCommand
    Dim darCdx As SqlDataReader
    Dim dasCdx As New DataSet
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    Dim strCdx As String

    Dim dapCdxTot As New SqlDataAdapter
    Dim dasCdxTot As New DataSet
    Dim davCdxTot As New DataView
    Dim strCdxTot As String

    Dim cmdRub As New SqlCommand
    Dim darRub As SqlDataReader
    Dim dasRub As New DataSet
    Dim davRub As New DataView
    Dim datRub As New DataTable
    Dim strRub As String

    Dim dapAct As New SqlDataAdapter
    Dim dasAct As New DataSet
    Dim cmdAct As New SqlCommand
    Dim strAct As String
    Dim davAct As New DataView
    Dim datAct As New DataTable

    Dim dapPas As New SqlDataAdapter
    Dim dasPas As New DataSet
    Dim cmdPas As New SqlCommand
    Dim strPas As String
    Dim davPas As New DataView
    Dim datPas As New DataTable

    Dim dapCap As New SqlDataAdapter
    Dim dasCap As New DataSet
    Dim cmdCap As New SqlCommand
    Dim strCap As String
    Dim davCap As New DataView
    Dim datCap As New DataTable

    Dim dapCdxBG As New SqlDataAdapter
    Dim cmdCdxBG As New SqlCommand
    Dim darCdxBG As SqlDataReader
    Dim dasCdxBG As New DataSet
    Dim davCdxBG As New DataView
    Dim datCdxBG As New DataTable
    Dim strCdxBG As String

    Dim dapMay As New SqlDataAdapter
    Dim cmdMay As New SqlCommand
    Dim darMay As SqlDataReader
    Dim dasMay As New DataSet
    Dim davMay As New DataView
    Dim datMay As New DataTable
    Dim strMay As String

    Dim dapTot As New SqlDataAdapter
    Dim dasTot As New DataSet
    Dim cmdTot As New SqlCommand
    Dim strTot As String
    Dim davTot As New DataView
    Dim datTot As New DataTable
    Dim strSum As String
    Dim cmdSum As New SqlCommand
    ''' <summary>
    ''' One report form instance is reused for every print; the report and its data are chosen
    ''' through modRep and modDataView, which are set just before ShowDialog.
    ''' </summary>
    Dim frmImpCatalogo As New frmCnt_ImpReportes

    Dim strClaveParametros As String
    Dim intMensaje As Integer
    Dim intI As Integer
    Dim bolNuevoCdx As Boolean
    Dim strCtaContab As String
    Dim bolExisteMay As Boolean

    ''' <summary>
    ''' decTot is the last account total from Busca_Tot; decAct, decPas and decCap are the sums for
    ''' groups 1, 2 and 3; decRes is decAct minus (decPas + decCap).
    ''' </summary>
    Dim decTot As Decimal
    Dim decAct As Decimal
    Dim decPas As Decimal
    Dim decCap As Decimal
    Dim decRes As Decimal
    Dim intJ As Integer
    ''' <summary>
    ''' Sign argument passed to sp_BalGrlRubCta: 1 for accounts whose code starts with 1, and -1 for
    ''' codes starting with 2 or 3.
    ''' </summary>
    Dim intM As Integer
    Dim intL As Integer
    Dim intMaxL As Integer
    Dim intReg As Integer
    ''' <summary>
    ''' Progress bar maximum: Calcular_decRes sets it to 3, and the Calculate button sets it to the
    ''' layout row count before the worker starts.
    ''' </summary>
    Dim intMax As Integer

    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim strCta1 As String
    Dim strNom1 As String
    Dim strTot1 As String
    Dim strCta2 As String
    Dim strNom2 As String
    Dim strTot2 As String

    Dim strCta As String
    Dim strNom As String
    Dim strCtaX As String
    Dim strNumX As String
    Dim strReg1 As String
    Dim strReg2 As String
    Dim strNum1 As String
    Dim strNum2 As String
    Dim strFor1 As String
    Dim strFor2 As String
    Dim strCtaMay As String
    Dim strNomMay As String
    ''' <summary>
    ''' Month passed to every stored procedure; Exhibe_EdoFin pads it to two digits, while the
    ''' toolbar handler stores it unpadded.
    ''' </summary>
    Dim strMesOpe As String

    Dim decTot1 As Decimal
    Dim decTot2 As Decimal
    ''' <summary>
    ''' Scratch total shared by the formula loops and Calcular_DecSum, so each formula resets it to
    ''' 0 before summing.
    ''' </summary>
    Dim decSum As Decimal
    Dim strSig As String
    ''' <summary>
    ''' Subtotal slots 0 to 100, indexed by Val of a row's aNum: type-1 columns write a slot and
    ''' later type-2 columns read it. A slot number outside 0 to 100 raises an index error, which
    ''' the row's Catch shows.
    ''' </summary>
    Dim decSubTot(100) As Decimal
    Dim decRub(3) As Decimal
    Dim decRubro As Decimal
    Dim decDebe As Decimal
    Dim decHaber As Decimal
    Dim decResAct As Decimal
    Dim decDeb As Decimal
    Dim decHab As Decimal
    Dim intSubTot As Integer = 0
    Dim Respuesta

    ''' <summary>
    ''' Copies of the module-level month, month name and year, saved at the start of the toolbar
    ''' handler and restored at its end.
    ''' </summary>
    Dim strMesOpeA As String
    Dim strNomMesA As String
    Dim strAnoA As String

    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Loads the layout grid and looks up the result account; it then either prepares the current
    ''' month or, when the account is missing, opens the maintenance dialog and closes the form.
    ''' </summary>
    Private Sub frmCnt_BalGrlC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modCtaContab = ""
        strClaveParametros = "0001"
        Exhibe_Grid()
        ' sp_NomSub receives the trimmed modCtaRes quoted by PreparaStr, and Leer_NomCta stores
        ' its scalar in strCtaM123.
        strNomCta = "EXEC sp_NomSub " & PreparaStr(modCtaRes.Trim)
        Leer_NomCta()

        strMesOpe = modMesOpe
        If strCtaM123 <> Nothing Then
            Exhibe_EdoFin()
        Else
            MessageBox.Show("No existe la cuenta de resultados. ", "Consulta no autorizada ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Dim frmManCtaRes As New frmCnt_ManCtaRes2
            frmManCtaRes.ShowDialog()
            frmManCtaRes.Dispose()
            Me.Close()
        End If
        ' Setting the index raises cmbMes_SelectedIndexChanged when the index changes, which
        ' recomputes strMesOpe from the combo and runs Exhibe_EdoFin again; modMesOpe must convert
        ' to an integer between 1 and the item count, for example "3" selects index 2.
        cmbMes.SelectedIndex = CInt(strMesOpe) - 1
        lblNomMes.Text = modNomMes
    End Sub

    ''' <summary>
    ''' ExecuteScalar returns the first column of the first row, or Nothing when no row comes back;
    ''' on an exception the message is shown and strCtaM123 keeps its earlier value.
    ''' </summary>
    Private Sub Leer_NomCta()
        Try
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)
            strCtaM123 = cmdNomCta.ExecuteScalar()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the toolbar action for the month selected in cmbMes. The module-level month values are
    ''' swapped in for the action and restored before returning, and no button does anything while a
    ''' calculation is running.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        If Bw1.IsBusy Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        strMesOpeA = modMesOpe
        strNomMesA = modNomMes
        strAnoA = modAno
        ' modMesOpe becomes the 1-based month without padding (index 2 gives "3"), and strMesOpe
        ' gets the same text, which the worker later passes to sp_BalGrlRubCta.
        modMesOpe = (cmbMes.SelectedIndex + 1).ToString
        strMesOpe = modMesOpe
        modNomMes = cmbMes.SelectedItem
        strAnoA = modAno


        ' Buttons are matched by their position in the toolbar collection; positions 2 and 6 are
        ' also enabled and disabled by Exhibe_EdoFin and Bw1_RunWorkerCompleted.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2 'Impresion del balance general personalizado
                Try
                    modRep = 14
                    modFecImp = dtpFecImp.Value.ToShortDateString
                    modFecSta = " "
                    modFecImp = dtpFecImp.Value.ToShortDateString
                    ' modFecSta is a blank when the chosen print date equals today and "f"
                    ' otherwise, compared as short date strings.
                    If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                        modFecSta = " "
                    Else
                        modFecSta = "f"
                    End If
                    ' The report gets davCdxBG, whose rows hold what the last completed
                    ' calculation wrote; this button is enabled only after a calculation succeeds
                    ' for the current month.
                    modDataView = davCdxBG
                    frmImpCatalogo.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Balance General Personalizado. "
                    Registra_seguridad()
                    bolNuevoCdx = True
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try

            Case 4 'Impresion de la grafica de pastel
                modRep = 23
                ' Crear_Balance fills the vwGsf rows with the group totals before that view is
                ' handed to the report.
                Crear_Balance()
                Try
                    modFecImp = dtpFecImp.Value.ToShortDateString
                    modFecSta = " "
                    If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                        modFecSta = " "
                    Else
                        modFecSta = "f"
                    End If
                    modDataView = davCdxTot
                    frmImpCatalogo.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Gráfica de Pastel. Balance General Personalizado. "

                    Registra_seguridad()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try


            Case 6 'Calcular
                ' Order matters: Cargar_Efi reloads a fresh layout, Calcular_decRes sets decAct,
                ' decPas, decCap and decRes for the row pass to read, and only then is the bar set
                ' to the row count, because Calcular_decRes leaves it hidden with a maximum of 3.
                Cargar_Efi()
                Calcular_decRes()
                davCdxBG = New DataView
                davCdxBG = dasCdxBG.Tables("tblGrid").DefaultView
                ' The grid is detached while the worker writes into the rows, and it is rebound in
                ' Bw1_RunWorkerCompleted.
                grdCdx.DataSource = Nothing
                intMax = davCdxBG.Count
                Parametros_ProgressBar()
                btnCancelar.Visible = True
                Bw1.WorkerReportsProgress = True
                Bw1.WorkerSupportsCancellation = True
                cmbMes.Enabled = False
                Bw1.RunWorkerAsync()
        End Select
        ' For Calculate these restores run as soon as RunWorkerAsync returns; the worker reads the
        ' form field strMesOpe, not modMesOpe.
        modMesOpe = strMesOpeA
        modNomMes = strNomMesA
        modAno = strAnoA
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Handles both Click and DoubleClick to highlight the whole current row; CurrentRowIndex is -1
    ''' when there is no current row.
    ''' </summary>
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Fills the grid from vwEfi in the view's own order and shows the row count in lblReg.
    ''' </summary>
    Private Sub Exhibe_Grid()
        Try
            dasCdx.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCdx = "SELECT * FROM vwEfi"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCnt)
            dapCdx.Fill(dasCdx, "tblGrid")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblGrid").DefaultView
            grdCdx.DataSource = davCdx
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        lblReg.Text = davCdx.Count.ToString
    End Sub
    ''' <summary>
    ''' Synchronous counterpart of the Calculate path: Leer_Efi fills every row in one pass on the
    ''' calling thread, then davCdxBG is rebound to the updated table.
    ''' </summary>
    Private Sub Crear_BalGrl()
        Leer_Efi()
        davCdxBG = New DataView
        davCdxBG = dasCdxBG.Tables("tblGrid").DefaultView
    End Sub
    Private Sub Cargar_Efi()
        'Para cargar el formato del estado de situacion financiera
        Try
            ' Clears dasCdxBG and refills tblGrid from vwEfi ordered by aOrd; that order is needed
            ' because type-2 columns add decSubTot slots written by type-1 columns that come
            ' earlier.
            dasCdxBG.Clear()
            cnnBDCntCdxBG.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdxBG.Open()
            strCdxBG = "SELECT * FROM vwEfi ORDER BY aOrd"
            dapCdxBG.SelectCommand = New SqlCommand(strCdxBG, cnnBDCntCdxBG)
            dapCdxBG.Fill(dasCdxBG, "tblGrid")
            davCdxBG = New DataView
            davCdxBG = dasCdxBG.Tables("tblGrid").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxBG.Dispose()
            cnnBDCntCdxBG.Close()
            cnnBDCntCdxBG.Dispose()
        End Try
    End Sub
    Private Sub Leer_FormatoBalGrl()
        'Para cargar el formato del estado de situacion financiera
        Try
            ' Same query as Cargar_Efi; Exhibe_EdoFin calls it to drop the totals of the previous
            ' month so the grid shows the bare layout.
            dasCdxBG.Clear()
            cnnBDCntCdxBG.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdxBG.Open()
            strCdxBG = "SELECT * FROM vwEfi ORDER BY aOrd"
            dapCdxBG.SelectCommand = New SqlCommand(strCdxBG, cnnBDCntCdxBG)
            dapCdxBG.Fill(dasCdxBG, "tblGrid")
            davCdxBG = New DataView
            davCdxBG = dasCdxBG.Tables("tblGrid").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxBG.Dispose()
            cnnBDCntCdxBG.Close()
            cnnBDCntCdxBG.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Applies the same per-row rules as Calcular_resultados to every layout row in one loop,
    ''' keeping cnnBDCntTot open for all Busca_Tot calls; an error in one row is shown and the loop
    ''' goes on to the next row.
    ''' </summary>
    Private Sub Leer_Efi()

        cnnBDCntTot.ConnectionString = modstrcnnBDCnt
        cnnBDCntTot.Open()

        For intI = 0 To davCdxBG.Count - 1
            Try
                ' Each field is read in its own Try because converting a DBNull cell to String
                ' throws: a null aReg becomes "0", an account "0000", a subtotal number "00" and a
                ' formula "0".
                dr1 = dasCdxBG.Tables("tblGrid").Rows(intI)
                Try
                    strReg1 = dr1("aReg1")
                Catch ex As Exception
                    strReg1 = "0"
                End Try
                Try
                    strCta1 = dr1("aCta1")
                Catch ex As Exception
                    strCta1 = "0000"
                End Try
                Try
                    strNum1 = dr1("aNum1")
                Catch ex As Exception
                    strNum1 = "00"
                End Try
                Try
                    strFor1 = dr1("aFor1")
                Catch ex As Exception
                    strFor1 = "0"
                End Try

                Try
                    strReg2 = dr1("aReg2")
                Catch ex As Exception
                    strReg2 = "0"
                End Try
                Try
                    strCta2 = dr1("aCta2")
                Catch ex As Exception
                    strCta2 = "0000"
                End Try
                Try
                    strNum2 = dr1("aNum2")
                Catch ex As Exception
                    strNum2 = "00"
                End Try
                Try
                    strFor2 = dr1("aFor2")
                Catch ex As Exception
                    strFor2 = "0"
                End Try

                '|| Columna 1 si es De cuenta, o la primera específica SUBTOTAL
                Select Case Val(strReg1)
                    Case 0
                        ' Type 0 takes one account total, and the first digit picks the sign: 1
                        ' passes intM = 1, 2 or 3 passes -1. Any other digit, such as the default
                        ' "0000", leaves the column untouched.
                        Select Case Val(Mid(strCta1, 1, 1))
                            Case 1
                                intM = 1
                                strCtaX = strCta1
                                Busca_Tot()
                                dr1("aTot1") = decTot
                                dr1("aNom1") = strNom
                            Case 2, 3
                                intM = -1
                                strCtaX = strCta1
                                Busca_Tot()
                                ' When the account matches the first four characters of modCtaRes,
                                ' column 1 shows decRes from Calcular_decRes instead of the
                                ' looked-up total; column 2 shows decRes plus decResAct.
                                If strCtaX = Mid(modCtaRes, 1, 4) Then
                                    dr1("aTot1") = decRes
                                Else
                                    dr1("aTot1") = decTot
                                End If
                                dr1("aNom1") = strNom
                        End Select
                    Case 1 '|| Si es primera especifica SUBTOTAL
                        ' Type 1 formula: four-character account codes joined by one sign
                        ' character, with spaces removed. For "1101+1102-2101" the length is 14,
                        ' so intL = Fix((14 - 4) / 5 + 1) = 3; codes start at positions 1, 6 and
                        ' 11, the signs sit at 5 and 10, and the result is T1101 + T1102 - T2101.
                        strFor1 = Replace(dr1("aFor1"), " ", "")
                        intL = Fix((Len(strFor1.Trim) - 4) / 5 + 1)
                        decSum = 0
                        For intJ = 1 To intL
                            strCtaX = Mid(strFor1, 5 * (intJ - 1) + 1, 4)
                            If intJ = 1 Then
                                strSig = "+"
                            Else
                                ' The sign is the character just before each code, and any
                                ' character other than "-" adds.
                                strSig = Mid(strFor1, 5 * (intJ - 1), 1)
                            End If
                            ' A code whose first digit is not 1, 2 or 3 keeps the intM left by the
                            ' previous lookup.
                            Select Case Mid(strCtaX, 1, 1)
                                Case 1
                                    intM = 1
                                Case 2, 3
                                    intM = -1
                            End Select
                            Busca_Tot()
                            If strSig = "-" Then
                                decSum = decSum - decTot
                            Else
                                decSum = decSum + decTot
                            End If
                        Next
                        ' Only the last code of the formula decides whether decRes is added: when
                        ' it starts with 3, the subtotal includes the period result. The value is
                        ' also saved in slot Val(aNum1), so "04" gives slot 4.
                        If Mid(strCtaX, 1, 1) = "3" Then
                            dr1("aTot1") = decSum + decRes
                            decSubTot(Val(strNum1)) = decSum + decRes
                        Else
                            dr1("aTot1") = decSum
                            decSubTot(Val(strNum1)) = decSum
                        End If

                    Case 2 '|| Si es SUBTOTAL
                        ' Type 2 formula: two-digit subtotal numbers joined by one sign. For
                        ' "01+04-02" the length is 8, so intL = Fix(7 / 3 + 1) = 3; numbers start
                        ' at 1, 4 and 7, signs at 3 and 6, and the result is slot1 + slot4 -
                        ' slot2. Spaces are not removed here, so any space shifts these positions.
                        strFor1 = dr1("aFor1")
                        intL = Fix((Len(strFor1.Trim) - 1) / 3 + 1)
                        decSum = 0
                        For intJ = 1 To intL
                            strNumX = Mid(strFor1, 3 * (intJ - 1) + 1, 2)
                            If intJ = 1 Then
                                strSig = "+"
                            Else
                                strSig = Mid(strFor1, 3 * (intJ - 1), 1)
                            End If
                            If strSig = "-" Then
                                decSum = decSum - decSubTot(Val(strNumX))
                            Else
                                decSum = decSum + decSubTot(Val(strNumX))
                            End If
                        Next
                        dr1("aTot1") = decSum
                    Case 3 '|| pone en blanco los títulos
                        ' Title columns are cleared and their aReg is set to "3".
                        dr1("aReg1") = "3"
                        dr1("aCta1") = ""
                        dr1("aNom1") = ""
                        dr1("aNum1") = ""
                        dr1("aFor1") = ""
                End Select

                '|| Columna 2 si es De cuenta, o la primera específica
                Select Case Val(strReg2)
                    Case 0
                        Select Case Val(Mid(strCta2, 1, 1))
                            Case 1
                                intM = 1
                                strCtaX = strCta2
                                Busca_Tot()
                                dr1("aTot2") = decTot
                                dr1("aNom2") = strNom
                            Case 2, 3
                                intM = -1
                                strCtaX = strCta2
                                Busca_Tot()
                                If strCtaX = Mid(modCtaRes, 1, 4) Then
                                    ' decResAct is the credit-minus-debit sum booked directly on
                                    ' modCtaRes. This call overwrites decSum, which each formula
                                    ' branch resets before use.
                                    Calcular_DecResAct()
                                    dr1("aTot2") = decRes + decResAct
                                Else
                                    dr1("aTot2") = decTot
                                End If
                                dr1("aNom2") = strNom
                        End Select
                    Case 1 '|| Si es SUBTOTAL
                        strFor2 = Replace(dr1("aFor2"), " ", "")
                        intL = Fix((Len(strFor2.Trim) - 4) / 5 + 1)
                        decSum = 0
                        For intJ = 1 To intL
                            strCtaX = Mid(strFor2, 5 * (intJ - 1) + 1, 4)
                            If intJ = 1 Then
                                strSig = "+"
                            Else
                                strSig = Mid(strFor2, 5 * (intJ - 1), 1)
                            End If
                            Select Case Mid(strCtaX, 1, 1)
                                Case 1
                                    intM = 1
                                Case 2, 3
                                    intM = -1
                            End Select
                            Busca_Tot()
                            If strSig = "-" Then
                                decSum = decSum - decTot
                            Else
                                decSum = decSum + decTot
                            End If
                        Next

                        ' As in column 1, the first digit of the last code decides whether decRes
                        ' is added, and the subtotal slot comes from aNum2.
                        If Mid(strCtaX, 1, 1) = "3" Then
                            dr1("aTot2") = decSum + decRes
                            decSubTot(Val(strNum2)) = decSum + decRes
                        Else
                            dr1("aTot2") = decSum
                            decSubTot(Val(strNum2)) = decSum
                        End If

                    Case 2 '|| Si es SUBTOTAL
                        strFor2 = dr1("aFor2")
                        intL = Fix((Len(strFor2.Trim) - 1) / 3 + 1)
                        decSum = 0
                        For intJ = 1 To intL
                            strNumX = Mid(strFor2, 3 * (intJ - 1) + 1, 2)
                            If intJ = 1 Then
                                strSig = "+"
                            Else
                                strSig = Mid(strFor2, 3 * (intJ - 1), 1)
                            End If
                            If strSig = "-" Then
                                decSum = decSum - decSubTot(Val(strNumX))
                            Else
                                decSum = decSum + decSubTot(Val(strNumX))
                            End If
                        Next
                        dr1("aTot2") = decSum
                    Case 3 '|| pone en blanco los títulos
                        dr1("aReg2") = "3"
                        dr1("aCta2") = ""
                        dr1("aNom2") = ""
                        dr1("aNum2") = ""
                        dr1("aFor2") = ""
                End Select
            Catch ex As Exception
                ' A failure anywhere in a row is shown, and that row keeps whatever was written to
                ' it before the failure.
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next

        cnnBDCntTot.Close()
        cnnBDCntTot.Dispose()
    End Sub
    ''' <summary>
    ''' Sums the debits and the credits recorded in CntCdx for the result account, with no month
    ''' filter, and sets decResAct to credits minus debits: 5000 credited and 3000 debited give
    ''' 2000.
    ''' </summary>
    Private Sub Calcular_DecResAct()
        strSum = "SELECT SUM(CntCdx_Deb) FROM CntCdx WHERE  CntCdx_Cta = " & PreparaStr(modCtaRes)
        Calcular_DecSum()
        decDeb = decSum
        strSum = "SELECT SUM(CntCdx_Hab) FROM CntCdx WHERE  CntCdx_Cta = " & PreparaStr(modCtaRes)
        Calcular_DecSum()
        decHab = decSum
        decResAct = decHab - decDeb
    End Sub
    ''' <summary>
    ''' Runs the scalar query in strSum into decSum. A SUM over no rows returns NULL, whose
    ''' conversion to Decimal throws, so no rows gives 0; the connection is opened outside the Try,
    ''' so a failure to open reaches the caller.
    ''' </summary>
    Private Sub Calcular_DecSum()

        cnnBDCntSum.ConnectionString = modstrcnnBDCnt
        cnnBDCntSum.Open()
        cmdSum = New SqlCommand(strSum, cnnBDCntSum)
        Try
            decSum = cmdSum.ExecuteScalar
        Catch ex As Exception
            decSum = 0
        End Try
        cnnBDCntSum.Close()
        cnnBDCntSum.Dispose()
    End Sub
    ''' <summary>
    ''' Reads strCtaX, strMesOpe and intM, and sets strCta, strNom and decTot from the first row of
    ''' sp_BalGrlRubCta. The caller must have cnnBDCntTot open. When no row comes back, a message is
    ''' shown and strNom and decTot are left blank and 0.
    ''' </summary>
    Private Sub Busca_Tot()

        Try
            dasTot.Clear()
            strNom = ""
            decTot = 0
            ' intM is converted to text, so PreparaStr quotes it as '1' or '-1'; strMesOpe is sent
            ' as it stands, for example '03'.
            strTot = "EXEC sp_BalGrlRubCta " & PreparaStr(strCtaX) & "," & PreparaStr(strMesOpe) & "," & PreparaStr(intM)
            dapTot.SelectCommand = New SqlCommand(strTot, cnnBDCntTot)
            dapTot.Fill(dasTot, "tblTot")
            ' Only the first returned row is used; any further rows are ignored.
            dr2 = dasTot.Tables("tblTot").Rows(0)
            strCta = dr2("aCta")
            strNom = dr2("aNom")
            decTot = dr2("aTot")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Only the adapter is disposed here; the shared connection stays open for the next
            ' lookup.
            dapTot.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Builds the pie-chart data: the rows of vwGsf are loaded, then rows 0 to 3 get decAct,
    ''' decPas, decCap and decRes. Rows after the fourth keep their loaded values, and with fewer
    ''' rows the extra totals are not placed.
    ''' </summary>
    Private Sub Crear_Balance()
        Try
            dasCdxTot.Clear()
            cnnBDCntCdxTot.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdxTot.Open()
            strCdxTot = "SELECT * FROM vwGsf"
            dapCdxTot.SelectCommand = New SqlCommand(strCdxTot, cnnBDCntCdxTot)
            dapCdxTot.Fill(dasCdxTot, "tblTotGre")
            davCdxTot = New DataView
            davCdxTot = dasCdxTot.Tables("tblTotGre").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxTot.Dispose()
            cnnBDCntCdxTot.Close()
            cnnBDCntCdxTot.Dispose()
        End Try
        Calcular_decRes()
        For intI = 0 To davCdxTot.Count - 1
            Try
                dr1 = dasCdxTot.Tables("tblTotGre").Rows(intI)
                Select Case intI
                    Case 0
                        dr1("aTot") = decAct
                    Case 1
                        dr1("aTot") = decPas
                    Case 2
                        dr1("aTot") = decCap
                    Case 3
                        dr1("aTot") = decRes
                End Select
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next
        davCdxTot = New DataView
        davCdxTot = dasCdxTot.Tables("tblTotGre").DefaultView
    End Sub

    ''' <summary>
    ''' Runs the three group queries with one progress step before each, then decRes = decAct -
    ''' (decPas + decCap); for example 1000 - (400 + 500) = 100. It leaves PBar1 hidden and intMax
    ''' at 3.
    ''' </summary>
    Private Sub Calcular_decRes()
        intMax = 3
        Parametros_ProgressBar()
        PBar1.PerformStep()
        Exhibe_Activo()
        PBar1.PerformStep()
        Exhibe_Pasivo()
        PBar1.PerformStep()
        Exhibe_Capital()
        PBar1.Visible = False
        decRes = decAct - (decPas + decCap)
    End Sub
    ''' <summary>
    ''' Fetches sp_BalGrlRub for group '1' with sign '1' for the month and adds aTot with
    ''' DataTable.Compute; an empty result gives DBNull, whose conversion fails, so decAct becomes
    ''' 0.
    ''' </summary>
    Private Sub Exhibe_Activo()
        ' ** EXHIBE CUENTAS DE MAYOR

        Try
            dasAct.Clear()
            cnnBDCntAct.ConnectionString = modstrcnnBDCnt
            cnnBDCntAct.Open()
            strAct = "EXEC sp_BalGrlRub " & PreparaStr("1") & "," & PreparaStr(strMesOpe) & "," & PreparaStr("1")
            dapAct.SelectCommand = New SqlCommand(strAct, cnnBDCntAct)
            dapAct.Fill(dasAct, "tblAct")
            datAct = dasAct.Tables("tblAct")
            davAct = New DataView
            davAct = dasAct.Tables("tblAct").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapAct.Dispose()
            cnnBDCntAct.Close()
            cnnBDCntAct.Dispose()
        End Try
        Try
            decAct = datAct.Compute("SUM(aTot)", "")
        Catch ex As Exception
            decAct = 0
        End Try
    End Sub
    ''' <summary>
    ''' Same as Exhibe_Activo for group '2' with sign '-1', the sign Busca_Tot also uses for
    ''' accounts starting with 2.
    ''' </summary>
    Private Sub Exhibe_Pasivo()
        ' ** EXHIBE CUENTAS DE MAYOR

        Try
            dasPas.Clear()
            cnnBDCntPas.ConnectionString = modstrcnnBDCnt
            cnnBDCntPas.Open()
            strPas = "EXEC sp_BalGrlRub " & PreparaStr("2") & "," & PreparaStr(strMesOpe) & "," & PreparaStr("-1")
            dapPas.SelectCommand = New SqlCommand(strPas, cnnBDCntPas)
            dapPas.Fill(dasPas, "tblPas")
            datPas = dasPas.Tables("tblPas")
            davPas = New DataView
            davPas = dasPas.Tables("tblPas").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapPas.Dispose()
            cnnBDCntPas.Close()
            cnnBDCntPas.Dispose()
        End Try
        Try
            decPas = datPas.Compute("SUM(aTot)", "")
        Catch ex As Exception
            decPas = 0
        End Try
    End Sub
    ''' <summary>
    ''' Same as Exhibe_Activo for group '3' with sign '-1'; the result feeds decCap and, through
    ''' Calcular_decRes, decRes.
    ''' </summary>
    Private Sub Exhibe_Capital()
        ' ** EXHIBE CUENTAS DE MAYOR

        Try
            dasCap.Clear()
            cnnBDCntCap.ConnectionString = modstrcnnBDCnt
            cnnBDCntCap.Open()
            strCap = "EXEC sp_BalGrlRub " & PreparaStr("3") & "," & PreparaStr(strMesOpe) & "," & PreparaStr("-1")
            dapCap.SelectCommand = New SqlCommand(strCap, cnnBDCntCap)
            dapCap.Fill(dasCap, "tblCap")
            datCap = dasCap.Tables("tblCap")
            davCap = New DataView
            davCap = dasCap.Tables("tblCap").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCap.Dispose()
            cnnBDCntCap.Close()
            cnnBDCntCap.Dispose()
        End Try
        Try
            decCap = datCap.Compute("SUM(aTot)", "")
        Catch ex As Exception
            decCap = 0
        End Try
    End Sub

    ''' <summary>
    ''' Turns a value into a T-SQL literal for the concatenated EXEC and SELECT strings. Blank or
    ''' whitespace gives unquoted NULL; otherwise single quotes are doubled and the trimmed text is
    ''' wrapped in quotes, so " a'b " becomes 'a''b'. The argument must not be Nothing, since Trim
    ''' is called on it.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim() & "'"
        End If
    End Function

    ''' <summary>
    ''' Shows the bar from 0 to intMax in steps of 1, so intMax must be set before the call.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub
    ''' <summary>
    ''' Runs on the worker thread: opens cnnBDCntTot once for every Busca_Tot in the pass, then for
    ''' each layout row checks for cancellation, reports the row index and fills that row through
    ''' Calcular_resultados.
    ''' </summary>
    Private Sub Bw1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Bw1.DoWork
        cnnBDCntTot.ConnectionString = modstrcnnBDCnt
        cnnBDCntTot.Open()

        ' intI is a form field rather than a local because Calcular_resultados reads it to pick
        ' the row.
        For intI = 0 To davCdxBG.Count - 1
            If Bw1.CancellationPending Then
                e.Cancel = True
                Exit For
            Else
                ' The row index itself is reported and goes straight into PBar1.Value; it runs
                ' from 0 to Count - 1, inside the bar's range of 0 to Count.
                Bw1.ReportProgress(intI)
                Calcular_resultados()
            End If
        Next

        cnnBDCntTot.Close()
        cnnBDCntTot.Dispose()
    End Sub
    ''' <summary>
    ''' Fills row intI of tblGrid. For each of its two columns, aReg selects an account total (0), a
    ''' signed sum of account totals saved as a subtotal (1), a signed sum of saved subtotals (2),
    ''' or a blank title (3). It needs cnnBDCntTot open and decRes already computed.
    ''' </summary>
    Private Sub Calcular_resultados()
        Try
            dr1 = dasCdxBG.Tables("tblGrid").Rows(intI)

            Try
                strReg1 = dr1("aReg1")
            Catch ex As Exception
                strReg1 = "0"
            End Try
            Try
                strCta1 = dr1("aCta1")
            Catch ex As Exception
                strCta1 = "0000"
            End Try
            Try
                strNum1 = dr1("aNum1")
            Catch ex As Exception
                strNum1 = "00"
            End Try
            Try
                strFor1 = dr1("aFor1")
            Catch ex As Exception
                strFor1 = "0"
            End Try

            Try
                strReg2 = dr1("aReg2")
            Catch ex As Exception
                strReg2 = "0"
            End Try
            Try
                strCta2 = dr1("aCta2")
            Catch ex As Exception
                strCta2 = "0000"
            End Try
            Try
                strNum2 = dr1("aNum2")
            Catch ex As Exception
                strNum2 = "00"
            End Try
            Try
                strFor2 = dr1("aFor2")
            Catch ex As Exception
                strFor2 = "0"
            End Try

            '|| Columna 1 si es De cuenta, o la primera específica
            Select Case Val(strReg1)
                ' Val of a blank or non-numeric aReg is 0, so such a column is handled as an
                ' account column.
                Case 0
                    Select Case Val(Mid(strCta1, 1, 1))
                        Case 1
                            intM = 1
                            strCtaX = strCta1
                            Busca_Tot()
                            dr1("aTot1") = decTot
                            dr1("aNom1") = strNom
                        Case 2, 3
                            intM = -1
                            strCtaX = strCta1
                            Busca_Tot()
                            If strCtaX = Mid(modCtaRes, 1, 4) Then
                                dr1("aTot1") = decRes
                            Else
                                dr1("aTot1") = decTot
                            End If
                            dr1("aNom1") = strNom
                    End Select
                Case 1 '|| Si es SUBTOTAL
                    ' Spaces are stripped first, so "1101 + 2101" becomes "1101+2101": the length
                    ' is 9, intL = Fix(5 / 5 + 1) = 2, and the result is T1101 + T2101.
                    strFor1 = Replace(dr1("aFor1"), " ", "")
                    intL = Fix((Len(strFor1.Trim) - 4) / 5 + 1)
                    decSum = 0
                    For intJ = 1 To intL
                        strCtaX = Mid(strFor1, 5 * (intJ - 1) + 1, 4)
                        If intJ = 1 Then
                            strSig = "+"
                        Else
                            strSig = Mid(strFor1, 5 * (intJ - 1), 1)
                        End If
                        Select Case Mid(strCtaX, 1, 1)
                            Case 1
                                intM = 1
                            Case 2, 3
                                intM = -1
                        End Select
                        Busca_Tot()
                        If strSig = "-" Then
                            decSum = decSum - decTot
                        Else
                            decSum = decSum + decTot
                        End If
                    Next
                    ' Rows run top-down in aOrd order, so a type-2 column can only use slots
                    ' written by rows above it in this pass.
                    If Mid(strCtaX, 1, 1) = "3" Then
                        dr1("aTot1") = decSum + decRes
                        decSubTot(Val(strNum1)) = decSum + decRes
                    Else
                        dr1("aTot1") = decSum
                        decSubTot(Val(strNum1)) = decSum
                    End If
                Case 2 '|| Si es SUBTOTAL
                    strFor1 = dr1("aFor1")
                    ' For "03-01" the length is 5, so intL = Fix(4 / 3 + 1) = 2, and the total is
                    ' slot3 - slot1.
                    intL = Fix((Len(strFor1.Trim) - 1) / 3 + 1)
                    decSum = 0
                    For intJ = 1 To intL
                        strNumX = Mid(strFor1, 3 * (intJ - 1) + 1, 2)
                        If intJ = 1 Then
                            strSig = "+"
                        Else
                            strSig = Mid(strFor1, 3 * (intJ - 1), 1)
                        End If
                        If strSig = "-" Then
                            decSum = decSum - decSubTot(Val(strNumX))
                        Else
                            decSum = decSum + decSubTot(Val(strNumX))
                        End If
                    Next
                    dr1("aTot1") = decSum
                Case 3 '|| pone en blanco los títulos
                    dr1("aReg1") = "3"
                    dr1("aCta1") = ""
                    dr1("aNom1") = ""
                    dr1("aNum1") = ""
                    dr1("aFor1") = ""
            End Select

            '|| Columna 2 si es De cuenta, o la primera específica
            Select Case Val(strReg2)
                Case 0
                    Select Case Val(Mid(strCta2, 1, 1))
                        Case 1
                            intM = 1
                            strCtaX = strCta2
                            Busca_Tot()
                            dr1("aTot2") = decTot
                            dr1("aNom2") = strNom
                        Case 2, 3
                            intM = -1
                            strCtaX = strCta2
                            Busca_Tot()
                            If strCtaX = Mid(modCtaRes, 1, 4) Then
                                ' Column 2 adds the entries booked directly on the result account
                                ' to decRes, as Leer_Efi does.
                                Calcular_DecResAct()
                                dr1("aTot2") = decRes + decResAct
                            Else
                                dr1("aTot2") = decTot
                            End If
                            dr1("aNom2") = strNom
                    End Select

                Case 1 '|| Si es SUBTOTAL
                    strFor2 = Replace(dr1("aFor2"), " ", "")
                    intL = Fix((Len(strFor2.Trim) - 4) / 5 + 1)
                    decSum = 0
                    For intJ = 1 To intL
                        strCtaX = Mid(strFor2, 5 * (intJ - 1) + 1, 4)
                        If intJ = 1 Then
                            strSig = "+"
                        Else
                            strSig = Mid(strFor2, 5 * (intJ - 1), 1)
                        End If
                        Select Case Mid(strCtaX, 1, 1)
                            Case 1
                                intM = 1
                            Case 2, 3
                                intM = -1
                        End Select
                        Busca_Tot()
                        If strSig = "-" Then
                            decSum = decSum - decTot
                        Else
                            decSum = decSum + decTot
                        End If
                    Next
                    If Mid(strCtaX, 1, 1) = "3" Then
                        dr1("aTot2") = decSum + decRes
                        decSubTot(Val(strNum2)) = decSum + decRes
                    Else
                        dr1("aTot2") = decSum
                        decSubTot(Val(strNum2)) = decSum
                    End If

                Case 2 '|| Si es SUBTOTAL
                    strFor2 = dr1("aFor2")
                    intL = Fix((Len(strFor2.Trim) - 1) / 3 + 1)
                    decSum = 0
                    For intJ = 1 To intL
                        strNumX = Mid(strFor2, 3 * (intJ - 1) + 1, 2)
                        If intJ = 1 Then
                            strSig = "+"
                        Else
                            strSig = Mid(strFor2, 3 * (intJ - 1), 1)
                        End If
                        If strSig = "-" Then
                            decSum = decSum - decSubTot(Val(strNumX))
                        Else
                            decSum = decSum + decSubTot(Val(strNumX))
                        End If
                    Next
                    dr1("aTot2") = decSum
                Case 3 '|| pone en blanco los títulos
                    dr1("aReg2") = "3"
                    dr1("aCta2") = ""
                    dr1("aNom2") = ""
                    dr1("aNum2") = ""
                    dr1("aFor2") = ""
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
    Private Sub Bw1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles Bw1.ProgressChanged
        ' ProgressPercentage carries the row index from Bw1_DoWork, not a percentage.
        PBar1.Value = e.ProgressPercentage
    End Sub
    ''' <summary>
    ''' On success, printing is enabled and Calculate disabled until the month changes; after a
    ''' cancel or an error the buttons stay as they were. In every case the bar value is reset, the
    ''' grid is rebound to davCdxBG with whatever rows were filled, and month selection is unlocked.
    ''' </summary>
    Private Sub Bw1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Bw1.RunWorkerCompleted
        If e.Cancelled Then
            btnCancelar.Visible = False
            PBar1.Visible = False
            Beep()
            MessageBox.Show("Proceso Cancelado...", "Status...")
        Else
            If Not (e.Error Is Nothing) Then
                Beep()
                MessageBox.Show("Ocurrió un error...", "Status...")
            Else
                tbaPrincipal.Buttons(2).Enabled = True
                tbaPrincipal.Buttons(6).Enabled = False
                btnCancelar.Visible = False
                PBar1.Visible = False
                Beep()

            End If
        End If
        PBar1.Value = 0
        grdCdx.DataSource = davCdxBG
        cmbMes.Enabled = True

    End Sub
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Only requests cancellation; DoWork checks for it before the next row, so the row in
        ' progress finishes.
        Bw1.CancelAsync()
    End Sub

    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        ' 1.ToString binds first, so this is SelectedIndex + "1", which VB adds numerically after
        ' converting the string: index 2 gives 3, stored as "3" and later padded to "03".
        strMesOpe = cmbMes.SelectedIndex + 1.ToString
        lblNomMes.Text = cmbMes.SelectedItem.ToString
        Exhibe_EdoFin()
    End Sub
    ''' <summary>
    ''' Resets the form for a newly selected month: reloads the bare layout, pads strMesOpe to two
    ''' digits (StrDup(1, "0") &amp; "3" gives "03", and a two-character month gets no padding),
    ''' sets the print date to today, and keeps printing disabled until Calculate succeeds.
    ''' </summary>
    Private Sub Exhibe_EdoFin()
        Leer_FormatoBalGrl()
        strMesOpe = StrDup(2 - Len(strMesOpe.Trim), "0") & strMesOpe.Trim
        dtpFecImp.Value = Today.Date
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(6).Enabled = True
        dtpFecImp.Focus()

    End Sub


End Class
End Namespace
