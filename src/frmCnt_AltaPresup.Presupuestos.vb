' Budget routines for the budget-entry form. They fill the annual remaining-amount and percentage
' labels, load ledger rows for one account, zero every budget, import annual budgets from a
' comma-separated file, and save an account's additional monthly amounts. The routines pass no
' parameters and share form fields instead: strCtaContab picks the account, and decPreAnu,
' decAdiAnu and decSalAnu hold the amounts. Leer_Cta and Actualizar_Presupuestos run on cnnBDCnt,
' which the calling routine opens first and closes afterwards. Accounts that are not found are
' appended to a text log through Grabar_ErrLogMsg.
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO.Directory

Namespace TeldeLio
Partial Public Class frmCnt_AltaPresup
    Inherits System.Windows.Forms.Form

    'SQL


    'AUXILIAR

    'Calcula columnas: Dif y %
    Private Sub Calcular_PorEjercerAnu()
        'COLUMNA: DIFERENCIA AÑO
        If decPreAnu = 0 Then
            ' With no annual budget, both values are zeroed and both labels are blanked. Their
            ' ForeColor keeps whatever colour the previous account left.
            decDif = 0
            decPor = 0
            lblEjeAnu.Text = ""
            PorEjeAnu.Text = ""
        Else
            ' The remaining amount is budget plus additions minus balance. For example, 1000 + 200
            ' - 900 = 300.
            decDif = (decPreAnu + decAdiAnu) - decSalAnu
            lblEjeAnu.Text = Format(decDif, "#,##0.00")

            'COLUMNA: %
            Try
                ' This is the share of budget plus additions already used by the balance: 900 /
                ' 1200 * 100 = 75.0. A negative budget gives 0. The Try turns a division by zero
                ' into 0, for example when additions of -500 cancel a budget of 500.
                If decPreAnu > 0 Then
                    decPor = (decSalAnu / (decPreAnu + decAdiAnu)) * 100
                Else
                    decPor = 0
                End If
            Catch ex As Exception
                decPor = 0
            End Try

            ' The cap keeps the text short: 1500 becomes 999.9. Negative percentages are not
            ' capped.
            If decPor > 999.9 Then
                decPor = 999.9D
            End If

            PorEjeAnu.Text = Format(decPor, "###0.0")
            'Color de letra en rojo cuando el saldo es menor a cero.
            If decDif < 0 Then
                ' Red marks a negative remaining amount, meaning the balance is larger than budget
                ' plus additions.
                lblEjeAnu.ForeColor = Color.Red
                PorEjeAnu.ForeColor = Color.Red
            Else
                lblEjeAnu.ForeColor = Color.Black
                PorEjeAnu.ForeColor = Color.Black
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens its own connection, cnnBDCntCdx, and fills table "grdCdx" with the vwDiaGrl rows whose
    ''' aCta equals strCtaContab. datCdx and davCdx are left pointing at that table. Any error is
    ''' shown in a message box and is not passed on.
    ''' </summary>
    Private Sub Carga_grdCdx()
        Try
            'Va al SQL.
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()

            strCdx = "SELECT * FROM vwDiaGrl  WHERE aCta = " & PreparaStr(strCtaContab)

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCntCdx)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "grdCdx")
            datCdx = dasCdx.Tables("grdCdx")

            If Not dasCdx Is Nothing Then
                davCdx = New DataView()
                davCdx = dasCdx.Tables("grdCdx").DefaultView()
            End If
        Catch expVec As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs whether or not the fill succeeded. The connection is closed and disposed here,
            ' so each call opens a fresh one.
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Mid is 1-based, so this tests the fifth character of modOpciones. Only "1" enables toolbar
    ''' button 17. Any other character disables it, and so does a string shorter than five, where
    ''' Mid returns "".
    ''' </summary>
    Private Sub Autoriza_botones()
        If Mid(modOpciones, 5, 1) = "1" Then
            tbaPrincipal.Buttons(17).Enabled = True
        Else
            tbaPrincipal.Buttons(17).Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Sets every monthly and annual budget to 0 in CntCat, then in CntCatAdi. Neither UPDATE has a
    ''' WHERE clause, so every row is changed. The connection is opened outside the Try, so an Open
    ''' failure reaches the caller. An error in the statements skips the security log and beep, but
    ''' the connection is still closed and Proceso_cancelar still runs.
    ''' </summary>
    Private Sub Borrar_Presupuestos()
        cnnBDCnt.ConnectionString = modstrcnnBDCnt
        cnnBDCnt.Open()

        Try
            'Catalogo de Cuentas
            strCuenta = "UPDATE CntCat SET CntCat_PreMes = " & PreparaStr(0) & _
                                    " ,CntCat_PreMes02 = " & PreparaStr(0) & _
                                    " ,CntCat_PreMes03 = " & PreparaStr(0) & _
                                    " ,CntCat_PreMes04 = " & PreparaStr(0) & _
                                    " ,CntCat_PreMes05 = " & PreparaStr(0) & _
                                    " ,CntCat_PreMes06 = " & PreparaStr(0) & _
                                    " ,CntCat_PreMes07 = " & PreparaStr(0) & _
                                    " ,CntCat_PreMes08 = " & PreparaStr(0) & _
                                    " ,CntCat_PreMes09 = " & PreparaStr(0) & _
                                    " ,CntCat_PreMes10 = " & PreparaStr(0) & _
                                    " ,CntCat_PreMes11 = " & PreparaStr(0) & _
                                    " ,CntCat_PreMes12 = " & PreparaStr(0) & _
                                    " ,CntCat_PreAnu = " & PreparaStr(0)

            ' The same SQL text goes into strDatos, which Actualiza_datos2 receives alongside the
            ' adapter command.
            dapCuenta.UpdateCommand = New SqlCommand(strCuenta, cnnBDCnt)
            strDatos = strCuenta
            Call Actualiza_datos2()

            'Catalogo Adicional
            strCuenta = "UPDATE CntCatAdi SET CntCatAdi_PreMes01 = " & PreparaStr(0) & _
                                    " ,CntCatAdi_PreMes02 = " & PreparaStr(0) & _
                                    " ,CntCatAdi_PreMes03 = " & PreparaStr(0) & _
                                    " ,CntCatAdi_PreMes04 = " & PreparaStr(0) & _
                                    " ,CntCatAdi_PreMes05 = " & PreparaStr(0) & _
                                    " ,CntCatAdi_PreMes06 = " & PreparaStr(0) & _
                                    " ,CntCatAdi_PreMes07 = " & PreparaStr(0) & _
                                    " ,CntCatAdi_PreMes08 = " & PreparaStr(0) & _
                                    " ,CntCatAdi_PreMes09 = " & PreparaStr(0) & _
                                    " ,CntCatAdi_PreMes10 = " & PreparaStr(0) & _
                                    " ,CntCatAdi_PreMes11 = " & PreparaStr(0) & _
                                    " ,CntCatAdi_PreMes12 = " & PreparaStr(0) & _
                                    " ,CntCatAdi_PreMesAnu = " & PreparaStr(0)

            dapCuenta.UpdateCommand = New SqlCommand(strCuenta, cnnBDCnt)
            strDatos = strCuenta
            Call Actualiza_datos2()

            'Registro de seguridad
            strTipo = "P"
            strActividad = "Proceso automático: Borrar Presupuestos mensual y anual."
            Registra_seguridad()

            Beep()

        Catch expVec As Exception
            MessageBox.Show(expVec.Message.ToString)
        Finally
            dapCuenta.Dispose()
        End Try

        cnnBDCnt.Close()
        cnnBDCnt.Dispose()
        Call Proceso_cancelar()
    End Sub
    ''' <summary>
    ''' Writes a header line to the error log, then reads strTxt one line at a time through file
    ''' number 1. Each line updates the annual budget of an existing account, and each unknown
    ''' account adds a line to the log. intT counts the lines read and intK the successful updates.
    ''' Neither counter is reset here.
    ''' </summary>
    Private Sub Leer_Presupuesto()
        'Grabar error de encabezado del ErrLog
        strMsgError = "CUENTAS CONTABLES QUE NO EXISTEN"
        Call Grabar_ErrLogMsg()

        cnnBDCnt.ConnectionString = modstrcnnBDCnt
        cnnBDCnt.Open()

        'UPDATE CntCat
        'SET CntCat_PreAnu = '123456789' WHERE CntCat_Clave = '5100-000-2  04'
        FileOpen(1, strTxt, OpenMode.Input)
        Do While Not EOF(1)
            strLinea = LineInput(1)
            ' A line "5100-000-2  04,123456789" splits into the account and the amount. A field
            ' that is missing or not numeric is caught and becomes "" or 0.
            Dim mystring() As String = Split(strLinea, ",")

            Try
                strCtaContab = mystring(0)
            Catch expVecOp1 As Exception
                strCtaContab = ""
            End Try

            Try
                decPreAnu = mystring(1)
            Catch expVecOp2 As Exception
                decPreAnu = 0
            End Try

            intT = intT + 1
            Call Leer_CtaContable()
            ' bolExisteCnt, as left by Leer_CtaContable, chooses between updating the account and
            ' logging it.
            If bolExisteCnt = True Then
                Call Actualizar_Presupuestos()
                If bolExisteCnt = True Then intK = intK + 1
            Else
                ' The log line right-aligns the amount in 15 characters and left-aligns the
                ' account in 19. For example, "1,250.00" gets 7 leading spaces. A value already
                ' longer makes StrDup's count negative; that error is caught and the text stays
                ' unpadded.
                strPreAnual = Format(decPreAnu, "#,##0.00")

                Try
                    strPreAnual = StrDup((15 - Len(strPreAnual)), " ") & strPreAnual
                Catch expCta As Exception
                End Try

                Try
                    strCtaContab = strCtaContab & StrDup((19 - Len(strCtaContab)), " ")
                Catch
                End Try

                strMsgError = strCtaContab & "  " & strPreAnual

                Call Grabar_ErrLogMsg()
            End If
        Loop

        ' For example, 10 lines with 8 updates reports "8 de 10" and "2" not registered.
        MessageBox.Show("Se registraron " & intK.ToString & " de " & intT.ToString & " presupuestos." & vbCr & (intT - intK).ToString & " presupuestos no se registraron.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)

        strTipo = "P"
        strActividad = "Proceso automático: Leer resupuesto anual de \SierraDocs\PresupuestoAnual.csv   " & intK.ToString & " / " & intT.ToString
        Registra_seguridad()

        cnnBDCnt.Close()
        cnnBDCnt.Dispose()

        FileClose(1)
    End Sub
    ''' <summary>
    ''' Opens strTxt2 in append mode, writes one line and closes the file on every call. Each
    ''' message is therefore on disk before the next one is written.
    ''' </summary>
    Private Sub Grabar_ErrLogMsg()
        Dim objX2 As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(strTxt2, True)
        ' strMsgError is written as plain text, so braces in an account key or amount are kept.
        objX2.WriteLine(strMsgError)
        objX2.Close()
    End Sub
    ''' <summary>
    ''' Changes only CntCat_PreAnu, and only on the row whose CntCat_Clave equals strCtaContab.
    ''' </summary>
    Private Sub Actualizar_Presupuestos()
        'Va al SQL.
        Try
            ' A failure clears bolExisteCnt, so Leer_Presupuesto does not count the line in intK.
            ' Uses the connection opened by the caller.
            strCuenta = "UPDATE CntCat SET CntCat_PreAnu = " & PreparaStr(decPreAnu) & _
                        " WHERE CntCat_Clave = " & PreparaStr(strCtaContab)
            dapCuenta.UpdateCommand = New SqlCommand(strCuenta, cnnBDCnt)
            strDatos = strCuenta
            Call Actualiza_datos2()

        Catch expVec As Exception
            bolExisteCnt = False
        Finally
            dapCuenta.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Saves the additional amounts of strCtaContab in CntCatAdi. Leer_Cta decides between INSERT
    ''' and UPDATE. A security entry is written only on the UPDATE path.
    ''' </summary>
    Private Sub Actualizar_Aditiva()
        cnnBDCnt.ConnectionString = modstrcnnBDCnt
        cnnBDCnt.Open()

        Call Leer_Cta()

        ' Only when the 19th character of modVecCnt is "1" does the text box replace the current
        ' month's slot. Val turns "03" into 3. Text that is not numeric stores 0.
        If Mid(modVecCnt, 19, 1) = "1" Then
            Try
                decMesAdi(Val(modMesOpe)) = txtAdiMes.Text
            Catch
                decMesAdi(Val(modMesOpe)) = 0
            End Try
        End If

        Select Case bolExisteCta
            Case False
                'no exite
                decMesAdi(13) = decAdiAnu
                ' With no column list, the values must follow the table's column order: account,
                ' 12 months, annual, intCN.
                strCta = "INSERT INTO CntCatAdi VALUES (" & _
                                    PreparaStr(strCtaContab) & _
                                    "," & PreparaStr(decMesAdi(1)) & _
                                    "," & PreparaStr(decMesAdi(2)) & _
                                    "," & PreparaStr(decMesAdi(3)) & _
                                    "," & PreparaStr(decMesAdi(4)) & _
                                    "," & PreparaStr(decMesAdi(5)) & _
                                    "," & PreparaStr(decMesAdi(6)) & _
                                    "," & PreparaStr(decMesAdi(7)) & _
                                    "," & PreparaStr(decMesAdi(8)) & _
                                    "," & PreparaStr(decMesAdi(9)) & _
                                    "," & PreparaStr(decMesAdi(10)) & _
                                    "," & PreparaStr(decMesAdi(11)) & _
                                    "," & PreparaStr(decMesAdi(12)) & _
                                    "," & PreparaStr(decMesAdi(13)) & _
                                    "," & PreparaStr(intCN) & _
                                    ")"
                dapCuenta.InsertCommand = New SqlCommand(strCta, cnnBDCnt)
                strDatos = strCta
                Try
                    Call Actualiza_datos2()
                Catch expVec As Exception
                    ' Actualiza_datos2 ya mostró el error; la conexión se cierra abajo.
                End Try

            Case True
                Try
                    strCta = "UPDATE CntCatAdi SET CntCatAdi_PreMes01 = " & PreparaStr(decMesAdi(1)) & _
                                         " ,CntCatAdi_PreMes02 = " & PreparaStr(decMesAdi(2)) & _
                                         " ,CntCatAdi_PreMes03 = " & PreparaStr(decMesAdi(3)) & _
                                         " ,CntCatAdi_PreMes04 = " & PreparaStr(decMesAdi(4)) & _
                                         " ,CntCatAdi_PreMes05 = " & PreparaStr(decMesAdi(5)) & _
                                         " ,CntCatAdi_PreMes06 = " & PreparaStr(decMesAdi(6)) & _
                                         " ,CntCatAdi_PreMes07 = " & PreparaStr(decMesAdi(7)) & _
                                         " ,CntCatAdi_PreMes08 = " & PreparaStr(decMesAdi(8)) & _
                                         " ,CntCatAdi_PreMes09 = " & PreparaStr(decMesAdi(9)) & _
                                         " ,CntCatAdi_PreMes10 = " & PreparaStr(decMesAdi(10)) & _
                                         " ,CntCatAdi_PreMes11 = " & PreparaStr(decMesAdi(11)) & _
                                         " ,CntCatAdi_PreMes12 = " & PreparaStr(decMesAdi(12)) & _
                                         " ,CntCatAdi_PreMesAnu = " & PreparaStr(decAdiAnu) & _
                                         " ,CntCatAdi_CenNeg = " & PreparaStr(intCN) & _
                                         " WHERE CntCatAdi_Cta = " & PreparaStr(strCtaContab)

                    dapCuenta.UpdateCommand = New SqlCommand(strCta, cnnBDCnt)
                    strDatos = strCta
                    Call Actualiza_datos2()

                    ' The entry type is "M". The text records the month, addition and annual
                    ' values as typed on the form, plus the trimmed description.
                    strTipo = "M"
                    strActividad = "Modificación: Presupuesto, " & strCtaContab & ", M:" & txtPreMes.Text & "  D:" & txtAdiMes.Text & "  A:" & txtPreAnu.Text & ", " & lblDesc.Text.Trim
                    Registra_seguridad()
                    Beep()

                Catch expVec As Exception
                    MessageBox.Show(expVec.Message.ToString)
                Finally
                    dapCuenta.Dispose()
                End Try

        End Select

        cnnBDCnt.Close()
        cnnBDCnt.Dispose()
    End Sub
    ''' <summary>
    ''' Sets bolExisteCta to True only when a CntCatAdi row matches strCtaContab. If the query
    ''' fails, it stays False, and the caller then takes the INSERT path. Uses the connection opened
    ''' by the caller.
    ''' </summary>
    Private Sub Leer_Cta()
        bolExisteCta = False

        Try
            strCta = "SELECT * FROM CntCatAdi WHERE CntCatAdi_Cta = " & PreparaStr(strCtaContab)
            cmdCta = New SqlCommand(strCta, cnnBDCnt)
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCnt)
            'devuelve datos que se leen hacia delante!
            darCta = cmdCta.ExecuteReader()

            If darCta.HasRows = True Then
                bolExisteCta = True
            End If
        Catch expCta As Exception
        Finally
            cmdCta.Dispose()
            dapCta.Dispose()
            ' The reader must be closed before the caller runs another command. By default a
            ' SqlConnection allows only one open DataReader, so the following INSERT or UPDATE on
            ' cnnBDCnt would otherwise fail.
            If darCta IsNot Nothing Then darCta.Close()
        End Try
    End Sub

End Class
End Namespace
