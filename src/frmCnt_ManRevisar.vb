' Audits the accounting detail lines in CntCdx against the account catalog CntCat and the policy
' table CntPol, lists failing lines in a grid, prints them, and can delete or update the records
' behind them; it also shows an income summary built from account sums. The audit button loads
' every detail line, runs the checks chosen in cmbAud on each one and appends failures to tabCdx2.
' The correction button walks that list and issues one delete or update per row. Checks and
' lookups pass values through form-level fields, so each lookup must run before the fields it
' fills are read.
#Region "Imports"
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports System.IO
#End Region

Namespace TeldeLio
Partial Public Class frmCnt_ManRevisar

#Region " Variables "

    Private claExhibeLogo As New claseExhibeLogo
    Private claLicMacAdr As New claseMacAdr
    Private claLicMacAdrVista As New claseMacAdrVista
    Private claValFormatoFecha As New claseValidarFormatoFecha
    Private claLicsServidor As New claseLicsServidor
    Private InstalaLicencia As New claseInstalaLicencia
    Private strRegCnt As Module1.RegistroCnt

    'Variables para conexion de BDs de Contabilidad.
    Private cnnBDCnt As New SqlConnection
    ''' <summary>
    ''' Catalog and policy lookups each get their own connection, so Leer_Cta and Leer_Pol can hold
    ''' a reader open without disturbing cnnBDCnt, which serves the detail load, the sums and the
    ''' correcting statements.
    ''' </summary>
    Private cnnBDCntCta As New SqlConnection
    Private cnnBDCntPol As New SqlConnection
    Private cnnBDOpe As New SqlConnection
    Private cnnBDCxp As New SqlConnection
    Private strcnnBDCnt As String

    'Variables para tabla de Ciudades.
    Private dapCiudades As New SqlDataAdapter
    Private dasCiudades As New DataSet
    Private cmdCiudades As New SqlCommand
    Private strCiudades As String

    'Variables para habilitar otras opciones
    Private windir As String
    Private strBDCnt As String
    Private strDir As String

    'Variables para tabla de Contabilidad
    Private dapCnt As New SqlDataAdapter
    Private dasCnt As New DataSet
    Private darCnt As SqlDataReader
    Private cmdCnt As New SqlCommand
    Private davCnt As New DataView
    Private strCnt As String

    'Variables para tabla de Cobranza
    Private dapCta As New SqlDataAdapter
    Private dasCta As New DataSet
    Private darCta As SqlDataReader
    Private cmdCta As New SqlCommand
    Private davCta As New DataView
    Private strCta As String

    'Variables para tabla de Polizas
    Private dapPol As New SqlDataAdapter
    Private dasPol As New DataSet
    Private darPol As SqlDataReader
    Private cmdPol As New SqlCommand
    Private davPol As New DataView
    Private strPol As String

    'Variables para tabla de Contabilidad
    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private cmdCdx As New SqlCommand
    Private strCdx As String
    ''' <summary>
    ''' View over every CntCdx line loaded by Carga_Cdx; Auditar_Auditar uses its Count as the loop
    ''' bound.
    ''' </summary>
    Private davCdx As New DataView
    Private datCdx As New DataTable

    'Variables para tabla de Contabilidad
    Private dapCdx2 As New SqlDataAdapter
    Private dasCdx2 As New DataSet
    Private cmdCdx2 As New SqlCommand
    Private strCdx2 As String
    ''' <summary>
    ''' View over tabCdx2, the flagged lines. Its Count drives lblReg, the printing and correction
    ''' buttons and the correction loop.
    ''' </summary>
    Private davCdx2 As New DataView
    Private datCdx2 As New DataTable

    'Declaraciones para las tablas
    Private dapRes As New SqlDataAdapter
    Private strRes As String

    'Variables para tabla de Versiones
    Private dapVersion As New SqlDataAdapter
    Private dasVersion As New DataSet
    Private cmdVersion As New SqlCommand
    Private darVersion As SqlDataReader
    Private strVersion As String
    Private strVector As String
    Private strVectorZero As String
    Private intVer As Integer
    Private intKont As Integer

    'Variables para tabla de Parametros
    Private dapParametros As New SqlDataAdapter
    Private dasParametros As New DataSet
    Private darParametros As SqlDataReader
    Private cmdParametros As New SqlCommand
    Private strParametros As String

    'Variables para tabla de Parametros
    Private dapPrm As New SqlDataAdapter
    Private dasPrm As New DataSet
    Private darPrm As SqlDataReader
    Private cmdPrm As New SqlCommand
    Private strPrm As String
    Private strPrmReg As String = "0001"

    'Variables para tabla de Opciones
    Private dapOpciones As New SqlDataAdapter
    Private dasOpciones As New DataSet
    Private strOpciones As String
    Private strNombre As String
    Private strVectorOpciones As String

    'Variables para trabajar con la BD del SEG
    Private cnnBDSEG As New SqlConnection

    'Variables para tabla de Años
    Private dapAnos As New SqlDataAdapter
    Private dasAnos As New DataSet
    Private darTemp As SqlDataReader
    Private strAnos As String
    Private cmdAnos As New SqlCommand
    Private strClaveAnos As String
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private strSum As String
    Private cmdSum As New SqlCommand

    'Varaibles para conversion de hora
    Private intIr As Integer = 1
    Private intJr As Integer = 1
    Private intSegundos As Integer = 30

    Private strRota As String
    Private bolExisteRegistro As Boolean
    Private bolAutorizaLicencia As Boolean
    Private bolAutorizafecha As Boolean
    Private bolError As Boolean
    Private bolErrLicPc As Boolean
    Private strClaveLicencia As String
    Private strVectorAnos As String
    Private strUsuarioSistema As String
    Private strManual As String
    Private strRegistroLicencia As Module1.RegistroLicencia
    Private strLicenciaTemporal As Module1.LicenciaTemporal
    Private strLicencia As String
    Private strLicenciaSS As String
    Private strNombreFiscalSS As String
    Private strCodigoSS As String
    Private strClaveSS As String
    Private strAutorizacionesSS As String
    Private strStatusPruebaSS As String
    Private strFechaPruebaSS As String
    Private strNumeroAutSS As String
    Private strNumeroStaSS As String
    Private intJ As Integer
    Private intI As Integer
    Private intOpc As Integer
    Private intMaxOpc As Integer = 53
    ''' <summary>
    ''' An upper bound of 53 gives 54 elements, indices 0 to 53.
    ''' </summary>
    Private ctrlMenu(53) As System.Windows.Forms.MenuItem
    Private strClave As String = "0001"
    Private intAA As Integer = 54
    Private Respuesta As Object

    Private proLoc As New Process
    Private strUrl As String

    Private strPathFs As String = "/NorteDocumentacion/Pdf/Manuales/"
    Private strManualSis As String = "ManualTeldeLio.pdf"
    Private strDirZalvirio As String = "\Grupo NORTE"
    Private strPF As String
    Private strPathWget As String
    Private str1 As String
    Private str2 As String
    Private strPathCalc As String
    ''' <summary>
    ''' Evaluated when the form is built: the first two characters of the current directory, such as
    ''' "C:", followed by \Report.
    ''' </summary>
    Private strCarpReport As String = Mid(CurDir(), 1, 2) & "\Report"
    Private strPathPos As String = "\Pos"
    Private strRegistro As String
    Private strServidor As String
    Private strFue As String
    Private staCnx As String
    Private strPath As String
    Private staCnxCxp As String

    Private RegSvr As Module1.RegistroServidor = Nothing
    Private strNomSvr As String
    Private bolExisteLicPc As Boolean
    Private strSelCarp As String
    Private strPathTrfCnt As String = "\TrfCnt"

    Private strPathBdriveZBack As String = "\BDrive\ZBack"
    Private strPathBdriveZBack2 As String = "\BDrive\ZBack2"

    Private strClaveInt As String = "01"
    Private strSistema As String
    Private strArchivo As String
    Private strMensaje As String
    Private strArch As String
    Private strTem As String
    ''' <summary>
    ''' Built the same way from the drive of the current directory when the form is created.
    ''' </summary>
    Private strPathDocs As String = Mid(CurDir(), 1, 2) & "\NorteDocs\"
    Private strVerSO As String
    Private decSum As Decimal
    Private decDeb As Decimal
    Private decHab As Decimal
    Private decIng As Decimal
    Private decEgr As Decimal
    Private decRes As Decimal
    Private decOrd As Decimal

    Private dr1 As DataRow

    ''' <summary>
    ''' Per-line working values shared by Auditar_Auditar, the Aud checks, Leer_Cta, Leer_Pol and
    ''' Registrar_EnGrid. Each step reads what the previous call left here, so the call order
    ''' matters.
    ''' </summary>
    Private strCveCta, strCvePol, strDesCta, strDesPol, strMesPol, strTipPol, strPolAnt As String
    Private strNomCta As String, strErpPol As String, strFecPol As String
    Private strAud As String
    Private datFecPol As Date
    ''' <summary>
    ''' bolCta and bolPol hold the result of the last Leer_Cta or Leer_Pol. The bolAud flags record
    ''' which kinds of correction ran, so each kind gets its own log entry.
    ''' </summary>
    Private bolCta, bolPol, bolAudCta, bolAudPol, bolAudMes As Boolean
    ''' <summary>
    ''' The intKon counters count corrections per kind for the log text. intMax sizes the progress
    ''' bar before Parametros_ProgressBar is called.
    ''' </summary>
    Private intCon As Integer, intMax As Integer, intKonCta As Integer, intKonPol As Integer, intKonMes As Integer

    Private strRegTem As Module1.RegistroTem = Nothing

    Private strSqlServer As String
    Private strLinea As String

#End Region

#Region "Variables de Form"


    ''' <summary>
    ''' Reads the server name from the first line of NorteDocs\SqlServer.txt on the current drive
    ''' into mSvr. A fixed host is used when the file is absent, and an empty name when the line
    ''' cannot be read. It then shows the logo and prepares an empty flagged list.
    ''' </summary>
    Private Sub frmCnt_ManRevisar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Variables para obtener directorios del API de Windows

        strSqlServer = Mid(CurDir(), 1, 2) & "\NorteDocs\SqlServer.txt"

        If File.Exists(strSqlServer) Then
            FileOpen(1, strSqlServer, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
            Try
                strLinea = LineInput(1)
                mSvr = strLinea.Trim
            Catch ex As Exception
                mSvr = ""
            End Try
            FileClose(1)
        Else
            mSvr = "server.example"
        End If

        strUrl = "http://USER:PASSWORD@" & mSvr

        claExhibeLogo.clase_ExhibeLogo()

        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClavePais = ""
        ' Index 3 selects the combined check, which runs Aud0, Aud1 and Aud2 on every line.
        cmbAud.SelectedIndex = 3

        ' Builds the tabCdx2 layout before Verifica_Botones reads its count, so printing and
        ' correcting start in step with the list.
        Carga_Cdx2()
        Verifica_Botones()

        cmbAud.Focus()
    End Sub

#End Region

    Private Sub frmCnt_ManRevisar_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub

    ''' <summary>
    ''' Dispatches on the clicked button's position in the toolbar: 2 audits, 4 shows the income
    ''' summary, 6 prints the flagged lines and 8 applies corrections. Any other position does
    ''' nothing.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Cursor.Current = Cursors.WaitCursor
                Auditar_Auditar()
                ' An empty list after auditing means every line passed the selected checks.
                If davCdx2.Count = 0 Then
                    MessageBox.Show("No se localizó ningún problema...", "Información correcta...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                Cursor.Current = Cursors.Default
            Case 4
                Cursor.Current = Cursors.WaitCursor
                Auditar_Resultados()
                Cursor.Current = Cursors.Default
            Case 6
                Cursor.Current = Cursors.WaitCursor
                ' chkUna picks report 51 instead of 50. Both reports receive the flagged lines
                ' through modDataView and the check name through modMsg. Errors from the report
                ' dialog are swallowed, but the print is still logged with the current flagged
                ' count.
                If chkUna.Checked Then
                    Try
                        modMsg = cmbAud.SelectedItem
                        modRep = 51
                        modDataView = davCdx2
                        Dim frmImpReportes As New frmCnt_ImpReportes
                        frmImpReportes.ShowDialog()
                        frmImpReportes.Dispose()
                    Catch ex As Exception
                    End Try
                Else
                    Try
                        modMsg = cmbAud.SelectedItem
                        modRep = 50
                        modDataView = davCdx2
                        Dim frmImpReportes As New frmCnt_ImpReportes
                        frmImpReportes.ShowDialog()
                        frmImpReportes.Dispose()
                    Catch ex As Exception
                    End Try
                End If
                strTipo = "R"
                strActividad = "Reporte: Auditoria " & cmbAud.SelectedItem & " " & davCdx2.Count.ToString
                Registra_seguridad()
                Cursor.Current = Cursors.Default
            Case 8
                Cursor.Current = Cursors.WaitCursor

                ' Both connections stay open for the whole loop. Actualiza_datos2 runs the deletes
                ' and updates on cnnBDCnt without opening it, and Leer_Pol reads through
                ' cnnBDCntPol.
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()

                cnnBDCntPol.ConnectionString = modstrcnnBDCnt
                cnnBDCntPol.Open()
                strPolAnt = ""

                intMax = davCdx2.Count
                Parametros_ProgressBar()

                bolAudCta = False
                bolAudPol = False
                bolAudMes = False
                intKonCta = 0
                intKonPol = 0
                intKonMes = 0

                ' Rows are taken by index from tabCdx2 while the loop bound comes from the view. A
                ' missing account or policy deletes the detail line by its CntCdx_Con. A month
                ' mismatch rewrites CntPol_Mes. Lines tagged Pol Long match no case and are left
                ' untouched.
                For intI = 0 To davCdx2.Count - 1
                    PBar1.PerformStep()
                    Try
                        dr1 = dasCdx2.Tables("tabCdx2").Rows(intI)
                        Try
                            strAud = dr1.Item("aAud")
                            Try
                                strCvePol = CType(dr1.Item("aCve").trim, String)
                            Catch ex As Exception
                                strCvePol = ""
                            End Try
                            Select Case strAud.Trim
                                Case "Cta NoEx"
                                    intCon = CType(dr1.Item("aCon"), Integer)
                                    strCdx = "DELETE CntCdx WHERE CntCdx_Con = " & PreparaStr(CType(intCon, String))
                                    dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDCnt)
                                    strDatos = strCdx
                                    Actualiza_datos2()
                                    bolAudCta = True
                                    intKonCta += 1
                                Case "Pol NoEx"
                                    intCon = CType(dr1.Item("aCon"), Integer)
                                    strCdx = "DELETE CntCdx WHERE CntCdx_Con = " & PreparaStr(CType(intCon, String))
                                    dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDCnt)
                                    strDatos = strCdx
                                    Actualiza_datos2()
                                    bolAudPol = True
                                    intKonPol += 1
                                Case "Pol MesD"
                                    Leer_Pol()
                                    ' Rebuilds the two-digit month from the policy date just read:
                                    ' March gives "03" and December gives "12". A policy flagged
                                    ' on several lines is updated once per line, each time with
                                    ' the same value.
                                    strMesPol = StrDup(2 - Len(datFecPol.Month.ToString.Trim), "0") & datFecPol.Month.ToString.Trim
                                    strPol = "UPDATE CntPol SET CntPol_Mes = " & PreparaStr(strMesPol) & " WHERE CntPol_Clave = " & PreparaStr(strCvePol)
                                    dapPol.UpdateCommand = New SqlCommand(strPol, cnnBDCntPol)
                                    strDatos = strPol
                                    Actualiza_datos2()
                                    bolAudMes = True
                                    intKonMes += 1
                            End Select
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString)
                        End Try
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Next
                cnnBDCntPol.Close()
                cnnBDCntPol.Dispose()
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
                ' Replaces the flagged list with a freshly loaded tabCdx2 and recounts it. A new
                ' audit is needed to see lines that still fail.
                Carga_Cdx2()
                lblReg.Text = davCdx2.Count.ToString
                PBar1.Visible = False
                Verifica_Botones()
                ' One log entry per kind of correction that ran, carrying how many lines it
                ' touched.
                If bolAudCta Then
                    strTipo = "R"
                    strActividad = "Reporte: Auditoria. Cuentas no existentes " & intKonCta.ToString
                    Registra_seguridad()
                End If
                If bolAudPol Then
                    strTipo = "R"
                    strActividad = "Reporte: Auditoria. Pólizas no existentes " & intKonPol.ToString
                    Registra_seguridad()
                End If
                If bolAudMes Then
                    strTipo = "R"
                    strActividad = "Reporte: Auditoria. Mes diferente en póliza " & intKonMes.ToString
                    Registra_seguridad()
                End If
                Cursor.Current = Cursors.Default

        End Select
    End Sub

#Region " Manejo de Forms "
    ''' <summary>
    ''' Opens the account-creation dialog modally and disposes it once it closes.
    ''' </summary>
    Private Sub mnuAltaCtaContab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Dim frmAlta As New frmCnt_AltaCtaContab
        frmAlta.ShowDialog()
        frmAlta.Dispose()
        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region " STORED PROCEDURES "
    '''''' Housekeeping ''''''
    Private Sub Auditar_Resultados()

        ' Builds an income summary from debit and credit sums of CntCdx, grouped by the first
        ' character of the account. Class 4 gives income as credit minus debit, class 5 gives
        ' expenses as debit minus credit, and the result is income minus expenses. Example: class
        ' 4 with debit 100 and credit 1,000 gives income 900; class 5 with debit 600 and credit 50
        ' gives expenses 550; the result is 350.
        bolError = False
        intMax = 4
        Parametros_ProgressBar()

        ' Calcular_DecSum runs every query on this connection, so it must be open before the first
        ' sum.
        cnnBDCnt.ConnectionString = modstrcnnBDCnt
        cnnBDCnt.Open()


        PBar1.PerformStep()

        strSum = "SELECT SUM(CntCdx_Deb) FROM CntCdx WHERE  LEFT(CntCdx_Cta,1) = " & PreparaStr("4")
        Calcular_DecSum()
        decDeb = decSum
        PBar1.PerformStep()
        strSum = "SELECT SUM(CntCdx_Hab) FROM CntCdx WHERE  LEFT(CntCdx_Cta,1) = " & PreparaStr("4")
        Calcular_DecSum()
        decHab = decSum
        decIng = decHab - decDeb
        PBar1.PerformStep()

        strSum = "SELECT SUM(CntCdx_Deb) FROM CntCdx WHERE  LEFT(CntCdx_Cta,1) = " & PreparaStr("5")
        Calcular_DecSum()
        decDeb = decSum
        PBar1.PerformStep()
        strSum = "SELECT SUM(CntCdx_Hab) FROM CntCdx WHERE  LEFT(CntCdx_Cta,1) = " & PreparaStr("5")
        Calcular_DecSum()
        decHab = decSum
        decEgr = decDeb - decHab
        decRes = decIng - decEgr

        PBar1.PerformStep()
        ' The first character is compared as text, so every account whose first character sorts
        ' after "5" under the database collation counts here. The memorandum difference is debit
        ' minus credit.
        strSum = "SELECT SUM(CntCdx_Deb) FROM CntCdx WHERE  LEFT(CntCdx_Cta,1) > " & PreparaStr("5")
        Calcular_DecSum()
        decDeb = decSum
        PBar1.PerformStep()
        strSum = "SELECT SUM(CntCdx_Hab) FROM CntCdx WHERE  LEFT(CntCdx_Cta,1) > " & PreparaStr("5")
        Calcular_DecSum()
        decHab = decSum
        decOrd = decDeb - decHab

        ' A failed sum produces only a generic error. Otherwise the message shows the memorandum
        ' difference when it is positive, both memorandum sides when either is non-zero, and just
        ' the three totals when there is no memorandum activity.
        If bolError Then
            MessageBox.Show("Error al calcular el Estado de Resultados.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf decOrd > 0 Then
            MessageBox.Show("Ingresos " & Format(decIng, "#,##0.00") &
            vbCr & "Egresos " & Format(decEgr, "#,##0.00") &
            vbCr & "Resultado " & Format(decRes, "#,##0.00") &
            vbCr & vbCr & "Dif en Ctas de orden " & Format(decOrd, "#,##0.00") _
            , "Estado de Resultados", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf (decDeb > 0) Or (decHab > 0) Then
            MessageBox.Show("Ingresos " & Format(decIng, "#,##0.00") &
            vbCr & "Egresos " & Format(decEgr, "#,##0.00") &
            vbCr & "Resultado " & Format(decRes, "#,##0.00") &
            vbCr & vbCr & "Tiene Ctas de orden " &
            vbCr & "Debe " & Format(decDeb, "#,##0.00") &
            vbCr & "Haber " & Format(decHab, "#,##0.00"), "Estado de Resultados", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Ingresos " & Format(decIng, "#,##0.00") &
            vbCr & "Egresos " & Format(decEgr, "#,##0.00") &
            vbCr & "Resultado" & Format(decRes, "#,##0.00") _
            , "Estado de Resultados", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        cnnBDCnt.Close()
        cnnBDCnt.Dispose()
        PBar1.Visible = False

    End Sub

    ''' <summary>
    ''' Callers copy decSum out right after each call, because the next call overwrites it.
    ''' </summary>
    Private Sub Calcular_DecSum()

        ' Needs cnnBDCnt open. SUM over no rows returns DBNull, which gives 0; any other query
        ' error gives 0 and sets bolError.
        cmdSum = New SqlCommand(strSum, cnnBDCnt)
        Try
            Dim objSum As Object = cmdSum.ExecuteScalar
            If objSum Is Nothing OrElse IsDBNull(objSum) Then
                decSum = 0
            Else
                decSum = CType(objSum, Decimal)
            End If
        Catch ex As Exception
            decSum = 0
            bolError = True
        End Try

    End Sub
    ''' <summary>
    ''' Loads every CntCdx line, resets the flagged list, then runs the checks chosen in cmbAud on
    ''' each line. Failures are appended to tabCdx2 through Registrar_EnGrid.
    ''' </summary>
    Private Sub Auditar_Auditar()

        Carga_Cdx()
        Carga_Cdx2()

        ' The checks look up accounts and policies on these two connections, which stay open
        ' across the whole loop and are closed only at the end.
        cnnBDCntCta.ConnectionString = modstrcnnBDCnt
        cnnBDCntCta.Open()

        cnnBDCntPol.ConnectionString = modstrcnnBDCnt
        cnnBDCntPol.Open()
        strPolAnt = ""

        intMax = davCdx.Count
        Parametros_ProgressBar()

        For intI = 0 To davCdx.Count - 1

            PBar1.PerformStep()
            Try
                dr1 = dasCdx.Tables("tabCdx").Rows(intI)
                ' Each field is read on its own, so a null or unconvertible value becomes 0 or an
                ' empty string instead of dropping the whole line.
                Try
                    intCon = CType(dr1.Item("aCon"), Integer)
                Catch ex As Exception
                    intCon = 0
                End Try
                Try
                    strCvePol = CType(dr1.Item("aPol").trim, String)
                Catch ex As Exception
                    strCvePol = ""
                End Try
                Try
                    strCveCta = CType(dr1.Item("aCta").trim, String)
                Catch ex As Exception
                    strCveCta = ""
                End Try
                Try
                    strNomCta = CType(dr1.Item("aNom").trim, String)
                Catch ex As Exception
                    strNomCta = ""
                End Try
                Try
                    strDesCta = CType(dr1.Item("aDes").trim, String)
                Catch ex As Exception
                    strDesCta = ""
                End Try
                Try
                    decDeb = CType(dr1.Item("aDeb"), Decimal)
                Catch ex As Exception
                    decDeb = 0
                End Try
                Try
                    decHab = CType(dr1.Item("aHab"), Decimal)
                Catch ex As Exception
                    decHab = 0
                End Try
                ' Clears policy details left by the previous line. They are refilled only when a
                ' check calls Leer_Pol.
                strTipPol = ""
                strMesPol = ""
                strFecPol = ""
                strErpPol = ""
                strAud = ""

                ' With index 3, one line can add up to three rows, one per failing check. An error
                ' raised while checking a line silently skips the rest of that line.
                Select Case cmbAud.SelectedIndex
                    Case 0
                        Aud0()
                    Case 1
                        Aud1()
                    Case 2
                        Aud2()
                    Case 3
                        Aud0()
                        Aud1()
                        Aud2()
                End Select
            Catch ex As Exception

            End Try
        Next
        If davCdx2.Count > 0 Then
            grdCdx2.DataSource = davCdx2
        End If
        lblReg.Text = davCdx2.Count.ToString
        cnnBDCntCta.Close()
        cnnBDCntCta.Dispose()
        cnnBDCntPol.Close()
        cnnBDCntPol.Dispose()
        PBar1.Visible = False
        Verifica_Botones()

    End Sub
    ''' <summary>
    ''' Flags Cta NoEx when the account key has length 9, 14 or 19 and is not in CntCat. A key of
    ''' any other non-empty length is flagged without querying the catalog; for example, a
    ''' 12-character key is flagged directly. An empty key is not checked. Leer_Pol runs first so
    ''' the added row carries the policy's fields.
    ''' </summary>
    Private Sub Aud0()
        If Len(strCveCta) > 0 Then
            Select Case Len(strCveCta)
                Case 9, 14, 19
                    Leer_Cta()
                    If Not bolCta Then
                        Leer_Pol()
                        strAud = "Cta NoEx"
                        Registrar_EnGrid()
                    End If
                Case Else
                    Leer_Pol()
                    strAud = "Cta NoEx"
                    Registrar_EnGrid()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Flags Pol NoEx when the policy key is empty or not found in CntPol. Flags Pol Long when a
    ''' key whose length is not 10 is found anyway. A found 10-character key passes.
    ''' </summary>
    Private Sub Aud1()

        If strCvePol <> "" Then
            Select Case Len(strCvePol)
                Case 10
                    Leer_Pol()
                    If Not bolPol Then
                        strAud = "Pol NoEx"
                        Registrar_EnGrid()
                    End If
                Case Else
                    Leer_Pol()
                    If Not bolPol Then
                        strAud = "Pol NoEx"
                        Registrar_EnGrid()
                    Else
                        strAud = "Pol Long"
                        Registrar_EnGrid()
                    End If
            End Select
        Else
            strAud = "Pol NoEx"
            Registrar_EnGrid()
        End If

    End Sub
    ''' <summary>
    ''' Flags Pol MesD when a found policy's stored month differs from the two-digit month of its
    ''' date; a stored "3" for a March date differs from "03" and is flagged. If the date could not
    ''' be read, Leer_Pol leaves today's date, so the comparison uses the current month.
    ''' </summary>
    Private Sub Aud2()

        Leer_Pol()
        If bolPol = True Then
            If Not (strMesPol = (StrDup(2 - Len(datFecPol.Month.ToString.Trim), "0") & datFecPol.Month.ToString.Trim)) Then
                strAud = "Pol MesD"
                Registrar_EnGrid()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Appends one row to tabCdx2 through the view, using the current shared fields with every
    ''' string trimmed. EndEdit commits it, so it counts in davCdx2 at once. aFol is not set here.
    ''' </summary>
    Private Sub Registrar_EnGrid()
        Try
            With davCdx2.AddNew
                .BeginEdit()
                .Item("aCon") = intCon
                .Item("aCve") = strCvePol.Trim
                .Item("aCta") = strCveCta.Trim
                .Item("aNom") = strNomCta.Trim
                .Item("aDes") = strDesCta.Trim
                .Item("aDeb") = decDeb
                .Item("aHab") = decHab
                .Item("aTip") = strTipPol.Trim
                .Item("aMes") = strMesPol.Trim
                .Item("aFec") = strFecPol.Trim
                .Item("aErp") = strErpPol.Trim
                .Item("aAud") = strAud.Trim
                .EndEdit()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the flagged list and refreshes the button state.
    ''' </summary>
    Private Sub Auditar_Corregir()
        Carga_Cdx2()
        Verifica_Botones()
    End Sub

    ''' <summary>
    ''' Sets bolCta only when CntCat returns a row for strCveCta, and needs cnnBDCntCta already
    ''' open. A query error is shown and leaves bolCta False, so Aud0 then flags the line.
    ''' </summary>
    Private Sub Leer_Cta()

        Try
            bolCta = False
            strCta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & PreparaStr(strCveCta)

            cmdCta = New SqlCommand(strCta, cnnBDCntCta)

            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCntCta)

            darCta = cmdCta.ExecuteReader()
            If darCta.HasRows Then
                If darCta.Read() Then
                    bolCta = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCta.Dispose()
            dapCta.Dispose()
            ' The reader is closed before returning, so the next lookup can open another reader on
            ' the same connection.
            If darCta IsNot Nothing Then darCta.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Looks up strCvePol in CntPol on cnnBDCntPol, which the caller must have opened. On a match
    ''' it fills type, month, date and strErpPol by column position 1, 2, 4 and 5 of the SELECT *
    ''' result. The outputs are cleared first, so a missing policy never keeps the previous line's
    ''' values. bolPol becomes True only after a row is read.
    ''' </summary>
    Private Sub Leer_Pol()
        strTipPol = ""
        strMesPol = ""
        strFecPol = ""
        strErpPol = ""
        Try
            bolPol = False
            strPol = "SELECT * FROM CntPol WHERE CntPol_Clave = " & PreparaStr(strCvePol)

            cmdPol = New SqlCommand(strPol, cnnBDCntPol)

            dapPol.SelectCommand = New SqlCommand(strPol, cnnBDCntPol)

            darPol = cmdPol.ExecuteReader()
            If darPol.HasRows Then
                If darPol.Read() Then
                    Try
                        strTipPol = darPol.GetString(1).Trim
                    Catch ex As Exception
                        strTipPol = ""
                    End Try
                    Try
                        strMesPol = darPol.GetString(2).Trim
                    Catch ex As Exception
                        strMesPol = ""
                    End Try
                    Try
                        datFecPol = darPol.GetDateTime(4)
                        strFecPol = datFecPol.ToShortDateString
                    Catch ex As Exception
                        ' A missing or unreadable date falls back to today, so Aud2 and the month
                        ' correction still have a month to work with.
                        datFecPol = Today
                        strFecPol = ""
                    End Try
                    Try
                        strErpPol = darPol.GetString(5).Trim
                    Catch ex As Exception
                        strErpPol = ""
                    End Try
                    bolPol = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdPol IsNot Nothing Then cmdPol.Dispose()
            dapPol.Dispose()
            If darPol IsNot Nothing Then darPol.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Loads all CntCdx lines under the audit aliases into tabCdx and exposes them through davCdx.
    ''' The connection is closed in Finally whether or not the load worked, and every method that
    ''' opens cnnBDCnt sets its ConnectionString again first.
    ''' </summary>
    Private Sub Carga_Cdx()

        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strCdx = "SELECT CntCdx_Con AS aCon, CntCdx_Clave AS aPol, CntCdx_Cta AS aCta, CntCdx_Nom AS aNom, CntCdx_Des AS aDes, CntCdx_Deb AS aDeb, CntCdx_Hab AS aHab FROM CntCdx"

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCnt)
            dapCdx.SelectCommand.CommandTimeout = mTimeOut

            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tabCdx")

            datCdx = dasCdx.Tables("tabCdx")

            If Not dasCdx Is Nothing Then
                davCdx = New DataView()
                davCdx = (dasCdx.Tables("tabCdx")).DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err().Number & " " & Err().Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Builds tabCdx2 from a query filtered on CntCdx_Con equal to "00000", which supplies the
    ''' column layout of the flagged list. The constant "-" columns add the policy and audit text
    ''' columns that Registrar_EnGrid fills. A fresh DataSet replaces the old one and is bound to
    ''' grdCdx2.
    ''' </summary>
    Private Sub Carga_Cdx2()

        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            dasCdx2.Clear()
            strCdx2 = "SELECT CntCdx_Con AS aCon, CntCdx_Clave AS aCve, CntCdx_Cta AS aCta, CntCdx_Nom AS aNom, CntCdx_Des AS aDes, CntCdx_Deb AS aDeb, CntCdx_Hab AS aHab, '-' AS aTip, '-' AS aMes, '-' AS aFol, '-' AS aFec, '-' AS aErp, '-' AS aAud  FROM CntCdx WHERE CntCdx_Con  = " & PreparaStr("00000")

            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCnt)
            dapCdx2.SelectCommand.CommandTimeout = mTimeOut

            dasCdx2 = New DataSet()
            dapCdx2.Fill(dasCdx2, "tabCdx2")

            datCdx2 = dasCdx2.Tables("tabCdx2")

            davCdx2 = New DataView()
            davCdx2 = (dasCdx2.Tables("tabCdx2")).DefaultView
            grdCdx2.DataSource = davCdx2

        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err().Number & " " & Err().Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx2.Dispose()
            dasCdx2.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        ' Runs even after a failed load, showing the count of whatever view is current.
        lblReg.Text = davCdx2.Count.ToString
    End Sub

    ''' <summary>
    ''' Runs strDatos against the SEG database on its own connection, which is opened and closed
    ''' here.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDSEG)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err().Number & " " & Err().Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cmdDatos IsNot Nothing Then cmdDatos.Dispose()
            cnnBDSEG.Close()
            If cmdDatos IsNot Nothing Then cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Turns a value into an SQL literal. A blank or whitespace value gives the unquoted word NULL.
    ''' Anything else has its single quotes doubled, is trimmed and is wrapped in quotes; for
    ''' example, " ab'c " becomes 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''") 'Prevenir la división entre la cadena 
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Builds the logo file paths from modPathImag.
    ''' </summary>
    Private Sub Carga_ParametrosImagenes()
        modLogoChico = modPathImag & "\Norte1x.png"
        modLogoGrande = modPathImag & "\Norte1.png"
        modLogoSolo = modPathImag & "\Norte6.jpg"
        modLogoSierra = modPathImag & "\Norte4.jpg"
        modSierraNet = modPathImag & "\NorteNet.png"
    End Sub
    ''' <summary>
    ''' Same as Actualiza_datos but on the accounting database, opening and closing cnnBDCnt itself.
    ''' </summary>
    Private Sub Actualiza_datosCnt()

        Try

            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err().Number & " " & Err().Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cmdDatos IsNot Nothing Then cmdDatos.Dispose()
            cnnBDCnt.Close()
            If cmdDatos IsNot Nothing Then cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDCnt without opening or closing it, so the caller must keep that
    ''' connection open, as the correction loop does. A failure is shown and the caller continues
    ''' with its next line.
    ''' </summary>
    Private Sub Actualiza_datos2()

        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err().Number & " " & Err().Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Printing (6) and correcting (8) are enabled only while the flagged list has rows.
    ''' </summary>
    Private Sub Verifica_Botones()
        If davCdx2.Count > 0 Then
            tbaPrincipal.Buttons(6).Enabled = True
            tbaPrincipal.Buttons(8).Enabled = True
        Else
            tbaPrincipal.Buttons(6).Enabled = False
            tbaPrincipal.Buttons(8).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Callers set intMax first; each PerformStep then advances the bar by one.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub
#End Region

End Class
End Namespace
