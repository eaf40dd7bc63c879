Imports System.Data.SqlClient

Namespace TeldeLio
''' <summary>
''' Movements and balances, for the operating month, of the accounts assigned to one cost centre
''' (character N of CntCat_Cen is "1" for centre N). Prints modRep 19 (cyrCenCos).
''' </summary>
Partial Public Class frmCnt_CenCosto
    ''' <summary>
    ''' Produces the company logo shown in PicLogo when the form loads.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlConnection
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim davCdx As New DataView
    Dim strCdx As String
    ''' <summary>
    ''' Key and name of the centre last queried. Printing passes these to the report, not the
    ''' current text of txtCc, and the print button is turned off whenever that text changes.
    ''' </summary>
    Dim strCec As String
    Dim strNomCec As String
    Dim strCta As String
    ''' <summary>
    ''' Nature of the major account of the row being filled, read for each row. Saldo reverses the
    ''' sign when it is "1".
    ''' </summary>
    Dim strNat As String
    ''' <summary>
    ''' Running totals of the four amount columns over every listed account, shown in the labels
    ''' under the grid. They are reset at the start of each query.
    ''' </summary>
    Dim decIni, decDeb, decHab, decFin As Decimal
    ''' <summary>
    ''' Debit (0) and credit (1) sums for the current account, filled by Sumar and read right after
    ''' each call.
    ''' </summary>
    Dim decSum(1) As Decimal
    Dim intI As Integer

    Private Sub frmCnt_CenCosto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveCec = ""
        txtCc.Text = ""
        dtpFecImp.Value = Today.Date
        lblNomMes.Text = modNomMes
        ' Print stays off until a query returns accounts. Exhibe_grid turns it on, and any edit of
        ' the key turns it off again.
        tbaPrincipal.Buttons(4).Enabled = False
        ToolTip1.SetToolTip(grdCdx, "Click en columna para ordenar")
        txtCc.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Consultar
                Cursor.Current = Cursors.WaitCursor
                Exhibe_grid()
                Cursor.Current = Cursors.Default
            Case 4 'Imprimir
                If davCdx.Count = 0 Then
                    MessageBox.Show("El centro de costo no tiene cuentas asignadas", "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                ' Report settings reach frmCnt_ImpReportes through module variables: report 19,
                ' the centre key and name, the print date, a date flag and the grid's view.
                modRep = 19
                modClaveCec = strCec
                modNomCec = strNomCec
                modFecImp = dtpFecImp.Value.ToShortDateString
                ' modFecSta is a blank when the print date is today and "f" for any other date.
                If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then modFecSta = " " Else modFecSta = "f"
                modDataView = davCdx
                Dim frmImpReporte As New frmCnt_ImpReportes
                frmImpReporte.ShowDialog()
                frmImpReporte.Dispose()
                ' The print is logged through Registra_seguridad with type "R" and a text naming
                ' the centre, once the report dialog has closed.
                strTipo = "R"
                strActividad = "Reporte: Centro de costo " & strCec & ", " & strNomCec
                Registra_seguridad()
        End Select
    End Sub

    Private Sub txtCc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc.KeyDown
        If e.KeyCode = Keys.Enter And Len(txtCc.Text) <> 0 Then
            ' "7" becomes "007".
            txtCc.Text = StrDup(3 - Len(txtCc.Text), "0") & txtCc.Text
            Exhibe_grid()
        End If
    End Sub

    Private Sub txtCc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc.KeyPress
        ' Only digits and control keys are typed into the box. Enter is swallowed here because
        ' KeyDown has already padded the key and run the query.
        If Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Or e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtCc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc.TextChanged
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub ConsultarCentrosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarCentrosToolStripMenuItem.Click
        ' Cleared before the dialog opens, so a key that is still empty afterwards means no centre
        ' was picked.
        modClaveCec = ""
        Dim frmConCatCen As New frmCnt_ConsultaCec
        frmConCatCen.ShowDialog()
        frmConCatCen.Dispose()
        If modClaveCec <> "" Then
            txtCc.Text = modClaveCec
            Exhibe_grid()
        End If
        txtCc.Focus()
    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.CurrentCellChanged
        If grdCdx.CurrentRowIndex <> -1 AndAlso grdCdx.CurrentRowIndex < davCdx.Count Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Opening balance: earlier months plus the "PA" opening vouchers; movements: the operating
    ''' month without them. Signs follow the nature of the major account, as in the ledger.
    ''' </summary>
    Private Sub Exhibe_grid()
        ErrorProv.SetError(txtCc, "")
        ' Starts from an empty view, so a rejected key leaves an empty grid and print stays off.
        davCdx = New DataView(New DataTable("grdCdx"))
        decIni = 0 : decDeb = 0 : decHab = 0 : decFin = 0
        strCec = txtCc.Text.Trim
        Try
            ' One connection serves the whole query. Leer_Dato and Sumar run their commands on it
            ' while it is open, so they must run between this Open and the Close in Finally.
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            ' The name lookup doubles as the existence test, since Leer_Dato gives "" when no row
            ' or a NULL comes back.
            strNomCec = Leer_Dato("SELECT CntCec_Nombre FROM CntCec WHERE CntCec_Clave = @Cta", strCec)
            lblNomCec.Text = strNomCec
            If Len(strCec) <> 3 Or strNomCec = "" Then
                Beep()
                ErrorProv.SetError(txtCc, "No existe el centro de costo")
                txtCc.Focus()
            Else
                ' Lists the accounts whose CntCat_Cen holds "1" at the position equal to the
                ' centre number; for example, centre 007 checks the 7th character. The four amount
                ' columns start at 0.00 and are filled row by row below.
                strCdx = "SELECT CntCat_Clave AS aCta, CntCat_Nombre AS aNom, 0.00 AS aIni, 0.00 AS aDeb, " & _
                         "0.00 AS aHab, 0.00 AS aFin FROM CntCat WHERE SUBSTRING(CntCat_Cen, @Cc, 1) = @Uno ORDER BY CntCat_Clave"
                dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCnt)
                ' CInt turns the padded key into the SUBSTRING position, for example "007" into 7.
                dapCdx.SelectCommand.Parameters.AddWithValue("@Cc", CInt(strCec))
                dapCdx.SelectCommand.Parameters.AddWithValue("@Uno", "1")
                dasCdx = New DataSet
                dapCdx.Fill(dasCdx, "grdCdx")
                davCdx = dasCdx.Tables("grdCdx").DefaultView
                For intI = 0 To davCdx.Count - 1
                    strCta = davCdx(intI).Item("aCta").ToString.Trim
                    ' The nature is read from the major account, the first four characters of the
                    ' key; for example, "11010001" reads account "1101".
                    strNat = Leer_Dato("SELECT CntCat_Nat FROM CntCat WHERE CntCat_Clave = @Cta", Mid(strCta, 1, 4))
                    ' Opening: everything before the operating month, plus every PA voucher of any
                    ' month, this one included.
                    Sumar("AND (aMes < @Mes OR LEFT(aCve,2) = @PA)")
                    davCdx(intI).Item("aIni") = Saldo(decSum(0), decSum(1))
                    ' Movements: the operating month without PA vouchers, so no amount is counted
                    ' in both opening and movements.
                    Sumar("AND aMes = @Mes AND LEFT(aCve,2) <> @PA")
                    davCdx(intI).Item("aDeb") = decSum(0)
                    davCdx(intI).Item("aHab") = decSum(1)
                    ' Final balance is the opening plus the net movement under the same sign rule.
                    ' For nature "1", an opening of 500, debits of 100 and credits of 300 give 500
                    ' + (300 − 100) = 700.
                    davCdx(intI).Item("aFin") = davCdx(intI).Item("aIni") + Saldo(decSum(0), decSum(1))
                    decIni += davCdx(intI).Item("aIni")
                    decDeb += decSum(0)
                    decHab += decSum(1)
                    decFin += davCdx(intI).Item("aFin")
                Next
                If davCdx.Count = 0 Then
                    MessageBox.Show("El centro de costo no tiene cuentas asignadas", "Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every path, the rejected key and the error included, so the connection is
            ' closed before the next query opens it again.
            dapCdx.Dispose()
            cnnBDCnt.Close()
        End Try
        ' No new-row line: the list is read only.
        davCdx.AllowNew = False
        grdCdx.DataSource = davCdx
        ' The labels and the print button are refreshed after the Try, so they run even when the
        ' query failed or the key was rejected.
        lblReg.Text = davCdx.Count.ToString
        lblIni.Text = Format(decIni, "#,##0.00")
        lblDeb.Text = Format(decDeb, "#,##0.00")
        lblHab.Text = Format(decHab, "#,##0.00")
        lblFin.Text = Format(decFin, "#,##0.00")
        tbaPrincipal.Buttons(4).Enabled = davCdx.Count > 0
    End Sub

    Private Sub Sumar(ByVal strCond As String)
        ' Sums debits and credits in vwDiaGrl for every account whose key starts with strCta, so a
        ' summary account also takes in its sub-accounts. strCond adds the month and voucher
        ' filter, using @Mes and @PA.
        Dim cmdSum As New SqlCommand("SELECT SUM(aDeb), SUM(aHab) FROM vwDiaGrl WHERE LEFT(aCta, @Len) = @Cta " & strCond, cnnBDCnt)
        cmdSum.Parameters.AddWithValue("@Len", Len(strCta))
        cmdSum.Parameters.AddWithValue("@Cta", strCta)
        ' Val and CInt turn the operating month text into its number; for example, "03" gives 3.
        cmdSum.Parameters.AddWithValue("@Mes", CInt(Val(modMesOpe)))
        cmdSum.Parameters.AddWithValue("@PA", "PA")
        Dim darSum As SqlDataReader = cmdSum.ExecuteReader
        ' Reset before reading, because SUM returns NULL for an account with no rows. Without the
        ' reset, that account would take the previous account's sums.
        decSum(0) = 0
        decSum(1) = 0
        If darSum.Read Then
            If Not darSum.IsDBNull(0) Then decSum(0) = darSum.GetDecimal(0)
            If Not darSum.IsDBNull(1) Then decSum(1) = darSum.GetDecimal(1)
        End If
        darSum.Close()
        cmdSum.Dispose()
    End Sub

    Private Function Saldo(ByVal decCar As Decimal, ByVal decAbo As Decimal) As Decimal
        ' Nature "1" balances grow with credits, and any other value grows with debits. With
        ' debits of 100 and credits of 300, "1" gives 200 and any other nature gives −200.
        If strNat = "1" Then Return decAbo - decCar
        Return decCar - decAbo
    End Function

    Private Function Leer_Dato(ByVal strSql As String, ByVal strValor As String) As String
        Dim cmdDato As New SqlCommand(strSql, cnnBDCnt)
        cmdDato.Parameters.AddWithValue("@Cta", strValor)
        Dim objDato As Object = cmdDato.ExecuteScalar
        cmdDato.Dispose()
        If objDato Is Nothing OrElse IsDBNull(objDato) Then Return ""
        Return objDato.ToString.Trim
    End Function

End Class
End Namespace
