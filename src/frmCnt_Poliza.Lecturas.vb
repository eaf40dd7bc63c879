' Runs the entry-line half of the voucher form: a DataView (davCdx) bound to grdCdx holds the
' lines, and a set of catalog readers fill form-level fields that the grid code reads back.
' Proceso_inicializar gives the grid its columns. Leer_TipPol reads the voucher type and its next
' folio. Verifica_Cc resolves the account keyed into four boxes through Leer_CtaContab.
' Registra_EnGrid then writes a new or edited line and calls Calcula_total. The readers talk
' through shared fields (strCtaContab, strDesc, strTraSat, bolNuevoCdx and others) and share
' connection objects, so they must run one after another.
Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_Poliza
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one grid line from the entry controls and either appends it (bolNuevoCdx True) or
    ''' overwrites the grid's current row. It ends by recomputing totals and setting bolNuevoCdx
    ''' back to True, so the next call appends unless a caller sets the flag to False first.
    ''' </summary>
    Private Sub Registra_EnGrid()
        Dim arow As DataRowView
        Dim arow2 As DataRowView
        Dim strOpc As String

        Activar_imprimir(True)

        ' The text-to-Decimal conversion throws on empty or non-numeric input, and in that case an
        ' exchange rate of 1 is stored.
        Try
            decTc = txtTc.Text
        Catch ex As Exception
            decTc = 1
        End Try

        Try
            strRfc = txtRfcBenef.Text.Trim
        Catch ex As Exception
            strRfc = ""
        End Try

        Try
            strUuid = txtUuid.Text.Trim
        Catch ex As Exception
            strUuid = ""
        End Try

        ' Unless bolModUuid is set, the UUID is appended to the concept. An empty UUID therefore
        ' leaves a trailing space, which Trim does not remove because it runs before the
        ' concatenation.
        If bolModUuid = False Then
            strDes = txtConc.Text.Trim & " " & strUuid
        Else
            strDes = txtConc.Text.Trim
        End If
        ' Keeps the description at 150 characters at most: a 160-character concept is cut to its
        ' first 150.
        If Len(strDes) > 150 Then
            strDes = Mid(strDes, 1, 150)
        End If

        If bolNuevoCdx = True Then
            ' Added with the grid unbound: Mono's DataGrid stops following the current row when a row is added under it.
            grdCdx.DataSource = Nothing
            ' Character 25 of modVecCnt picks where the amounts come from. "0" takes the raw
            ' txtDebe/txtHaber text and "1" takes decDeb/decHab. With any other character no row
            ' is added, but totals are still recomputed.
            strOpc = Mid(modVecCnt, 25, 1)
            If strOpc = "0" Then
                Try
                    arow = davCdx.AddNew()
                    arow.BeginEdit()
                    arow("aCta") = strCtaContab.Trim
                    arow("aNom") = lblDesc.Text.Trim
                    arow("aDes") = strDes
                    ' The amounts are assigned as text here, so the column types convert them. A
                    ' conversion failure lands in the Catch, which shows the message and cancels
                    ' the pending row.
                    arow("aDeb") = txtDebe.Text
                    arow("aHab") = txtHaber.Text
                    arow("aRef") = txtRef.Text
                    arow("aUuidCdx") = strUuid
                    arow("aRfcCdx") = strRfc
                    arow("aTcCdx") = decTc
                    arow.EndEdit()
                Catch ex As Exception
                    If arow IsNot Nothing Then arow.CancelEdit()
                    MessageBox.Show(ex.Message.ToString)
                End Try
            ElseIf strOpc = "1" Then
                Try
                    arow2 = davCdx.AddNew()
                    arow2.BeginEdit()
                    arow2("aCta") = strCtaContab.Trim
                    arow2("aNom") = lblDesc.Text.Trim
                    arow2("aDes") = strDes
                    ' decDeb and decHab are form fields that must already hold the amounts before
                    ' this branch runs.
                    arow2("aDeb") = decDeb
                    arow2("aHab") = decHab
                    arow2("aRef") = txtRef.Text
                    arow2("aUuidCdx") = strUuid
                    arow2("aRfcCdx") = strRfc
                    arow2("aTcCdx") = decTc
                    arow2.EndEdit()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            End If
            grdCdx.DataSource = davCdx
        Else
            ' The edit path uses the same option character, but targets the row at
            ' grdCdx.CurrentRowIndex instead of adding one.
            strOpc = Mid(modVecCnt, 25, 1)
            If strOpc = "0" Then
                Try
                    ' The row is re-read by grid index for every column, so the grid's current row
                    ' must not move between these assignments.
                    arow = davCdx.Item(grdCdx.CurrentRowIndex())
                    arow.BeginEdit()
                    davCdx.Item(grdCdx.CurrentRowIndex()).Item("aCta") = strCtaContab.Trim
                    davCdx.Item(grdCdx.CurrentRowIndex()).Item("aNom") = lblDesc.Text.Trim
                    davCdx.Item(grdCdx.CurrentRowIndex()).Item("aDes") = strDes
                    davCdx.Item(grdCdx.CurrentRowIndex()).Item("aDeb") = txtDebe.Text
                    davCdx.Item(grdCdx.CurrentRowIndex()).Item("aHab") = txtHaber.Text
                    davCdx.Item(grdCdx.CurrentRowIndex()).Item("aRef") = txtRef.Text
                    davCdx.Item(grdCdx.CurrentRowIndex()).Item("aUuidCdx") = strUuid
                    davCdx.Item(grdCdx.CurrentRowIndex()).Item("aRfcCdx") = strRfc
                    davCdx.Item(grdCdx.CurrentRowIndex()).Item("aTcCdx") = decTc
                    arow.EndEdit()
                Catch ex As Exception
                    If arow IsNot Nothing Then arow.CancelEdit()
                    MessageBox.Show(ex.Message.ToString)
                End Try
            ElseIf strOpc = "1" Then
                Try
                    davCdx.Item(grdCdx.CurrentRowIndex()).Item("aCta") = strCtaContab.Trim
                    davCdx.Item(grdCdx.CurrentRowIndex()).Item("aNom") = lblDesc.Text.Trim
                    davCdx.Item(grdCdx.CurrentRowIndex()).Item("aDes") = strDes
                    davCdx.Item(grdCdx.CurrentRowIndex()).Item("aDeb") = decDeb
                    davCdx.Item(grdCdx.CurrentRowIndex()).Item("aHab") = decHab
                    davCdx.Item(grdCdx.CurrentRowIndex()).Item("aRef") = txtRef.Text
                    davCdx.Item(grdCdx.CurrentRowIndex()).Item("aUuidCdx") = strUuid
                    davCdx.Item(grdCdx.CurrentRowIndex()).Item("aRfcCdx") = strRfc
                    davCdx.Item(grdCdx.CurrentRowIndex()).Item("aTcCdx") = decTc
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            End If
        End If

        ' Totals are recomputed after every add or edit; Calcula_total also leaves the grid on its
        ' last row.
        Calcula_total()
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' Clears the working account and resets the date picker range. It then stores the picker's
    ''' date in strFechaG as yyyyMMdd text, so it has to run after Rango_Fecha has set the date.
    ''' </summary>
    Private Sub Inicializa_forma()
        strCtaContab = ""
        Inicializar_cuenta()
        Rango_Fecha()
        strFechaG = Format(CDate(dtpFecha.Text), "yyyyMMdd")
    End Sub

    ''' <summary>
    ''' Limits the date picker to the operating month modMesOpe of year modAno, with the date
    ''' defaulting to the month's first day, or to today when that month is the current one.
    ''' </summary>
    Private Sub Rango_Fecha()
        ' The whole-year range is applied first, so the later month bounds fall inside the current
        ' range while MinDate and MaxDate are set one at a time.
        dtpFecha.MinDate = New Date(modAno, 1, 1)
        dtpFecha.MaxDate = New Date(modAno, 12, 31)

        ' Only in the current year and month is the upper bound today instead of day modDia. For
        ' example, with modMesOpe "03" in an earlier month, the range runs from day 1 to day
        ' modDia of month 3.
        If Val(modAno) = Val(Today.Year.ToString) Then
            If Val(Today.Month.ToString) = Val(modMesOpe) Then
                dtpFecha.MinDate = New Date(modAno, Val(modMesOpe), 1)
                dtpFecha.MaxDate = Today.Date
                dtpFecha.Text = Today.ToShortDateString()
            Else
                dtpFecha.MinDate = New Date(modAno, Val(modMesOpe), 1)
                dtpFecha.MaxDate = New Date(modAno, Val(modMesOpe), modDia)
                dtpFecha.Text = New Date(modAno, Val(modMesOpe), 1).ToShortDateString()
            End If
        Else
            dtpFecha.MinDate = New Date(modAno, Val(modMesOpe), 1)
            dtpFecha.MaxDate = New Date(modAno, Val(modMesOpe), modDia)
            dtpFecha.Text = New Date(modAno, Val(modMesOpe), 1).ToShortDateString()
        End If
    End Sub

    ''' <summary>
    ''' Returns the form to its empty state: the grid is reloaded with no lines, the total labels
    ''' and the modDecTotDiot accumulator are cleared, and only the type entry is left enabled.
    ''' </summary>
    Private Sub Proceso_inicializar()
        Inicializar_camposTxt()
        Carga_FormatoGrid()

        lblDebe.Text = ""
        lblHaber.Text = ""
        lblDif.Text = ""
        lblReg.Text = ""

        modDecTotDiot = Nothing
        modStrCvePrvDiot = ""

        Activar_tipo(True)
        Activar_cuenta(False)                                  'Cuenta contable
        Activar_concepto(False)
        Activar_imprimir(False)                                'Impresion
        Activar_cancelar(False)
        bolNuevoCdx = True
        btnBorrar.Visible = False
        btnModificar.Visible = False
    End Sub

    ''' <summary>
    ''' Clears the per-line entry fields after a line is registered.
    ''' </summary>
    Private Sub Inicializa_Movimiento()
        txtDebe.Text = ""
        txtHaber.Text = ""

        lblDesc.Text = ""

        ' When strTraSat is "0" (the case where Leer_CtaContab enables txtRef), the reference is
        ' kept for the next line; otherwise it is cleared.
        If strTraSat <> "0" Then
            txtRef.Text = ""
        End If

        Inicializa_MensajeCuenta()
        bolNuevoCdx = True
    End Sub

    Private Sub Inicializa_MensajeCuenta()
        lblMayor.Text = ""
        lblSub1.Text = ""
        lblSub2.Text = ""
    End Sub

    Private Sub Border_MensajeCuenta()
        lblMsg.BorderStyle = BorderStyle.Fixed3D
    End Sub

    ''' <summary>
    ''' Reloads tblGrid from vwPolCdx and rebinds grdCdx to its default view. Clearing dasCdx first
    ''' drops earlier rows before Fill appends into the same table.
    ''' </summary>
    Private Sub Carga_FormatoGrid()
        Try
            dasCdx.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strCdx = "SELECT * FROM vwPolCdx WHERE aCve='0000000000'"

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCnt)
            dapCdx.Fill(dasCdx, "tblGrid")
            davCdx = New DataView
            ' davCdx is the table's DefaultView, so every row added or edited through it changes
            ' tblGrid directly.
            davCdx = dasCdx.Tables("tblGrid").DefaultView
            grdCdx.DataSource = davCdx


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Shows an account key in the four segment boxes. When modClaveCnt is blank, it reuses
    ''' strCtaContabAnt, the last key that Verifica_Cc worked on.
    ''' </summary>
    Private Sub Asigna_txtCC()
        If Len(modClaveCnt.Trim()) = 0 Then
            modClaveCnt = strCtaContabAnt
        End If
        ' The key is read as four 4-character groups at positions 1, 6, 11 and 16, so one
        ' separator character is expected between groups: "AAAA BBBB CCCC DDDD" splits into AAAA,
        ' BBBB, CCCC and DDDD.
        txtCc1.Text = Mid(modClaveCnt, 1, 4)
        txtCc2.Text = Mid(modClaveCnt, 6, 4)
        txtCc3.Text = Mid(modClaveCnt, 11, 4)
        txtCc4.Text = Mid(modClaveCnt, 16, 4)
        strCtaContab = modClaveCnt
    End Sub

    ''' <summary>
    ''' Validates the account from the four boxes. It reads the description of each parent level
    ''' into lblMayor, lblSub1 and lblSub2, sets bolExisteNivInf to say whether the account has a
    ''' lower level, and then reads the account's own description into lblDesc.
    ''' </summary>
    Private Sub Verifica_Cc()
        ' The boxes are joined without separators just to count digits. Lengths 8, 12 and 16
        ' select two, three or four levels, while strCtaContab itself keeps the spaced form.
        strClave = (txtCc1.Text.Trim() & txtCc2.Text.Trim() & txtCc3.Text.Trim() & txtCc4.Text.Trim()).Trim()
        If Len(strClave) <> 0 Then
            Activar_cuenta(False)
            Activar_concepto(True)
            Agregar_espacios()
            Inicializa_MensajeCuenta()
            ' For a length of 4, or any length not listed below, bolExisteNivInf stays True and no
            ' lower-level query runs.
            bolExisteNivInf = True
            Select Case Len(strClave)
                Case 8
                    ' Leer_CtaContab reads the global strCtaContab, so each parent level is
                    ' swapped in temporarily and the full key is restored from strCtaContabAnt. As
                    ' a result, strCtaContabAnt ends holding the full key.
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    lblMayor.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    ' A child of a 9-character key such as "AAAA BBBB" is a 14-character key that
                    ' starts with it; Leer_NivelInf only checks that such a row exists.
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,9) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("14") & ""
                    Leer_NivelInf()
                Case 12
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    lblMayor.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    ' The second-level key is rebuilt as the first two groups joined by a space,
                    ' which matches the stored spaced format.
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Leer_CtaContab()
                    lblSub1.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    ' For three levels, the children are the 19-character keys that begin with the
                    ' 14-character account.
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,14) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("19") & ""
                    Leer_NivelInf()
                Case 16
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    lblMayor.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Leer_CtaContab()
                    lblSub1.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4)
                    Leer_CtaContab()
                    lblSub2.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    ' Four levels is the deepest level this code checks, so no lower-level query
                    ' runs.
                    bolExisteNivInf = False
            End Select
            ' Runs with the full key restored. strDesc is only overwritten when a row is found, so
            ' bolExisteCnt is the reliable found flag.
            Leer_CtaContab()
            lblDesc.Text = strDesc
            txtDebe.Focus()

        Else
            txtCc1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Looks up the concept code modClaveConc in CntCon. On success it leaves the text of column 1
    ''' in strConc and sets bolExisteConPol; on no match or an error strConc stays empty.
    ''' </summary>
    Private Sub Leer_Conc()
        Try
            strConc = ""
            bolExisteConPol = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strConPol = "SELECT * FROM CntCon " & _
                        "WHERE CntCon_Clave = " & PreparaStr(modClaveConc)

            cmdConPol = New SqlCommand(strConPol, cnnBDCnt)
            dapConPol.SelectCommand = New SqlCommand(strConPol, cnnBDCnt)
            darConPol = cmdConPol.ExecuteReader()
            If darConPol.HasRows Then
                If darConPol.Read() Then
                    strConc = darConPol.GetString(1).Trim
                    bolExisteConPol = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdConPol IsNot Nothing Then cmdConPol.Dispose()
            dapConPol.Dispose()
            If darConPol IsNot Nothing Then darConPol.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the query already built in strNivInf on the separate connection cnnBDCnt2. It only sets
    ''' bolExisteNivInf when at least one row comes back, and no values are read.
    ''' </summary>
    Private Sub Leer_NivelInf()
        Try
            bolExisteNivInf = False
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()

            cmdNivInf = New SqlCommand(strNivInf, cnnBDCnt2)
            dapNivInf.SelectCommand = New SqlCommand(strNivInf, cnnBDCnt2)
            darNivInf = cmdNivInf.ExecuteReader()
            If darNivInf.HasRows Then
                bolExisteNivInf = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdNivInf IsNot Nothing Then cmdNivInf.Dispose()
            dapNivInf.Dispose()
            If darNivInf IsNot Nothing Then darNivInf.Close()
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Reads the catalog row for strCtaContab. It fills strDesc (column 1), modVecCC (column 4),
    ''' strMonCat (column 13, also shown in txtMon) and strStaUuid (column 14), so it depends on
    ''' CntCat's column order under SELECT *.
    ''' </summary>
    Private Sub Leer_CtaContab()
        Try
            bolExisteCnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()


            strCuenta = "SELECT * FROM CntCat " & _
                        "WHERE CntCat_Clave = " & PreparaStr(strCtaContab)

            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader()
            If darCuenta.HasRows Then
                If darCuenta.Read() Then
                    strDesc = darCuenta.GetString(1).Trim

                    Try
                        ' GetString throws on NULL or non-string values; the fallback is 100 "0"
                        ' characters.
                        modVecCC = darCuenta.GetString(4).Trim
                    Catch ex As Exception
                        modVecCC = StrDup(100, "0")
                    End Try

                    Try
                        ' A missing currency falls back to "MXN", and a missing UUID status falls
                        ' back to "N".
                        strMonCat = darCuenta.GetString(13).Trim
                    Catch ex As Exception
                        strMonCat = "MXN"
                    End Try
                    txtMon.Text = strMonCat

                    Try
                        strStaUuid = darCuenta.GetString(14).Trim
                    Catch ex As Exception
                        strStaUuid = "N"
                    End Try

                    ' txtRef is editable only when the voucher type's strTraSat, set by
                    ' Leer_TipPol, is "0".
                    If strTraSat = "0" Then
                        txtRef.Enabled = True
                    Else
                        txtRef.Enabled = False
                    End If
                    txtUuid.Enabled = False
                    bolExisteCnt = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdCuenta IsNot Nothing Then cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then darCuenta.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup as Leer_CtaContab but without strDesc and modVecCC, which keep whatever the last
    ''' full read left in them. Only the currency, UUID status and control states are refreshed.
    ''' </summary>
    Private Sub Leer_CtaContab2()
        Try
            bolExisteCnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()


            strCuenta = "SELECT * FROM CntCat " & _
                        "WHERE CntCat_Clave = " & PreparaStr(strCtaContab)

            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader()
            If darCuenta.HasRows Then
                If darCuenta.Read() Then

                    Try
                        strMonCat = darCuenta.GetString(13).Trim
                    Catch ex As Exception
                        strMonCat = "MXN"
                    End Try
                    txtMon.Text = strMonCat

                    Try
                        strStaUuid = darCuenta.GetString(14).Trim
                    Catch ex As Exception
                        strStaUuid = "N"
                    End Try

                    If strTraSat = "0" Then
                        txtRef.Enabled = True
                    Else
                        txtRef.Enabled = False
                    End If
                    txtUuid.Enabled = False
                    bolExisteCnt = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdCuenta IsNot Nothing Then cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then darCuenta.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the voucher type keyed in txtTip. It fills the default concept and the next folio for
    ''' the operating month, and sets strTraSat, defaulting to "2" when the column cannot be read.
    ''' </summary>
    Private Sub Leer_TipPol()
        Try
            bolExisteTipPol = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strTipPol = "SELECT * FROM CntTipPol " & _
                         "WHERE CntTipPol_Clave = " & PreparaStr(txtTip.Text)

            cmdTipPol = New SqlCommand(strTipPol, cnnBDCnt)
            dapTipPol.SelectCommand = New SqlCommand(strTipPol, cnnBDCnt)
            darTipPol = cmdTipPol.ExecuteReader()
            If darTipPol.HasRows Then
                If darTipPol.Read() Then
                    Try
                        txtConcPol.Text = darTipPol.GetString(1).Trim
                    Catch ex As Exception
                        txtConcPol.Text = ""
                    End Try

                    ' Must run here, while darTipPol is open and on the matched row, because
                    ' Leer_Folio reads from that reader directly.
                    Leer_Folio()
                    ' Left-pads the folio to six digits, so 42 becomes "000042". A folio longer
                    ' than six digits makes the StrDup count negative, which throws into the outer
                    ' Catch and leaves bolExisteTipPol False.
                    strFolio = StrDup(6 - Len(intFol.ToString), "0") + intFol.ToString
                    lblFolio.Text = strFolio

                    Try
                        strTraSat = darTipPol.GetString(15).Trim
                    Catch ex As Exception
                        strTraSat = "2"
                    End Try

                    bolExisteTipPol = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdTipPol IsNot Nothing Then cmdTipPol.Dispose()
            dapTipPol.Dispose()
            If darTipPol IsNot Nothing Then darTipPol.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Picks the stored folio counter for the month in modMesOpe and adds 1. Month "01" reads
    ''' column 2 and "12" reads column 13 (month + 1), so "05" reads column 6. Any other value
    ''' leaves intFol unchanged.
    ''' </summary>
    Private Sub Leer_Folio()
        Select Case modMesOpe
            Case "01"
                intFol = darTipPol.GetInt32(2) + 1
            Case "02"
                intFol = darTipPol.GetInt32(3) + 1
            Case "03"
                intFol = darTipPol.GetInt32(4) + 1
            Case "04"
                intFol = darTipPol.GetInt32(5) + 1
            Case "05"
                intFol = darTipPol.GetInt32(6) + 1
            Case "06"
                intFol = darTipPol.GetInt32(7) + 1
            Case "07"
                intFol = darTipPol.GetInt32(8) + 1
            Case "08"
                intFol = darTipPol.GetInt32(9) + 1
            Case "09"
                intFol = darTipPol.GetInt32(10) + 1
            Case "10"
                intFol = darTipPol.GetInt32(11) + 1
            Case "11"
                intFol = darTipPol.GetInt32(12) + 1
            Case "12"
                intFol = darTipPol.GetInt32(13) + 1
        End Select
    End Sub

    ''' <summary>
    ''' Sums the aDeb and aHab columns over every grid row. It shows the count, both totals and
    ''' their difference, and keeps the total of aDeb in modDecTotDiot.
    ''' </summary>
    Private Sub Calcula_total()
        decDebe = Nothing
        decHaber = Nothing
        ' The count is stored as text, and VB converts it back to a number for the comparisons and
        ' the loop bound.
        intReg = davCdx.Count.ToString

        ' Totals are read by moving the grid's current row. The loop leaves it one past the end,
        ' and it is reset to the last row afterwards. An empty grid is left alone (Mono's grid throws
        ' when a current row is set on it).
        If intReg > 0 Then grdCdx.CurrentRowIndex = 0
        For intI = 1 To intReg
            decDebe = decDebe + CDec(davCdx.Item(grdCdx.CurrentRowIndex()).Item("aDeb"))
            decHaber = decHaber + CDec(davCdx.Item(grdCdx.CurrentRowIndex()).Item("aHab"))
            grdCdx.CurrentRowIndex = intI
        Next intI
        lblReg.Text = davCdx.Count.ToString
        lblDebe.Text = Format(decDebe, "#,##0.00")
        lblHaber.Text = Format(decHaber, "#,##0.00")

        modDecTotDiot = decDebe

        ' A negative difference, meaning aHab exceeds aDeb, is shown in red.
        decDif = (decDebe) - (decHaber)
        If decDif < 0 Then
            lblDif.ForeColor = Color.Red
        Else
            lblDif.ForeColor = Color.Black
        End If
        lblDif.Text = Format(decDif, "#,##0.00")

        ' The comparison is made on the formatted two-decimal strings, so 100.004 and 100.00 both
        ' read "100.00" and count as equal; toolbar button 32 is then disabled.
        If lblDebe.Text = lblHaber.Text Then
            tbaPrincipal.Buttons(32).Enabled = False
        Else
            tbaPrincipal.Buttons(32).Enabled = True
        End If
        ' The date can be changed again only when the grid has no lines; this code never disables
        ' it.
        If Val(lblReg.Text) = 0 Then
            dtpFecha.Enabled = True
        End If
        If intReg > 0 Then grdCdx.CurrentRowIndex = intReg - 1
    End Sub

End Class
End Namespace
