Imports System.Net.Sockets
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Ayudas de las pruebas. Arrancan el sustituto de SQL Server (stubs/SqlServer) sobre MariaDB, crean las bases
' de una licencia y un año desde db/, fijan los globales que fijaría la cadena de licencia de
' frmCnt_MenuPrincipal_Load, y contestan los mensajes y manejan los diálogos que abren las formas.
Public Module Pruebas
    Public ReadOnly Puerto As Integer = CInt(If(Environment.GetEnvironmentVariable("PRUEBAS_PUERTO"), "14333"))
    Public ReadOnly Raiz As String = Buscar_Raiz()
    Public Mensajes As New List(Of String)
    ' Los globales de Module1 como los deja el programa al cargarse; cada Preparar los repone (una prueba no hereda
    ' lo que otra dejó en ellos).
    Private ReadOnly camposModulo As FieldInfo() = GetType(frmCnt_MenuPrincipal).Assembly.GetType("TeldeLio.Module1").GetFields(BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic)
    Private ReadOnly inicial As Object() = camposModulo.Select(Function(c) Copia(c.GetValue(Nothing))).ToArray
    Public Respuestas As New Queue(Of DialogResult)
    Private servidor As Process
    Public ReadOnly acciones As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    Private WithEvents reloj As Timer

    Private Function Buscar_Raiz() As String
        Dim strDir = IO.Path.GetDirectoryName(GetType(Pruebas).Assembly.Location)
        Do Until IO.Directory.Exists(IO.Path.Combine(strDir, "db"))
            strDir = IO.Path.GetDirectoryName(strDir.TrimEnd(IO.Path.DirectorySeparatorChar))
        Loop
        Return strDir
    End Function

    Private Function Sustituto() As String
        Return IO.Path.Combine(Raiz, "stubs", "SqlServer", "bin", "Debug", "net48", "SqlServer.exe")
    End Function

    Public Sub Arrancar_Servidor()
        If servidor IsNot Nothing Then Return
        Dim psi As New ProcessStartInfo("mono", """" & Sustituto() & """ " & Puerto & " """ & IO.Path.Combine(Raiz, "tests", "bin", "datos") & """") With
            {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        servidor = Process.Start(psi)
        servidor.BeginOutputReadLine() : servidor.BeginErrorReadLine()
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() servidor.Kill()
        For i = 1 To 100
            Try
                Using c As New TcpClient("127.0.0.1", Puerto)
                    Return
                End Using
            Catch ex As SocketException
                Threading.Thread.Sleep(200)
            End Try
        Next
        Throw New Exception("El sustituto de SQL Server no arrancó")
    End Sub

    ' Crea (de nuevo) el juego de bases de una licencia y un año con db/crear.
    Public Sub Crear_Bases(ByVal strLic As String, ByVal strAno As String)
        Arrancar_Servidor()
        ' Las conexiones que las formas de una prueba anterior dejaron abiertas se cierran al finalizarlas.
        GC.Collect() : GC.WaitForPendingFinalizers() : GC.Collect()
        Borrar_Bases("BDCnt_" & strLic & "_" & strAno, "BDOpe_" & strLic & "_" & strAno, "BDNom_" & strLic & "_" & strAno,
                     "BDACT_" & strLic, "BDDot_" & strLic, "BDRfc_" & strLic & "_" & strAno, "BDSeg", "BDPdv", "BDAut")
        Dim p = Process.Start(New ProcessStartInfo("bash", """" & IO.Path.Combine(Raiz, "db", "crear") & """ " & strLic & " " & strAno) With {.UseShellExecute = False})
        p.WaitForExit()
        If p.ExitCode <> 0 Then Throw New Exception("db/crear falló")
    End Sub

    ' Borra las bases que existan de la lista (las de otros años que dejó una prueba anterior, por ejemplo).
    Public Sub Borrar_Bases(ParamArray strBDs() As String)
        Using cnn As New SqlClient.SqlConnection(Cadena("master"))
            cnn.Open()
            For Each strBD In strBDs
                Try
                    Call New SqlClient.SqlCommand("DROP DATABASE " & strBD, cnn).ExecuteNonQuery()
                Catch ex As SqlClient.SqlException
                End Try
            Next
        End Using
    End Sub

    Public Function Cadena(ByVal strBD As String) As String
        Return "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strBD & ";POOLING=FALSE"
    End Function

    ' Lo que la cadena de licencia y el acceso dejan en los globales.
    Public Sub Fijar_Globales(ByVal strLic As String, ByVal strAno As String)
        modSvrSql = "127.0.0.1," & Puerto
        modPswSql = "sa"
        modClaveLicencia = strLic
        modNombreEmpresa = "EMPRESA DE PRUEBA"
        modAno = strAno
        modSistema = 1
        modClaveUsuario = "9999" : modClaveUsuarioAcceso = "9999"
        modNombreUsuario = "SUPERVISOR" : modNombreUsuarioAcceso = "SUPERVISOR"
        modOpciones = StrDup(200, "1")
        modstrBDCnt = "BDCnt_" & strLic & "_" & strAno : modstrcnnBDCnt = Cadena(modstrBDCnt)
        modstrBDOpe = "BDOpe_" & strLic & "_" & strAno : modstrCnnBDOpe = Cadena(modstrBDOpe)
        modstrBDNom = "BDNom_" & strLic & "_" & strAno : modstrcnnBDNom = Cadena(modstrBDNom)
        modstrBDAct = "BDACT_" & strLic : modstrcnnBDAct = Cadena(modstrBDAct)
        modstrBDRfc = "BDRfc_" & strLic & "_" & strAno : modstrcnnBDRfc = Cadena(modstrBDRfc)
        modstrBDSEG = "BDSeg" : modstrCnnBDSEG = Cadena("BDSeg")
        modstrBDPdv = "BDPdv" : modstrcnnBDPdv = Cadena("BDPdv") : modstrcnnBDPdv2 = modstrcnnBDPdv
        modstrBDDot = "BDDot_" & strLic : modstrcnnBDDot = Cadena(modstrBDDot)
        modExhPol = "1"
        modCnx = "0"
        mPathXml = Mid(CurDir(), 1, 2) & "\SierraDocs\CE\"
    End Sub

    Private Function Copia(ByVal valor As Object) As Object
        Return If(TypeOf valor Is Array, CType(valor, Array).Clone, valor)
    End Function

    ' Crea las bases y deja el programa como lo deja el arranque, listo para un trabajo.
    Public Sub Preparar(Optional ByVal strLic As String = "000001", Optional ByVal strAno As String = "2026")
        Mensajes.Clear() : Respuestas.Clear() : acciones.Clear() : Fallas.Clear()
        ChDir(Raiz)   ' las formas que hacen ChDir dejan otra carpeta actual, y las rutas de Mid(CurDir(), 1, 2) cambiarían
        For i = 0 To camposModulo.Length - 1
            camposModulo(i).SetValue(Nothing, Copia(inicial(i)))
        Next
        Vigilar()
        Fijar_Globales(strLic, strAno)
        Crear_Bases(strLic, strAno)
        ' La lectura de parámetros y las carpetas del arranque. De Validar_CarpetaTrf sólo sus carpetas: la copia de
        ' SNC_Export.exe que sigue sale de la instalación del fabricante, que aquí no está.
        Using frmMenu As New frmCnt_MenuPrincipal
            For Each strDir In {frmMenu.strPathBdriveZBack, frmMenu.strPathBdriveZBack2, frmMenu.strPathTrfCnt, Mid(CurDir(), 1, 2) & "\SierraDocs\Contabilidad"}
                IO.Directory.CreateDirectory(strDir)
            Next
            For Each strProc In {"Leer_Parametros", "Leer_Interfase", "Nombre_Mes", "Calcular_UltDia", "Validar_CarpetaPos", "Validar_CarpetaCE"}
                Llamar(frmMenu, strProc)
            Next
        End Using
    End Sub

    Public Function Llamar(ByVal objeto As Object, ByVal strProc As String, ParamArray args() As Object) As Object
        Dim t = objeto.GetType, mi = t.GetMethod(strProc, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        ' Las privadas de una forma base (frmCnt_CatMaySub2 de frmCnt_CatMaySub3) están en su propio tipo.
        Do While mi Is Nothing AndAlso t.BaseType IsNot Nothing
            t = t.BaseType : mi = t.GetMethod(strProc, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
        Loop
        Try
            Return mi.Invoke(objeto, If(args.Length = 0 AndAlso mi.GetParameters.Length = 2, {objeto, EventArgs.Empty}, args))
        Catch ex As TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Return Nothing
        End Try
    End Function

    ' Cuando se abra una forma de tipo T, corre la acción (una vez).
    Public Sub Al_Abrir(Of T As Form)(ByVal accion As Action(Of T))
        acciones.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) accion(CType(f, T))))
        Vigilar()
    End Sub

    ' El reloj corre en el hilo de la prueba y sigue corriendo dentro de ShowDialog y de MessageBox.Show
    ' (no dentro de su propio Tick: las acciones corren después).
    ' Una excepción que escapa al ciclo de mensajes queda en Fallas (sin el diálogo de Mono, que esperaría), y un
    ' diálogo modal que nadie cierra en 90 s se cierra con "Tiempo agotado" en Mensajes, para que ninguna prueba se cuelgue.
    Public Fallas As New List(Of Exception)
    Private ReadOnly abiertas As New Dictionary(Of Form, Date)

    Public Sub Vigilar()
        If reloj Is Nothing Then
            reloj = New Timer With {.Interval = 50}
            AddHandler Application.ThreadException, Sub(s, e) Fallas.Add(e.Exception)
        End If
        reloj.Enabled = True
    End Sub

    Private Sub reloj_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles reloj.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not f.Visible Then Continue For
            If f.GetType.Name = "MessageBoxForm" Then
                Mensajes.Add(CStr(Campo(f, "msgbox_text")))
                Dim botones = CType(Campo(f, "msgbox_buttons"), MessageBoxButtons)
                f.DialogResult = If(Respuestas.Count > 0, Respuestas.Dequeue,
                    If(botones = MessageBoxButtons.YesNo OrElse botones = MessageBoxButtons.YesNoCancel, DialogResult.Yes, DialogResult.OK))
            ElseIf f.Modal AndAlso Not abiertas.ContainsKey(f) Then
                abiertas(f) = Now
            ElseIf f.Modal AndAlso (Now - abiertas(f)).TotalSeconds > 90 Then
                Mensajes.Add("Tiempo agotado: " & f.Name)
                f.Close()
            End If
            If f.GetType.Name <> "MessageBoxForm" Then
                Dim i = acciones.FindIndex(Function(a) a.Key Is f.GetType)
                If i >= 0 Then
                    Dim accion = acciones(i).Value
                    acciones.RemoveAt(i)
                    f.BeginInvoke(accion, f)   ' fuera del Tick, para que el reloj siga contestando mensajes
                End If
            End If
        Next
    End Sub

    Public Function Campo(ByVal objeto As Object, ByVal strNombre As String) As Object
        Dim t = objeto.GetType
        Do
            Dim fi = t.GetField(strNombre, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.IgnoreCase)
            If fi IsNot Nothing Then Return fi.GetValue(objeto)
            t = t.BaseType
        Loop While t IsNot Nothing
        Throw New MissingFieldException(objeto.GetType.Name, strNombre)
    End Function

    ' Oprime el botón N de la barra de la forma (que debe estar activo, como para el usuario).
    Public Sub Boton(ByVal f As Form, ByVal intBoton As Integer)
        Dim tba = CType(f.GetType.GetProperty("tbaPrincipal", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(f), ToolBar)
        Assert.True(tba.Buttons(intBoton).Enabled, f.Name & ": botón " & intBoton & " inactivo")
        Llamar(f, "tbaPrincipal_ButtonClick", tba, New ToolBarButtonClickEventArgs(tba.Buttons(intBoton)))
    End Sub

    ' Cuando se vea el diálogo de archivos, escribe la ruta y oprime Abrir.
    Private WithEvents relojArchivo As Timer
    Private strArchivo As String
    Public Sub Al_Abrir_Archivo(ByVal strRuta As String)
        strArchivo = strRuta
        relojArchivo = New Timer With {.Interval = 50, .Enabled = True}
    End Sub
    Private Sub relojArchivo_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles relojArchivo.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If f.Visible AndAlso f.GetType.Name = "DialogForm" Then
                relojArchivo.Enabled = False
                Dim dlg = Campo(f, "owner")
                CType(Campo(dlg, "fileNameComboBox"), ComboBox).Text = strArchivo
                CType(Campo(dlg, "openSaveButton"), Button).PerformClick()
            End If
        Next
    End Sub

    ' Consulta directa a una base, para comprobar lo que el programa grabó.
    Public Function Consultar(ByVal strBD As String, ByVal strSql As String) As DataTable
        Dim dt As New DataTable
        Using dap As New SqlClient.SqlDataAdapter(strSql, Cadena(strBD))
            dap.Fill(dt)
        End Using
        Return dt
    End Function
End Module
