' Lets the user view and edit twelve decimal values kept in one row of the CntPrm table, the row
' whose CntPrm_Cve is "0001". On load the row is read into decTc slots 1 to 12 and shown in txt01
' to txt12 with four decimals. When a box loses focus, it rewrites its own slot and puts 1 in
' place of an invalid entry. The toolbar's button at index 2 builds an UPDATE from the slots, runs
' it through Actualiza_datos, logs the change and closes the form. Option Strict Off lets the text
' and Decimal conversions below happen implicitly.
Option Strict Off
Option Explicit On 
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

Namespace TeldeLio
Public Class frmCnt_Tc

    Inherits System.Windows.Forms.Form

    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' One connection object serves both the read in Leer_Parametros and the update in
    ''' Actualiza_datos; each of them opens it and then closes and disposes it in its Finally block.
    ''' </summary>
    Private cnnBDCnt As New SqlClient.SqlConnection
    Private dapCnt As New SqlClient.SqlDataAdapter
    Private darCnt As SqlClient.SqlDataReader
    Private cmdCnt As New SqlClient.SqlCommand
    Private strPrm As String
    Private cmdDatos As New SqlClient.SqlCommand
    Private darDatos As SqlClient.SqlDataReader
    Private strDatos As String
    Private ctrlVecMes(12) As CheckBox
    ''' <summary>
    ''' Key of the single CntPrm row that is both read and updated; PreparaStr turns it into the
    ''' quoted literal '0001'.
    ''' </summary>
    Private strClave As String = "0001"

    Private bolExisteRegistro As Boolean

    ''' <summary>
    ''' Loop counter and period count used by Verifica_Num; its input strNum is set by each
    ''' LostFocus handler just before the call.
    ''' </summary>
    Private intI As Integer
    Private intK As Integer
    Private strNum As String
    ''' <summary>
    ''' Slots 1 to 12 match txt01..txt12 and the CntPrm_Tc01..CntPrm_Tc12 columns, and slot 0 is
    ''' never used. If no row is read, every slot keeps the Decimal default of 0.
    ''' </summary>
    Private decTc(12) As Decimal

    ''' <summary>
    ''' Result of Verifica_Num: True only when strNum holds more than one period.
    ''' </summary>
    Private bolErrorNum As Boolean

    Private Sub frmCnt_Tc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' clase_ExhibeLogo is called first so that clase_imgLogo can be read on the next line.
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Leer_Parametros fills decTc and then displays it through Exhibe_Tc, even when the read
        ' failed.
        Leer_Parametros()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Dim intNumBoton As Integer
        ' IndexOf is zero-based, so Case 2 is the third toolbar button; all other buttons do
        ' nothing here.
        intNumBoton = tbaPrincipal.Buttons.IndexOf(e.Button)

        Select Case intNumBoton
            Case 2
                Try
                    ' Grabar_parametros and Actualiza_datos show their own errors and rethrow them.
                    ' The log entry and the close are therefore skipped when the update did not
                    ' happen.
                    Grabar_parametros()
                    ' The type "M" and the activity text are assigned immediately before
                    ' Registra_seguridad, which is called with no arguments.
                    strTipo = "M"
                    strActividad = "Modificación: Tipo de cambio. "
                    Registra_seguridad()
                    Me.Close()
                Catch exc As Exception

                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Each of the twelve LostFocus handlers repeats this pattern for its own text box and decTc
    ''' slot: count periods, validate, store, then reformat the box.
    ''' </summary>
    Private Sub txt01_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt01.LostFocus

        ' Val reads only leading numeric characters, so empty text, "abc" and "0" all give 0 here.
        ' The check below also sets the slot to 1 in those cases.
        If Val(txt01.Text) = 0 Then
            decTc(1) = 1
        End If

        strNum = txt01.Text
        Verifica_Num()

        ' An entry with two or more periods, a non-numeric entry or a zero counts as an error,
        ' and it becomes 1. Any other text is converted as typed, so "17.5" is stored as 17.5 and
        ' shown as "17.5000".
        If bolErrorNum = True OrElse Not IsNumeric(txt01.Text) OrElse Val(txt01.Text) = 0 Then
            decTc(1) = 1
        Else
            ' The IsNumeric test above ensures this implicit text-to-Decimal conversion receives
            ' numeric text. Negative entries such as "-5" pass every check and are kept.
            decTc(1) = txt01.Text
        End If

        ' Rewrites the box from the stored slot with a thousands separator and four decimals, e.g.
        ' 1234.5 becomes "1,234.5000".
        txt01.Text = Format(decTc(1), "#,##0.0000")

    End Sub

    Private Sub txt02_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt02.LostFocus

        If Val(txt02.Text) = 0 Then
            decTc(2) = 1
        End If

        strNum = txt02.Text
        Verifica_Num()

        If bolErrorNum = True OrElse Not IsNumeric(txt02.Text) OrElse Val(txt02.Text) = 0 Then
            decTc(2) = 1
        Else
            decTc(2) = txt02.Text
        End If

        txt02.Text = Format(decTc(2), "#,##0.0000")

    End Sub

    Private Sub txt03_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt03.LostFocus

        If Val(txt03.Text) = 0 Then
            decTc(3) = 1
        End If
        strNum = txt03.Text
        Verifica_Num()

        If bolErrorNum = True OrElse Not IsNumeric(txt03.Text) OrElse Val(txt03.Text) = 0 Then
            decTc(3) = 1
        Else
            decTc(3) = txt03.Text
        End If

        txt03.Text = Format(decTc(3), "#,##0.0000")

    End Sub

    Private Sub txt04_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt04.LostFocus

        If Val(txt04.Text) = 0 Then
            decTc(4) = 1
        End If
        strNum = txt04.Text
        Verifica_Num()

        If bolErrorNum = True OrElse Not IsNumeric(txt04.Text) OrElse Val(txt04.Text) = 0 Then
            decTc(4) = 1
        Else
            decTc(4) = txt04.Text
        End If
        txt04.Text = Format(decTc(4), "#,##0.0000")
    End Sub

    Private Sub txt05_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt05.LostFocus

        If Val(txt05.Text) = 0 Then
            decTc(5) = 1
        End If

        strNum = txt05.Text
        Verifica_Num()

        If bolErrorNum = True OrElse Not IsNumeric(txt05.Text) OrElse Val(txt05.Text) = 0 Then
            decTc(5) = 1
        Else
            decTc(5) = txt05.Text
        End If
        txt05.Text = Format(decTc(5), "#,##0.0000")
    End Sub

    Private Sub txt06_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt06.LostFocus

        If Val(txt06.Text) = 0 Then
            decTc(6) = 1
        End If

        strNum = txt06.Text
        Verifica_Num()

        If bolErrorNum = True OrElse Not IsNumeric(txt06.Text) OrElse Val(txt06.Text) = 0 Then
            decTc(6) = 1
        Else
            decTc(6) = txt06.Text
        End If
        txt06.Text = Format(decTc(6), "#,##0.0000")
    End Sub

    Private Sub txt07_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt07.LostFocus

        If Val(txt07.Text) = 0 Then
            decTc(7) = 1
        End If

        strNum = txt07.Text
        Verifica_Num()

        If bolErrorNum = True OrElse Not IsNumeric(txt07.Text) OrElse Val(txt07.Text) = 0 Then
            decTc(7) = 1
        Else
            decTc(7) = txt07.Text
        End If
        txt07.Text = Format(decTc(7), "#,##0.0000")
    End Sub

    Private Sub txt08_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt08.LostFocus

        If Val(txt08.Text) = 0 Then
            decTc(8) = 1
        End If
        strNum = txt08.Text
        Verifica_Num()

        If bolErrorNum = True OrElse Not IsNumeric(txt08.Text) OrElse Val(txt08.Text) = 0 Then
            decTc(8) = 1
        Else
            decTc(8) = txt08.Text
        End If
        txt08.Text = Format(decTc(8), "#,##0.0000")
    End Sub

    Private Sub txt09_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt09.LostFocus

        If Val(txt09.Text) = 0 Then
            decTc(9) = 1
        End If
        strNum = txt09.Text
        Verifica_Num()

        If bolErrorNum = True OrElse Not IsNumeric(txt09.Text) OrElse Val(txt09.Text) = 0 Then
            decTc(9) = 1
        Else
            decTc(9) = txt09.Text
        End If
        txt09.Text = Format(decTc(9), "#,##0.0000")
    End Sub

    Private Sub txt10_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt10.LostFocus

        If Val(txt10.Text) = 0 Then
            decTc(10) = 1
        End If
        strNum = txt10.Text
        Verifica_Num()

        If bolErrorNum = True OrElse Not IsNumeric(txt10.Text) OrElse Val(txt10.Text) = 0 Then
            decTc(10) = 1
        Else
            decTc(10) = txt10.Text
        End If
        txt10.Text = Format(decTc(10), "#,##0.0000")
    End Sub

    Private Sub txt11_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt11.LostFocus

        If Val(txt11.Text) = 0 Then
            decTc(11) = 1
        End If

        strNum = txt11.Text
        Verifica_Num()

        If bolErrorNum = True OrElse Not IsNumeric(txt11.Text) OrElse Val(txt11.Text) = 0 Then
            decTc(11) = 1
        Else
            decTc(11) = txt11.Text
        End If
        txt11.Text = Format(decTc(11), "#,##0.0000")
    End Sub

    Private Sub txt12_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt12.LostFocus

        If Val(txt12.Text) = 0 Then
            decTc(12) = 1
        End If
        strNum = txt12.Text
        Verifica_Num()

        If bolErrorNum = True OrElse Not IsNumeric(txt12.Text) OrElse Val(txt12.Text) = 0 Then
            decTc(12) = 1
        Else
            decTc(12) = txt12.Text
        End If
        txt12.Text = Format(decTc(12), "#,##0.0000")
    End Sub

    ''' <summary>
    ''' Scans strNum one character at a time and stops at the second period. For example, "1.2.3"
    ''' sets bolErrorNum at position 4, while "12.5" leaves it False. Other characters are not
    ''' checked here; the caller's IsNumeric test handles them.
    ''' </summary>
    Private Sub Verifica_Num()

        bolErrorNum = False
        intK = 0
        For intI = 1 To Len(strNum)
            If Mid(strNum, intI, 1) = "." Then
                intK = intK + 1
                If intK > 1 Then
                    bolErrorNum = True
                    Exit Sub
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Reads the strClave row with a data reader and copies ordinals 12 to 23 into decTc(1) to
    ''' decTc(12). Because the ordinals follow the column order returned by SELECT *, the table
    ''' layout decides which field lands in each slot.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt

            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm " & "WHERE CntPrm_Cve = " & PreparaStr(strClave)
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader

            ' With no matching row nothing is copied, and the boxes later show 0.0000.
            If darCnt.HasRows = True Then
                If darCnt.Read Then
                    ' GetDecimal throws on a NULL or non-decimal column. Slots copied before the
                    ' failing one keep their new values, and bolExisteRegistro stays False.
                    Try
                        decTc(1) = darCnt.GetDecimal(12)
                        decTc(2) = darCnt.GetDecimal(13)
                        decTc(3) = darCnt.GetDecimal(14)
                        decTc(4) = darCnt.GetDecimal(15)
                        decTc(5) = darCnt.GetDecimal(16)
                        decTc(6) = darCnt.GetDecimal(17)
                        decTc(7) = darCnt.GetDecimal(18)
                        decTc(8) = darCnt.GetDecimal(19)
                        decTc(9) = darCnt.GetDecimal(20)
                        decTc(10) = darCnt.GetDecimal(21)
                        decTc(11) = darCnt.GetDecimal(22)
                        decTc(12) = darCnt.GetDecimal(23)
                        bolExisteRegistro = True
                    Catch exc As Exception
                        MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            ' darCnt is still Nothing on the first load if Open or ExecuteReader threw, so the
            ' reader is closed only when one exists.
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        ' Called after the Try block, so the boxes are filled whether or not the read succeeded.
        Exhibe_Tc()
    End Sub
    ''' <summary>
    ''' Writes all twelve slots to their boxes in the same #,##0.0000 format the LostFocus handlers
    ''' use.
    ''' </summary>
    Private Sub Exhibe_Tc()
        txt01.Text = Format(decTc(1), "#,##0.0000")
        txt02.Text = Format(decTc(2), "#,##0.0000")
        txt03.Text = Format(decTc(3), "#,##0.0000")
        txt04.Text = Format(decTc(4), "#,##0.0000")
        txt05.Text = Format(decTc(5), "#,##0.0000")
        txt06.Text = Format(decTc(6), "#,##0.0000")
        txt07.Text = Format(decTc(7), "#,##0.0000")
        txt08.Text = Format(decTc(8), "#,##0.0000")
        txt09.Text = Format(decTc(9), "#,##0.0000")
        txt10.Text = Format(decTc(10), "#,##0.0000")
        txt11.Text = Format(decTc(11), "#,##0.0000")
        txt12.Text = Format(decTc(12), "#,##0.0000")
    End Sub
    ''' <summary>
    ''' Runs whatever SQL is in strDatos as a non-query on the shared connection, so the caller must
    ''' set strDatos first.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            ' The shared connection was closed and disposed at the end of Leer_Parametros; its
            ' connection string is assigned again here before it is reopened.
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            ' Inside this Catch, Err.Number and Err.Description describe the caught exception.
            ' Throw then passes that exception on to Grabar_parametros.
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Builds one UPDATE that writes all twelve slots to CntPrm_Tc01..CntPrm_Tc12 of the strClave
    ''' row. The statement reaches Actualiza_datos through strDatos rather than as an argument. Each
    ''' Decimal is implicitly converted to text for PreparaStr, so a value goes out as a quoted
    ''' literal such as '17.5'.
    ''' </summary>
    Private Sub Grabar_parametros()

        Try
            strPrm = "UPDATE CntPrm SET " & _
            "CntPrm_Tc01 = " & PreparaStr(decTc(1)) & ", " & _
            "CntPrm_Tc02 = " & PreparaStr(decTc(2)) & ", " & _
            "CntPrm_Tc03 = " & PreparaStr(decTc(3)) & ", " & _
            "CntPrm_Tc04 = " & PreparaStr(decTc(4)) & ", " & _
            "CntPrm_Tc05 = " & PreparaStr(decTc(5)) & ", " & _
            "CntPrm_Tc06 = " & PreparaStr(decTc(6)) & ", " & _
            "CntPrm_Tc07 = " & PreparaStr(decTc(7)) & ", " & _
            "CntPrm_Tc08 = " & PreparaStr(decTc(8)) & ", " & _
            "CntPrm_Tc09 = " & PreparaStr(decTc(9)) & ", " & _
            "CntPrm_Tc10 = " & PreparaStr(decTc(10)) & ", " & _
            "CntPrm_Tc11 = " & PreparaStr(decTc(11)) & ", " & _
            "CntPrm_Tc12 = " & PreparaStr(decTc(12)) & " " & _
            "WHERE CntPrm_Cve = " & PreparaStr(strClave)
            dapCnt.UpdateCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            strDatos = strPrm
            Actualiza_datos()
            ' Reached only when ExecuteNonQuery returned without error, so the beep signals a
            ' completed update.
            Beep()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        Finally
            dapCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal. Blank or all-space text becomes NULL; otherwise
    ''' apostrophes are doubled and the trimmed text is quoted, e.g. a'b becomes 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        ' Si el parámetro es un espacio en blanco, regresa NULL.
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If

        ' Duplica los apóstrofes.
        strValor = Replace(strValor, "'", "''")

        ' Encierra el parámetro entre apóstrofes.
        PreparaStr = "'" & strValor.Trim & "'"

    End Function

End Class
End Namespace
