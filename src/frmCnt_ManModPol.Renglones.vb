' Manages the line entries of an accounting policy form. A grid bound to the DataView davCdx holds
' the entries, and the account-segment boxes, concept, reference, amount, RFC, UUID and
' exchange-rate fields load from or write back to its current row. Account keys are split into
' four segments. Verifica_Cc looks each level up in CntCat through Leer_CtaContab and asks
' Leer_NivelInf whether a lower level exists. The flag bolNuevoCdx, cleared by a grid double-click
' and set again after each registration and on reset, decides whether Registra_EnGrid appends a
' row or overwrites the selected one. Calcula_total keeps the count and the debit, credit and
' difference totals in step with the view, and Imprimir_Poliza hands that same view to the report
' form.
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO.FileStream
Imports System.IO.DriveInfo
Imports System.IO.File
Imports System.ServiceModel.Security
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Namespace TeldeLio
Partial Public Class frmCnt_ManModPol
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Calcula_total walks CurrentRowIndex through every row and leaves it on the last one, so the
    ''' index is saved first and restored afterwards to keep the clicked row selected.
    ''' </summary>
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick
        Dim ind As Integer
        ind = grdCdx.CurrentRowIndex
        Calcula_total()
        grdCdx.CurrentRowIndex = ind
        ' lblReg holds the row count written by Calcula_total; with no rows there is nothing to
        ' load. Each field below is read in its own Try, so a null or unconvertible cell falls
        ' back to an empty text, a zero amount or an exchange rate of 1 instead of stopping the
        ' load.
        If Val(lblReg.Text) > 0 Then
            modClaveCnt = davCdx(grdCdx.CurrentRowIndex).Item("aCta").ToString
            Asigna_txtCC()
            Try
                lblDesc.Text = davCdx(grdCdx.CurrentRowIndex).Item("aNom").ToString.Trim
            Catch ex As Exception
                lblDesc.Text = ""
            End Try
            Try
                txtConc.Text = davCdx(grdCdx.CurrentRowIndex).Item("aDes").ToString.Trim
            Catch ex As Exception
                txtConc.Text = ""
            End Try
            Try
                txtRef.Text = davCdx(grdCdx.CurrentRowIndex).Item("aRef").ToString.Trim
            Catch ex As Exception
                txtRef.Text = ""
            End Try
            Try
                txtDebe.Text = Format(CDec(davCdx(grdCdx.CurrentRowIndex).Item("aDeb").ToString), "#,##0.00")
            Catch ex As Exception
                txtDebe.Text = Format(0, "#,##0.00")
            End Try
            Try
                txtHaber.Text = Format(CDec(davCdx(grdCdx.CurrentRowIndex).Item("aHab").ToString), "#,##0.00")
            Catch ex As Exception
                txtHaber.Text = Format(0, "#,##0.00")
            End Try
            '----------------------------Para guardar el rfc y el uuidy el tipo de cambio--------------------------------//
            Try
                txtRfcBenef.Text = davCdx(grdCdx.CurrentRowIndex).Item("aRfcCdx").ToString.Trim
            Catch ex As Exception
                txtRfcBenef.Text = ""
            End Try
            Try
                mUuid = davCdx(grdCdx.CurrentRowIndex).Item("aUuidCdx").ToString.Trim
            Catch ex As Exception
                mUuid = ""
            End Try
            ' strUuidAnt keeps the row's UUID as it was loaded. Clearing bolNuevoCdx makes the
            ' next Registra_EnGrid overwrite this row rather than append a new one.
            strUuidAnt = mUuid
            bolUuid = False
            bolNuevoCdx = False
            txtUuid.Text = mUuid
            Try
                txtTc.Text = Format(CDec(davCdx(grdCdx.CurrentRowIndex).Item("aTcCdx").ToString), "##0.00000")
            Catch ex As Exception
                txtTc.Text = Format(CDec(1), "##0.00000")
            End Try
            '-----------------------------------------------------------------------------------------------------------//
            grdCdx.Select(grdCdx.CurrentRowIndex)
            btnBorrar.Visible = True
            btnModificar.Visible = True
            ' Verifica_Cc rebuilds the account key from the segment boxes just filled by
            ' Asigna_txtCC and refreshes the level labels and lblDesc.
            Verifica_Cc()
            Activar_cuenta(True)
            Activar_concepto(True)
            Activar_imprimir(False)
            txtCc1.Focus()
        End If
    End Sub
    Private Sub Imprimir_Poliza()
        strClave = strClavePol
        strPoliza = txtTip.Text + lblFolio.Text
        modFechaPol = dtpFecha.Text
        modClavePol = strClave
        Exhibe_cdx()
        Try
            modRep = 6 'Si se trata de la poliza
            modStaExhRep = 1
            modFecImp = dtpFecha.Value.ToShortDateString
            ' modFecSta is a blank when the policy date equals today's date and "f" for any other
            ' date.
            If dtpFecha.Value.ToShortDateString = Today.Date.ToShortDateString Then
                modFecSta = " "
            Else
                modFecSta = "f"
            End If
            ' Character 24 of modVecCnt acts as a switch: UUIDs are assigned before printing only
            ' when it is "1".
            If Mid(modVecCnt, 24, 1) = "1" Then
                Asignar_Uuid()
            End If
            ' The report receives the same view the grid shows, so the printed lines are the
            ' grid's current rows.
            modDataView = davCdx
            frmImpReporte.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
    Private Sub Inicializa_forma()
        strCtaContab = ""
        Inicializar_cuenta()
        Rango_Fecha()
        ' strFechaG keeps the picker's date as yyyyMMdd text, e.g. the 15th of March of the
        ' working year becomes yyyy0315.
        strFechaG = Format(CDate(dtpFecha.Text), "yyyyMMdd")
        chkPoliza.CheckState = modExhibePoliza
        chkPoliza.Enabled = False
    End Sub
    ''' <summary>
    ''' Limits the picker to month modMesOpe of year modAno. The whole year is set first so that the
    ''' month limits assigned next stay inside the current range. In the current year and month the
    ''' upper limit is today; in any other month it is day modDia, used as that month's last day.
    ''' Example: working in month 03 of the current year while today is in month 05 gives the 1st
    ''' through day modDia of month 03. Failures in the current-year branches are swallowed, leaving
    ''' the whole-year range.
    ''' </summary>
    Private Sub Rango_Fecha()
        intMes = Val(modMesOpe)
        Calcular_UltDia()
        dtpFecha.MinDate = New Date(modAno, 1, 1)
        dtpFecha.MaxDate = New Date(modAno, 12, 31)
        If Val(modAno) = Val(Today.Year.ToString) Then
            If Val(Today.Month.ToString) = Val(modMesOpe) Then
                Try
                    dtpFecha.MinDate = New Date(modAno, Val(modMesOpe), 1)
                    dtpFecha.MaxDate = Today.Date
                    dtpFecha.Text = Today.ToString
                Catch ex2 As Exception
                End Try
            Else
                Try
                    dtpFecha.MinDate = New Date(modAno, Val(modMesOpe), 1)
                    dtpFecha.MaxDate = New Date(modAno, Val(modMesOpe), modDia)
                    dtpFecha.Text = New Date(modAno, Val(modMesOpe), 1).ToShortDateString
                Catch ex As Exception
                End Try
            End If
        Else
            dtpFecha.MinDate = New Date(modAno, Val(modMesOpe), 1)
            dtpFecha.MaxDate = New Date(modAno, Val(modMesOpe), modDia)
            dtpFecha.Text = New Date(modAno, Val(modMesOpe), 1).ToShortDateString
        End If
    End Sub

    ''' <summary>
    ''' Returns the form to an empty policy: reloads the grid layout, clears totals and locks the
    ''' edit areas. Setting bolNuevoCdx to True makes the next registered line an addition.
    ''' </summary>
    Private Sub Proceso_inicializar()
        Inicializar_camposTxt()
        Carga_FormatoGrid()
        lblDebe.Text = ""
        lblHaber.Text = ""
        lblReg.Text = ""
        Activar_tipo(False)
        Activar_cuenta(False)
        Activar_concepto(False)
        Activar_imprimir(False)
        Activar_cancelar(False)
        tbaPrincipal.Buttons(36).Enabled = False
        tbaPrincipal.Buttons(2).Enabled = True
        bolNuevoCdx = True
        bolUuid = False
        btnBorrar.Visible = False
        btnModificar.Visible = False
    End Sub
    Private Sub Inicializa_Movimiento()
        txtDebe.Text = ""
        txtHaber.Text = ""
        lblDesc.Text = ""
        txtRef.Text = ""
        Inicializa_MensajeCuenta()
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
    ''' Fills tblGrid from vwPolCdx filtered on the fixed key '0000000000' and binds its default
    ''' view, giving the grid the view's columns. dasCdx is cleared first so rows from a previous
    ''' policy do not remain. The connection is closed and disposed in Finally whether or not the
    ''' fill succeeds.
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
    ''' Splits the account key into four 4-character segments at positions 1, 6, 11 and 16, skipping
    ''' one separator character between them. For example, "1101 0001 0002 0003" fills the boxes
    ''' with 1101, 0001, 0002 and 0003. Shorter keys leave the later boxes empty.
    ''' </summary>
    Private Sub Asigna_txtCC()
        txtCc1.Text = Mid(modClaveCnt, 1, 4)
        txtCc2.Text = Mid(modClaveCnt, 6, 4)
        txtCc3.Text = Mid(modClaveCnt, 11, 4)
        txtCc4.Text = Mid(modClaveCnt, 16, 4)
        strCtaContab = modClaveCnt
    End Sub
    ''' <summary>
    ''' The key length without separators gives the depth: 8 characters means two segments, 12 means
    ''' three and 16 means four. Each higher level is looked up through Leer_CtaContab, which reads
    ''' the shared strCtaContab, so the full key is parked in strCtaContabAnt and restored after
    ''' each partial lookup. A 4-character key matches no case and leaves bolExisteNivInf True. A
    ''' 16-character key has no deeper level, so the flag is set False.
    ''' </summary>
    Private Sub Verifica_Cc()
        strClave = (txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim).Trim
        If Len(strClave) <> 0 Then
            Activar_cuenta(False)
            Activar_concepto(True)

            Agregar_espacios()
            Inicializa_MensajeCuenta()
            bolExisteNivInf = True
            Select Case Len(strClave)
                Case 8  'para mostrar el nivel mayor
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    lblMayor.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    'para verificar existencia de nivel inferior
                    strNivInf = "SELECT * FROM CntCat WHERE " & _
                                "LEFT(CntCat_Clave,9) = " & PreparaStr(strCtaContab) & " AND " & _
                                "LEN(CntCat_Clave)= " & PreparaStr("14") & ""
                    Leer_NivelInf()
                Case 12 'para mostrar el subnivel1
                    strCtaContabAnt = strCtaContab  'busca el nivel mayor
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    lblMayor.Text = strDesc
                    strCtaContab = strCtaContabAnt  'busca el subnivel1
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Leer_CtaContab()
                    lblSub1.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    'para verificar existencia de nivel inferior
                    strNivInf = "SELECT * FROM CntCat WHERE " & _
                                "LEFT(CntCat_Clave,14) = " & PreparaStr(strCtaContab) & " AND " & _
                                "LEN(CntCat_Clave)= " & PreparaStr("19") & ""
                    Leer_NivelInf()
                Case 16 'para mostrar el subnivel2
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)  'busca el nivel mayor
                    Leer_CtaContab()
                    lblMayor.Text = strDesc
                    strCtaContab = strCtaContabAnt  'busca el subnivel1
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Leer_CtaContab()
                    lblSub1.Text = strDesc
                    strCtaContab = strCtaContabAnt  'busca el subnivel2
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4)
                    Leer_CtaContab()
                    lblSub2.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    bolExisteNivInf = False
            End Select
            ' The full key itself is read last, so lblDesc shows its description, or an empty text
            ' if the key is not in the catalog.
            Leer_CtaContab()
            lblDesc.Text = strDesc
            txtDebe.Focus()
        Else
            txtCc1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Reads the concept with key modClaveConc and takes column 1 as strConc. bolExisteConPol is
    ''' cleared before opening, so a missing row or a failed query leaves it False.
    ''' </summary>
    Private Sub Leer_Conc()
        Try
            bolExisteConPol = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strConPol = "SELECT * FROM CntCon " & _
                        "WHERE CntCon_Clave = " & PreparaStr(modClaveConc) & ""
            cmdConPol = New SqlCommand(strConPol, cnnBDCnt)
            dapConPol.SelectCommand = New SqlCommand(strConPol, cnnBDCnt)
            darConPol = cmdConPol.ExecuteReader
            If darConPol.HasRows Then
                If darConPol.Read Then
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
    ''' Runs the query prepared in strNivInf on the second connection cnnBDCnt2 and reports only
    ''' whether any row exists. The flag is reset to False first, so an error counts as no lower
    ''' level.
    ''' </summary>
    Private Sub Leer_NivelInf()
        Try
            bolExisteNivInf = False
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()
            cmdNivInf = New SqlCommand(strNivInf, cnnBDCnt2)
            dapNivInf.SelectCommand = New SqlCommand(strNivInf, cnnBDCnt2)
            darNivInf = cmdNivInf.ExecuteReader
            If darNivInf.HasRows = True Then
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
    ''' strDesc is cleared before the query, so callers get an empty description when the key is
    ''' absent or the read fails. Column 1 of CntCat is taken as the description.
    ''' </summary>
    Private Sub Leer_CtaContab()
        strDesc = ""
        Try
            bolExisteCnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCuenta = "SELECT * FROM CntCat " & _
                        "WHERE CntCat_Clave = " & PreparaStr(strCtaContab) & ""
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader
            If darCuenta.HasRows = True Then
                If darCuenta.Read Then
                    strDesc = darCuenta.GetString(1).Trim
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
    ''' Checks the policy type in txtTip. When it is found, loads the type's concept from column 1
    ''' and fills the folio, month and date from modClavePol and modFechaPol.
    ''' </summary>
    Private Sub Leer_TipPol()
        Try
            bolExisteTipPol = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strTipPol = "SELECT * FROM CntTipPol " & _
                        "WHERE CntTipPol_Clave = " & PreparaStr(txtTip.Text) & ""
            cmdTipPol = New SqlCommand(strTipPol, cnnBDCnt)
            dapTipPol.SelectCommand = New SqlCommand(strTipPol, cnnBDCnt)
            darTipPol = cmdTipPol.ExecuteReader
            If darTipPol.HasRows = True Then
                If darTipPol.Read Then
                    Try
                        txtConcPol.Text = darTipPol.GetString(1).Trim
                    Catch ex As Exception
                        txtConcPol.Text = ""
                    End Try
                    ' The folio is the six characters starting at position 5 of the policy key.
                    strFolio = Mid(modClavePol, 5, 6)
                    lblFolio.Text = strFolio
                    modMesOpe = DateAndTime.Month(modFechaPol)
                    ' Pads the month to two digits: month 3 yields "3", gets one zero prepended
                    ' and becomes "03"; month 11 gets StrDup(0) and stays "11".
                    modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
                    lblMes.Text = modMesOpe
                    Inicializar_Fechas()
                    dtpFecha.Text = modFechaPol
                    Try
                        ' Column 15 fills strTraSat; a null or non-string value falls back to "3".
                        strTraSat = darTipPol.GetString(15).Trim
                    Catch ex As Exception
                        strTraSat = "3"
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
    ''' Writes the edit controls into the grid: a new row when bolNuevoCdx is set, otherwise the row
    ''' at CurrentRowIndex. The exchange rate falls back to 1 when txtTc is not a number, and empty
    ''' debit or credit boxes become "0" so both amount columns always receive numeric text.
    ''' </summary>
    Private Sub Registra_EnGrid()
        Activar_imprimir(True)
        '----------------------------------------------------------------/
        '-----------------agregar o editar uuid rfc y tc-----------------//
        '----------------------------------------------------------------//
        Try
            decTc = CDec(txtTc.Text)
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
        strDes = txtConc.Text.Trim + " " + strUuid
        If Len(strDes) > 150 Then
            strDes = Mid(strDes, 1, 150)
        End If
        If txtDebe.Text = "" Then : txtDebe.Text = "0" : End If
        If txtHaber.Text = "" Then : txtHaber.Text = "0" : End If
        If bolNuevoCdx Then
            Try
                Dim drwNuevo As DataRowView
                drwNuevo = davCdx.AddNew()
                drwNuevo.BeginEdit()
                drwNuevo.Item("aCta") = strCtaContab.Trim()
                drwNuevo.Item("aNom") = lblDesc.Text.Trim()
                drwNuevo.Item("aDes") = txtConc.Text.Trim()
                drwNuevo.Item("aDeb") = txtDebe.Text
                drwNuevo.Item("aHab") = txtHaber.Text
                drwNuevo.Item("aRef") = txtRef.Text
                drwNuevo.Item("aUuidCdx") = strUuid
                drwNuevo.Item("aRfcCdx") = strRfc
                drwNuevo.Item("aTcCdx") = decTc
                drwNuevo.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Else
            Try
                davCdx(grdCdx.CurrentRowIndex).Item("aCta") = strCtaContab.Trim()
                davCdx(grdCdx.CurrentRowIndex).Item("aNom") = lblDesc.Text.Trim()
                davCdx(grdCdx.CurrentRowIndex).Item("aDes") = txtConc.Text.Trim()
                davCdx(grdCdx.CurrentRowIndex).Item("aDeb") = txtDebe.Text
                davCdx(grdCdx.CurrentRowIndex).Item("aHab") = txtHaber.Text
                davCdx(grdCdx.CurrentRowIndex).Item("aRef") = txtRef.Text
                davCdx(grdCdx.CurrentRowIndex).Item("aUuidCdx") = strUuid
                davCdx(grdCdx.CurrentRowIndex).Item("aRfcCdx") = strRfc
                davCdx(grdCdx.CurrentRowIndex).Item("aTcCdx") = decTc
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If
        ' Totals are recomputed after every change. bolNuevoCdx returns to True so the next entry
        ' is appended unless a row is double-clicked again.
        Calcula_total()
        bolNuevoCdx = True
        bolUuid = False
    End Sub
    ''' <summary>
    ''' Sums aDeb and aHab over every row of the view; a cell that cannot convert to Decimal, such
    ''' as a null, is skipped and counts as zero. The loop moves the grid's CurrentRowIndex row by
    ''' row and ends on the last row, which callers must restore if they need the previous
    ''' selection.
    ''' </summary>
    Private Sub Calcula_total()
        decDebe = 0
        decHaber = 0
        intReg = davCdx.Count.ToString
        For intI = 0 To intReg - 1
            grdCdx.CurrentRowIndex = intI
            Try
                decDebe = decDebe + CDec(davCdx(grdCdx.CurrentRowIndex).Item("aDeb"))
            Catch ex As Exception
            End Try
            Try
                decHaber = decHaber + CDec(davCdx(grdCdx.CurrentRowIndex).Item("aHab"))
            Catch ex As Exception
            End Try
        Next
        lblReg.Text = davCdx.Count.ToString
        lblDebe.Text = Format(decDebe, "#,##0.00")
        lblHaber.Text = Format(decHaber, "#,##0.00")

        ' The difference is debit minus credit and turns red when negative. For example, debits of
        ' 1,000.00 and 250.00 against a credit of 1,500.00 give -250.00 in red.
        decDif = decDebe - decHaber
        If decDif < 0 Then : lblDif.ForeColor = Color.Red : Else : lblDif.ForeColor = Color.Black : End If
        lblDif.Text = Format(decDif, "#,##0.00")

        ' With no rows left, the policy date can be changed again.
        If Val(lblReg.Text) = 0 Then
            dtpFecha.Enabled = True
        End If
        ' With an empty view this assigns -1.
        grdCdx.CurrentRowIndex = intReg - 1
    End Sub
    ''' <summary>
    ''' Characters 2, 3 and 4 of modOpciones each control one toolbar button, 12, 4 and 20
    ''' respectively. A button is enabled when its character is "1" and disabled for any other
    ''' value, including when the string is too short to reach it.
    ''' </summary>
    Private Sub Autoriza_botones()
        If Mid(modOpciones, 2, 1) = "1" Then
            tbaPrincipal.Buttons(12).Enabled = True : Else : tbaPrincipal.Buttons(12).Enabled = False
        End If  'buscar
        If Mid(modOpciones, 3, 1) = "1" Then
            tbaPrincipal.Buttons(4).Enabled = True : Else : tbaPrincipal.Buttons(4).Enabled = False
        End If  'imprimir
        If Mid(modOpciones, 4, 1) = "1" Then
            tbaPrincipal.Buttons(20).Enabled = True : Else : tbaPrincipal.Buttons(20).Enabled = False
        End If
    End Sub 'publicar ASCII

End Class
End Namespace
