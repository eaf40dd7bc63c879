Imports System.IO
Imports System.Data.SqlClient
Imports System.Threading

Namespace TeldeLio
''' <summary>
''' Windows form that either runs the year-end close of the accounting database on a worker thread
''' or, from a separate button, clears the current database. Most working state lives in form-level
''' fields that the steps share, so the steps depend on the order in which Proceso_CierreAnual and
''' Inicializar_Base_De_Datos call them.
''' </summary>
Public Class frmCnt_CierreAnual

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Variables "

    Dim claExhibeLogo As New claseExhibeLogo

    '********************************************Conexiones
    Dim cnnBDCnt As New SqlConnection
    ''' <summary>
    ''' Used only by the Calcular_* routines. Each of them sets the connection string, opens the
    ''' connection, then closes and disposes it, so the field is reused across calls and not held
    ''' open.
    ''' </summary>
    Dim cnnBDCntSum As New SqlConnection
    Dim cnnBDCntNomCta As New SqlConnection
    Dim cnnBDCnt2 As New SqlConnection
    Dim cnnBDCntCdx As New SqlConnection
    Dim cnnBDCntNatCta As New SqlConnection
    Dim cnnBDCntPolApe As New SqlConnection
    Dim cnnBDCntLoc As New SqlConnection
    Dim cnnBDCntCli As New SqlConnection
    Dim cnnBDCntCli2 As New SqlConnection
    Dim cnnBDCntCli3 As New SqlConnection
    ''' <summary>
    ''' Connection to the security database, opened only inside Grabar_VectorAnos for the SegAnos
    ''' update.
    ''' </summary>
    Dim cnnBDSEG As New SqlConnection
    Dim cnnBDCntRub As New SqlConnection
    ''' <summary>
    ''' cnnBDCntCta and cnnBDCntPol stay open for the whole of Valida_BD, so Leer_Cta and Leer_Pol
    ''' can do one lookup per movement row without reconnecting.
    ''' </summary>
    Dim cnnBDCntCta As New SqlConnection
    Dim cnnBDCntPol As New SqlConnection

    '*******************************Variables de Crear Poliza de Apertura
    Dim cmdNomCta As New SqlCommand
    ''' <summary>
    ''' Holds the command text that Leer_NomCta runs. During validation the same field holds the
    ''' account name read from each movement row.
    ''' </summary>
    Dim strNomCta As String
    ''' <summary>
    ''' Account name returned by Leer_NomCta. It stays an empty string when the lookup fails.
    ''' </summary>
    Dim strCtaM123 As String

    Dim dapTipPol As New SqlDataAdapter
    Dim cmdTipPol As New SqlCommand
    Dim darTipPol As SqlDataReader
    Dim strTipPol As String

    Dim cmdRub As New SqlCommand
    Dim strRub As String

    Dim dapCnt As New SqlDataAdapter
    Dim strCnt As String
    Dim dapCdx As New SqlDataAdapter
    Dim davCdx As New DataView
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String

    Dim cmdNatCta As New SqlCommand
    ''' <summary>
    ''' strNatCta is the command text for Leer_NatCta and strNat is its scalar result. Depending on
    ''' the command, the result is a nature flag from sp_NatMayor or an account name from sp_NomSub.
    ''' </summary>
    Dim strNatCta As String
    Dim strNat As String

    Dim strPrm As String

    Dim dapPolApe As New SqlDataAdapter
    Dim dasPolApe As New DataSet
    Dim davPolApe As New DataView
    Dim datPolApe As New DataTable
    Dim strPolApe As String

    Dim datPoliza As New DataTable
    Dim dapTabla As New SqlDataAdapter
    Dim strTabla As String
    Dim datTabla As DataTable
    ''' <summary>
    ''' Full path of the new year's data file, checked before the close starts and again inside
    ''' Copiar_BaseDatos.
    ''' </summary>
    Dim strPathBDNueva As String

    '********************************ComboBox Localidades****************************
    Dim dapLocLoc As New SqlDataAdapter

    '********************************Leer_Localidades****************************
    Dim dapLoc As New SqlDataAdapter
    Dim darLoc As SqlDataReader
    Dim cmdLoc As New SqlCommand
    Dim strLoc As String

    Dim dapCli As New SqlDataAdapter
    Dim dasCli As New DataSet
    Dim darCli As SqlDataReader
    Dim cmdCli As New SqlCommand
    Dim strCli As String

    Dim dapCli2 As New SqlDataAdapter
    Dim dasCli2 As New DataSet
    Dim darCli2 As SqlDataReader
    Dim cmdCli2 As New SqlCommand
    Dim strCli2 As String

    Dim dapCli3 As New SqlDataAdapter
    Dim dasCli3 As New DataSet
    Dim darCli3 As SqlDataReader
    Dim cmdCli3 As New SqlCommand
    Dim strCli3 As String

    Dim dapCdx2 As New SqlDataAdapter
    Dim dasCdx2 As New DataSet
    Dim cmdCdx2 As New SqlCommand
    Dim strCdx2 As String
    Dim davCdx2 As New DataView
    Dim datCdx2 As New DataTable

    Dim dasPol As New DataSet
    Dim darPol As SqlDataReader
    Dim cmdPol As New SqlCommand
    Dim davPol As New DataView

    Dim dapCta As New SqlDataAdapter
    Dim dasCta As New DataSet
    Dim darCta As SqlDataReader
    Dim cmdCta As New SqlCommand
    Dim davCta As New DataView
    Dim strCta As String

    '********************************Seguridad****************************
    Dim dapSeguridad As New SqlDataAdapter
    Dim cmdSeguridad As New SqlCommand
    Dim strSeguridad As String


    Dim dapParametros As New SqlDataAdapter
    Dim strParametros As String

    Dim dapCardex As New SqlDataAdapter
    Dim strCardex As String

    Dim dapFacturas As New SqlDataAdapter
    Dim strFacturas As String

    Dim dapPol As New SqlDataAdapter
    Dim strPol As String

    Dim strMro As String
    Dim dapMro As New SqlDataAdapter

    Dim strAnos As String
    Dim strVectorAnos As String
    Dim dapAnos As New SqlDataAdapter

    Dim strBD As String                         'Base de datos
    Dim strServer As String                     'Servidor
    Dim strCnnBD As String                      'ConeccionBase de datos 
    ''' <summary>
    ''' Captured right after the first Asignar_conexion, before the database switch, so Carga_PolApe
    ''' and Calcular_Rubro still read the closing year's balances.
    ''' </summary>
    Dim strCnnBDant As String                   'ConeccionBase de datos año anterior
    ''' <summary>
    ''' Filled only after the new database is attached. Ajustar_PolApe writes the opening entry
    ''' lines through it.
    ''' </summary>
    Dim strCnnBDnva As String                   'ConeccionBase de datos año nueva
    Dim strCnnBDm As String                     'Coneccion BDMaster
    Dim strConecBD As String                    'Comando conectar BD
    Dim strConecBDant As String                 'Comando conectar BD año anterior
    Dim strConecBDnva As String                 'Comando conectar BD año nueva
    Dim strDesconecBD As String                 'Comando desconectar BD
    Dim strDesconecBDant As String              'Comando desconectar BD año anterior
    Dim strDesconecBDnva As String              'Comando desconectar BD año nueva
    Dim strSistema As String
    Dim strPath As String

    Dim strSum As String
    Dim cmdSum As New SqlCommand
    Dim cnnBD As New SqlConnection
    Dim cmdDatos As New SqlCommand
    Dim strDatos As String

    ''' <summary>
    ''' dr1 walks the movement table and the audit table in the validation passes; dr3 walks the
    ''' grouped balances in Ajustar_PolApe.
    ''' </summary>
    Dim dr1, dr2, dr3 As DataRow
    Dim intI, intJ As Integer
    Dim strCtaContab, strNom, strDes, strRef, strMay As String
    Dim decDeb, decHab, decSubTot(100) As Decimal
    Dim decRub(3) As Decimal
    Dim decRubro As Decimal
    ''' <summary>
    ''' decRes is reused. Calcular_Resultados stores the year's profit in it, and Ajustar_PolApe
    ''' later overwrites it with the balancing amount for the result account.
    ''' </summary>
    Dim decDebe, decHaber, decRes, decResEje As Decimal
    Dim Respuesta As Object
    Dim strClaveParametros As String = "0001"
    ''' <summary>
    ''' Key of the CntPrm row that the flag vector and parameter updates target.
    ''' </summary>
    Dim strClave As String = "0001"
    Dim strVector As String
    Dim intMax As Integer
    Dim intRep As Integer
    Dim strRep As Integer
    Dim intLoc As Integer
    Dim strBDAnt As String
    Dim strBDNva As String
    Dim strNuevoAno As String
    Dim strRepLoc As String
    ''' <summary>
    ''' Shared success flag. Guarded steps set it, Proceso_CierreAnual checks it after the session
    ''' check, the detach and the copy, and Fin_DeProceso reads it to choose between abort and
    ''' close.
    ''' </summary>
    Dim bolCierreAnual As Boolean
    ''' <summary>
    ''' True while the worker thread runs. The Closing handler cancels every close request while it
    ''' is set.
    ''' </summary>
    Dim bolEnProceso As Boolean
    Dim bolExisteTipPol As Boolean
    Dim strVec As String
    Dim decSaldo As Decimal
    ''' <summary>
    ''' Replaced with a new instance on each help click, because the previous one is disposed after
    ''' its dialog closes.
    ''' </summary>
    Dim frmInformacion As New frmCnt_Informacion

    'Actualiza Folio
    Dim strClavePol As String
    ''' <summary>
    ''' strTip, strMes and strFolio are the parts of the opening entry key. Carga_constantes sets
    ''' them to "PA", "01" and "000001", and their concatenation is exactly the literal key
    ''' "PA01000001" held in strClavePol.
    ''' </summary>
    Dim strTip As String
    Dim strMes As String
    Dim strFolio As String
    Dim strFechaG As String
    ''' <summary>
    ''' "1" while the year-end close runs and "0" for database initialization. Borrar_InfoBD uses it
    ''' to choose the text written to the security logs.
    ''' </summary>
    Dim strCie As String
    Dim datFecha As Date
    'Calcular_decRes
    Dim decSum, decOrd As Decimal
    ''' <summary>
    ''' Set by Calcular_Resultados. Income is credits minus debits of accounts starting with "4";
    ''' expenses are debits minus credits of accounts starting with "5".
    ''' </summary>
    Dim decIng, decEgr As Decimal
    ''' <summary>
    ''' Running totals of the opening entry lines, used to size the balancing line to the result
    ''' account.
    ''' </summary>
    Dim decTotDeb, decTotHab As Decimal
    'Variables de Auditoria
    Dim strCveCta As String
    Dim strCvePol, strDesCta, strDesPol, strMesPol, strPolAnt As String
    Dim strErpPol, strFecPol As String
    Dim strAud As String
    Dim strDescPol As String
    Dim datFecPol As Date
    ''' <summary>
    ''' bolCta and bolPol tell whether the last Leer_Cta or Leer_Pol found a row. The bolAud* flags
    ''' and intKon* counters track Proceso_Corregir's corrections for its log entries.
    ''' </summary>
    Dim bolCta, bolPol As Boolean
    Dim bolAudCta, bolAudPol, bolAudMes As Boolean
    ''' <summary>
    ''' intCon is the CntCdx_Con value of the current movement, the key that Proceso_Corregir
    ''' deletes by.
    ''' </summary>
    Dim intCon, intKonCta, intKonPol, intKonMes As Integer
#End Region

#Region " Programación "

    Private Sub frmCnt_CierreAnual_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Carga_ParametrosImagenes()
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        strVectorAnos = modVectorAnos

        lblFinProceso.Text = ""
        ' The flag starts False. Usuarios_conectados sets it True unless the master query fails or
        ' the user declines while other sessions use the database, and in those two cases the form
        ' closes at once.
        bolCierreAnual = False
        strVec = StrDup(372, "0")
        Usuarios_conectados()
        If Not bolCierreAnual Then Me.Close()

        ' A modCnx of 2 refuses the process. Only 0 and 1 are turned into a database file path by
        ' Proceso_CierreAnual and Copiar_BaseDatos.
        Select Case modCnx
            Case Is = 2
                MessageBox.Show("No es válido en conexión INTERNET." _
                       + vbCr + "Este proceso sólo se permite en" _
                       + vbCr + "tipo de conexión LOCAL o RED.", "Cierre anual no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
        End Select

        ' The third character of modVecCnt shows the initialize button. Grabar_PrmCnt clears that
        ' character after an initialization, so the button stays hidden on later loads.
        If Mid(modVecCnt, 3, 1) = "1" Then
            tbaPrincipal.Buttons(5).Visible = True
        Else
            tbaPrincipal.Buttons(5).Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Buttons are dispatched by their index in the Buttons collection, so inserting or reordering
    ''' toolbar buttons changes which action runs.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        '************ 1 Ayuda  3 Iniciar
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case Is = 1 ' Información del proceso
                Try
                    ' The dialog is disposed after each showing, so a new instance is created
                    ' every time.
                    frmInformacion = New frmCnt_Informacion
                    frmInformacion.ShowDialog()
                    frmInformacion.Dispose()
                Catch oErr As Exception
                End Try
            ' Index 3 starts the close on a worker thread. The progress bar is sized for the five
            ' PerformStep calls that run before validation, and Proceso_CierreAnual resizes it
            ' later.
            Case Is = 3
                strCie = "1"
                Respuesta = MessageBox.Show("Desea hacer el Cierre Anual?" _
                + vbCr + "Se recomienda tener un respaldo.", "Confirmar proceso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                If Respuesta = MsgBoxResult.Yes Then
                    bolCierreAnual = True

                    intMax = 5
                    Parametros_ProgressBar()
                    Cursor.Current = Cursors.WaitCursor
                    ' The start button is disabled and bolEnProceso is set before the thread
                    ' starts, so the user can neither start a second run nor close the form while
                    ' it runs.
                    tbaPrincipal.Buttons(3).Enabled = False
                    bolEnProceso = True

                    Dim trdHiloCierre As New System.Threading.Thread(AddressOf Proceso_CierreAnual)
                    trdHiloCierre.Start()
                End If
            ' Index 5 initializes the current database synchronously on the UI thread, without the
            ' balance checks or the database copy of the close.
            Case Is = 5
                strCie = "0"
                Respuesta = MessageBox.Show("Desea Inicializar la Base de Datos?" _
               + vbCr + "Se recomienda tener un respaldo." _
               + vbCr + vbCr + "Este proceso borra todas las pólizas, " _
               + vbCr + "seguridad, e inicializa los folios.", "Confirmar proceso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                If Respuesta = MsgBoxResult.Yes Then
                    intMax = 1
                    Parametros_ProgressBar()
                    Cursor.Current = Cursors.WaitCursor
                    Inicializar_Base_De_Datos()
                    Cursor.Current = Cursors.Default
                    pbar1.Dispose()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Runs on the worker thread started from the toolbar, so every progress bar or label update
    ''' goes through Me.Invoke. Each failed check sets or leaves bolCierreAnual False, invokes
    ''' Fin_DeProceso and returns. The order is fixed: checks, validation, result calculation,
    ''' detach, file copy, attach of the copy, year vector update, clearing of the copy, re-attach
    ''' of the old year, opening entry, shrink.
    ''' </summary>
    Private Sub Proceso_CierreAnual()
        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        ' Memorandum accounts (first character above "5") must net to zero. If character 16 of
        ' modVecCnt is "1", the user may override; otherwise the close stops and asks for an
        ' adjusting entry.
        Calcular_CtasOrden()
        If Math.Abs(decOrd) > 0 Then
            If Mid(modVecCnt, 16, 1) = "1" Then
                Respuesta = MessageBox.Show("Hay diferencia en las cuentas de orden: " _
                            + vbCr + "Debe " + Format(decDeb, "#,##0.00") _
                            + vbCr + "Haber " + Format(decHab, "#,##0.00") _
                            + vbCr + "Diferencia " + Format(decOrd, "#,##0.00") _
                            + vbCr + vbCr + "El saldo de las cuentas de orden debe ser cero." _
                            + vbCr + vbCr + "Confirmar cierre....", "No autorizado...", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                If Respuesta = MsgBoxResult.No Then
                    bolCierreAnual = False
                    Me.Invoke(New MethodInvoker(AddressOf Fin_DeProceso))
                    Exit Sub
                End If
            Else
                MessageBox.Show("Hay diferencia en las cuentas de orden:" _
                                 + vbCr + "Debe " + Format(decDeb, "#,##0.00") _
                                 + vbCr + "Haber " + Format(decHab, "#,##0.00") _
                                 + vbCr + "Diferencia " + Format(decOrd, "#,##0.00") _
                                 + vbCr + vbCr + "El saldo de las cuentas de orden debe ser cero." _
                                  + "Capture una póliza de ajuste para continuar...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                bolCierreAnual = False
                Me.Invoke(New MethodInvoker(AddressOf Fin_DeProceso))
                Exit Sub
            End If
        End If

        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        ' The result account modCtaRes should also be zero. A non-zero balance only asks for
        ' confirmation and does not block the close.
        Calcular_decResEje()
        If Math.Abs(decResEje) > 0 Then
            Respuesta = MessageBox.Show("Hay saldo en la cuenta de Resultado del Ejercicio " + modCtaRes.Trim _
                            + vbCr + "Debe " + Format(decDeb, "#,##0.00") _
                            + vbCr + "Haber " + Format(decHab, "#,##0.00") _
                            + vbCr + "Diferencia " + Format(decResEje, "#,##0.00") _
                            + vbCr + vbCr + "Por claridad, el saldo de Resultado del Ejercicio debe ser cero." _
                            + vbCr + "Transfiera este saldo, a Resultado de Ejercicios anteriores..." _
                            + vbCr + "Desea continuar ?", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If Respuesta = MsgBoxResult.No Then
                bolCierreAnual = False
                Me.Invoke(New MethodInvoker(AddressOf Fin_DeProceso))
                Exit Sub
            End If
        End If

        Cursor.Current = Cursors.WaitCursor
        strSistema = "Contabilidad"
        strBD = "BDCnt"
        strPath = modPathBD + "\Cnt"

        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        ' For example, modAno "2023" gives strNuevoAno "2024", and strBDNva keeps the first 13
        ' characters of the current database name followed by "2024".
        strNuevoAno = Format(Val(modAno) + 1, "0000")
        strBDNva = Mid(modstrBDCnt, 1, 13) + strNuevoAno
        ' modCnx 0 uses the local data folder and 1 uses a share on the SQL server machine. ChDir
        ' matters here because Copiar_BaseDatos copies with relative file names.
        Select Case modCnx
            Case Is = 0
                ChDir(modPathBD + "\Cnt")
                strPathBDNueva = strPath + "\" + strBDNva + "_Data.MDF"
            Case Is = 1
                ChDir("\\" + modNomSvrSql + "\c\SierraBD\Cnt")
                strPathBDNueva = "\\" + modNomSvrSql + "\c\SierraBD\Cnt\" + strBDNva + "_Data.MDF"
        End Select

        ' An existing data file for the new year means the close already ran, so the process stops
        ' before anything is changed.
        If File.Exists(strPathBDNueva) Then
            MessageBox.Show("El cierre ya fué realizado " _
                 + vbCr + "La Base de Datos " + strBDNva + ", ya existe", "Proceso no autorizado... ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
            Me.Invoke(New MethodInvoker(AddressOf Fin_DeProceso))
            Exit Sub
        End If

        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))

        ' The commands and connection strings built here point at the closing year. They are saved
        ' in the *ant fields because Asignar_conexion is called again after the switch and
        ' overwrites strConecBD, strDesconecBD and strCnnBD.
        Asignar_conexion()
        strConecBDant = strConecBD
        strDesconecBDant = strDesconecBD
        strCnnBDant = strCnnBD
        ' Sessions are checked again just before the detach, since users may have connected after
        ' the form opened.
        Usuarios_conectados()
        If Not bolCierreAnual Then
            Me.Invoke(New MethodInvoker(AddressOf Fin_DeProceso))
            Exit Sub
        End If

        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        ' Valida_BD resizes the progress bar for its own passes. Afterwards the bar is reset to
        ' 11, matching the eleven PerformStep calls from here to the end.
        Valida_BD()

        intMax = 11
        Me.Invoke(New MethodInvoker(AddressOf Parametros_ProgressBar))

        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        ' Reads through modstrcnnBDCnt, which at this point still names the closing year.
        Calcular_Resultados() '***********************************************************

        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        strTipo = "P"
        strActividad = "Proceso automático Contabilidad: Cierre anual. Se creó el " + strNuevoAno + "."
        Registra_seguridad()
        Registra_seguridadChp()

        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        ' The database is detached before its files are copied. A failed detach leaves
        ' bolCierreAnual False and stops the process.
        Separar_BD()
        If Not bolCierreAnual Then
            Me.Invoke(New MethodInvoker(AddressOf Fin_DeProceso))
            Exit Sub
        End If

        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        ' On success, Copiar_BaseDatos switches modstrBDCnt, modAno and modstrcnnBDCnt to the new
        ' year, so every later call that uses them works on the copy.
        Copiar_BaseDatos()
        If Not bolCierreAnual Then
            Me.Invoke(New MethodInvoker(AddressOf Fin_DeProceso))
            Exit Sub
        End If

        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        ' Rebuilds the attach command for the new database name, then attaches the copied files.
        Asignar_conexion()
        Adjuntar_BD()

        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        ' Writes the new year into the four-character slot for modSistema and also into characters
        ' 5 to 8. For example, modSistema 3 updates characters 9 to 12 and 5 to 8, while
        ' modSistema 2 writes 5 to 8 twice.
        Mid(strVectorAnos, (4 * (modSistema - 1)) + 1, 4) = strNuevoAno.ToString
        Mid(strVectorAnos, 5, 4) = strNuevoAno.ToString
        modAno = strNuevoAno
        modVectorAnos = strVectorAnos
        Grabar_VectorAnos()

        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        ' Connects through modstrcnnBDCnt, which now names the new database, so the copy is
        ' cleared and the old year keeps its data.
        Borrar_InfoBD()

        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        ' Keeps the new database's attach command and connection string, then restores the old
        ' attach command so Adjuntar_BD brings the closing year back online next to the new one.
        strConecBDnva = strConecBD
        strConecBD = strConecBDant
        strCnnBDnva = strCnnBD
        Adjuntar_BD()

        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        ' Needs both databases attached: balances are read from the old one through strCnnBDant
        ' and written to the new one through strCnnBDnva.
        Crear_PolizaApertura()

        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        ' Shrinks the new database with a free-space target of 0. Any "]" in the name is doubled
        ' so the bracketed name stays valid.
        strDatos = "DBCC SHRINKDATABASE ([" + Replace(strBDNva, "]", "]]") + "], 0)"
        Actualiza_Datos()

        Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
        Beep()
        ' The label is changed through a lambda passed to Invoke, so the update runs on the UI
        ' thread.
        Me.Invoke(New MethodInvoker(Sub() lblFinProceso.Text = "Fin de proceso..."))
        MessageBox.Show("Listo para trabajar con el año " + modAno _
                  + vbCr + "Se cerrará la aplicación...", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        bolCierreAnual = True
        ' Clears the memorandum-account override flag and stores the vector in CntPrm of the new
        ' database, since modstrcnnBDCnt points there now.
        Mid(modVecCnt, 16, 1) = "0"
        Actualiza_Prm()
        Me.Invoke(New MethodInvoker(AddressOf Fin_DeProceso))
    End Sub

    ''' <summary>
    ''' Writes the whole modVecCnt vector to the CntPrm row keyed by strClave. It goes through
    ''' Actualiza_Datos, which opens and closes its own connection.
    ''' </summary>
    Private Sub Actualiza_Prm()
        Try
            strPrm = "UPDATE CntPrm SET CntPrm_VecCnt = " + PreparaStr(modVecCnt) + " WHERE CntPrm_Cve = " + PreparaStr(strClave)
            dapCnt.UpdateCommand = New SqlCommand(strPrm, cnnBDCnt)
            strDatos = strPrm
            Actualiza_Datos()
            Beep()
        Catch oErr As System.Exception
        Finally
            dapCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Invoked on the UI thread. bolEnProceso is cleared before Me.Close so the Closing handler
    ''' lets the form close. The start button stays disabled after an abort too. mCieAnu reports the
    ''' outcome: 1 for success, 0 for abort.
    ''' </summary>
    Private Sub Fin_DeProceso()
        bolEnProceso = False
        Cursor.Current = Cursors.Default
        pbar1.Dispose()

        tbaPrincipal.Buttons(3).Enabled = False
        If Not bolCierreAnual Then
            lblFinProceso.Text = "Proceso abortado."
            mCieAnu = 0
        Else
            mCieAnu = 1
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Any attempt to close the form is cancelled while the worker thread is running.
    ''' </summary>
    Private Sub frmCnt_CierreAnual_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        e.Cancel = bolEnProceso
    End Sub

    ''' <summary>
    ''' Sums debits and credits of accounts whose first character compares above "5" as text. decOrd
    ''' is debits minus credits; for example, debits of 5,000 and credits of 4,800 give 200, which
    ''' questions or blocks the close.
    ''' </summary>
    Private Sub Calcular_CtasOrden()
        cnnBDCntSum.ConnectionString = modstrcnnBDCnt
        cnnBDCntSum.Open()

        'cuenta de orden deudora
        strSum = "SELECT SUM(CntCdx_Deb) FROM CntCdx WHERE  LEFT(CntCdx_Cta,1) > " + PreparaStr("5")
        Calcular_DecSum()
        decDeb = decSum

        'cuenta de orden acreedora
        strSum = "SELECT SUM(CntCdx_Hab) FROM CntCdx WHERE  LEFT(CntCdx_Cta,1) > " + PreparaStr("5")
        Calcular_DecSum()
        decHab = decSum

        decOrd = decDeb - decHab

        cnnBDCntSum.Close()
        cnnBDCntSum.Dispose()
    End Sub

    ''' <summary>
    ''' Same sums, restricted to the result account modCtaRes. decDeb and decHab are left holding
    ''' them so the warning message can show both sides.
    ''' </summary>
    Private Sub Calcular_decResEje()
        cnnBDCntSum.ConnectionString = modstrcnnBDCnt
        cnnBDCntSum.Open()

        'Resultado del ejercicio
        strSum = "SELECT SUM(CntCdx_Deb) FROM CntCdx WHERE CntCdx_Cta = " + PreparaStr(modCtaRes)
        Calcular_DecSum()
        decDeb = decSum

        strSum = "SELECT SUM(CntCdx_Hab) FROM CntCdx WHERE CntCdx_Cta = " + PreparaStr(modCtaRes)
        Calcular_DecSum()
        decHab = decSum

        decResEje = decDeb - decHab

        cnnBDCntSum.Close()
        cnnBDCntSum.Dispose()
    End Sub

    ''' <summary>
    ''' For example, income credits of 1,000 and debits of 100 give 900, and expense debits of 600
    ''' and credits of 50 give 550, so decRes is 350.
    ''' </summary>
    Private Sub Calcular_Resultados()
        cnnBDCntSum.ConnectionString = modstrcnnBDCnt
        cnnBDCntSum.Open()

        'Ingresos son positivos
        strSum = "SELECT SUM(CntCdx_Deb) FROM CntCdx WHERE  LEFT(CntCdx_Cta,1) = " + PreparaStr("4")
        Calcular_DecSum()
        decDeb = decSum

        strSum = "SELECT SUM(CntCdx_Hab) FROM CntCdx WHERE  LEFT(CntCdx_Cta,1) = " + PreparaStr("4")
        Calcular_DecSum()
        decHab = decSum

        decIng = decHab - decDeb

        'Egresos son negativos
        strSum = "SELECT SUM(CntCdx_Deb) FROM CntCdx WHERE  LEFT(CntCdx_Cta,1) = " + PreparaStr("5")
        Calcular_DecSum()
        decDeb = decSum

        strSum = "SELECT SUM(CntCdx_Hab) FROM CntCdx WHERE  LEFT(CntCdx_Cta,1) = " + PreparaStr("5")
        Calcular_DecSum()
        decHab = decSum

        decEgr = decDeb - decHab

        decRes = decIng - decEgr

        cnnBDCntSum.Close()
        cnnBDCntSum.Dispose()
    End Sub

    ''' <summary>
    ''' SUM returns NULL when no row matches. CDec then throws and the sum becomes 0, so an empty
    ''' group counts as a zero balance. Any other query error is also treated as 0.
    ''' </summary>
    Private Sub Calcular_DecSum()
        cmdSum = New SqlCommand(strSum, cnnBDCntSum)
        Try
            decSum = CDec(cmdSum.ExecuteScalar())
        Catch ex As Exception
            decSum = 0
        End Try
    End Sub

    ''' <summary>
    ''' Clears the current database, hides the initialize button, and stores the cleared third flag
    ''' so the button stays hidden. Unlike the close, no database is detached or copied.
    ''' </summary>
    Private Sub Inicializar_Base_De_Datos()
        Borrar_InfoBD()
        tbaPrincipal.Buttons(5).Visible = False

        Grabar_PrmCnt()
        Beep()
        lblFinProceso.Text = "Fin de proceso..."
        MessageBox.Show("La Base de Datos " + modstrBDCnt + ", fué inicializada. ", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        bolCierreAnual = True
    End Sub

    ''' <summary>
    ''' Clears the third character of modVecCnt in memory first, then stores the whole vector in the
    ''' CntPrm row keyed by strClave.
    ''' </summary>
    Private Sub Grabar_PrmCnt()
        Mid(modVecCnt, 3, 1) = "0"
        Try
            strPrm = "UPDATE CntPrm SET CntPrm_VecCnt = " + PreparaStr(modVecCnt) + " WHERE CntPrm_Cve = " + PreparaStr(strClave)
            dapCnt.UpdateCommand = New SqlCommand(strPrm, cnnBDCnt)
            strDatos = strPrm
            Actualiza_Datos()
            Beep()
        Catch oErr As System.Exception
            MessageBox.Show(oErr.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Order matters. Carga_constantes fills the key, date and description that Grabar_cdx uses for
    ''' each line, the lines are written before Grabar_poliza adds the header, and the "PA" folio is
    ''' set last.
    ''' </summary>
    Private Sub Crear_PolizaApertura()
        Carga_constantes()
        Carga_PolApe()
        Grabar_poliza()
        Actualiza_FolioPA()
    End Sub

#Region "Actualiza Folio"
    'Actualiza Folio Poliza de Apertura

    Private Sub Actualiza_FolioPA()
        ' Sets the January folio of entry type "PA" to 1, matching the folio 000001 already used
        ' in the opening entry key.
        Try
            strPol = "UPDATE CntTipPol SET CntTipPol_Folio01 = " + PreparaStr("1") + _
                        " WHERE CntTipPol_Clave = " + PreparaStr("PA")
            dapPol.UpdateCommand = New SqlCommand(strPol, cnnBDCnt)
            strDatos = strPol
            Actualiza_Datos()
        Catch oErr As Exception
            MessageBox.Show(oErr.Message.ToString)
        End Try
        dapPol.Dispose()
    End Sub

    ''' <summary>
    ''' Fixed values of the opening entry. For a new year of 2024, the date is 1 January 2024 and
    ''' strFechaG is "20240101".
    ''' </summary>
    Private Sub Carga_constantes()
        strClavePol = "PA01000001"
        strTip = "PA"
        strMes = "01"
        strFolio = "000001"
        datFecha = DateSerial(Val(strNuevoAno), 1, 1)
        strFechaG = Format(datFecha, "yyyyMMdd")
        strDes = "Saldo inicial"
        strRef = ""
    End Sub

#End Region

    ''' <summary>
    ''' Reads debit and credit totals per account from the closing year's database, for accounts
    ''' whose first character compares below "4" as text. Accounts starting with "4" or higher are
    ''' not carried into the new year.
    ''' </summary>
    Private Sub Carga_PolApe()
        Try
            cnnBDCntPolApe.ConnectionString = strCnnBDant
            cnnBDCntPolApe.Open()

            strPolApe = "SELECT CntCdx_Cta AS aCta, SUM(CntCdx_Deb) AS aDeb, SUM(CntCdx_Hab) AS aHab, LEFT(CntCdx_Cta, 1) AS aRub" _
                            + " FROM CntCdx WHERE (LEFT(CntCdx_Cta, 1) < '4')" _
                            + " GROUP BY CntCdx_Cta ORDER BY CntCdx_Cta"

            dapPolApe.SelectCommand = New SqlCommand(strPolApe, cnnBDCntPolApe)

            dasPolApe = New DataSet
            dapPolApe.Fill(dasPolApe, "tblPoliza")

            datPolApe = dasPolApe.Tables("tblPoliza")

            ' The default view has no filter or sort, so its count equals the row count of the
            ' table that Ajustar_PolApe indexes.
            If Not dasPolApe Is Nothing Then
                davPolApe = New DataView
                davPolApe = dasPolApe.Tables("tblPoliza").DefaultView
            End If

        Catch oErr As System.Exception
            MessageBox.Show(oErr.Message.ToString)
        Finally
            dapPolApe.Dispose()
            dasPolApe.Dispose()
            cnnBDCntPolApe.Close()
            cnnBDCntPolApe.Dispose()
        End Try

        ' When no grouped rows were read, Ajustar_PolApe writes nothing, not even the balancing
        ' line.
        Ajustar_PolApe()

    End Sub
    ''' <summary>
    ''' Writes one net line into the new database for each grouped account whose key is 9, 14 or 19
    ''' characters long, then adds a line to modCtaRes that makes total debits equal total credits.
    ''' All three connections point at the new database, where the name and nature procedures run.
    ''' </summary>
    Private Sub Ajustar_PolApe()

        If davPolApe.Count > 0 Then
            cnnBDCnt.ConnectionString = strCnnBDnva
            cnnBDCnt.Open()

            cnnBDCntNatCta.ConnectionString = strCnnBDnva
            cnnBDCntNatCta.Open()

            cnnBDCntNomCta.ConnectionString = strCnnBDnva
            cnnBDCntNomCta.Open()

            decTotDeb = 0
            decTotHab = 0
            ' Indexes the table rows directly, in the account order given by the ORDER BY.
            For intJ = 0 To davPolApe.Count - 1
                dr3 = dasPolApe.Tables("tblPoliza").Rows(intJ)
                Try
                    strCtaContab = CStr(dr3("aCta"))
                Catch ex As Exception
                    strCtaContab = ""
                End Try
                ' The trimmed key length picks sp_NomSub, sp_NomSubSub or sp_NomSubSubSub for the
                ' name. Keys of any other length produce no line.
                Select Case Len(strCtaContab.Trim)
                    Case Is = 9
                        strNomCta = "EXEC sp_NomSub " + PreparaStr(strCtaContab)
                        Grabar_Movimiento()
                    Case Is = 14
                        strNomCta = "EXEC sp_NomSubSub " + PreparaStr(strCtaContab)
                        Grabar_Movimiento()
                    Case Is = 19
                        strNomCta = "EXEC sp_NomSubSubSub " + PreparaStr(strCtaContab)
                        Grabar_Movimiento()
                End Select
                ' Adds the netted amounts that Grabar_Movimiento left in decDeb and decHab. For an
                ' account with equal debits and credits, both totals grow by the same amount, so
                ' their difference is unchanged.
                decTotDeb += decDeb
                decTotHab += decHab
            Next

            ' For example, totals of 1,500 debit and 1,200 credit give decRes 300, written as a
            ' 300 credit to the result account. A negative difference is written as a debit of its
            ' absolute value.
            decRes = decTotDeb - decTotHab
            If decRes > 0 Then
                decHab = decRes
                decDeb = 0
            Else
                decDeb = Math.Abs(decRes)
                decHab = 0
            End If
            strCtaContab = modCtaRes
            ' The result account's name comes from sp_NomSub through Leer_NatCta, so strNat holds
            ' a name here and not a nature flag.
            strNatCta = "EXEC sp_NomSub " + PreparaStr(strCtaContab)
            Leer_NatCta()
            Try
                strNom = strNat.Trim
            Catch ex As Exception
                strNom = ""
            End Try
            Grabar_cdx()

            cnnBDCnt.Close()
            cnnBDCnt.Dispose()

            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()

            cnnBDCntNatCta.Close()
            cnnBDCntNatCta.Dispose()

        End If
    End Sub

    ''' <summary>
    ''' Nets one account's yearly sums into a single line on the side of its nature, which
    ''' sp_NatMayor returns for the first four characters of the key. Nature "0" keeps the debit
    ''' side, so debits of 1,000 and credits of 400 give a 600 debit; any other value keeps the
    ''' credit side, so the same sums give a -600 credit. Accounts whose debits equal their credits
    ''' are skipped.
    ''' </summary>
    Private Sub Grabar_Movimiento()
        Leer_NomCta()
        strNom = strCtaM123.Trim

        decDeb = CDec(dr3("aDeb"))
        decHab = CDec(dr3("aHab"))

        If decDeb <> decHab Then
            strNatCta = "EXEC sp_NatMayor " + PreparaStr(Mid(strCtaContab, 1, 4))
            Leer_NatCta()
            If strNat = "0" Then
                decDeb = decDeb - decHab
                decHab = 0
            Else
                decHab = decHab - decDeb
                decDeb = 0
            End If
            Grabar_cdx()
        End If
    End Sub
    ''' <summary>
    ''' Inserts the opening entry header into CntPol with 17 positional values, where blank texts
    ''' become NULL, then logs the creation. Actualiza_Datos sends it to the database named by
    ''' modstrcnnBDCnt, which is the new year at this point.
    ''' </summary>
    Private Sub Grabar_poliza()

        strDescPol = "SALDOS INICIALES"
        ' Leer_TipPol may replace the description with the one stored for type "PA".
        Leer_TipPol()

        Try
            strPol = "INSERT INTO CntPol VALUES (" & PreparaStr(strClavePol) & "," & _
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
                                                   PreparaStr(strDescPol) & ",'1',NULL,NULL)"
            dapPol.InsertCommand = New SqlCommand(strPol, cnnBDCnt)
            strDatos = strPol
            Actualiza_Datos()

            strTipo = "A"
            strActividad = "Alta: Póliza de Saldos Iniciales " + strClavePol + ", " + modAno
            Registra_seguridad()
        Catch oErr As System.Exception

        Finally
            dapPol.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up strTip in CntTipPol and takes the second column as the description. Falls back to
    ''' "SALDOS INICIALES" when the type is missing or the column is unreadable, and to an empty
    ''' string when the query itself fails. It opens and disposes cnnBDCnt on its own, so the caller
    ''' must not hold that connection open.
    ''' </summary>
    Private Sub Leer_TipPol()

        strDescPol = "SALDOS INICIALES"
        Try
            bolExisteTipPol = False

            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strTipPol = "SELECT * FROM CntTipPol WHERE CntTipPol_Clave = " + PreparaStr(strTip)
            cmdTipPol = New SqlCommand(strTipPol, cnnBDCnt)
            dapTipPol.SelectCommand = New SqlCommand(strTipPol, cnnBDCnt)
            darTipPol = cmdTipPol.ExecuteReader()
            If darTipPol.HasRows Then
                If darTipPol.Read Then
                    Try
                        strDescPol = darTipPol.GetString(1).Trim
                    Catch oErr As System.Exception
                        strDescPol = "SALDOS INICIALES"
                    End Try
                    bolExisteTipPol = True
                End If
            End If
        Catch oErr As System.Exception
            strDescPol = ""
        Finally
            cmdTipPol.Dispose()
            dapTipPol.Dispose()
            If darTipPol IsNot Nothing Then darTipPol.Close()

            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one movement line of the opening entry with positional values. Amounts pass through
    ''' PreparaStr as text, so a zero becomes '0' and not NULL. Runs on cnnBDCnt as Ajustar_PolApe
    ''' opened it against the new database.
    ''' </summary>
    Private Sub Grabar_cdx()
        Try
            strCdx = "INSERT INTO CntCdx VALUES (" & PreparaStr(strClavePol) & "," & _
                                                     PreparaStr(strCtaContab) & "," & _
                                                     PreparaStr(strNom) & "," & _
                                                     PreparaStr(strDes) & "," & _
                                                     PreparaStr(strRef) & "," & _
                                                     PreparaStr(decDeb) & "," & _
                                                     PreparaStr(decHab) & ",NULL,NULL,'1')"
            dapCdx.InsertCommand = New SqlCommand(strCdx, cnnBDCnt)
            strDatos = strCdx
            Actualiza_Datos2()
        Catch oErr As System.Exception

        Finally
            dapCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Opens cnnBDCnt on modstrcnnBDCnt, runs strDatos and closes it again, so callers must have
    ''' cnnBDCnt closed. Errors are shown and swallowed, and the caller continues.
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
    ''' Runs strDatos on cnnBDCnt as the caller left it open. Used inside loops that keep one
    ''' connection open.
    ''' </summary>
    Private Sub Actualiza_Datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strNomCta as a scalar query on cnnBDCntNomCta. On failure a message is shown and
    ''' strCtaM123 stays empty.
    ''' </summary>
    Private Sub Leer_NomCta()
        strCtaM123 = ""
        Try

            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)
            strCtaM123 = CStr(cmdNomCta.ExecuteScalar())

        Catch oErr As System.Exception
            MessageBox.Show(oErr.Message.ToString)
        Finally
            cmdNomCta.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs strNatCta as a scalar query on cnnBDCntNatCta. strNat is not reset first, so after a
    ''' failed call it keeps the previous value.
    ''' </summary>
    Private Sub Leer_NatCta()

        Try

            cmdNatCta = New SqlCommand(strNatCta, cnnBDCntNatCta)
            strNat = CStr(cmdNatCta.ExecuteScalar())

        Catch oErr As System.Exception
            MessageBox.Show(oErr.Message.ToString)
        Finally
            cmdNatCta.Dispose()
        End Try
    End Sub


#Region "Inicializar consecutivo"
    ''' <summary>
    ''' Runs the identity reseed in strTabla on the already open cnnBDCnt. A failure is shown inside
    ''' Actualiza_DatosCnt and clears bolCierreAnual.
    ''' </summary>
    Private Sub Inicializar_consecutivo()
        Try
            dapTabla.DeleteCommand = New SqlCommand(strTabla, cnnBDCnt)
            strDatos = strTabla
            Actualiza_DatosCnt()
        Catch oErr As System.Exception
            MessageBox.Show(oErr.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTabla.Dispose()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Counts the sessions in master..sysprocesses whose database is modstrBDCnt. No sessions, or a
    ''' Yes answer, leaves bolCierreAnual True; a No answer or any error sets it False.
    ''' </summary>
    Private Sub Usuarios_conectados()
        Dim dapUsuario As New SqlDataAdapter
        Dim dasUsuario As New DataSet
        Dim cnnBD As New SqlConnection

        Dim strConBDm, strSql, strContador As String

        strConBDm = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=master"         'conexión a bdmaster

        Try
            bolCierreAnual = True
            cnnBD.ConnectionString = strConBDm
            cnnBD.Open()
            strSql = "select spid, loginame, hostname, cmd from master..sysprocesses where db_name(dbid)=@BD"


            dapUsuario = New SqlDataAdapter(strSql, cnnBD)
            ' The database name is passed as a parameter, and a null name is sent as an empty
            ' string.
            dapUsuario.SelectCommand.Parameters.AddWithValue("@BD", If(modstrBDCnt, ""))
            dasUsuario = New DataSet
            dapUsuario.Fill(dasUsuario, "tblUsuario")

            strContador = dasUsuario.Tables(0).Rows.Count.ToString

            If CInt(strContador) > 0 Then
                Respuesta = MessageBox.Show("No se debe hacer el cierre " _
                                + vbCr + "Hay " + strContador + " usuarios conectados Confirmar cierre...", "Status", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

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

        dapUsuario.Dispose()
        dasUsuario.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub

    ''' <summary>
    ''' Builds attach and detach commands for the database now named in modstrBDCnt, expecting its
    ''' files in strPath as &lt;name&gt;_Data.mdf and &lt;name&gt;_Log.ldf. Also builds connection
    ''' strings to that database and to master. Single quotes in names and paths are doubled, and
    ''' pooling is off in the database string, so a closed connection does not stay open in a pool.
    ''' </summary>
    Private Sub Asignar_conexion()

        strConecBD = "EXEC sp_attach_db '" + Replace(modstrBDCnt, "'", "''") + "', '" + Replace(strPath, "'", "''") + "\" + Replace(modstrBDCnt, "'", "''") + "_Data.mdf', '" + Replace(strPath, "'", "''") + "\" + Replace(modstrBDCnt, "'", "''") + "_Log.ldf'"
        strDesconecBD = "EXEC sp_detach_db '" + Replace(modstrBDCnt, "'", "''") + "', 'true'"

        strServer = modSvrSql
        strCnnBD = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + modstrBDCnt + ";POOLING=FALSE"
        strCnnBDm = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=master"
    End Sub

    ''' <summary>
    ''' Attaches with strConecBD over a connection to master. A failure is only shown;
    ''' bolCierreAnual is not changed, so Proceso_CierreAnual carries on.
    ''' </summary>
    Private Sub Adjuntar_BD()

        cnnBD.ConnectionString = strCnnBDm
        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strConecBD
            cmdDatos.ExecuteNonQuery()
        Catch oErr As System.Exception
            MessageBox.Show("Error al adjuntar la Base de Datos: " & vbCr & oErr.Message.ToString, strSistema, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try

        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub

    ''' <summary>
    ''' Detaches with strDesconecBD over master. The outcome sets bolCierreAnual, which the caller
    ''' checks before copying files.
    ''' </summary>
    Private Sub Separar_BD()

        cnnBD.ConnectionString = strCnnBDm
        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strDesconecBD
            cmdDatos.ExecuteNonQuery()
            bolCierreAnual = True
        Catch oErr As System.Exception
            MessageBox.Show("Error al separar la Base de Datos" & vbCr & oErr.Message.ToString, strSistema, MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
        Finally
            cmdDatos.Dispose()
        End Try

        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub

    ''' <summary>
    ''' Recomputes the new name and path as Proceso_CierreAnual did and checks again that no copy
    ''' exists. Then copies the data and log files using names relative to the directory chosen by
    ''' ChDir. On success the module-level name, year and connection string move to the new year; if
    ''' a copy fails, the old database is attached again with the still unchanged strConecBD.
    ''' </summary>
    Private Sub Copiar_BaseDatos()

        strBDAnt = modstrBDCnt
        strNuevoAno = Format(Val(modAno) + 1, "0000")
        strBDNva = Mid(modstrBDCnt, 1, 13) + strNuevoAno
        Select Case modCnx
            Case Is = 0
                ChDir(modPathBD + "\Cnt")
                strPathBDNueva = strPath + "\" + strBDNva + "_Data.MDF"
            Case Is = 1
                ChDir("\\" + modNomSvrSql + "\c\SierraBD\Cnt")
                strPathBDNueva = "\\" + modNomSvrSql + "\c\SierraBD\Cnt\" + strBDNva + "_Data.MDF"
        End Select

        ' Dir$ returns an empty string when no file matches the path.
        If Dir$(strPathBDNueva) <> "" Then
            MessageBox.Show("El cierre ya fué realizado " _
                + vbCr + "La Base de Datos " + strBDNva + ", ya existe", "Proceso no autorizado... ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
            Exit Sub
        End If

        Try
            FileCopy(strBDAnt + "_Data.MDF", strBDNva + "_Data.MDF")
            FileCopy(strBDAnt + "_Log.LDF", strBDNva + "_Log.LDF")
            modstrBDCnt = strBDNva
            modAno = strNuevoAno
            modstrcnnBDCnt = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + modstrBDCnt + ";POOLING=FALSE"
            bolCierreAnual = True

        Catch oErr As System.Exception
            MessageBox.Show(oErr.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
            Adjuntar_BD()
        End Try
    End Sub

    ''' <summary>
    ''' Stores strVectorAnos in SegAnos. The update has no WHERE clause, so every row of that table
    ''' receives the vector.
    ''' </summary>
    Private Sub Grabar_VectorAnos()

        cnnBDSEG.ConnectionString = modstrCnnBDSEG
        cnnBDSEG.Open()

        Try

            strAnos = "UPDATE SegAnos SET SegAnos_VectorAnos = " + PreparaStr(strVectorAnos.ToString)
            dapAnos.UpdateCommand = New SqlCommand(strAnos, cnnBDSEG)
            strDatos = strAnos
            Actualiza_DatosSeg()
        Catch oErr As Exception
            MessageBox.Show(oErr.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
            dapAnos.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Clears the database named by modstrcnnBDCnt: entries, movements, cheques and both security
    ''' logs are truncated; every folio is zeroed; the interface and audit vectors become zeros; the
    ''' period returns to "01" and the Tc values to 1. Each step has its own Try, so one failure
    ''' does not stop later steps. In a close this runs on the new copy, in initialization on the
    ''' current database.
    ''' </summary>
    Private Sub Borrar_InfoBD()

        cnnBDCnt.ConnectionString = modstrcnnBDCnt
        cnnBDCnt.Open()

        Try

            strCnt = "TRUNCATE TABLE CntPol "
            dapCnt.DeleteCommand = New SqlCommand(strCnt, cnnBDCnt)
            strDatos = strCnt
            Actualiza_DatosCnt()
        Catch oErr As Exception
            MessageBox.Show(oErr.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCnt.Dispose()
        End Try

        Try

            strCnt = "TRUNCATE TABLE CntCdx "
            dapCnt.DeleteCommand = New SqlCommand(strCnt, cnnBDCnt)
            strDatos = strCnt
            Actualiza_DatosCnt()

            '**************Inicializar el indice de la tabla
            strTabla = "DBCC CHECKIDENT(CntCdx,RESEED,0)"
            ' The reseed runs on the table just emptied by the truncate above.
            Inicializar_consecutivo()

        Catch oErr As Exception
            MessageBox.Show(oErr.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCnt.Dispose()
        End Try


        Try

            strCnt = "UPDATE CntTipPol SET CntTipPol_Folio01 = " + PreparaStr(0) + _
                                         " ,CntTipPol_Folio02 = " + PreparaStr(0) + _
                                        " ,CntTipPol_Folio03 = " + PreparaStr(0) + _
                                        " ,CntTipPol_Folio04 = " + PreparaStr(0) + _
                                        " ,CntTipPol_Folio05 = " + PreparaStr(0) + _
                                        " ,CntTipPol_Folio06 = " + PreparaStr(0) + _
                                        " ,CntTipPol_Folio07 = " + PreparaStr(0) + _
                                        " ,CntTipPol_Folio08 = " + PreparaStr(0) + _
                                        " ,CntTipPol_Folio09 = " + PreparaStr(0) + _
                                        " ,CntTipPol_Folio10 = " + PreparaStr(0) + _
                                        " ,CntTipPol_Folio11 = " + PreparaStr(0) + _
                                        " ,CntTipPol_Folio12 = " + PreparaStr(0)
            dapCnt.UpdateCommand = New SqlCommand(strCnt, cnnBDCnt)
            strDatos = strCnt
            Actualiza_DatosCnt()
        Catch oErr As Exception
            MessageBox.Show(oErr.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCnt.Dispose()
        End Try

        ' Every character of the interface vector is reset to "0"; the width of 372 matches strVec
        ' in the load handler.
        strVector = StrDup(372, "0")
        Try

            strCnt = "UPDATE CntInterfase SET CntInterfase_Vector = " + PreparaStr(strVector)
            dapCnt.UpdateCommand = New SqlCommand(strCnt, cnnBDCnt)
            strDatos = strCnt
            Actualiza_DatosCnt()
        Catch oErr As Exception
            MessageBox.Show(oErr.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCnt.Dispose()
        End Try

        strVector = StrDup(12, "0")
        Try
            strCnt = "UPDATE CntPrm SET CntPrm_Per = " + PreparaStr("01") + _
                                       " ,CntPrm_Aud = " + PreparaStr(strVector) + _
                                       " ,CntPrm_Fdg = " + PreparaStr(0) + _
                                       " ,CntPrm_Fma = " + PreparaStr(0) + _
                                       " ,CntPrm_Tc01 = " + PreparaStr(1) + _
                                       " ,CntPrm_Tc02 = " + PreparaStr(1) + _
                                       " ,CntPrm_Tc03 = " + PreparaStr(1) + _
                                       " ,CntPrm_Tc04 = " + PreparaStr(1) + _
                                       " ,CntPrm_Tc05 = " + PreparaStr(1) + _
                                       " ,CntPrm_Tc06 = " + PreparaStr(1) + _
                                       " ,CntPrm_Tc07 = " + PreparaStr(1) + _
                                       " ,CntPrm_Tc08 = " + PreparaStr(1) + _
                                       " ,CntPrm_Tc09 = " + PreparaStr(1) + _
                                       " ,CntPrm_Tc10 = " + PreparaStr(1) + _
                                       " ,CntPrm_Tc11 = " + PreparaStr(1) + _
                                       " ,CntPrm_Tc12 = " + PreparaStr(1)
            dapCnt.UpdateCommand = New SqlCommand(strCnt, cnnBDCnt)
            strDatos = strCnt
            Actualiza_DatosCnt()
        Catch oErr As Exception
            MessageBox.Show(oErr.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCnt.Dispose()
        End Try

        ' modMesOpe returns to month "01" together with CntPrm_Per.
        modMesOpe = "01"
        Try

            strCnt = "TRUNCATE TABLE CntSeguridad "
            dapCnt.DeleteCommand = New SqlCommand(strCnt, cnnBDCnt)
            strDatos = strCnt
            Actualiza_DatosCnt()

            '**************Inicializar el indice de la tabla
            strTabla = "DBCC CHECKIDENT(CntSeguridad,RESEED,0)"
            Inicializar_consecutivo()


            strTipo = "P"
            ' During a close, modAno already holds the new year, so the log text names the year
            ' just created. The log entry is written right after the truncate, so it is the first
            ' row of the emptied table.
            If strCie = "1" Then
                strActividad = "Proceso automático contabilidad: Cierre anual. Se creó el " + modAno + "."
            Else
                strActividad = "Proceso automático contabilidad: Base de Datos inicializada."
            End If

            Registra_seguridad()
        Catch oErr As Exception
            MessageBox.Show(oErr.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCnt.Dispose()
        End Try

        Try

            strCnt = "TRUNCATE TABLE ChpSeguridad "
            dapCnt.DeleteCommand = New SqlCommand(strCnt, cnnBDCnt)
            strDatos = strCnt
            Actualiza_DatosCnt()

            '**************Inicializar el indice de la tabla
            strTabla = "DBCC CHECKIDENT(ChpSeguridad,RESEED,0)"
            Inicializar_consecutivo()


            strTipo = "P"
            If strCie = "1" Then
                strActividad = "Proceso automático contabilidad: Cierre anual. Se creó el " + modAno + "."
            Else
                strActividad = "Proceso automático contabilidad: Base de Datos inicializada."
            End If

            Registra_seguridadChp()
        Catch oErr As Exception
            MessageBox.Show(oErr.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCnt.Dispose()
        End Try

        Try

            strCnt = "TRUNCATE TABLE ChpChe "
            dapCnt.DeleteCommand = New SqlCommand(strCnt, cnnBDCnt)
            strDatos = strCnt
            Actualiza_DatosCnt()

        Catch oErr As Exception
            MessageBox.Show(oErr.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCnt.Dispose()
        End Try

        cnnBDCnt.Close()
        cnnBDCnt.Dispose()

    End Sub
    ''' <summary>
    ''' Asks sp_ResAnu for group "4" with sign -1 and group "5" with sign 1 on the closing year's
    ''' database, and stores income minus expenses in decRes.
    ''' </summary>
    Private Sub Calcular_decRes()

        strRub = "EXEC sp_ResAnu " + PreparaStr("4") + "," + PreparaStr("-1")
        Calcular_Rubro()
        decRub(1) = decRubro

        strRub = "EXEC sp_ResAnu " + PreparaStr("5") + "," + PreparaStr("1")
        Calcular_Rubro()
        decRub(2) = decRubro

        decRes = decRub(1) - decRub(2)
    End Sub

    ''' <summary>
    ''' Runs strRub on a new connection to strCnnBDant. An error is swallowed and decRubro keeps its
    ''' previous value.
    ''' </summary>
    Private Sub Calcular_Rubro()
        Try
            cnnBDCntRub.ConnectionString = strCnnBDant
            cnnBDCntRub.Open()

            cmdRub = New SqlCommand(strRub, cnnBDCntRub)
            decRubro = CDec(cmdRub.ExecuteScalar())

        Catch ex As Exception
        Finally
            cmdRub.Dispose()
            cnnBDCntRub.Close()
            cnnBDCntRub.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on the open cnnBDSEG and records the outcome in bolCierreAnual.
    ''' </summary>
    Private Sub Actualiza_DatosSeg()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDSEG)
            cmdDatos.ExecuteNonQuery()
            bolCierreAnual = True
        Catch oErr As Exception
            MessageBox.Show("Error al actualizar datos: " & oErr.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on the open cnnBDCnt. Success sets bolCierreAnual and a failure clears it.
    ''' </summary>
    Private Sub Actualiza_DatosCnt()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
            bolCierreAnual = True
        Catch oErr As Exception
            MessageBox.Show("Error al actualizar datos:" & oErr.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Turns text into a SQL literal. Blank or all-space input becomes the keyword NULL without
    ''' quotes; otherwise quotes are doubled, the text is trimmed and wrapped in single quotes, so "
    ''' a'b " becomes 'a''b'. Numbers passed in are converted to text first, so 0 becomes '0'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub Carga_ParametrosImagenes()

        modLogoChico = modPathImag + "\Sierra1x.png"        'logo chico (1)
        modLogoGrande = modPathImag + "\Sierra1.png"        'logo grande (1)
        modLogoSolo = modPathImag + "\Sierra6.jpg"          'logo solo
        modLogoSierra = modPathImag + "\Sierra4.jpg"        'logo

    End Sub

#Region "ParametrosProgress"
    ''' <summary>
    ''' Must run on the UI thread; the worker sets intMax and then calls this through Me.Invoke.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        pbar1.Visible = True
        pbar1.Minimum = 0
        pbar1.Maximum = intMax
        pbar1.Value = 0
        pbar1.Step = 1
    End Sub
#End Region
    ''' <summary>
    ''' Audits every movement row of CntCdx in three passes: accounts missing from CntCat, entries
    ''' missing from CntPol or with a key of unusual length, and entries whose stored month differs
    ''' from the month of their date. Flagged rows collect in the dasCdx2 table, and
    ''' Proceso_Corregir acts on them after each pass. The three connections stay open through all
    ''' passes.
    ''' </summary>
    Private Sub Valida_BD()
        'Auditoria al indice de Cuentas
        Carga_Cdx() 'se cargan las pólizas
        Carga_Cdx2()
        cnnBDCntCta.ConnectionString = modstrcnnBDCnt
        cnnBDCntCta.Open()

        cnnBDCntPol.ConnectionString = modstrcnnBDCnt
        cnnBDCntPol.Open()

        cnnBDCnt.ConnectionString = modstrcnnBDCnt
        cnnBDCnt.Open()

        strPolAnt = ""
        ' Each pass resizes the progress bar to one step per movement row.
        intMax = davCdx.Count
        Me.Invoke(New MethodInvoker(AddressOf Parametros_ProgressBar))
        'Auditoria indez de cuentas
        For intI = 0 To davCdx.Count - 1
            Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
            Inicia_Validacion()
            Aud0()
        Next

        If davCdx2.Count > 0 Then Proceso_Corregir()

        intMax = davCdx.Count
        Me.Invoke(New MethodInvoker(AddressOf Parametros_ProgressBar))
        'Auditoria longitud de pólizas
        For intI = 0 To davCdx.Count - 1

            Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
            Inicia_Validacion()
            Aud1()
        Next

        If davCdx2.Count > 0 Then Proceso_Corregir()

        intMax = davCdx.Count
        Me.Invoke(New MethodInvoker(AddressOf Parametros_ProgressBar))
        For intI = 0 To davCdx.Count - 1
            Me.Invoke(New MethodInvoker(AddressOf pbar1.PerformStep))
            Inicia_Validacion()
            Aud2()
        Next

        If davCdx2.Count > 0 Then Proceso_Corregir()

        cnnBDCntCta.Close()
        cnnBDCntCta.Dispose()

        cnnBDCntPol.Close()
        cnnBDCntPol.Dispose()

        cnnBDCnt.Close()
        cnnBDCnt.Dispose()
    End Sub

    ''' <summary>
    ''' Loads the row at intI into the shared fields. A missing or unreadable column becomes 0 or an
    ''' empty string, and the entry fields later filled by Leer_Pol are cleared.
    ''' </summary>
    Private Sub Inicia_Validacion()
        dr1 = dasCdx.Tables("tabCdx").Rows(intI)
        Try
            intCon = CInt(dr1("aCon"))
        Catch ex As Exception
            intCon = 0
        End Try
        Try
            strCvePol = CStr(dr1("aPol").trim)
        Catch ex As Exception
            strCvePol = ""
        End Try

        Try
            strCveCta = CStr(dr1("aCta").trim)
        Catch ex As Exception
            strCveCta = ""
        End Try

        Try
            strNomCta = CStr(dr1("aNom").trim)
        Catch ex As Exception
            strNomCta = ""
        End Try

        Try
            strDesCta = CStr(dr1("aDes").trim)
        Catch ex As Exception
            strDesCta = ""
        End Try

        Try
            decDeb = CDec(dr1("aDeb"))
        Catch ex As Exception
            decDeb = 0
        End Try

        Try
            decHab = CDec(dr1("aHab"))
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
    ''' Loads every CntCdx row under short aliases into dasCdx and its default view, with the
    ''' command timeout taken from mTimeOut.
    ''' </summary>
    Private Sub Carga_Cdx()

        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strCdx = "SELECT CntCdx_Con AS aCon, CntCdx_Clave AS aPol, CntCdx_Cta AS aCta, CntCdx_Nom AS aNom, CntCdx_Des AS aDes," _
                            & " CntCdx_Deb AS aDeb, CntCdx_Hab AS aHab" _
                            & " FROM CntCdx"

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCnt)
            dapCdx.SelectCommand.CommandTimeout = mTimeOut

            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")

            datCdx = dasCdx.Tables("tabCdx")

            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch oErr As System.Exception

            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()

            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Builds the audit table from the movement columns plus text columns filled with "-". The
    ''' query supplies the column layout, and Registrar_EnGrid appends the flagged rows.
    ''' </summary>
    Private Sub Carga_Cdx2()
        'datos para grid de no existe
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            dasCdx2.Clear()

            strCdx2 = "SELECT CntCdx_Con AS aCon, CntCdx_Clave AS aCve, CntCdx_Cta AS aCta, CntCdx_Nom AS aNom, CntCdx_Des AS aDes," _
                            & " CntCdx_Deb AS aDeb, CntCdx_Hab AS aHab, '-' AS aTip, '-' AS aMes, '-' AS aFol, '-' AS aFec," _
                            & " '-' AS aErp, '-' AS aAud " _
                            & " FROM CntCdx WHERE CntCdx_Con  = " + PreparaStr("00000")

            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCnt)
            dapCdx2.SelectCommand.CommandTimeout = mTimeOut

            dasCdx2 = New DataSet
            dapCdx2.Fill(dasCdx2, "tabCdx2")

            datCdx2 = dasCdx2.Tables("tabCdx2")

            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView

        Catch oErr As System.Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapCdx2.Dispose()
            dasCdx2.Dispose()

            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Flags the movement as "Cta NoEx" when its account key is not in CntCat. Keys whose length is
    ''' not 9, 14 or 19 are flagged without a lookup, and blank keys are not checked. Leer_Pol runs
    ''' first so the flagged row carries the entry's details.
    ''' </summary>
    Private Sub Aud0()
        If Len(strCveCta) > 0 Then
            Select Case Len(strCveCta)
                Case Is = 9, 14, 19
                    Leer_Cta() 'busca la cuenta en cntcat
                    If bolCta = False Then
                        Leer_Pol() 'busca la póliza
                        strAud = "Cta NoEx"
                        Registrar_EnGrid()
                    End If
                Case Else
                    Leer_Pol() 'busca la póliza
                    strAud = "Cta NoEx"
                    Registrar_EnGrid()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Flags "Pol NoEx" for a blank or missing entry key, and "Pol Long" for an existing entry
    ''' whose key is not 10 characters. Proceso_Corregir has no case for "Pol Long", so those rows
    ''' are flagged but not changed.
    ''' </summary>
    Private Sub Aud1()
        If strCvePol <> "" Then
            Select Case Len(strCvePol)
                Case Is = 10
                    Leer_Pol() 'busca la póliza
                    If bolPol = False Then
                        strAud = "Pol NoEx"
                        Registrar_EnGrid()
                    End If
                Case Else
                    Leer_Pol() 'busca la póliza
                    If bolPol = False Then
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
    ''' Compares the stored month with the zero-padded month of the entry date: a March date gives
    ''' "3", padded to "03". When the date could not be read, Leer_Pol leaves today's date, so the
    ''' current month is used.
    ''' </summary>
    Private Sub Aud2()
        Leer_Pol() 'busca la póliza
        If bolPol = True Then
            If strMesPol <> StrDup(2 - Len(datFecPol.Month.ToString.Trim), "0") + datFecPol.Month.ToString.Trim Then
                strAud = "Pol MesD"
                Registrar_EnGrid()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds the row through the view's AddNew. EndEdit commits it to the underlying table, which
    ''' Proceso_Corregir reads by index.
    ''' </summary>
    Private Sub Registrar_EnGrid()
        Try

            Dim datAgrego As DataRowView = davCdx2.AddNew()
            datAgrego.BeginEdit()
            datAgrego("aCon") = intCon
            datAgrego("aCve") = strCvePol.Trim
            datAgrego("aCta") = strCveCta.Trim
            datAgrego("aNom") = strNomCta.Trim
            datAgrego("aDes") = strDesCta.Trim
            datAgrego("aDeb") = decDeb
            datAgrego("aHab") = decHab
            datAgrego("aTip") = strTipPol.Trim
            datAgrego("aMes") = strMesPol.Trim
            datAgrego("aFec") = strFecPol.Trim
            datAgrego("aErp") = strErpPol.Trim
            datAgrego("aAud") = strAud.Trim
            datAgrego.EndEdit()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Walks the audit table. "Cta NoEx" and "Pol NoEx" rows have their movement deleted by
    ''' CntCdx_Con, and "Pol MesD" rows get CntPol_Mes rewritten from the entry date. Statements run
    ''' through Actualiza_Datos2 on the open cnnBDCnt. One log entry with the count is written for
    ''' each category that had at least one correction.
    ''' </summary>
    Private Sub Proceso_Corregir()

        strPolAnt = ""

        bolAudCta = False
        bolAudPol = False
        bolAudMes = False

        intKonCta = 0
        intKonPol = 0
        intKonMes = 0

        For intI = 0 To davCdx2.Count - 1
            Try

                dr1 = dasCdx2.Tables("tabCdx2").Rows(intI)
                Try
                    strAud = CStr(dr1("aAud"))
                    Try
                        strCvePol = CStr(dr1("aCve").trim)
                    Catch ex As Exception
                        strCvePol = ""
                    End Try

                    Select Case strAud.Trim
                        Case Is = "Cta NoEx"
                            intCon = CInt(dr1("aCon"))
                            ' Deletes exactly one movement, identified by its CntCdx_Con key.
                            strCdx = "DELETE CntCdx WHERE CntCdx_Con = " + PreparaStr(intCon)
                            dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDCnt)
                            strDatos = strCdx
                            Actualiza_Datos2()
                            bolAudCta = True
                            intKonCta = intKonCta + 1
                        Case Is = "Pol NoEx"
                            intCon = CInt(dr1("aCon"))
                            strCdx = "DELETE CntCdx WHERE CntCdx_Con = " + PreparaStr(intCon)
                            dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDCnt)
                            strDatos = strCdx
                            Actualiza_Datos2()
                            bolAudPol = True
                            intKonPol = intKonPol + 1
                        Case Is = "Pol MesD"
                            Leer_Pol()
                            ' Same padding as in Aud2: month 7 becomes "07".
                            strMesPol = StrDup(2 - Len(datFecPol.Month.ToString.Trim), "0") + datFecPol.Month.ToString.Trim
                            strPol = "UPDATE CntPol SET CntPol_Mes = " + PreparaStr(strMesPol) + _
                                        " WHERE CntPol_Clave = " + PreparaStr(strCvePol)
                            ' The statement runs through Actualiza_Datos2 on cnnBDCnt; during
                            ' validation that connection and cnnBDCntPol open the same database.
                            dapPol.UpdateCommand = New SqlCommand(strPol, cnnBDCntPol)
                            strDatos = strPol
                            Actualiza_Datos2()
                            bolAudMes = True
                            intKonMes = intKonMes + 1
                    End Select
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next

        If bolAudCta = True Then
            strTipo = "R"
            strActividad = "Reporte: Auditoria al Cierre. Cuentas no existentes " + intKonCta.ToString
            Registra_seguridad()
        End If
        If bolAudPol = True Then
            strTipo = "R"
            strActividad = "Reporte: Auditoria al Cierre. Pólizas no existentes " + intKonPol.ToString
            Registra_seguridad()
        End If
        If bolAudMes = True Then
            strTipo = "R"
            strActividad = "Reporte: Auditoria al Cierre. Mes diferente en póliza " + intKonMes.ToString
            Registra_seguridad()
        End If

    End Sub

    ''' <summary>
    ''' Looks up strCvePol in CntPol on the open cnnBDCntPol and reads only the first matching row.
    ''' Column 1 gives the type, 2 the month, 4 the date and 5 the value kept in strErpPol. bolPol
    ''' tells whether a row was found; unreadable columns fall back to empty text, and an unreadable
    ''' date to today.
    ''' </summary>
    Private Sub Leer_Pol()
        strTipPol = ""
        strMesPol = ""
        strFecPol = ""
        strErpPol = ""

        Try
            bolPol = False
            strPol = "SELECT * FROM CntPol WHERE CntPol_Clave = " + PreparaStr(strCvePol)
            cmdPol = New SqlCommand(strPol, cnnBDCntPol)
            dapPol.SelectCommand = New SqlCommand(strPol, cnnBDCntPol)
            darPol = cmdPol.ExecuteReader()
            If darPol.HasRows Then
                If darPol.Read Then
                    Try
                        strTipPol = darPol.GetString(1).Trim
                    Catch oErr As System.Exception
                        strTipPol = ""
                    End Try
                    Try
                        strMesPol = darPol.GetString(2).Trim
                    Catch oErr As System.Exception
                        strMesPol = ""
                    End Try

                    Try
                        datFecPol = (darPol.GetDateTime(4))
                        strFecPol = datFecPol.ToShortDateString
                    Catch oErr As System.Exception
                        datFecPol = Today
                        strFecPol = ""
                    End Try

                    Try
                        strErpPol = darPol.GetString(5).Trim
                    Catch oErr As System.Exception
                        strErpPol = ""
                    End Try
                    bolPol = True
                End If
            End If

        Catch oErr As System.Exception
            MessageBox.Show(oErr.Message.ToString)
        Finally
            cmdPol.Dispose()
            dapPol.Dispose()
            If darPol IsNot Nothing Then darPol.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sets bolCta when CntCat has a row for strCveCta, using the open cnnBDCntCta.
    ''' </summary>
    Private Sub Leer_Cta()
        Try
            bolCta = False
            strCta = "SELECT * FROM CntCat WHERE CntCat_Clave = " + PreparaStr(strCveCta)
            cmdCta = New SqlCommand(strCta, cnnBDCntCta)
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCntCta)
            darCta = cmdCta.ExecuteReader()
            If darCta.HasRows Then
                If darCta.Read Then
                    bolCta = True
                End If
            End If

        Catch oErr As System.Exception
            MessageBox.Show(oErr.Message.ToString)
        Finally
            cmdCta.Dispose()
            dapCta.Dispose()
            If darCta IsNot Nothing Then darCta.Close()
        End Try
    End Sub

#End Region
End Class
End Namespace
