Imports CrystalDecisions.CrystalReports.Engine

' Los datos de los reportes, capturados una vez por las formas del programa como lo haría un usuario nuevo:
' formas de pago del SAT (J64), el tipo de póliza DI (J03), el catálogo (J02) y las pólizas (J01).
' Pólizas: PA enero (apertura) Caja 10,000 y Bancos 50,000 contra Proveedores 20,000 y Capital 40,000;
' DI01 enero Gastos 3,000 / Bancos; DI02 enero Caja 8,000 / Ventas; DI01 febrero Bancos 5,000 / Ventas
' y Proveedores 2,000 / Bancos. Luego la cuenta de resultados (J40) y los formatos del estado de situación
' financiera (J49) y del estado de resultados (J50), y el reporte personalizado 001 (J06, J51) con los renglones
' de J50.
Public Class Contabilidad
    Public Shared ReadOnly Cuentas As String()() = {
        New String() {"1", "ACTIVO"}, New String() {"11", "ACTIVO CIRCULANTE"},
        New String() {"1101", "CAJA", "0", "0"}, New String() {"1101 0001", "CAJA GENERAL"},
        New String() {"1102", "BANCOS", "0", "0"}, New String() {"1102 0001", "BANCO UNO"},
        New String() {"2", "PASIVO"}, New String() {"21", "PASIVO CIRCULANTE"},
        New String() {"2101", "PROVEEDORES", "0", "1"}, New String() {"2101 0001", "PROVEEDOR UNO"},
        New String() {"3", "CAPITAL"}, New String() {"31", "CAPITAL CONTABLE"},
        New String() {"3101", "CAPITAL SOCIAL", "0", "1"}, New String() {"3101 0001", "CAPITAL FIJO"},
        New String() {"3102", "RESULTADOS", "0", "1"}, New String() {"3102 0001", "RESULTADO DEL EJERCICIO"},
        New String() {"4", "INGRESOS"}, New String() {"41", "INGRESOS DE OPERACION"},
        New String() {"4101", "VENTAS", "1", "1"}, New String() {"4101 0001", "VENTAS NACIONALES"},
        New String() {"5", "EGRESOS"}, New String() {"51", "GASTOS DE OPERACION"},
        New String() {"5101", "GASTOS GENERALES", "1", "0"}, New String() {"5101 0001", "PAPELERIA"}}

    Public Sub New()
        Preparar()
        Menu = New frmCnt_MenuPrincipal
        Dim m = Menu
        Abrir(Of frmCnt_AltaSatMetPag)(Sub(f)
                                              Boton(f, 16) : f.Close()
                                          End Sub)
        Llamar(m, "mnuCeMetPag_Click")
        Abrir(Of frmCnt_AltaTipo)(
            Sub(f)
                f.txtTip.Text = "DI" : f.txtDesc.Text = "DIARIO"
                f.cmbTipSat.SelectedIndex = 2 : f.cmbTraSat.SelectedIndex = 5
                Boton(f, 4) : f.Close()
            End Sub)
        Llamar(m, "mnuAltTipPol_Click")
        Abrir(Of frmCnt_AltaCtaContab)(
            Sub(f)
                For Each c In Cuentas
                    Cuenta(f, c(0), c(1), "000000", CInt(If(c.Length > 2, c(2), "0")), CInt(If(c.Length > 2, c(3), "0")))
                Next
                f.Close()
            End Sub)
        Llamar(m, "mnuAltaCtaContab_Click")
        Poliza(m, 1, "PA", "SALDOS INICIALES", "1101 0001", 10000, "1102 0001", 50000, "2101 0001", -20000, "3101 0001", -40000)
        Poliza(m, 1, "DI", "PAGO DE PAPELERIA", "5101 0001", 3000, "1102 0001", -3000)
        Poliza(m, 1, "DI", "VENTA DE CONTADO", "1101 0001", 8000, "4101 0001", -8000)
        Poliza(m, 2, "DI", "VENTA Y PAGO", "1102 0001", 5000, "4101 0001", -5000, "2101 0001", 2000, "1102 0001", -2000)
        Abrir(Of frmCnt_ManCtaRes2)(Sub(f)
                                        f.txtCc1.Text = "3102" : f.txtCc2.Text = "0001" : Boton(f, 4) : f.Close()
                                    End Sub)
        Llamar(m, "mnuManCtaRes_Click")
        Abrir(Of frmCnt_CrearBalGrlC)(
            Sub(f)
                Dim i = 0
                For Each r In {({"C:1101", "C:2101"}), ({"C:1102", "C:3101"}), ({"F:1101+1102:1:TOTAL ACTIVO", "C:3102"}),
                               ({"E", "F:2101+3101+3102:2:TOTAL PASIVO Y CAPITAL"})}
                    i += 1 : f.cmbOrd.SelectedIndex = i
                    Lado(f.cmbReg1, f.txtCc1, f.txtFor1, f.cmbNum1, f.txtDes1, r(0))
                    Lado(f.cmbReg2, f.txtCc2, f.txtFor2, f.cmbNum2, f.txtDes2, r(1))
                    Boton(f, 10)
                Next
                f.Close()
            End Sub)
        Llamar(m, "mnuCrearBalGrl_Click")
        Abrir(Of frmCnt_CrearEdoResC)(
            Sub(f)
                Dim i = 0
                For Each r In {"C:4101", "C:5101", "F:4101-5101:1:UTILIDAD DEL EJERCICIO"}
                    i += 1 : f.cmbOrd.SelectedIndex = i
                    Lado(f.cmbReg1, f.txtCc1, f.txtFor1, f.cmbNum1, f.txtDes1, r)
                    f.cmbIng.SelectedIndex = 1 : f.cmbGto.SelectedIndex = 2 : f.cmbRes.SelectedIndex = 3
                    Boton(f, 10)
                Next
                f.Close()
            End Sub)
        Llamar(m, "mnuCrearEdoRes_Click")
        Abrir(Of frmCnt_AltaRepPer)(Sub(f)
                                        f.txtRep.Text = "001" : f.txtDesc.Text = "RESULTADOS PERSONALIZADO" : Boton(f, 8) : f.Close()
                                    End Sub)
        Llamar(m, "mnuAltaRepPer_Click")
        Abrir(Of frmCnt_CrearRepPer)(
            Sub(f)
                f.txtRep.Text = "001"
                Dim i = 0
                For Each r In {"C:4101", "C:5101", "F:4101-5101:1:UTILIDAD"}
                    i += 1 : f.cmbOrd.SelectedIndex = i
                    Lado(f.cmbReg1, f.txtCc1, f.txtFor1, f.cmbNum1, f.txtDes1, r)
                    Boton(f, 10)
                Next
                f.Close()
            End Sub)
        Llamar(m, "mnuCrearRepPer_Click")
        modMesOpe = "01"
    End Sub

    ' Un lado de un renglón de los diseñadores: "C:cuenta", "F:fórmula:número:descripción" o "E" (espacio).
    Private Shared Sub Lado(ByVal cmbReg As ComboBox, ByVal txtCc As TextBox, ByVal txtFor As TextBox, ByVal cmbNum As ComboBox, ByVal txtDes As TextBox, ByVal strLado As String)
        Dim p = strLado.Split(":"c)
        cmbReg.SelectedIndex = Array.IndexOf({"C", "F", "S", "E"}, p(0))
        If p(0) = "C" Then txtCc.Text = p(1)
        If p(0) = "F" Then txtFor.Text = p(1) : cmbNum.SelectedIndex = CInt(p(2)) : txtDes.Text = p(3)
    End Sub

    Public Shared Menu As frmCnt_MenuPrincipal

    ' Abre la forma T con la opción del menú dada, corre la acción y la cierra; lo que falle en la acción falla aquí.
    Public Shared Sub Menu_Abrir(Of T As Form)(ByVal strOpcion As String, ByVal accion As Action(Of T))
        Dim fin = Al_Manejar(Of T)(accion)
        Llamar(Menu, strOpcion)
        fin()
    End Sub

    ' Oprime el botón de imprimir de la forma y devuelve el reporte que muestra frmCnt_ImpReportes.
    Public Shared Function Imprimir(ByVal f As Form, ByVal intBoton As Integer) As ReportDocument
        Dim rep As ReportDocument = Nothing
        Al_Abrir(Of frmCnt_ImpReportes)(Sub(r)
                                            rep = CType(r.CrystalReportViewer1.ReportSource, ReportDocument) : r.Close()
                                        End Sub)
        Boton(f, intBoton)
        Dim t = Now
        Do While rep Is Nothing AndAlso (Now - t).TotalSeconds < 20
            Application.DoEvents() : Threading.Thread.Sleep(10)
        Loop
        Return rep
    End Function

    ' Crea una base con el guion de db/ (como db/crear), p. ej. la contabilidad de otro año.
    Public Shared Sub Crear_Base(ByVal strBD As String, ByVal strGuion As String)
        Dim p = Process.Start(New ProcessStartInfo("mono", String.Join(" ", {"""" & IO.Path.Combine(Raiz, "stubs", "SqlServer", "bin", "Debug", "net48", "SqlServer.exe") & """",
            "--run", strBD, """" & IO.Path.Combine(Raiz, "db", strGuion & ".sql") & """", """" & IO.Path.Combine(Raiz, "tests", "bin", "datos") & """"})) With {.UseShellExecute = False})
        p.WaitForExit()
    End Sub

    ' Deja correr los procesos en segundo plano de la forma hasta que se cumpla la condición (20 s a lo más).
    Public Shared Sub Esperar(ByVal cond As Func(Of Boolean))
        Dim t = Now
        Do Until cond()
            If (Now - t).TotalSeconds > 20 Then Throw New TimeoutException("El proceso de la forma no terminó")
            Application.DoEvents() : Threading.Thread.Sleep(10)
        Loop
    End Sub

    Public Shared Function Suma(ByVal rep As ReportDocument, ByVal strCol As String) As Decimal
        Dim v = rep.Datos.Compute("SUM(" & strCol & ")", "")
        Return If(IsDBNull(v), 0D, CDec(v))
    End Function

    ' Como Al_Abrir, pero la acción corre fuera del reloj (que no vuelve a sonar dentro de sí mismo), para que
    ' los mensajes que abra la acción también se contesten.
    Public Shared Sub Abrir(Of T As Form)(ByVal accion As Action(Of T))
        Al_Abrir(Of T)(Sub(f) f.BeginInvoke(accion, f))
    End Sub

    Public Shared Sub Tecla(ByVal f As Form, ByVal strCtl As String, Optional ByVal k As Keys = Keys.Enter)
        Llamar(f, strCtl & "_KeyDown", Campo(f, "_" & strCtl), New KeyEventArgs(k))
    End Sub

    ' Una póliza por frmCnt_Poliza: tipo, mes (por el combo de período), descripción y pares cuenta, importe
    ' (positivo al debe, negativo al haber); la de apertura lleva RFC, beneficiario y forma de pago de su tipo.
    Public Shared Sub Poliza(ByVal m As frmCnt_MenuPrincipal, ByVal intMes As Integer, ByVal strTip As String, ByVal strDes As String, ParamArray lineas() As Object)
        Abrir(Of frmCnt_Poliza)(
            Sub(f)
                f.cmbPer.SelectedIndex = intMes - 1
                f.txtTip.Text = strTip
                If strTip = "PA" Then f.txtRfcBenef.Text = "EPR010101AAA" : f.txtNomBenef.Text = "EMPRESA DE PRUEBA" : f.txtMetPag.Text = "01"
                For i = 0 To lineas.Length - 1 Step 2
                    Dim p = CStr(lineas(i)).Split(" "c)
                    f.txtCc1.Text = p(0) : f.txtCc2.Text = p(1)
                    Tecla(f, "txtCc3")
                    f.txtConc.Text = strDes
                    If CDec(lineas(i + 1)) > 0 Then
                        f.txtDebe.Text = CStr(lineas(i + 1)) : Tecla(f, "txtDebe")
                    Else
                        f.txtDebe.Text = "" : Tecla(f, "txtDebe")
                        f.txtHaber.Text = CStr(-CDec(lineas(i + 1))) : Tecla(f, "txtHaber")
                    End If
                Next
                f.txtConcPol.Text = strDes
                Boton(f, 22)
                f.Close()
            End Sub)
        Llamar(m, "mnuAltPol_Click")
    End Sub

End Class

<CollectionDefinition("Contabilidad")>
Public Class ColeccionContabilidad
    Implements ICollectionFixture(Of Contabilidad)
End Class
