Imports CrystalDecisions.CrystalReports.Engine

' Las rejillas bajo Mono, cada forma a la vista en su tamaño normal, sobre el catálogo y las dos pólizas de
' enero capturados con las formas: el libro mayor impreso, la balanza con un rango invertido y la búsqueda por póliza
' de borrar y cancelar pólizas.
Public Class Rejillas
    Public Sub New()
        Preparar()
        modCnx = "0"
        Alta_Catalogo()
        Alta_Polizas()
    End Sub

    Private Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal d As IntPtr) As IntPtr
    Private Declare Function XSendEvent Lib "libX11.so.6" (ByVal d As IntPtr, ByVal w As IntPtr, ByVal p As Boolean, ByVal m As IntPtr, ByVal ev() As IntPtr) As Integer
    Private Declare Function XCloseDisplay Lib "libX11.so.6" (ByVal d As IntPtr) As Integer

    ' J16: Imprimir mientras la forma sigue en su propio ciclo de mensajes, como la ve el usuario, con treinta y cinco
    ' mayores (cuanto más cuentas, más segura la espera de X que colgaba al BackgroundWorker que movía la rejilla).
    ' Si se cuelga, ni el reloj de Pruebas responde: un vigía manda a la rejilla el NoExpose que X espera, cada 2 s
    ' pasados 30, y la prueba falla en vez de colgar la corrida. Caja y Ventas con 1,160, Bancos -250, Gastos 250.
    <Fact> Public Sub J16_Libro_mayor_impreso_con_la_forma_a_la_vista()
        Con_Forma(Of frmCnt_AltaCtaContab)("mnuAltaCtaContab_Click",
            Sub(f)
                For i = 10 To 39
                    Cuenta(f, "11" & i, "CUENTA " & i, "101.01")
                Next
            End Sub)
        Dim rep As ReportDocument = Nothing, hGrd As IntPtr, intRescates = 0
        Al_Abrir(Of frmCnt_LibroMayor)(
            Sub(f)
                hGrd = f.grdCdx.Handle
                Al_Abrir(Of frmCnt_ImpReportes)(Sub(r)
                                                    rep = CType(r.CrystalReportViewer1.ReportSource, ReportDocument) : r.Close()
                                                    f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
                                                End Sub)
                Boton(f, 4)
            End Sub)
        Using vigia As New Threading.Timer(Sub(o)
                                               intRescates += 1
                                               Dim d = XOpenDisplay(IntPtr.Zero), ev(23) As IntPtr
                                               ev(0) = New IntPtr(14) : ev(4) = hGrd
                                               XSendEvent(d, hGrd, False, IntPtr.Zero, ev) : XCloseDisplay(d)
                                           End Sub, Nothing, 30000, 2000)
            Menu("mnuLibMay_Click")
        End Using
        Assert.Equal(0, intRescates) : Assert.Empty(Fallas) : Assert.Empty(Mensajes)
        Assert.Equal(35 * 12, rep.Datos.Rows.Count)
        Dim v = {"1101|01|aSal", "4101|01|aSal", "1102|01|aSal", "5101|12|aCarA"}.Select(Function(s) s.Split("|"c)).Select(
            Function(s) CDec(rep.Datos.Select("aCta LIKE '" & s(0) & "*' AND aMes = '" & s(1) & "'")(0)(s(2))))
        Assert.Equal({1160D, 1160D, -250D, 250D}, v)
    End Sub

    ' J17: un rango de mayores invertido (5101 a 1101) no deja ninguna cuenta, sin excepción; enderezado, cinco.
    <Fact> Public Sub J17_Balanza_con_rango_invertido()
        Dim v As New List(Of Integer)
        Con_Forma(Of frmCnt_BalCom)("mnuRepBalCom_Click",
            Sub(f)
                f.txtMay1.Text = "5101" : Tecla(f, f.txtMay1, Keys.Enter)
                f.txtMay2.Text = "1101" : Tecla(f, f.txtMay2, Keys.Enter)
                v.Add(CType(Campo(f, "davCdx"), DataView).Count)
                f.txtMay1.Text = "1101" : f.txtMay2.Text = "5101"
                v.Add(CType(Campo(f, "davCdx"), DataView).Count)
            End Sub)
        Assert.Empty(Fallas)
        Assert.Equal({0, 5}, v)
    End Sub

    ' J45 y J46: la búsqueda por póliza no halla una que no existe, filtra una que sí y, vacía, muestra las dos.
    <Fact> Public Sub J45_J46_Busqueda_por_poliza()
        Dim v As New List(Of String)
        Con_Forma(Of frmCnt_BorPol)("mniBorPol_Click",
            Sub(f)
                f.txtNombre.Text = "DR000001" : v.Add(f.lblReg.Text)
                f.txtNombre.Text = "DI000002" : v.AddRange({f.lblReg.Text, f.grdCdx.CaptionText})
                f.txtNombre.Text = "" : v.Add(f.lblReg.Text)
            End Sub)
        Con_Forma(Of frmCnt_ManCancPol)("mnuManCancPol_Click",
            Sub(f)
                f.txtNombre.Text = "DR000001" : v.Add(f.lblReg.Text)
                f.txtNombre.Text = "DI000002" : v.Add(f.lblReg.Text)
                f.txtNombre.Text = "" : v.Add(f.lblReg.Text)
            End Sub)
        Assert.Empty(Fallas)
        Assert.Equal({"0", "1", "Movimientos de la póliza  DI000002", "2", "0", "1", "2"}, v)
    End Sub
End Class
