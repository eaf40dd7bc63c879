' Builds the opening entry of the current year's books from the prior year's ledger, running the
' work on a background thread started from the toolbar. A run first checks that the prior-year
' database file exists and opens, and that order accounts net to zero. It may then audit and
' repair prior-year ledger rows, copy catalog accounts missing from the current year, and delete
' and rewrite entry PA01000001 as one netted line per detail account plus a balancing line.
' Helpers pass data through form fields such as strCtaContab, strNom, decDeb and decHab, and
' through connection fields, so each one depends on its caller having set these first.
Imports System.Data.SqlClient
Imports System.IO

Namespace TeldeLio
Public Class frmCnt_ManPolSalIni
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Connection objects are reused: each helper sets ConnectionString just before Open, and
    ''' several helpers expect a particular one already open. Actualiza_Datos2 runs on cnnBDCnt2,
    ''' Leer_Pol on cnnBDCntPol, Leer_Cta on cnnBDCntCta and Calcular_DecSum on cnnBDCntSum.
    ''' </summary>
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCntCdx As New SqlConnection
    Dim cnnBDCntNomCta As New SqlConnection
    Dim cnnBDCntSum As New SqlConnection
    Dim cnnBDCnt2 As New SqlConnection
    Dim cnnBDCntCatCtas As New SqlConnection
    Dim cnnBDCntNatCta As New SqlConnection
    Dim cnnBDCntPolApe As New SqlConnection
    Dim cnnBDCntLoc As New SqlConnection
    Dim cnnBDCntCli As New SqlConnection
    Dim cnnBDCntCli2 As New SqlConnection
    Dim cnnBDCntCli3 As New SqlConnection
    Dim cnnBDSEG As New SqlConnection
    Dim cnnBDCntRub As New SqlConnection
    Dim cnnBDCntCta As New SqlConnection
    Dim cnnBDCntPol As New SqlConnection
    Private cmdNomCta As New SqlCommand
    Private strNomCta As String
    Private strCtaM123 As String
    Private dapTipPol As New SqlDataAdapter
    Private cmdTipPol As New SqlCommand
    Private darTipPol As SqlDataReader
    Private strTipPol As String
    Private cmdRub As New SqlCommand
    Private strRub As String
    Private dapCnt As New SqlDataAdapter
    Private strCnt As String
    Private dapCdx As New SqlDataAdapter
    Private davCdx As New DataView
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Private strCdx As String
    Private cmdNatCta As New SqlCommand
    Private strNatCta As String
    Private strNat As String
    Private dapPolApe As New SqlDataAdapter
    Private dasPolApe As New DataSet
    Private davPolApe As New DataView
    Private datPolApe As New DataTable
    Private datPoliza As New DataTable
    Private strPolApe As String
    Private dapCatCtas As New SqlDataAdapter
    Private dasCatCtas As New DataSet
    Private davCatCtas As New DataView
    Private datCatCtas As New DataTable
    Private strCatCtas As String
    Private dapTabla As New SqlDataAdapter
    Private strTabla As String
    Private datTabla As New DataTable
    Private dapLocLoc As New SqlDataAdapter
    Private dapLoc As New SqlDataAdapter
    Private darLoc As SqlDataReader
    Private cmdLoc As New SqlCommand
    Private strLoc As String
    Private dapCta As New SqlDataAdapter
    Private davCta As New DataView
    Private dasCta As New DataSet
    Private darCta As SqlDataReader
    Private cmdCta As New SqlCommand
    Private strCta As String
    Private dapCli As New SqlDataAdapter
    Private dasCli As New DataSet
    Private darCli As SqlDataReader
    Private cmdCli As New SqlCommand
    Private strCli As String
    Private dapCli2 As New SqlDataAdapter
    Private dasCli2 As New DataSet
    Private darCli2 As SqlDataReader
    Private cmdCli2 As New SqlCommand
    Private strCli2 As String
    Private dapCli3 As New SqlDataAdapter
    Private dasCli3 As New DataSet
    Private darCli3 As SqlDataReader
    Private cmdCli3 As New SqlCommand
    Private strCli3 As String
    Private dapCdx2 As New SqlDataAdapter
    Private dasCdx2 As New DataSet
    Private cmdCdx2 As New SqlCommand
    Private strCdx2 As String
    Private davCdx2 As New DataView
    Private datCdx2 As New DataTable
    Private dasPol As New DataSet
    Private darPol As SqlDataReader
    Private cmdPol As New SqlCommand
    Private davPol As New DataView
    Private dapSeguridad As New SqlDataAdapter
    Private cmdSeguridad As New SqlCommand
    Private strSeguridad As String
    Private dapParametros As New SqlDataAdapter
    Private strParametros As String
    Private dapCardex As New SqlDataAdapter
    Private strCardex As String
    Private dapFacturas As New SqlDataAdapter
    Private strFacturas As String
    Private dapPol As New SqlDataAdapter
    Private strPol As String
    Private strMro As String
    Private dapMro As New SqlDataAdapter
    Private strAnos As String
    Private strVectorAnos As String
    Private dapAnos As New SqlDataAdapter
    Private strSum As String
    Private cmdSum As New SqlCommand
    Private strBD As String
    Private strServer As String
    Private strCnnBD As String
    Private strCnnBDactual As String
    Private strCnnBDanoPasado As String
    Private strCnnBDm As String
    Private strConecBD As String
    Private strConecBDactual As String
    Private strConecBDanoPasado As String
    Private strDesconecBD As String
    Private strDesconecBDactual As String
    Private strDesconecBDanoPasado As String
    Private strCnnBDnva As String
    Private strSistema As String
    Private strPath As String
    Private cnnBD As New SqlConnection
    Private cmdDatos As New SqlCommand
    Private strDatos As String
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim dr3 As DataRow
    Dim intI, intJ As Integer
    Dim strCtaContab As String
    Dim strNom As String
    Dim strDes As String
    Dim strRef As String
    Dim strMay As String
    Dim strPrm As String
    Dim decDeb, decHab As Decimal
    ''' <summary>
    ''' decRub is filled at indexes 1 and 2 by Calcular_decRes. decRes is shared by Calcular_decRes,
    ''' Calcular_Resultados and Ajustar_PolApe, which all overwrite it.
    ''' </summary>
    Private decSubTot(100), decRub(3), decRubro, decDebe, decHaber, decRes As Decimal
    Dim Respuesta As Object
    ''' <summary>
    ''' Key of the CntPrm row whose CntPrm_VecCnt column Actualiza_Prm rewrites.
    ''' </summary>
    Dim strClaveParametros As String = "0001"
    Dim strVector As String
    Dim intMax As Integer
    Dim intRep As Integer
    Dim strRep As Integer
    Dim intLoc As Integer
    ''' <summary>
    ''' Filled by Copiar_BaseDatos and written back to Module1.modstrBDCnt near the end of
    ''' Proceso_CierreAnual.
    ''' </summary>
    Dim strBDactual As String
    Dim strBDAnoPasado As String
    Dim strAnoPasado As String
    Private strRepLoc As String
    ''' <summary>
    ''' Outcome flag. Abort paths, Separar_BD, Actualiza_DatosCnt and Actualiza_DatosSeg set it to
    ''' False on failure, and Fin_deProceso reads it to choose whether to show the abort text.
    ''' </summary>
    Private bolCierreAnual As Boolean
    ''' <summary>
    ''' True from the toolbar start until Fin_deProceso, and the Closing handler refuses to close
    ''' the form while it is set.
    ''' </summary>
    Private bolEnProceso As Boolean
    Private bolExisteTipPol As Boolean
    Dim strVec, strClave As String
    Private decSaldo As Decimal
    Private frmInformacion As New frmCnt_Informacion2
    Dim strClavePol, strTip, strMes, strFolio, strFechaG As String
    Dim datFecha As Date
    Private bolExisteCtaContab As Boolean
    Dim strContra As String
    Dim strPathBDanoPasado As String
    ''' <summary>
    ''' Holds modstrBDCnt as it was when the run started, because the worker switches the module
    ''' value to the prior-year name and Fin_deProceso must put it back.
    ''' </summary>
    Dim StrModStrBDcnt As String
    Dim decSum, decOrd, decIng, decEgr, decResEje, decTotDeb, decTotHab As Decimal
    Dim strCveCta, strCvePol, strDesCta, strDesPol, strMesPol, strPolAnt, strErpPol, strFecPol, strAud As String
    Dim strDescPol As String
    Dim datFecPol As Date
    Dim bolCta, bolPol, bolAudCta, bolAudPol, bolAudMes As Boolean
    Dim intCon, intKonCta, intKonPol, intKonMes As Integer

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Carga_ParametrosImagenes fills the module logo paths before the logo class is asked to build
    ''' its image, so the two calls must stay in this order.
    ''' </summary>
    Private Sub frmCnt_ManPolSalIni_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Carga_ParametrosImagenes()
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        strVectorAnos = modVectorAnos
        lblFinProceso.Text = ""
        bolCierreAnual = True
        strVec = StrDup(372, "0")
        ' This key is type "PA", month "01" and folio "000001" joined, as Carga_constantes sets
        ' them. Borrar_InfoBD deletes by it early in the run, so it must hold this value before
        ' the worker starts.
        strClavePol = "PA01000001"
        ' Mode "2" closes the form right after loading. Modes "0" and "1" are told apart later,
        ' when Proceso_CierreAnual picks the prior-year file path.
        Select Case modCnx
            Case "2" 'INTERNET
                MessageBox.Show("No es válido en conexión INTERNET." & Chr(13) & _
                                "Este proceso sólo se permite en" & Chr(13) & "tipo de conexión LOCAL o RED.", _
                                "Crear póliza de saldos iniciales no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
        End Select
    End Sub
    ''' <summary>
    ''' Buttons are told apart by index: 1 opens the information dialog and 3 starts the
    ''' regeneration after confirmation. Any other index does nothing.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1
                Try
                    ' A new dialog is built on each click because the previous one is disposed
                    ' after it closes. Any error is swallowed.
                    frmInformacion = New frmCnt_Informacion2
                    frmInformacion.ShowDialog()
                    frmInformacion.Dispose()
                Catch ex As Exception

                End Try
            Case 3
                ' Button2 (No) is the default, so pressing Enter cancels the run.
                Respuesta = MessageBox.Show("Desea volver a generar la póliza de saldos inciales?" & Chr(13) & _
                                            "Se recomienda tener un respaldo.", "Confirmar proceso!", _
                                             MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                ' The DialogResult from MessageBox.Show is compared with MsgBoxResult.Yes. This
                ' works because both enumerations give Yes the same value.
                If Respuesta = MsgBoxResult.Yes Then
                    bolCierreAnual = True
                    intMax = 6
                    Parametros_ProgressBar()
                    Cursor.Current = Cursors.WaitCursor
                    ' The button is disabled and bolEnProceso set before the thread starts, so a
                    ' second run cannot be launched and the form cannot be closed meanwhile.
                    tbaPrincipal.Buttons.Item(3).Enabled = False
                    bolEnProceso = True
                    StrModStrBDcnt = modstrBDCnt

                    ' The worker does not touch controls directly. Every progress, label and
                    ' cleanup change it makes goes through Me.Invoke.
                    Dim thrProcesoCierre As New Threading.Thread(AddressOf Proceso_CierreAnual)
                    thrProcesoCierre.Start()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Worker body. Every abort path sets bolCierreAnual to False, invokes Fin_deProceso and exits.
    ''' The success path also invokes Fin_deProceso, then clears flag 16 of modVecCnt and saves it.
    ''' </summary>
    Private Sub Proceso_CierreAnual()

        strSistema = "Contabilidad"
        strBD = "BDCnt"
        strPath = modPathBD & "\Cnt"

        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        ' The prior year is Val(modAno) - 1, zero-padded to four digits, so a value of 99 gives
        ' "0098". The prior-year database name is the first 13 characters of the current name
        ' followed by those four digits.
        strAnoPasado = Format(Val(modAno) - 1, "0000")
        strBDAnoPasado = Mid(modstrBDCnt, 1, 13) & strAnoPasado

        ChDir(modPathBD & "\Cnt")
        ' LOCAL looks for the MDF under modPathBD\Cnt, and RED looks under the c share of the
        ' server named by modNomSvrSql. For any other mode the path is not assigned here, and
        ' File.Exists returns False for an empty or Nothing path, so the run stops.
        Select Case modCnx
            Case "0" 'LOCAL
                ChDir(modPathBD & "\Cnt")
                strPathBDanoPasado = strPath & "\" & strBDAnoPasado & "_Data.MDF"
            Case "1" 'RED
                ChDir("\\" & modNomSvrSql & "\c\SierraBD\Cnt")
                strPathBDanoPasado = "\\" & modNomSvrSql & "\c\SierraBD\Cnt\" & strBDAnoPasado & "_Data.MDF"
        End Select
        If File.Exists(strPathBDanoPasado) = False Then
            MessageBox.Show("No existe la Base de Datos del año pasado " & Chr(13) & _
                                       "La Base de Datos " & strBDAnoPasado & ", no existe", "No existe... ", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
            Me.Invoke(New MethodInvoker(AddressOf Fin_deProceso))
            Exit Sub
        End If
        ' PruebaConexion_BDCnt opens and then closes the prior-year database. It returns "" on
        ' success and the error text otherwise.
        If PruebaConexion_BDCnt() <> "" Then
            MessageBox.Show("No hay conexión a la Base de Datos del año pasado " & Chr(13) & _
                                       "Debe adjuntar la Base de Datos " & strBDAnoPasado & "No hay conexión", _
                                       "No hay conexión... ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
            Me.Invoke(New MethodInvoker(AddressOf Fin_deProceso))
            Exit Sub
        End If
        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        'Asigna conexion para adjuntar BDs del año actual
        Call Asignar_conexion()
        'respaldar conexiones de BD actual
        strConecBDactual = strConecBD
        strDesconecBDactual = strDesconecBD
        strCnnBDactual = strCnnBD
        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        'cambia la conexion y desconeccion para adjuntar Año Pasado
        strCnnBD = strConecBDactual
        ' Removes any earlier opening entry, both header and lines, through modstrcnnBDCnt, so
        ' that rerunning the process replaces the entry instead of adding a second copy.
        Borrar_InfoBD()
        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        ' Once the module name points at the prior year, the next Asignar_conexion builds
        ' prior-year strings. Fin_deProceso later restores the name saved in StrModStrBDcnt.
        Module1.modstrBDCnt = strBDAnoPasado

        'hace la asignacion de conecciones
        Call Asignar_conexion()

        'respaldar conexiones de BD del año pasado
        strConecBDanoPasado = strConecBD
        strDesconecBDanoPasado = strDesconecBD
        strCnnBDanoPasado = strCnnBD
        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        ' Order accounts must net to zero. Example: debits 800 and credits 750 give decOrd 50,
        ' which is nonzero and triggers the prompt below.
        Calcular_CtasOrden()
        If Math.Abs(decOrd) > 0 Then
            ' When character 16 of modVecCnt is "1", the user may confirm and go on despite the
            ' difference; otherwise the run aborts. A successful run sets this character back to
            ' "0", so the override lasts for one completed run.
            If Mid(modVecCnt, 16, 1) = "1" Then
                Respuesta = _
                MessageBox.Show("Hay diferencia en las cuentas de orden: " & Chr(13) & _
                                     "Debe " & Format(decDeb, "#,##0.00") & Chr(13) & _
                                     "Haber " & Format(decHab, "#,##0.00") & Chr(13) & _
                                     "Diferencia " & Format(decOrd, "#,##0.00") & Chr(13) & Chr(13) & _
                                     "El saldo de las cuentas de orden debe ser cero." & Chr(13) & _
                                     Chr(13) & "Confirmar cierre....", _
                                     "No autorizado...", MessageBoxButtons.YesNo, _
                                     MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                If Respuesta = MsgBoxResult.No Then
                    bolCierreAnual = False
                    Me.Invoke(New MethodInvoker(AddressOf Fin_deProceso))
                    Exit Sub
                End If
            Else
                MessageBox.Show("Hay diferencia en las cuentas de orden:" & Chr(13) & _
                                     "Debe " & Format(decDeb, "#,##0.00") & Chr(13) & _
                                     "Haber " & Format(decHab, "#,##0.00") & Chr(13) & _
                                     "Diferencia " & Format(decOrd, "#,##0.00") & Chr(13) & Chr(13) & _
                                     "El saldo de las cuentas de orden debe ser cero." & _
                                     "Capture una póliza de ajuste para continuar...", _
                                     "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                bolCierreAnual = False
                Me.Invoke(New MethodInvoker(AddressOf Fin_deProceso))
                Exit Sub
            End If
        End If
        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        'valida y repara base de datos si no ha sido cerrado el año anterior
        If Mid(modVecCnt, 13, 1) <> "1" Then
            Call Valida_BD()
            intMax = 3
            Me.Invoke(New MethodInvoker(AddressOf Parametros_ProgressBar))
        End If

        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        'Generar cargas en tablas temporales
        Call Validar_CatalogoCtas()
        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))

        Call Crear_PolizaApertura()
        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        ' Fin_deProceso, invoked a few lines below, overwrites modstrBDCnt once more with the name
        ' saved at the start of the run.
        Module1.modstrBDCnt = strBDactual
        Beep()
        ' The label belongs to the UI thread, so the text is set through an invoked lambda.
        Me.Invoke(New MethodInvoker(Sub() lblFinProceso.Text = "Fin de proceso..."))
        MessageBox.Show("Póliza de saldos iniciales generada ", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        bolCierreAnual = True
        Me.Invoke(New MethodInvoker(AddressOf Fin_deProceso))
        ' The Mid statement replaces one character of modVecCnt in place, and Actualiza_Prm then
        ' stores the whole vector in CntPrm.
        Mid(modVecCnt, 16, 1) = "0"
        Actualiza_Prm()
    End Sub
    ''' <summary>
    ''' Runs on the UI thread through Invoke. It disposes pbar1 and leaves button 3 disabled after
    ''' success and failure alike, so the form allows only one run each time it is opened.
    ''' </summary>
    Private Sub Fin_deProceso()
        bolEnProceso = False
        Module1.modstrBDCnt = StrModStrBDcnt
        Cursor.Current = Cursors.Default
        pbar1.Dispose()
        tbaPrincipal.Buttons.Item(3).Enabled = False
        If bolCierreAnual = False Then
            lblFinProceso.Text = "Proceso abortado."
        End If
    End Sub
    Private Sub frmCnt_ManPolSalIni_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        e.Cancel = bolEnProceso
    End Sub
    ''' <summary>
    ''' Stores modVecCnt in the CntPrm row with key "0001". The SQL actually runs through
    ''' Actualiza_Datos, which opens its own connection from modstrcnnBDCnt; the adapter only holds
    ''' the command. Actualiza_Datos reports its own errors, and any other exception is swallowed
    ''' here.
    ''' </summary>
    Private Sub Actualiza_Prm()
        Try
            strPrm = "UPDATE CntPrm SET " & _
                     "CntPrm_VecCnt = " & PreparaStr(modVecCnt) & " WHERE " & _
                     "CntPrm_Cve = " & PreparaStr(strClaveParametros)
            dapCnt.UpdateCommand = New SqlCommand(strPrm, cnnBDCnt)
            strDatos = strPrm
            Actualiza_Datos()
            Beep()
        Catch ex As Exception

        Finally
            dapCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Opens cnnBDCntSum on the prior year and sums debits and credits of accounts whose first
    ''' character sorts above "5" as text. Example: debits 1,000 and credits 1,000 give decOrd 0.
    ''' Calcular_DecSum needs this connection open, and it is closed and disposed here.
    ''' </summary>
    Private Sub Calcular_CtasOrden()
        cnnBDCntSum.ConnectionString = strCnnBDanoPasado
        cnnBDCntSum.Open()
        strSum = "SELECT SUM(CntCdx_Deb) FROM CntCdx WHERE " & _
                 " LEFT(CntCdx_Cta,1) > " & PreparaStr("5")
        Calcular_DecSum()
        decDeb = decSum

        strSum = "SELECT SUM(CntCdx_Hab) FROM CntCdx WHERE " & _
                 " LEFT(CntCdx_Cta,1) > " & PreparaStr("5")
        Calcular_DecSum()
        decHab = decSum

        decOrd = decDeb - decHab
        cnnBDCntSum.Close()
        cnnBDCntSum.Dispose()
    End Sub
    ''' <summary>
    ''' Expects cnnBDCntSum already open. It leaves the net debit minus credit of account modCtaRes
    ''' in decResEje and overwrites decDeb and decHab on the way.
    ''' </summary>
    Private Sub Calcular_decResEje()
        strSum = "SELECT SUM(CntCdx_Deb) FROM CntCdx WHERE " & _
                 "CntCdx_Cta = " & PreparaStr(modCtaRes)
        Calcular_DecSum()
        decDeb = decSum

        strSum = "SELECT SUM(CntCdx_Hab) FROM CntCdx WHERE " & _
                 "CntCdx_Cta = " & PreparaStr(modCtaRes)
        Calcular_DecSum()
        decHab = decSum

        decResEje = decDeb - decHab
    End Sub
    ''' <summary>
    ''' Income is credits minus debits of accounts starting with "4", and expenses are debits minus
    ''' credits of accounts starting with "5". Example: "4" with credits 10,000 and debits 500 gives
    ''' 9,500; "5" with debits 6,000 and credits 200 gives 5,800; decRes is 3,700.
    ''' </summary>
    Private Sub Calcular_Resultados()
        strSum = "SELECT SUM(CntCdx_Deb) FROM CntCdx WHERE " & _
                                  " LEFT(CntCdx_Cta,1) = " & PreparaStr("4")
        Calcular_DecSum()
        decDeb = decSum
        strSum = "SELECT SUM(CntCdx_Hab) FROM CntCdx WHERE " & _
                                  " LEFT(CntCdx_Cta,1) = " & PreparaStr("4")
        Calcular_DecSum()
        decHab = decSum
        decIng = decHab - decDeb
        strSum = "SELECT SUM(CntCdx_Deb) FROM CntCdx WHERE " & _
                                  " LEFT(CntCdx_Cta,1) = " & PreparaStr("5")
        Calcular_DecSum()
        decDeb = decSum
        strSum = "SELECT SUM(CntCdx_Hab) FROM CntCdx WHERE " & _
                                  " LEFT(CntCdx_Cta,1) = " & PreparaStr("5")
        Calcular_DecSum()
        decHab = decSum
        decEgr = decDeb - decHab
        decRes = decIng - decEgr
    End Sub
    ''' <summary>
    ''' When no row matches, SUM returns NULL, which ExecuteScalar yields as DBNull. Converting
    ''' DBNull to Decimal throws, and the catch turns that into 0, so an empty group counts as zero.
    ''' </summary>
    Private Sub Calcular_DecSum()
        cmdSum = New SqlCommand(strSum, cnnBDCntSum)
        Try
            decSum = cmdSum.ExecuteScalar
        Catch ex As Exception
            decSum = 0
        End Try
    End Sub
    Private Sub Validar_CatalogoCtas()
        Call Carga_CatCtas()
        Call Verifica_Ctas()
    End Sub
    ''' <summary>
    ''' Loads the prior-year vwCatCta view into dasCatCtas. Disposing the DataSet in Finally does
    ''' not clear its tables, so Verifica_Ctas can still read the rows afterwards. On failure a
    ''' message is shown and the view keeps whatever it held before.
    ''' </summary>
    Private Sub Carga_CatCtas()
        Try
            cnnBDCntCatCtas.ConnectionString = strCnnBDanoPasado
            cnnBDCntCatCtas.Open()

            strCatCtas = "SELECT * FROM vwCatCta"
            dapCatCtas.SelectCommand = New SqlCommand(strCatCtas, cnnBDCntCatCtas)
            dasCatCtas = New DataSet
            dapCatCtas.Fill(dasCatCtas, "tblCatalogo")
            datCatCtas = dasCatCtas.Tables("tblCatalogo")
            If Not dasCatCtas Is Nothing Then
                davCatCtas = New DataView
                davCatCtas = dasCatCtas.Tables("tblCatalogo").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCatCtas.Dispose()
            dasCatCtas.Dispose()
            cnnBDCntCatCtas.Close()
            cnnBDCntCatCtas.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Opens two connections to the current year: cnnBDCnt for the existence check and cnnBDCnt2
    ''' for inserts made through Actualiza_Datos2. For each prior-year catalog row, a field that is
    ''' missing or cannot be read falls back to a single space.
    ''' </summary>
    Private Sub Verifica_Ctas()
        cnnBDCnt.ConnectionString = strCnnBDactual
        cnnBDCnt.Open()
        cnnBDCnt2.ConnectionString = strCnnBDactual
        cnnBDCnt2.Open()
        ' Rows are read from the table by the same index the view counts. The positions line up
        ' because the default view has no sort or filter.
        For intJ = 0 To davCatCtas.Count - 1
            dr3 = dasCatCtas.Tables("tblCatalogo").Rows(intJ)
            Try
                strCtaContab = dr3.Item("aCve")
            Catch ex As Exception
                strCta = " "
            End Try
            Try
                strNom = dr3.Item("aNom")
            Catch ex As Exception
                strNom = " "
            End Try
            Try
                ' The first character of aTip is looked up in "BRO" and one is subtracted: "B"
                ' gives 0, "R" gives 1, "O" gives 2, and any other character gives -1. The number
                ' is stored as text in strTip.
                strTip = InStr("BRO", Mid(dr3.Item("aTip"), 1, 1)) - 1
            Catch ex As Exception
                strTip = " "
            End Try
            Try
                ' InStr on "DA" minus one: "D" gives 0, "A" gives 1, and a value not found gives
                ' -1.
                strNat = InStr("DA", dr3.Item("aNat")) - 1
            Catch ex As Exception
                strNat = " "
            End Try
            Try
                strVec = dr3.Item("aVec")
            Catch ex As Exception
                strVec = " "
            End Try
            Try
                strRub = dr3.Item("aRub")
            Catch ex As Exception
                strRub = " "
            End Try
            Try
                strContra = dr3.Item("aContra")
            Catch ex As Exception
                strContra = " "
            End Try

            ' Trimmed so that a key padded with spaces still matches the stored CntCat_Clave in
            ' the lookup and is inserted without the padding.
            strCtaContab = strCtaContab.Trim
            Call Leer_CtaContab()
            If bolExisteCtaContab = False Then
                Call Grabar_CtaContab()
            End If
        Next
        cnnBDCnt.Close()
        cnnBDCnt.Dispose()
        cnnBDCnt2.Close()
        cnnBDCnt2.Dispose()
    End Sub

    ''' <summary>
    ''' The INSERT has no column list, so the order of these values must match the column order of
    ''' CntCat. Numbers pass through PreparaStr and go in as quoted text such as '0', and an empty
    ''' string becomes NULL. Errors are swallowed, so a failed insert stops nothing.
    ''' </summary>
    Private Sub Grabar_CtaContab()
        Try
            strCta = "INSERT INTO CntCat VALUES (" & _
                     PreparaStr(strCtaContab) & "," & _
                     PreparaStr(strNom) & "," & _
                     PreparaStr(strTip) & "," & _
                     PreparaStr(strNat) & "," & _
                     PreparaStr(strVec) & "," & _
                     PreparaStr(0) & "," & _
                     PreparaStr(0) & "," & _
                     PreparaStr(0) & "," & _
                     PreparaStr(0) & "," & _
                     PreparaStr(0) & "," & _
                     PreparaStr(0) & "," & _
                     PreparaStr(strContra) & "," & _
                     PreparaStr("") & "," & _
                     PreparaStr(0) & "," & _
                     PreparaStr("N") & "," & _
                     PreparaStr(0) & "," & _
                     PreparaStr(0) & "," & _
                     PreparaStr(0) & "," & _
                     PreparaStr(0) & "," & _
                     PreparaStr(0) & "," & _
                     PreparaStr(0) & "," & _
                     PreparaStr(0) & "," & _
                     PreparaStr(0) & "," & _
                     PreparaStr(0) & "," & _
                     PreparaStr(0) & "," & _
                     PreparaStr(0) & ")"

            dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCnt)
            strDatos = strCta
            Actualiza_Datos2()
            strTipo = "A"
            strActividad = "Alta: Automática " & strCtaContab & " " & strNom.Trim
            Registra_seguridad()
        Catch ex As Exception

        Finally
            dapCta.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Checks only whether the key exists and needs cnnBDCnt already open. The reader is closed in
    ''' Finally, leaving the connection free for the next command.
    ''' </summary>
    Private Sub Leer_CtaContab()
        Try
            bolExisteCtaContab = False
            strCta = "SELECT * FROM CntCat WHERE " & _
                 "CntCat_Clave = " & PreparaStr(strCtaContab)
            cmdCta = New SqlCommand(strCta, cnnBDCnt)
            darCta = cmdCta.ExecuteReader()
            If darCta.HasRows = True Then
                bolExisteCtaContab = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCta.Dispose()
            If darCta IsNot Nothing Then darCta.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Order: fixed values first, then the detail and balancing lines, and the header last.
    ''' Grabar_poliza reuses strTip and strClavePol as Carga_constantes left them.
    ''' </summary>
    Private Sub Crear_PolizaApertura()
        Call Carga_constantes()
        Call Carga_PolApe()
        Call Grabar_poliza()
    End Sub
    ''' <summary>
    ''' The key is strTip, strMes and strFolio joined. The date is January 1 of modAno, formatted as
    ''' eight digits: year, month, day.
    ''' </summary>
    Private Sub Carga_constantes()
        strClavePol = "PA01000001"
        strTip = "PA"
        strMes = "01"
        strFolio = "000001"
        datFecha = DateSerial(Val(modAno), 1, 1)
        strFechaG = Format(datFecha, "yyyyMMdd")
        strDes = "Saldo inicial"
        strRef = ""
    End Sub
    ''' <summary>
    ''' Groups the prior-year ledger by account and keeps only accounts whose first character sorts
    ''' below "4" as text, such as those starting with "1", "2" or "3". Each row carries the
    ''' account's total debit and total credit.
    ''' </summary>
    Private Sub Carga_PolApe()
        Try
            cnnBDCntPolApe.ConnectionString = strCnnBDanoPasado
            cnnBDCntPolApe.Open()

            strPolApe = "SELECT CntCdx_Cta AS aCta, SUM(CntCdx_Deb) " & _
                        "AS aDeb, SUM(CntCdx_Hab) AS aHab, " & _
                        "LEFT(CntCdx_Cta, 1) AS aRub " & _
                         "FROM CntCdx WHERE (LEFT(CntCdx_Cta, 1) < '4') " & _
                         "GROUP BY CntCdx_Cta " & _
                         "ORDER BY CntCdx_Cta"
            dapPolApe.SelectCommand = New SqlCommand(strPolApe, cnnBDCntPolApe)
            dasPolApe = New DataSet
            dapPolApe.Fill(dasPolApe, "tblPoliza")
            datPolApe = dasPolApe.Tables("tblPoliza")
            If Not dasPolApe Is Nothing Then
                davPolApe = New DataView
                davPolApe = dasPolApe.Tables("tblPoliza").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPolApe.Dispose()
            dasPolApe.Dispose()
            cnnBDCntPolApe.Close()
            cnnBDCntPolApe.Dispose()
        End Try
        Call Ajustar_PolApe()
    End Sub
    ''' <summary>
    ''' Does nothing when no balance rows were loaded. Otherwise it opens three connections from
    ''' modstrcnnBDCnt: cnnBDCnt2 for the inserts, cnnBDCntNomCta for account names and
    ''' cnnBDCntNatCta for account nature.
    ''' </summary>
    Private Sub Ajustar_PolApe()
        If davPolApe.Count > 0 Then
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()
            cnnBDCntNatCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNatCta.Open()
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()

            decTotDeb = 0
            decTotHab = 0
            For intJ = 0 To davPolApe.Count - 1
                dr3 = dasPolApe.Tables("tblPoliza").Rows(intJ)
                Try
                    strCtaContab = dr3.Item("aCta")
                Catch ex As Exception
                    strCtaContab = ""
                End Try

                ' Only keys of length 9, 14 or 19 get a line, each with the stored procedure for
                ' its level. Keys of any other length get no line and add nothing to the totals.
                Select Case (Len(strCtaContab.Trim))
                    Case 9 'Subcuenta
                        strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
                        Call Grabar_Movimiento()
                    Case 14 'SubSubcta
                        strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
                        Call Grabar_Movimiento()
                    Case 19 'SubSubSubCta
                        strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
                        Call Grabar_Movimiento()
                    Case Else
                        decDeb = 0
                        decHab = 0
                End Select
                ' After Grabar_Movimiento these fields hold the netted amounts when a line was
                ' written. When debit and credit were equal, no line is written and the equal raw
                ' sums are added to both totals, where they cancel.
                decTotDeb = decTotDeb + decDeb
                decTotHab = decTotHab + decHab
            Next
            ' The balancing line takes the difference of the totals on the opposite side. Example:
            ' total debits 1,500 and total credits 1,200 give decRes 300, so 300 is credited to
            ' modCtaRes and the entry balances.
            decRes = decTotDeb - decTotHab
            If decRes > 0 Then
                decHab = decRes
                decDeb = 0
            Else
                decDeb = Math.Abs(decRes)
                decHab = 0
            End If

            strCtaContab = modCtaRes
            ' Leer_NatCta stores whatever the procedure returns in strNat, and that value is used
            ' here as the name of the result account.
            strNatCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
            Call Leer_NatCta()
            Try
                strNom = strNat.Trim
            Catch exAlf As Exception
                strNom = ""
            End Try
            ' When the totals already match, no balancing line is written.
            If Math.Abs(decRes) > 0 Then
                Grabar_cdx2()
            End If
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
            cnnBDCntNatCta.Close()
            cnnBDCntNatCta.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Nets the account's two sums onto the side given by the nature of its first four characters.
    ''' Example: debits 200 and credits 900 on a non-"0" nature give credit 700 and debit 0. If the
    ''' sums are equal, nothing is written.
    ''' </summary>
    Private Sub Grabar_Movimiento()
        Call Leer_NomCta()

        strNom = strCtaM123.Trim
        decDeb = dr3.Item("aDeb")
        decHab = dr3.Item("aHab")

        If decDeb <> decHab Then
            ' Only the result "0" nets onto the debit side. Any other value, including no result
            ' at all, nets onto the credit side, and the difference is taken in that direction
            ' whatever its sign.
            strNatCta = "EXEC sp_NatMayor " & PreparaStr(Mid(strCtaContab, 1, 4))
            Call Leer_NatCta()
            If strNat = "0" Then
                decDeb = decDeb - decHab
                decHab = 0
            Else
                decHab = decHab - decDeb
                decDeb = 0
            End If
            Call Grabar_cdx2()
        End If
    End Sub
    ''' <summary>
    ''' The header is written after its lines. Its values are positional: type at position 1, month
    ''' at 2 and date at 4 are the ordinals Leer_Pol reads back, and "CNT" sits at 5.
    ''' </summary>
    Private Sub Grabar_poliza()
        Call Leer_TipPol()
        Try
            strPol = "INSERT INTO CntPol VALUES (" & _
                     PreparaStr(strClavePol) & "," & _
                     PreparaStr(strTip) & "," & _
                     PreparaStr(strMes) & "," & _
                     PreparaStr(strFolio) & "," & _
                     PreparaStr(strFechaG) & "," & _
                     PreparaStr("CNT") & "," & _
                     PreparaStr("") & "," & _
                     PreparaStr("") & "," & _
                     PreparaStr("") & "," & _
                     PreparaStr("") & "," & _
                     PreparaStr("") & "," & _
                     PreparaStr("") & "," & _
                     PreparaStr("") & "," & _
                     PreparaStr(strDescPol) & "," & _
                     PreparaStr(1) & "," & _
                     PreparaStr("") & "," & _
                     PreparaStr("") & ")"
            dapPol.InsertCommand = New SqlCommand(strPol, cnnBDCnt)
            strDatos = strPol
            Actualiza_Datos()
            strTipo = "P"
            strActividad = "Proceso automático: Generar Póliza de Saldos Iniciales " & strClavePol
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapPol.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Takes column 1 of the CntTipPol row for strTip as the entry description. When the row or the
    ''' value is missing, the default "SALDOS INICIALES" stays. The connection is closed here,
    ''' before Actualiza_Datos reopens it.
    ''' </summary>
    Private Sub Leer_TipPol()
        strDescPol = "SALDOS INICIALES"
        Try
            bolExisteTipPol = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strTipPol = "SELECT * FROM CntTipPol WHERE " & _
                    "CntTipPol_Clave = " & PreparaStr(strTip)
            cmdTipPol = New SqlCommand(strTipPol, cnnBDCnt)
            dapTipPol.SelectCommand = New SqlCommand(strTipPol, cnnBDCnt)
            darTipPol = cmdTipPol.ExecuteReader()
            If darTipPol.HasRows Then
                If darTipPol.Read Then
                    Try
                        strDescPol = darTipPol.GetString(1).Trim
                    Catch ex As Exception
                        strDescPol = "SALDOS INICIALES"
                    End Try
                    bolExisteTipPol = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdTipPol.Dispose()
            dapTipPol.Dispose()
            If darTipPol IsNot Nothing Then darTipPol.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Builds the same CntCdx row as Grabar_cdx2, but runs it through Actualiza_Datos, which opens
    ''' and closes cnnBDCnt itself.
    ''' </summary>
    Private Sub Grabar_cdx()
        Try
            strCdx = "INSERT INTO CntCdx VALUES (" & _
                     PreparaStr(strClavePol) & "," & _
                     PreparaStr(strCtaContab) & "," & _
                     PreparaStr(strNom) & "," & _
                     PreparaStr(strDes) & "," & _
                     PreparaStr(strRef) & "," & _
                     PreparaStr(decDeb) & "," & _
                     PreparaStr(decHab) & "," & _
                     PreparaStr("") & "," & _
                     PreparaStr("") & "," & _
                     PreparaStr(1) & ")"
            dapCdx.InsertCommand = New SqlCommand(strCdx, cnnBDCnt)
            strDatos = strCdx
            Actualiza_Datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Positional insert into CntCdx built from fields the caller sets: strClavePol, strCtaContab,
    ''' strNom, strDes, strRef, decDeb and decHab. It needs cnnBDCnt2 open, and an empty strRef goes
    ''' in as NULL.
    ''' </summary>
    Private Sub Grabar_cdx2()
        Try
            strCdx2 = "INSERT INTO CntCdx VALUES (" & _
                     PreparaStr(strClavePol) & "," & _
                     PreparaStr(strCtaContab) & "," & _
                     PreparaStr(strNom) & "," & _
                     PreparaStr(strDes) & "," & _
                     PreparaStr(strRef) & "," & _
                     PreparaStr(decDeb) & "," & _
                     PreparaStr(decHab) & "," & _
                     PreparaStr("") & "," & _
                     PreparaStr("") & "," & _
                     PreparaStr(1) & ")"
            dapCdx2.InsertCommand = New SqlCommand(strCdx2, cnnBDCnt2)
            strDatos = strCdx2
            Actualiza_Datos2()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx2.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' When the procedure returns no row, ExecuteScalar gives Nothing and If substitutes "". A
    ''' DBNull result cannot convert to String, so the error message is shown and strCtaM123 stays
    ''' "".
    ''' </summary>
    Private Sub Leer_NomCta()
        strCtaM123 = ""
        Try
            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)
            strCtaM123 = If(cmdNomCta.ExecuteScalar, "")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNomCta.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Opens cnnBDCnt from modstrcnnBDCnt and disposes it on every call, so cnnBDCnt must be closed
    ''' when this is called.
    ''' </summary>
    Private Sub Actualiza_Datos()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs strDatos on cnnBDCnt2, which the caller must already have opened. The connection is
    ''' left open.
    ''' </summary>
    Private Sub Actualiza_Datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt2)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Stores the scalar result of strNatCta in strNat. On error strNat keeps its previous value.
    ''' </summary>
    Private Sub Leer_NatCta()
        Try
            cmdNatCta = New SqlCommand(strNatCta, cnnBDCntNatCta)
            strNat = cmdNatCta.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNatCta.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs the statement in strTabla through Actualiza_DatosCnt, which needs cnnBDCnt open and
    ''' sets bolCierreAnual from the outcome.
    ''' </summary>
    Private Sub Inicializar_consecutivo()
        Try
            dapTabla.DeleteCommand = New SqlCommand(strTabla, cnnBDCnt)
            strDatos = strTabla
            Actualiza_DatosCnt()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTabla.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Counts server sessions in master..sysprocesses whose database is modstrBDCnt, passing the
    ''' name as a parameter (Nothing becomes ""). If any session exists, the user's Yes or No sets
    ''' bolCierreAnual, and an error sets it to False.
    ''' </summary>
    Private Sub Usuarios_conectados()
        Dim dapINFO As New SqlDataAdapter
        Dim dasINFO As New DataSet
        Dim strINFO As String
        Dim cnnINFO As New SqlConnection
        Dim strConect As String
        Dim strUsuarios As String
        strConect = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=master"

        Try
            bolCierreAnual = True
            cnnINFO.ConnectionString = strConect
            cnnINFO.Open()

            strINFO = "select spid, loginame, hostname, cmd from master..sysprocesses where db_name(dbid)=@BD"
            dapINFO = New SqlDataAdapter(strINFO, cnnINFO)
            dapINFO.SelectCommand.Parameters.AddWithValue("@BD", If(modstrBDCnt, ""))
            dasINFO = New DataSet
            dapINFO.Fill(dasINFO, "tblUsuario")
            strUsuarios = dasINFO.Tables(0).Rows.Count.ToString()
            If CInt(strUsuarios) > 0 Then
                Respuesta = _
                        MessageBox.Show("No se puede generar la póliza de saldos iniciales " & Chr(13) & _
                                        "Hay " & strUsuarios & " usuarios conectados Confirmar cierre...", _
                                        "Status", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                If Respuesta = MsgBoxResult.Yes Then
                    bolCierreAnual = True
                Else
                    bolCierreAnual = False
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            bolCierreAnual = False
        Finally
            cmdDatos.Dispose()
        End Try
        dapINFO.Dispose()
        dasINFO.Dispose()
        cnnINFO.Close()
        cnnINFO.Dispose()
    End Sub
    ''' <summary>
    ''' Must run after modstrBDCnt is set, since every string here is built from it. Single quotes
    ''' are doubled for the T-SQL literals, and the file names are the database name plus _Data.mdf
    ''' and _Log.ldf under strPath. With POOLING=FALSE, Close ends the server session instead of
    ''' returning it to a pool.
    ''' </summary>
    Private Sub Asignar_conexion()

        strConecBD = "EXEC sp_attach_db '" & Replace(modstrBDCnt, "'", "''") & "', '" & Replace(strPath, "'", "''") & "\" & _
        Replace(modstrBDCnt, "'", "''") & "_Data.mdf', '" & Replace(strPath, "'", "''") & "\" & Replace(modstrBDCnt, "'", "''") & "_Log.ldf'"
        strDesconecBD = "EXEC sp_detach_db '" & Replace(modstrBDCnt, "'", "''") & "', 'true'"
        strServer = modSvrSql
        strCnnBD = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCnt & _
        ";POOLING=FALSE"
        strCnnBDm = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & _
        ";Initial Catalog=master"

    End Sub
    ''' <summary>
    ''' Runs the attach command on master. Errors are ignored, so the caller cannot tell whether the
    ''' attach succeeded.
    ''' </summary>
    Private Sub Adjuntar_BD()
        cnnBD.ConnectionString = strCnnBDm
        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strConecBD
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception

        Finally
            cmdDatos.Dispose()
        End Try
        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub

    ''' <summary>
    ''' Runs the detach command on master and records success or failure in bolCierreAnual.
    ''' </summary>
    Private Sub Separar_BD()
        cnnBD.ConnectionString = strCnnBDm
        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strDesconecBD
            cmdDatos.ExecuteNonQuery()

            bolCierreAnual = True
        Catch ex As Exception
            MessageBox.Show("Error al separar la Base de Datos" & Chr(13) & _
            ex.Message.ToString, strSistema, MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
        Finally
            cmdDatos.Dispose()
        End Try
        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub
    ''' <summary>
    ''' Works in the folder set by ChDir; Dir returns "" when the file is missing. If the prior-year
    ''' MDF already exists, it stops with bolCierreAnual False. Otherwise it copies the data and log
    ''' files and switches modstrBDCnt, modAno and modstrcnnBDCnt to the prior year.
    ''' </summary>
    Private Sub Copiar_BaseDatos()
        strBDactual = modstrBDCnt
        strAnoPasado = Format(Val(modAno) - 1, "0000")
        strBDAnoPasado = Mid(modstrBDCnt, 1, 13) & strAnoPasado
        ChDir(modPathBD & "\Cnt")
        If Dir(strBDAnoPasado & "_Data.MDF") <> "" Then
            MessageBox.Show("El cierre ya fué realizado " & Chr(13) & _
                            "La Base de Datos " & strBDAnoPasado & ", ya existe", "Error ", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)

            bolCierreAnual = False
            Exit Sub
        End If
        Try
            FileCopy(strBDactual & "_Data.MDF", strBDAnoPasado & "_Data.MDF")
            FileCopy(strBDactual & "_Log.LDF", strBDAnoPasado & "_Log.LDF")
            modstrBDCnt = strBDAnoPasado
            modAno = strAnoPasado
            'asigna conexion para adjuntar BD  del año pasado

            modstrcnnBDCnt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & _
                ";Initial Catalog=" & modstrBDCnt & ";POOLING=FALSE"
            bolCierreAnual = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
        End Try
    End Sub
    ''' <summary>
    ''' The UPDATE has no WHERE clause, so every SegAnos row receives strVectorAnos.
    ''' </summary>
    Private Sub Grabar_VectorAnos()
        cnnBDSEG.ConnectionString = modstrCnnBDSEG
        cnnBDSEG.Open()
        Try
            strAnos = "UPDATE SegAnos SET SegAnos_VectorAnos = " & PreparaStr(strVectorAnos.ToString())
            dapAnos.UpdateCommand = New SqlCommand(strAnos, cnnBDSEG)
            strDatos = strAnos
            Actualiza_DatosSeg()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
            dapAnos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the header and then the lines that carry strClavePol, on one connection opened from
    ''' modstrcnnBDCnt. Each delete reports its own error and sets bolCierreAnual through
    ''' Actualiza_DatosCnt.
    ''' </summary>
    Private Sub Borrar_InfoBD()
        cnnBDCnt.ConnectionString = modstrcnnBDCnt

        cnnBDCnt.Open()
        Try
            strCnt = "DELETE CntPol WHERE CntPol_Clave = " & PreparaStr(strClavePol)
            dapCnt.DeleteCommand = New SqlCommand(strCnt, cnnBDCnt)
            strDatos = strCnt
            Actualiza_DatosCnt()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCnt.Dispose()
        End Try
        Try
            strCnt = "DELETE CntCdx WHERE CntCdx_Clave = " & PreparaStr(strClavePol)
            dapCnt.DeleteCommand = New SqlCommand(strCnt, cnnBDCnt)
            strDatos = strCnt
            Actualiza_DatosCnt()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCnt.Dispose()
        End Try
        cnnBDCnt.Close()
        cnnBDCnt.Dispose()
    End Sub
    ''' <summary>
    ''' Calls sp_ResAnu once with "4","-1" and once with "5","1", keeping each scalar in decRub.
    ''' decRes is the first result minus the second.
    ''' </summary>
    Private Sub Calcular_decRes()
        strRub = "EXEC sp_ResAnu " & PreparaStr("4") & "," & PreparaStr("-1")
        Calcular_Rubro()
        decRub(1) = decRubro
        strRub = "EXEC sp_ResAnu " & PreparaStr("5") & "," & PreparaStr("1")
        Calcular_Rubro()
        decRub(2) = decRubro
        decRes = decRub(1) - decRub(2)
    End Sub
    ''' <summary>
    ''' Opens and closes a prior-year connection on each call. If the call fails, decRubro keeps its
    ''' previous value.
    ''' </summary>
    Private Sub Calcular_Rubro()
        Try
            cnnBDCntRub.ConnectionString = strCnnBDanoPasado
            cnnBDCntRub.Open()

            cmdRub = New SqlCommand(strRub, cnnBDCntRub)
            decRubro = cmdRub.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdRub.Dispose()
            cnnBDCntRub.Close()
            cnnBDCntRub.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Needs cnnBDSEG open and sets bolCierreAnual from the outcome.
    ''' </summary>
    Private Sub Actualiza_DatosSeg()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDSEG)
            cmdDatos.ExecuteNonQuery()
            bolCierreAnual = True
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Needs cnnBDCnt open and sets bolCierreAnual from the outcome, so the last statement run
    ''' decides the flag.
    ''' </summary>
    Private Sub Actualiza_DatosCnt()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
            bolCierreAnual = True
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Numbers passed in are converted to text, so 0 becomes '0'. A blank value becomes the bare
    ''' word NULL. Otherwise quotes are doubled and the trimmed text is wrapped: d'x becomes 'd''x'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        'prepara la cadena para insertar
        Return "'" & strValor.Trim & "'"
    End Function
    Private Sub Carga_ParametrosImagenes()

        modLogoChico = modPathImag & "\Sierra1x.png"
        modLogoGrande = modPathImag & "\Sierra1.png"
        modLogoSolo = modPathImag & "\Sierra6.jpg"
        modLogoSierra = modPathImag & "\Sierra4.jpg"

    End Sub
    ''' <summary>
    ''' Touches the control, so it must run on the UI thread. The worker calls it through Me.Invoke.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        pbar1.Visible = True
        pbar1.Minimum = 0
        pbar1.Maximum = intMax
        pbar1.Value = 0
        pbar1.Step = 1
    End Sub
    ''' <summary>
    ''' Same setup for Pbar2, which also must be called on the UI thread.
    ''' </summary>
    Private Sub Parametros_ProgressBar2()
        Pbar2.Visible = True
        Pbar2.Minimum = 0
        Pbar2.Maximum = intMax
        Pbar2.Value = 0
        Pbar2.Step = 1
    End Sub

    ''' <summary>
    ''' Audits the prior-year ledger in three passes over the same rows: accounts not in the
    ''' catalog, missing or malformed entry keys, then month mismatches. davCdx and davCdx2 are
    ''' filled once, so each Proceso_Corregir call goes over every flagged row collected so far,
    ''' including those from earlier passes.
    ''' </summary>
    Private Sub Valida_BD()
        Carga_Cdx()
        Carga_Cdx2()

        cnnBDCntCta.ConnectionString = strCnnBDanoPasado
        cnnBDCntCta.Open()
        cnnBDCntPol.ConnectionString = strCnnBDanoPasado
        cnnBDCntPol.Open()
        cnnBDCnt.ConnectionString = strCnnBDanoPasado
        cnnBDCnt.Open()
        cnnBDCnt2.ConnectionString = strCnnBDanoPasado
        cnnBDCnt2.Open()

        strPolAnt = ""
        intMax = davCdx.Count
        Me.Invoke(New MethodInvoker(AddressOf Parametros_ProgressBar))
        ' Inicia_Validacion must run first, since the audit routines read the fields it fills from
        ' row intI.
        For intI = 0 To davCdx.Count - 1
            Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
            Call Inicia_Validacion()
            Call Aud0()
        Next
        If davCdx2.Count > 0 Then
            Call Proceso_Corregir()
        End If

        intMax = davCdx.Count
        Me.Invoke(New MethodInvoker(AddressOf Parametros_ProgressBar))

        For intI = 0 To davCdx.Count - 1
            Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
            Call Inicia_Validacion()
            Call Aud1()
        Next
        If davCdx2.Count > 0 Then
            Call Proceso_Corregir()
        End If

        intMax = davCdx.Count
        Me.Invoke(New MethodInvoker(AddressOf Parametros_ProgressBar))

        For intI = 0 To davCdx.Count - 1
            Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
            Call Inicia_Validacion()
            Call Aud2()
        Next
        If davCdx2.Count > 0 Then
            Call Proceso_Corregir()
        End If

        cnnBDCntCta.Close()
        cnnBDCntCta.Dispose()
        cnnBDCntPol.Close()
        cnnBDCntPol.Dispose()
        cnnBDCnt.Close()
        cnnBDCnt.Dispose()
        cnnBDCnt2.Close()
        cnnBDCnt2.Dispose()

    End Sub
    ''' <summary>
    ''' Copies row intI into the shared fields. Unreadable values become "" or 0, and the entry
    ''' fields are blanked so that a row whose entry is not found is recorded with them empty.
    ''' </summary>
    Private Sub Inicia_Validacion()
        dr1 = dasCdx.Tables("tabCdx").Rows(intI)
        Try
            intCon = dr1.Item("aCon")
        Catch ex As Exception
            intCon = 0
        End Try
        Try
            strCvePol = dr1.Item("aPol").trim
        Catch ex As Exception
            strCvePol = ""
        End Try

        Try
            strCveCta = dr1.Item("aCta").trim
        Catch ex As Exception
            strCveCta = ""
        End Try
        Try
            strNomCta = dr1.Item("aNom").trim
        Catch ex As Exception
            strNomCta = ""
        End Try
        Try
            strDesCta = dr1.Item("aDes").trim
        Catch ex As Exception
            strDesCta = ""
        End Try
        Try
            decDeb = dr1.Item("aDeb")
        Catch ex As Exception
            decDeb = 0
        End Try
        Try
            decHab = dr1.Item("aHab")
        Catch ex As Exception
            decHab = 0
        End Try
        strTipPol = ""
        strMesPol = ""
        strFecPol = ""
        strErpPol = ""
        strAud = ""
    End Sub
    ''' <summary>
    ''' Loads every prior-year CntCdx row using the mTimeOut command timeout. Later passes read this
    ''' table by index.
    ''' </summary>
    Private Sub Carga_Cdx()
        Try
            cnnBDCnt.ConnectionString = strCnnBDanoPasado
            cnnBDCnt.Open()

            strCdx = "SELECT CntCdx_Con AS aCon, CntCdx_Clave AS aPol, " & _
                        "CntCdx_Cta AS aCta, CntCdx_Nom AS aNom, " & _
                        "CntCdx_Des AS aDes, CntCdx_Deb AS aDeb, " & _
                        "CntCdx_Hab AS aHab " & _
                         "FROM CntCdx"


            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCnt)
            dapCdx.SelectCommand.CommandTimeout = mTimeOut
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' The filter on CntCdx_Con gives the audit table its columns, with "-" placeholders for the
    ''' entry fields. Whatever rows it returns, plus those added by Registrar_EnGrid, are what
    ''' Proceso_Corregir acts on.
    ''' </summary>
    Private Sub Carga_Cdx2()
        Try
            cnnBDCnt.ConnectionString = strCnnBDanoPasado
            cnnBDCnt.Open()

            dasCdx2.Clear()
            strCdx2 = "SELECT CntCdx_Con AS aCon, CntCdx_Clave AS aCve, " & _
                        "CntCdx_Cta AS aCta, CntCdx_Nom AS aNom, " & _
                        "CntCdx_Des AS aDes, CntCdx_Deb AS aDeb, " & _
                        "CntCdx_Hab AS aHab, '-' AS aTip, " & _
                        "'-' AS aMes, '-' AS aFol, '-' AS aFec, " & _
                        "'-' AS aErp, '-' AS aAud " & _
                        " FROM CntCdx WHERE CntCdx_Con  = " & PreparaStr("00000")


            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCnt)
            dapCdx2.SelectCommand.CommandTimeout = mTimeOut
            dasCdx2 = New DataSet
            dapCdx2.Fill(dasCdx2, "tabCdx2")
            datCdx2 = dasCdx2.Tables("tabCdx2")
            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView

        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx2.Dispose()
            dasCdx2.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' A blank account key is skipped. Keys of length 9, 14 or 19 are checked against the catalog,
    ''' and any other length is flagged "Cta NoEx" without a lookup. Leer_Pol runs first so the
    ''' flagged row carries its entry fields.
    ''' </summary>
    Private Sub Aud0()
        'busca cta en catalogo
        If Len(strCveCta) > 0 Then

            Select Case Len(strCveCta)
                Case 9, 14, 19
                    Call Leer_Cta()
                    If bolCta = True Then
                    Else
                        Call Leer_Pol()
                        strAud = "Cta NoEx"
                        Call Registrar_EnGrid()
                    End If
                Case Else
                    Call Leer_Pol()
                    strAud = "Cta NoEx"
                    Call Registrar_EnGrid()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' A 10-character key is flagged only when its entry is missing. A key of any other length is
    ''' flagged "Pol NoEx" if missing, or "Pol Long" if found, and a blank key is always "Pol NoEx".
    ''' Proceso_Corregir has no case for "Pol Long", so such rows are only recorded.
    ''' </summary>
    Private Sub Aud1()
        'Si encuentra póliza, verifica que no sea larga
        If strCvePol <> "" Then
            Select Case Len(strCvePol)
                Case 10 'Busca póliza en la Base de Datos
                    Call Leer_Pol()
                    If bolPol = False Then
                        strAud = "Pol NoEx"
                        Call Registrar_EnGrid()
                    End If
                Case Else 'Póliza está errónea
                    Call Leer_Pol()
                    If bolPol = False Then
                        strAud = "Pol NoEx"
                        Call Registrar_EnGrid()
                    Else
                        strAud = "Pol Long"
                        Call Registrar_EnGrid()
                    End If
            End Select
        Else
            strAud = "Pol NoEx"
            Call Registrar_EnGrid()
        End If
    End Sub

    ''' <summary>
    ''' The month from the entry date is padded to two digits, so 3 becomes "03" and 11 stays "11".
    ''' A stored month that differs is flagged "Pol MesD".
    ''' </summary>
    Private Sub Aud2()
        'Si encuentra póliza, verifica que el mes sea el mismo
        Call Leer_Pol()
        If bolPol = True Then
            If strMesPol <> StrDup(2 - Len(datFecPol.Month.ToString.Trim), "0") & datFecPol.Month.ToString.Trim Then
                strAud = "Pol MesD"
                Call Registrar_EnGrid()
            End If
        End If

    End Sub
    ''' <summary>
    ''' AddNew on the view adds a row to tabCdx2, and EndEdit commits it to the table.
    ''' </summary>
    Private Sub Registrar_EnGrid()
        Try
            Dim drwNewRow2 As DataRowView
            drwNewRow2 = davCdx2.AddNew
            drwNewRow2.BeginEdit()
            drwNewRow2.Item("aCon") = intCon
            drwNewRow2.Item("aCve") = strCvePol.Trim
            drwNewRow2.Item("aCta") = strCveCta.Trim
            drwNewRow2.Item("aNom") = strNomCta.Trim
            drwNewRow2.Item("aDes") = strDesCta.Trim
            drwNewRow2.Item("aDeb") = decDeb
            drwNewRow2.Item("aHab") = decHab
            drwNewRow2.Item("aTip") = strTipPol.Trim
            drwNewRow2.Item("aMes") = strMesPol.Trim
            drwNewRow2.Item("aFec") = strFecPol.Trim
            drwNewRow2.Item("aErp") = strErpPol.Trim
            drwNewRow2.Item("aAud") = strAud.Trim
            drwNewRow2.EndEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Handles each flagged row by its audit text and counts each kind. The SQL always runs through
    ''' Actualiza_Datos2 on cnnBDCnt2; the adapter commands built on other connections are only
    ''' assigned. A count is reported through Registra_seguridad only when its kind occurred.
    ''' </summary>
    Private Sub Proceso_Corregir()
        strPolAnt = ""
        bolAudCta = False
        bolAudPol = False
        bolAudMes = False
        intKonCta = 0
        intKonPol = 0
        intKonMes = 0
        intMax = davCdx2.Count
        Me.Invoke(New MethodInvoker(AddressOf Parametros_ProgressBar))
        For intI = 0 To davCdx2.Count - 1
            Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))

            Try
                dr1 = dasCdx2.Tables("tabCdx2").Rows(intI)
                Try
                    strAud = dr1.Item("aAud")
                    Try
                        strCvePol = dr1.Item("aCve").Trim
                    Catch ex As Exception
                        strCvePol = ""
                    End Try
                    Select Case strAud.Trim
                        Case "Cta NoEx"
                            'Elimina la cuenta, no existe en el catálogo
                            intCon = dr1.Item("aCon")
                            ' CntCdx_Con picks the single ledger line to delete. Running it again
                            ' for a row flagged in an earlier pass deletes nothing.
                            strCdx = "DELETE CntCdx WHERE CntCdx_Con = " & PreparaStr(intCon)
                            dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDCnt)
                            strDatos = strCdx
                            Actualiza_Datos2()
                            bolAudCta = True
                            intKonCta = intKonCta + 1
                        Case "Pol NoEx"
                            'Elimina la cuenta, no existe como póliza
                            intCon = dr1.Item("aCon")
                            strCdx = "DELETE CntCdx WHERE CntCdx_Con = " & PreparaStr(intCon)
                            dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDCnt)
                            strDatos = strCdx
                            Actualiza_Datos2()
                            bolAudPol = True
                            intKonPol = intKonPol + 1
                        Case "Pol MesD"
                            'Corrige el mes de la póliza
                            Call Leer_Pol()
                            ' The month is rebuilt from the entry's date, padded to two digits,
                            ' and written to every CntPol row with that key.
                            strMesPol = StrDup(2 - Len(datFecPol.Month.ToString.Trim), "0") & datFecPol.Month.ToString.Trim
                            strPol = "UPDATE CntPol SET " & _
                                     "CntPol_Mes = " & PreparaStr(strMesPol) & " WHERE " & _
                                     "CntPol_Clave = " & PreparaStr(strCvePol)
                            dapPol.UpdateCommand = New SqlCommand(strPol, cnnBDCntPol)
                            strDatos = strPol
                            Actualiza_Datos2()
                            bolAudMes = True
                            intKonMes = intKonMes + 1
                    End Select
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try

            Catch exEx As Exception
                MessageBox.Show(exEx.Message.ToString)
            End Try
        Next
        Me.Invoke(New MethodInvoker(Sub() pbar1.Visible = False))
        If bolAudCta = True Then
            strTipo = "R"
            strActividad = "Reporte: Auditoria al Cierre. Cuentas no existentes " & intKonCta.ToString
            Call Registra_seguridad()
        End If
        If bolAudPol = True Then
            strTipo = "R"
            strActividad = "Reporte: Auditoria al Cierre. Pólizas no existentes " & intKonPol.ToString
            Call Registra_seguridad()
        End If
        If bolAudMes = True Then
            strTipo = "R"
            strActividad = "Reporte: Auditoria al Cierre. Mes diferente en póliza " & intKonMes.ToString
            Call Registra_seguridad()
        End If
    End Sub
    ''' <summary>
    ''' Reads by ordinal: 1 type, 2 month, 4 date and 5 the value Grabar_poliza puts as "CNT". These
    ''' positions must match the CntPol layout, and it needs cnnBDCntPol open.
    ''' </summary>
    Private Sub Leer_Pol()
        strTipPol = ""
        strMesPol = ""
        strFecPol = ""
        strErpPol = ""
        Try
            bolPol = False
            strPol = "SELECT * FROM CntPol WHERE " & _
                     "CntPol_Clave = " & PreparaStr(strCvePol)
            cmdPol = New SqlCommand(strPol, cnnBDCntPol)
            dapPol.SelectCommand = New SqlCommand(strPol, cnnBDCntPol)
            darPol = cmdPol.ExecuteReader()
            If darPol.HasRows Then
                If darPol.Read Then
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
                        ' When the date cannot be read, today's date is used, so Aud2 and
                        ' Proceso_Corregir compare against the current month.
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
            cmdPol.Dispose()
            dapPol.Dispose()
            If darPol IsNot Nothing Then darPol.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Sets bolCta when the key exists in CntCat and needs cnnBDCntCta open. The reader is closed
    ''' in Finally so the next command can run on the connection.
    ''' </summary>
    Private Sub Leer_Cta()
        Try
            bolCta = False
            strCta = "SELECT * FROM CntCat WHERE " & _
                     "CntCat_Clave = " & PreparaStr(strCveCta)
            cmdCta = New SqlCommand(strCta, cnnBDCntCta)
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCntCta)
            darCta = cmdCta.ExecuteReader()
            If darCta.HasRows Then
                If darCta.Read Then
                    bolCta = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCta.Dispose()
            dapCta.Dispose()
            If darCta IsNot Nothing Then darCta.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Also overwrites strCnnBD with the prior-year string. It returns "" at once if cnnBDCnt is
    ''' already open. Finally runs even after the Return in Try, so the connection is closed and
    ''' disposed in every case.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        strCnnBD = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strBDAnoPasado & _
        ";POOLING=FALSE"
        If cnnBDCnt.State = ConnectionState.Open Then Return ""
        Try

            cnnBDCnt.ConnectionString = strCnnBD
            cnnBDCnt.Open()
            Return ""
        Catch SqlErr As Exception
            MessageBox.Show(SqlErr.Message.Trim & Chr(13) & "No puede abrir la Base de Datos " & Chr(13) & cnnBDCnt.Database, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return SqlErr.Message
        Finally
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Function

End Class
End Namespace
