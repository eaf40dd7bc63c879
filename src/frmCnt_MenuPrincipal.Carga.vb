Imports dllInstServSierra
Imports dllActualizaBDCnt
Imports dllActualizaBDOpe
Imports dllActualizaSsKey
Imports dllActualizaSsDat
Imports System.ServiceModel
Imports System.Threading
Imports System.IO
Imports System.Management
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource

Namespace TeldeLio
Partial Public Class frmCnt_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole startup sequence. Checks that fail close the form and return at once, so
    ''' later steps assume every earlier check passed. The order matters: Define_conexion needs the
    ''' server and passwords read before it, the license values feed the database names, and modAno
    ''' must be set before the per-year catalogs are named. The value of mMet read first decides the
    ''' ending: 0 leaves the menu open for a user, 1 runs a summary query and closes, and 2
    ''' generates policies and closes.
    ''' </summary>
    Private Sub frmCnt_MenuPrincipal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Leer_mMet()
        ' mMet=0 Local inicio
        ' mMet=1 Server 2ond
        Select Case mMet
            ' Interactive mode allows only one running copy. When sierra.txt exists in
            ' strPathDocs, the empty branch is taken and the duplicate-process check is skipped.
            ' Otherwise a second process with the same name ends startup.
            Case 0
                If System.IO.File.Exists(strPathDocs & "\sierra.txt") Then
                ElseIf Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1 Then
                    Beep()
                    MessageBox.Show("Este sistema ya está en ejecución...", "Contabilidad", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Calling Close inside Load does not stop this method, so the Exit Sub that
                    ' follows is what keeps the later steps from running. The same pair ends every
                    ' failure path below.
                    Me.Close()
                    Exit Sub
                End If
            Case 1
            Case Else
        End Select

        ' On a 64-bit processor the 32-bit Program Files folder is chosen. strPF is later joined
        ' with the install paths of the tools and of the executable.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        ' --------->
        strSqlServer = Mid(CurDir(), 1, 2) & "\SierraDocs\SqlServer.txt"
        ' Only the first line of SqlServer.txt is read, from the drive of the current directory:
        ' Mid(CurDir(), 1, 2) turns "D:\Sierra\Bin" into "D:". If reading that line throws, for
        ' example on an empty file, mSvr becomes "". FileClose still runs because the Try catches
        ' everything.
        If File.Exists(strSqlServer) Then
            FileOpen(1, strSqlServer, OpenMode.Input)
            Try
                strLinea = LineInput(1)
                mSvr = strLinea.Trim
            Catch ex As Exception
                mSvr = ""
            End Try
            FileClose(1)
        Else
            mSvr = "dbserver.example"
        End If
        ' The comma form names the SQL Server TCP port, so a server "SRV01" gives "SRV01,1433".
        strSvrSqlCnx = mSvr & ",1433"
        strUrl = "http://USER_PLACEHOLDER:PASSWORD_PLACEHOLDER@" & mSvr
        ' --------->
        ' Validar utilireria key-document
        claValUtiKeyDoc.ValidarUtiKeyDoc()
        ' ValidarUtiKeyDoc reports through mBolValUtiKeyDoc. True ends startup without any message
        ' here.
        If mBolValUtiKeyDoc Then
            Me.Close()
            Exit Sub
        End If
        ' Instalando servicio cuando no existe
        InstServSierra.Instalar_ServicioSierra()

        mPathUrl = "http://" & mSvr
        ' Instalar ss.dat
        ActualizaSsDat.Instalar_SsDat()
        '
        strPathSsDat = strPF & strDirUti & "ss.dat"
        Leer_SsDat()
        If Not File.Exists(strPathSsDat) Then
            ' Mode 0 reports to the user. Mode 1 has no user, so the text goes to the error log
            ' through strMsgLog and Grabar_ErrLog. Any other mode closes silently. Later failure
            ' paths follow the same split.
            Select Case mMet
                Case 0
                    Beep()
                    MessageBox.Show("No localizó el archivo ss.dat" & Chr(13) & "Comuniquese a Contoso...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case 1
                    strMsgLog = "No localizó el archivo ss.dat"
                    Grabar_ErrLog()
            End Select
            Me.Close()
            Exit Sub
        End If
        ' Empty passwords are treated exactly like a missing file and show the same text.
        If mPswUsr = "" Or mPswSql = "" Then
            Select Case mMet
                Case 0
                    Beep()
                    MessageBox.Show("No localizó el archivo ss.dat" & Chr(13) & "Comuniquese a Contoso...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case 1
                    strMsgLog = "No localizó el archivo ss.dat"
                    Grabar_ErrLog()
            End Select
            Me.Close()
            Exit Sub
        End If

        Dim dfecha As Date
        Dim dFecActual As DateTime
        ' If CDate cannot parse mFecVal, the date falls back to today, which makes the clock check
        ' below pass.
        Try
            dfecha = CDate(mFecVal)
        Catch ex As Exception
            dFecActual = Today()
            dfecha = dFecActual.Date
        End Try
        dFecActual = Today()
        '-----> Validar fecha de la maquina donde se instala - Admvos
        If dFecActual.Date < dfecha Then
            ' The stored date is a lower bound: a machine date earlier than it is rejected. An
            ' equal date passes, because only a strictly earlier day fails.
            Select Case mMet
                Case 0
                    Beep()
                    MessageBox.Show("La fecha de su computadora es incorrecta..." & Chr(13) & "Comuniquese a Contoso...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case 1
                    strMsgLog = "La fecha de su computadora es incorrecta"
                    Grabar_ErrLog()
            End Select
            Me.Close()
            Exit Sub
        End If

        '-----> Captura Version del Sist. Operativo
        windir = Environment.GetEnvironmentVariable("windir")
        strVerSO = CStr(Environment.OSVersion.Version.Major)

        strClaveAnos = "0001"
        ' Space(200) gives a 200-character blank buffer before any years are loaded.
        modVectorAnos = Space(200)
        ' Define_conexion builds the BDSeg and BDCnt strings from the server and passwords read
        ' above. It must run before the BDSeg probe.
        Define_conexion()

        ' Validar formato de la fecha, para que
        ' los listitems puedan ordenarse
        claValFormatoFecha.ValidaFormatoFecha()
        bolAutorizafecha = claValFormatoFecha.bolAutorizaFecha
        If bolAutorizafecha = False Then
            Me.Close()
            Exit Sub
        End If
        ' Only modes 0 and 1 probe BDSeg, and an empty result means the connection opened. Mode 0
        ' also shows a progress form during the probe.
        Select Case mMet
            Case 0
                frmMsgConecSql.Show("Conectando a servidor SQL")
                If PruebaConexion_BDSeg("", "", "") <> "" Then
                    frmMsgConecSql.Close()
                    modAccesoAutorizado = False
                    Me.Close()
                    Exit Sub
                End If
                frmMsgConecSql.Close()
            Case 1
                If PruebaConexion_BDSeg("", "", "") <> "" Then
                    frmMsgConecSql.Close()
                    modAccesoAutorizado = False
                    Me.Close()
                    Exit Sub
                End If
        End Select

        ' -----> Carga de imagenes de botones
        Carga_ParametrosImagenes()
        '-----> Leer Licencia de Uso Temporal
        Leer_LicenciaTemporal()
        '-----> Leer Licencia del Sistema de Seguridad
        Leer_Licencia_SSkey()
        ' Leer_Licencia_SSkey reports through mExisteLicSs. False closes the form without any
        ' message here.
        If mExisteLicSs = False Then
            Me.Close()
            Exit Sub
        End If
        ' The license key and the PC license are joined with an underscore, so key K and PC
        ' license P give "K_P".
        strKey = modClaveLicencia & "_" & modLicPc
        '-----> Llama methodo para hacer la autorización con SSKEY
        ActualizaSskey.AutSsKey(strKey, modAccBD, modClaveLicencia, modNomSvrSql)
        ' The authorization string that LeerSSkey leaves in strAutorizacionesSS is copied to
        ' modAutorizaciones.
        claLeerSSkey.LeerSSkey()
        modAutorizaciones = strAutorizacionesSS
        '-----> Instalar licencia de uso en dir raíz (ips)
        InstalaLicencia.Instala_licencia()
        '-----> Captura cadena de conexion de la BD y la almacena en strCnx
        strCnx = modCnx

        ' mSta starts as "1", so the license counts as active unless Leer_StatusActivo changes it.
        ' Any exception in the block below, including a failed Open, is caught and ignored, so an
        ' unreachable BDAut lets startup continue.
        mSta = "1"
        Try
            strCnnBDAut = "Data Source=dbserver.example,1433;User ID=sa;Password=" & modPswSql & ";Initial Catalog=BDAut"
            cnnBDAut.ConnectionString = strCnnBDAut
            cnnBDAut.Open()
            Leer_StatusActivo()
            If mSta = "0" Then
                Select Case mMet
                    Case 0
                        MessageBox.Show("Su licencia no está activa." & Chr(13) & "Comuniquese a Contoso...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Case 1
                        strMsgLog = "Su licencia no está activa"
                        Grabar_ErrLog()
                End Select
                Me.Close()
                Exit Sub
            End If
            Verificar_Uso()
            cnnBDAut.Close()
            cnnBDAut.Dispose()
        Catch ex As Exception
        End Try
        '
        modCnx = strCnx
        ' The Select overwrites the value just copied from strCnx, using the same mapping as
        ' Asigna_modCnx. modCnx therefore always ends as 0, 1 or 2, and any unlisted code gives 0.
        Select Case modAccBD
            Case "010010"
                modCnx = 0 'Local
            Case "010110"
                modCnx = 1
            Case "011010"
                modCnx = 2 '2ond
            Case Else
                modCnx = 0
        End Select

        '-----> Valida licencia de equipo
        claLeerLicmacAdr.Leer_LicenciaMac()
        ' Prueba de licencia de PC
        If mLicPc <> mLicAutPc Then
            ' The comparison uses the values left by Leer_LicenciaMac. Any difference rejects this
            ' PC, and mode 0 shows mLicPc so it can be reported.
            Select Case mMet
                Case 0
                    MessageBox.Show("Este sistema no está autorizado" & Chr(13) & "para operar en esta pc." & Chr(13) & "La licencia de esta pc es " & mLicPc.ToString & "", "Sistema no autorizado ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case 1
                    strMsgLog = "Este sistema no está autorizado"
                    Grabar_ErrLog()
            End Select
            Me.Close()
            Exit Sub
        End If

        sbaPrincipal.Panels(6).Text = mLicPc

        ' Generar autorizacion de acceso
        modAutorizaLicencia = False
        '----> Carga variables con lic,cli,cod y sis
        claLic.ClaveLicencia = modClaveLicencia
        claLic.NombreFiscal = modNombreEmpresa
        claLic.Codigo = modCodigo
        claLic.Sistema = modSistema
        ' Autoriza_Licencia works on the four properties set just above and leaves its verdict in
        ' bolAutorizaLicencia.
        claLic.Autoriza_Licencia()
        bolAutorizaLicencia = claLic.bolAutorizaLicencia

        If bolAutorizaLicencia = False Then
            ' Licencia no autorizada
            modAccesoAutorizado = False
            Me.Close()
            Exit Sub
        End If
        '----->  Validando Version Autorizada
        claVersionAut.Validar_VersionAut()
        ' Validar_VersionAut reports through modAccesoAutorizado.
        If modAccesoAutorizado = False Then
            Me.Close()
            Exit Sub
        End If
        ' Only mode 0 shows the splash and login forms, and frmAcceso leaves its verdict in
        ' modPassword. Modes 1 and 2 have no user and run under the fixed supervisor identity.
        Select Case mMet
            Case 0
                '----> Mostrar splash del sistema
                frmSplash.ShowDialog()

                '----> Formulario de acceso de usuario
                frmAcceso.ShowDialog()
                If modPassword Then
                    '-----> Respuesta correcta
                Else
                    modAccesoAutorizado = False
                    Me.Close()
                    Exit Sub
                End If
            Case 1, 2
                modClaveUsuario = "9999"
                modClaveUsuarioAcceso = "9999"
                modNombreUsuario = "SUPERVISOR"
                modNombreUsuarioAcceso = "SUPERVISOR"
        End Select
        Timer2.Enabled = True
        sbaPrincipal.Panels(0).Text = modClaveLicencia
        sbaPrincipal.Panels(1).Text = modNombreEmpresa
        sbaPrincipal.Panels(2).Text = modClaveUsuarioAcceso
        sbaPrincipal.Panels(3).Text = modNombreUsuarioAcceso
        ' The user key and the system number are joined as text, so user "9999" in system 3 gives
        ' "99993".
        strUsuarioSistema = modClaveUsuario & modSistema

        Leer_Opciones()
        ' In mode 0, intOpc decides access: zero assigned options ends startup. Modes 1 and 2
        ' replace the options with 200 "1" characters, which enables every flag that
        ' Autoriza_Opciones and Autoriza_botones read.
        Select Case mMet
            Case 0
                ' si no tiene opciones el usuario
                Leer_Opciones()
                If intOpc = 0 Then
                    Select Case mMet
                        Case 0
                            MessageBox.Show("No tiene opciones asignadas." & Chr(13) & "El supervisor debe autorizarle opciones, " & Chr(13) & "en el Sistema de Seguridad.", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Case 1
                            strMsgLog = "No tiene opciones asignadas"
                            Grabar_ErrLog()
                    End Select
                    Me.Close()
                    Exit Sub
                End If
            Case 1, 2
                modOpciones = StrDup(200, "1")
        End Select
        strVectorOpciones = modOpciones
        '-----> Carga vector de años en vecano
        Leer_VectorAnos()
        ' strVectorAnos holds one 4-character year per system, so system n reads characters
        ' 4(n-1)+1 through 4n. For example, system 3 reads characters 9 to 12.
        modAno = Mid(strVectorAnos, 4 * (modSistema - 1) + 1, 4)

        ' Catalog names combine the license key and, for yearly data, modAno: key K and year Y
        ' give BDNom_K_Y. BDDot and BDAct have one catalog per license.
        modstrBDDot = "BDDot_" + modClaveLicencia
        modstrcnnBDDot = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDDot & ";POOLING=FALSE"

        modstrBDAct = "BDACT_" & modClaveLicencia
        modstrcnnBDAct = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDAct & ";POOLING=FALSE"

        modstrBDNom = "BDNom_" & modClaveLicencia & "_" & modAno
        modstrcnnBDNom = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDNom & ";POOLING=FALSE"
        ' mCnxNom records the BDNom probe: 0 when it failed and 1 when it opened.
        If PruebaConexion_BDNom("", "", "") <> "" Then
            mCnxNom = 0
        Else
            mCnxNom = 1
        End If

        modstrBDCnt = "BDCnt_" & modClaveLicencia & "_" & modAno
        modstrcnnBDCnt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCnt & ";POOLING=FALSE"

        modstrcnnBDPdv = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=BDPdv;POOLING=FALSE"
        modstrcnnBDPdv2 = modstrcnnBDPdv

        ' BDPdv is first tried on the main server, and parameters are read only when it answers.
        If PruebaConexion_BDPdv("", "", "") = "" Then
            '-----> Lee parámetros
            Leer_Prm()
        End If
        '-----> Si hay instalado más de un año
        '-----> Preguntar con cual año va a trabajar
        If Mid(strVectorOpciones, intAA, 1) = "1" Then
            ' The year dialog appears only in mode 0, and only when the option flag at intAA is
            ' "1". Modes 1 and 2 jump past it and keep modAno from the vector.
            Select Case mMet
                Case 0
                Case 1
                    GoTo salpto
                Case Else
                    GoTo salpto
            End Select
            frmAnoOperacion.ShowDialog()
            frmAnoOperacion.Dispose()
            ' After the dialog these strings are rebuilt from the values current at that point, so
            ' a changed year reaches the BDCnt and BDNom connections.
            modstrcnnBDCnt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCnt & ";POOLING=FALSE"
            modstrBDNom = "BDNom_" & modClaveLicencia & "_" & modAno
            modstrcnnBDNom = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDNom & ";POOLING=FALSE"
        End If
salpto:

        ' BDCnt must answer in modes 0 and 1, and an empty result means it opened.
        Select Case mMet
            Case 0
                If PruebaConexion_BDCnt("", "", "") <> "" Then
                    frmMsgConecSql.Close()
                    modAccesoAutorizado = False
                    Me.Close()
                    Exit Sub
                End If
            Case 1
                If PruebaConexion_BDCnt("", "", "") <> "" Then
                    modAccesoAutorizado = False
                    Me.Close()
                    Exit Sub
                End If
        End Select
        ' The Ope and Cxp catalogs are named only here, after the year can no longer change.
        modstrBDOpe = "BDOpe_" & modClaveLicencia & "_" & modAno
        modstrcnnBDOpe = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDOpe & ";POOLING=FALSE"
        modstrBDCxp = "BDCxp_" & modClaveLicencia & "_" & modAno
        modstrcnnBDCxp = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCxp & ";POOLING=FALSE"

        modstrBDDot = "BDDot_" + modClaveLicencia
        modstrcnnBDDot = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDDot & ";POOLING=FALSE"

        '============> PDV
        modstrBDPdv = "BDPdv"

        ' Buscar servidor donde estan las BD's PDV
        Try
            ' strLinea2 is reset first, so a missing or unreadable InstPdv.txt leaves it empty and
            ' BDPdv stays on the main server. A file with no lines makes ReadLine return Nothing,
            ' which VB treats as equal to "" in the test below.
            strLinea2 = ""
            strLinea = Mid(CurDir(), 1, 2) & "\SierraDocs\InstPdv.txt"
            objStreamReader = New StreamReader(strLinea)
            strLinea2 = objStreamReader.ReadLine()
            objStreamReader.Close()
        Catch ex As Exception
            If objStreamReader IsNot Nothing Then objStreamReader.Close()
        End Try

        '-----> Conecta a BDPdv en servidor normal
        If strLinea2 = "" Then
            ' No existe el archivo...
            ' Migra al servidor normal
            modstrcnnBDPdv = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"
            '-----> Conecta a BDPdv donde indica ruta
        Else
            ' Existe el archivo InstPdv
            modstrcnnBDPdv = "Data Source=" & strLinea2 & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"
        End If

        ' When BDPdv cannot be reached, the four instance fields are cleared, so the fallbacks
        ' below point CNT and CXP at this license and the main server. Otherwise Leer_Instancias
        ' supplies them.
        If PruebaConexion_BDPdv("", "", "") <> "" Then
            strLicCnt = ""
            strLicCxp = ""
            strSvrCxp = ""
            strSvrCnt = ""
        Else
            Leer_Instancias()
        End If

        ' Verificar si hay otra instalación para cnt y cxp
        If strLicCnt = "" Then
            '-----> Conecta a bdcnt
            strLicCnt = modClaveLicencia
        End If
        If strSvrCnt = "" Then
            Rem  si no hay instancia(CNT) en BDPDV - usar el servidor de Licencia
            strSvrCnt = modSvrSql
        End If
        '-----> Conecta a BDCnt
        modstrBDCnt = "BDCnt_" & strLicCnt & "_" & modAno
        ' BDCnt is rebuilt last from the instance license and server, so this string replaces the
        ' ones built earlier. With no instance it names BDCnt_K_Y on modSvrSql.
        modstrcnnBDCnt = "Data Source=" & strSvrCnt & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCnt & ";POOLING=FALSE"

        If strLicCxp = "" Then
            '-----> Conecta a Cxp
            strLicCxp = modClaveLicencia
        End If
        If strSvrCxp = "" Then
            Rem  si No hay instancia(CNT) en BDPDV - usar el servidor de Licencia
            strSvrCxp = modSvrSql
        End If
        Leer_Parametros()
        Conexion_a_Operacion()
        Conexion_a_Operacion_Manual()
        ' AutVerCnt returns True when the software version cannot work with these databases. That
        ' ends startup in modes 0 and 1.
        bolError = ActualizaBDCnt.AutVerCnt(modstrcnnBDCnt, modstrcnnBDOpe)
        If bolError Then
            Select Case mMet
                Case 0
                    Beep()
                    MessageBox.Show("La versión instalada de su software no puede operar " + _
                        "con esta Base de Datos." & Chr(13) & "Instale la versión mas actualizada de software.", "Versión de software no compatible")
                    Me.Close()
                    Exit Sub
                Case 1
                    Beep()
                    strMsgLog = "La versión instalada de su software no puede operar " + "con esta Base de Datos"
                    Grabar_ErrLog()
                    Me.Close()
                    Exit Sub
            End Select
        End If

        ' The Ope upgrade runs only when BDOpe answers and Leer_TablaVersionOpe leaves intVerOpe
        ' below 37.
        If PruebaConexion_BDOpe("", "", "") = "" Then
            Leer_TablaVersionOpe()
            If intVerOpe < 37 Then
                bolError = ActualizaBDOpe.AutVerOpe(modstrcnnBDCnt, modstrcnnBDOpe)
            End If
        End If
        '-----> Carga todos los controles de información, en lugar de N's
        Carga_controles()
        '-----> Autoriza opciones
        Autoriza_Opciones()
        ' This is set only after every check has passed. The Closed handler logs an exit only when
        ' it is True, so early returns never record one.
        modAccesoAutorizado = True
        '-----> Leer variables de interfase
        Leer_Interfase()
        '-----> obtener nombre de mes
        Nombre_Mes()
        '-----> obtener último dia del mes
        Calcular_UltDia()
        '-----> Carga deshabilitar botones
        Autoriza_botones()
        lblNomMes.Text = modNomMes
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        Validar_CarpetaTrf()
        Validar_CarpetaPos()

        ' Conectar a DB Cxp
        Conexion_a_Cxp()
        Conexion_a_Act()
        Conexion_a_BdRfc()

        strTipo = "E"
        ' strTipo "E" with strActividad marks an entry for Registra_seguridad. modCnx 2 uses the
        ' plural wording.
        If modCnx = 2 Then
            strActividad = "Entradas"
        Else
            strActividad = "Entrada"
        End If

        '-----> Activar. Registra actividades del sistema 05 Oct. 2012
        Registra_seguridad()

        '-----> Validar la existencia de carpeta para la Contab. Electrónica
        Select Case modCnx
            ' mPathXml points at the local drive for modCnx 0 and 2 and at the server's "\c" share
            ' for 1. This is the same split that Validar_CarpetaCE uses.
            Case 0, 2
                mPathXml = Mid(CurDir(), 1, 2) & "\SierraDocs\CE\"
            Case 1
                mPathXml = "\\" & modNomSvrSql & "\c\SierraDocs\CE\"
        End Select
        Validar_CarpetaCE()

        strPath = "\Sistemas SIERRA\Contabilidad\"
        strSft = "TeldeLio.Exe"
        strSft = strPF + strPath + strSft
        ' The version label comes from the installed executable under the Program Files folder
        ' chosen by strPF.
        lblVer.Text = FileVersionInfo.GetVersionInfo(strSft).FileVersion
        Verifica_version()

        ' Mode 0 returns here and the menu stays open. Mode 1 sets mTit to 1 only while the
        ' minimized summary form is shown, then closes.
        Select Case mMet
            Case 0
            Case 1
                mTit = 1
                Dim frmConsultarPolsRes As New frmCnt_ConsultarPolsRes
                frmConsultarPolsRes.WindowState = FormWindowState.Minimized
                frmConsultarPolsRes.ShowDialog()
                frmConsultarPolsRes.Dispose()
                mTit = 0
                Beep()
                Me.Close()
            Case 2
                ' Character 28 of modVecCnt picks the policy source. A shorter modVecCnt gives "",
                ' which matches no case, so no policy is made and the form still closes.
                Dim strVecCnt As String = Mid(modVecCnt, 28, 1)

                Select Case strVecCnt
                    Case "0"
                        ' Ventas de restaurante
                        Dim frmPol As New frmCnt_Poliza
                        frmPol.WindowState = FormWindowState.Minimized
                        frmPol.ShowDialog()
                        frmPol.Dispose()

                    Case "1"
                        ' Ventas del punto de venta
                        Instalar_VentaPdv()
                        Leer_Prm()
                        Conexion_a_BdRfc()
                        '-----> Carga davKey con Cajeros existentes
                        Leer_Cajeros()
                        ' Each cashier gets two policies in turn: mintMP 0 for sales, then 1 for
                        ' cancellations, each after Leer_mFolioFac. A missing or null aCaj makes
                        ' CStr throw, so mEmpX becomes "" and the cashier is still processed. With
                        ' no cashiers the loop does not run.
                        For intPol = 0 To davCaj.Count - 1
                            Rem Carga matriz de datos general para usar en el programa.
                            Try
                                mEmpX = CStr(davCaj(intPol).Item("aCaj"))
                            Catch ex As Exception
                                mEmpX = ""
                            End Try
                            '-----> Venta
                            mintMP = 0
                            Leer_mFolioFac()
                            Crear_Poliza()

                            '-----> Cancela
                            mintMP = 1
                            Leer_mFolioFac()
                            Crear_Poliza()
                        Next

                End Select

                Beep()
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' A new form is made for each policy and shown modally while minimized. The calls therefore
    ''' run one after another, and each reads the shared values current at that moment.
    ''' </summary>
    Private Sub Crear_Poliza()
        Dim frmPol As New frmCnt_Poliza
        frmPol.WindowState = FormWindowState.Minimized
        frmPol.ShowDialog()
        frmPol.Dispose()
    End Sub

    ''' <summary>
    ''' This runs on every close, including early exits from Load. The exit record "S" is written
    ''' only when startup fully succeeded, and only mode 0 hides the menu and shows the closing
    ''' form.
    ''' </summary>
    Private Sub frmCnt_MenuPrincipal_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed

        If modAccesoAutorizado Then
            '-----> Activar. Registra actividades del sistema 05 Oct. 2012
            strTipo = "S"
            strActividad = "Salida"
            Registra_seguridad()

        End If

        Select Case mMet
            Case 0
                Me.Visible = False
                frmfin.ShowDialog()
                frmfin.Dispose()
                Beep()

            Case 1
        End Select
    End Sub

End Class
End Namespace
