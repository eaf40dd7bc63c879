Imports CrystalDecisions.CrystalReports.Engine
Imports System.Linq

' Un trabajo por prueba, abierto desde su opción del menú sobre los datos de Contabilidad (tests/Captura.vb);
' los botones se oprimen sólo si están activos, y los totales se comparan con las pólizas capturadas.
<Collection("Contabilidad")>
Public Class Reportes
    Implements IDisposable

    Public Sub New()
        modMesOpe = "01" : Mensajes.Clear()
        ' Lo que una prueba fallida dejó pendiente en Al_Abrir no pasa a la siguiente.
        acciones.Clear()
    End Sub

    ' Un trabajo corrido como lo corre el usuario no muestra ningún mensaje (ni de error).
    Public Sub Dispose() Implements IDisposable.Dispose
        Assert.Empty(Mensajes)
    End Sub

    <Fact> Public Sub J15_Diario_general()
        Dim rep As ReportDocument = Nothing, strDeb = "", strHab = ""
        Contabilidad.Menu_Abrir(Of frmCnt_DiarioGrl)("mnuRepDiaGrl_Click",
            Sub(f)
                f.cmbMes2.SelectedIndex = 1 : f.chkPolApe.Checked = True
                strDeb = f.lblDeb.Text : strHab = f.lblHab.Text
                rep = Contabilidad.Imprimir(f, 4)
            End Sub)
        Assert.Equal("78,000.00", strDeb) : Assert.Equal(strDeb, strHab)
        Assert.Equal(12, rep.Datos.Rows.Count)
        Assert.Equal(78000D, Contabilidad.Suma(rep, "aDeb")) : Assert.Equal(78000D, Contabilidad.Suma(rep, "aHab"))
    End Sub

    <Fact> Public Sub J17_Balanza_de_comprobacion()
        Dim rep As ReportDocument = Nothing, lbl As New List(Of String)
        modMesOpe = "02"
        Contabilidad.Menu_Abrir(Of frmCnt_BalCom)("mnuRepBalCom_Click",
            Sub(f)
                lbl.AddRange({f.lblDeb1.Text, f.lblHab1.Text, f.lblDeb2.Text, f.lblHab2.Text, f.lblDeb3.Text, f.lblHab3.Text})
                rep = Contabilidad.Imprimir(f, 4)
            End Sub)
        Assert.Equal({"68,000.00", "68,000.00", "7,000.00", "7,000.00", "71,000.00", "71,000.00"}, lbl)
        Assert.Equal(71000D, Contabilidad.Suma(rep, "aDeb3")) : Assert.Equal(71000D, Contabilidad.Suma(rep, "aHab3"))
    End Sub

    <Fact> Public Sub J16_Libro_mayor()
        Dim rep As ReportDocument = Nothing
        modMesOpe = "02"
        Contabilidad.Menu_Abrir(Of frmCnt_LibroMayor)("mnuLibMay_Click",
            Sub(f)
                rep = Contabilidad.Imprimir(f, 4)
            End Sub)
        Assert.Equal(7 * 12, rep.Datos.Rows.Count)
        ' Saldo de Bancos llevado de la apertura (50,000) a enero (47,000) y a febrero (50,000); Proveedores acreedora.
        Assert.Equal({47000D, 50000D, 50000D}, {CDec(Renglon(rep, "1102", "01")("aSal")), CDec(Renglon(rep, "1102", "02")("aSal")), CDec(Renglon(rep, "1102", "12")("aSal"))})
        Assert.Equal(18000D, CDec(Renglon(rep, "2101", "02")("aSal")))
        Assert.Equal(3000D, CDec(Renglon(rep, "5101", "12")("aCarA")))
    End Sub

    Private Function Renglon(ByVal rep As ReportDocument, ByVal strCta As String, ByVal strMes As String) As DataRow
        Return rep.Datos.Select("aCta LIKE '" & strCta & "*' AND aMes = '" & strMes & "'")(0)
    End Function

    ' Un traspaso de 100 dentro de la cuenta de resultados (un cargo y un abono), que no cambia nada.
    Private Sub Con_Traspaso_en_resultados(ByVal accion As Action)
        For Each strImp In {"100, 0", "0, 100"}
            Ejecutar(modstrBDCnt, "INSERT INTO CntCdx (CntCdx_Clave, CntCdx_Cta, CntCdx_Deb, CntCdx_Hab) SELECT MAX(CntPol_Clave), '3102 0001', " & strImp & " FROM CntPol")
        Next
        Try
            accion()
        Finally
            Ejecutar(modstrBDCnt, "DELETE FROM CntCdx WHERE CntCdx_Cta = '3102 0001'")
        End Try
    End Sub

    ' Formato de J49: Caja | Proveedores, Bancos | Capital, TOTAL ACTIVO | Resultados, - | TOTAL PASIVO Y CAPITAL.
    <Fact> Public Sub J18_Estado_de_situacion_financiera()
        Dim rep As ReportDocument = Nothing, graf As ReportDocument = Nothing, lbl As New List(Of String)
        modMesOpe = "02"
        Con_Traspaso_en_resultados(Sub() Contabilidad.Menu_Abrir(Of frmCnt_BalGrl)("mnuRepBalAut_Click",
            Sub(f)
                lbl.AddRange({f.lblAct.Text, f.lblPas.Text, f.lblCap.Text, f.lblRes.Text, f.lblPasCap.Text})
                rep = Contabilidad.Imprimir(f, 2)
                graf = Contabilidad.Imprimir(f, 4)
            End Sub))
        ' El capital se muestra con el resultado del ejercicio (ventas 13,000 - gastos 3,000).
        Assert.Equal({"68,000.00", "18,000.00", "50,000.00", "10,000.00", "68,000.00"}, lbl)
        Assert.Equal({18000D, 50000D, 68000D}, Columna(rep, "aTot1", 3))
        Assert.Equal({18000D, 40000D, 10000D, 68000D}, Columna(rep, "aTot2", 4))
        Assert.Equal({68000D, 18000D, 40000D, 10000D}, Columna(graf, "aTot", 4))
    End Sub

    <Fact> Public Sub J19_Estado_de_situacion_financiera_personalizado()
        Dim rep As ReportDocument = Nothing, graf As ReportDocument = Nothing
        Con_Traspaso_en_resultados(Sub() Contabilidad.Menu_Abrir(Of frmCnt_BalGrlC)("mnuRepBalPer_Click",
            Sub(f)
                f.cmbMes.SelectedIndex = 0
                Boton(f, 6)
                Contabilidad.Esperar(Function() Not f.btnCancelar.Visible)
                rep = Contabilidad.Imprimir(f, 2)
                graf = Contabilidad.Imprimir(f, 4)
            End Sub))
        ' Enero: Caja 18,000, Bancos 47,000; Proveedores 20,000, Capital 40,000, resultado 5,000.
        Assert.Equal({18000D, 47000D, 65000D}, Columna(rep, "aTot1", 3))
        Assert.Equal({20000D, 40000D, 5000D, 65000D}, Columna(rep, "aTot2", 4))
        Assert.Equal({65000D, 20000D, 40000D, 5000D}, Columna(graf, "aTot", 4))
    End Sub

    ' Formato de J50: Ventas, Gastos y UTILIDAD = 4101-5101; del mes (aTot1) y acumulado (aTot2).
    <Fact> Public Sub J20_Estado_de_resultados_mensual()
        Dim rep As ReportDocument = Nothing, graf As ReportDocument = Nothing
        Contabilidad.Menu_Abrir(Of frmCnt_EdoRes2)("mnuRepResMes_Click",
            Sub(f)
                f.cmbMes.SelectedIndex = 1
                Boton(f, 6)
                Contabilidad.Esperar(Function() Not f.btnCancelar.Visible)
                rep = Contabilidad.Imprimir(f, 2)
                graf = Contabilidad.Imprimir(f, 4)
            End Sub)
        Assert.Equal({5000D, 0D, 5000D}, Columna(rep, "aTot1", 3))
        Assert.Equal({13000D, 3000D, 10000D}, Columna(rep, "aTot2", 3))
        Assert.Equal({13000D, 0D, 3000D, 10000D}, Columna(graf, "aTot", 4))
    End Sub

    <Fact> Public Sub J21_Estado_de_resultados_anual()
        Dim rep As ReportDocument = Nothing, v As New List(Of Decimal)
        Contabilidad.Menu_Abrir(Of frmCnt_EdoResAnu2)("mnuRepResAnu_Click",
            Sub(f)
                f.cmbMes.SelectedIndex = 1
                Boton(f, 8)
                Contabilidad.Esperar(Function() Not f.btnCancelar.Visible)
                rep = Contabilidad.Imprimir(f, 2)
                v.AddRange(Columna(Contabilidad.Imprimir(f, 4), "Tot", 1))
                v.AddRange(Columna(Contabilidad.Imprimir(f, 6), "aTot", 4))
            End Sub)
        Assert.Equal({8000D, 3000D, 5000D}, Columna(rep, "Ene", 3))
        Assert.Equal({5000D, 0D, 5000D}, Columna(rep, "Feb", 3))
        Assert.Equal({13000D, 3000D, 10000D}, Columna(rep, "Tot", 3))
        ' Gráfica de barras del renglón actual (Ventas) y de pastel por grupo.
        Assert.Equal({13000D, 13000D, 0D, 3000D, 10000D}, v)
    End Sub

    <Fact> Public Sub J22_Una_poliza()
        Dim rep As ReportDocument = Nothing
        Contabilidad.Menu_Abrir(Of frmCnt_ConsultaPol)("mnuPolUna_Click",
            Sub(f)
                Dim dav = CType(Campo(f, "davPol"), DataView)
                f.grdPol.CurrentRowIndex = Enumerable.Range(0, dav.Count).First(Function(i) CStr(dav(i)("aPol")) = "DI000002")
                rep = Contabilidad.Imprimir(f, 6)
            End Sub)
        Assert.Equal(2, rep.Datos.Rows.Count)
        Assert.Equal(8000D, Contabilidad.Suma(rep, "aDeb")) : Assert.Equal(8000D, Contabilidad.Suma(rep, "aHab"))
    End Sub

    <Fact> Public Sub J23_Todas_las_polizas_detalle()
        Dim rep As ReportDocument = Nothing
        Contabilidad.Menu_Abrir(Of frmCnt_ConsultarPols)("mnuPolDet_Click",
            Sub(f)
                rep = Contabilidad.Imprimir(f, 4)
            End Sub)
        Assert.Equal(8, rep.Datos.Rows.Count)
        Assert.Equal(71000D, Contabilidad.Suma(rep, "aDeb")) : Assert.Equal(71000D, Contabilidad.Suma(rep, "aHab"))
    End Sub

    ' Resumen de enero: una línea por póliza; el archivo de texto lleva una línea P por póliza y una M por movimiento.
    <Fact> Public Sub J24_Todas_las_polizas_resumen()
        Dim rep As ReportDocument = Nothing, strDeb = "", strHab = ""
        Dim strDir = Mid(CurDir(), 1, 2) & "\SierraDocs\Contabilidad"
        IO.Directory.CreateDirectory(strDir)
        Contabilidad.Menu_Abrir(Of frmCnt_ConsultarPolsRes)("mnuPolRes_Click",
            Sub(f)
                strDeb = f.lblDeb.Text : strHab = f.lblHab.Text
                rep = Contabilidad.Imprimir(f, 4)
                Boton(f, 10)
            End Sub)
        Assert.Equal("71,000.00", strDeb) : Assert.Equal(strDeb, strHab)
        Assert.Equal({"DI000001", "DI000002", "PA000001"}, rep.Datos.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("aPol"))).ToArray)
        Assert.Equal(71000D, Contabilidad.Suma(rep, "aDeb"))
        Dim lineas = IO.File.ReadAllLines(strDir & "\P012026.txt")
        Assert.Equal(3, lineas.Count(Function(l) l.StartsWith("P ")))
        Assert.Equal(8, lineas.Count(Function(l) l.StartsWith("M ")))
        Assert.Contains(lineas, Function(l) l.StartsWith("M 1102 0001") AndAlso l.Contains(" 50000.00000 "))
        Mensajes.Remove(Mensajes.Find(Function(m) m.StartsWith("Desea crear archivo TXT")))
    End Sub

    ' Las exportaciones de J24 por tipo de póliza (TipPol.TXT da la referencia de cada tipo; bajo Mono, "C:\" es la
    ' carpeta "C:" del directorio actual): la de Compaq (P y M1 por póliza y movimiento) y la de Lansato (una línea
    ' por movimiento, separada por |, con la referencia del tipo y la cuenta como 1102.001 y C/A de cargo o abono).
    <Fact> Public Sub J24_Exportaciones_Compaq_y_Lansato()
        Dim lineas As List(Of String()) = Nothing
        Contabilidad.Menu_Abrir(Of frmCnt_ConsultarPolsRes)("mnuPolRes_Click", Sub(f) lineas = Exportar(f, {"DI,1", "PA,2"}, f.chkExpCom, f.chkExpInn))
        Assert.Equal(3, lineas(0).Count(Function(l) l.StartsWith("P  2026013")))
        Assert.Equal(8, lineas(0).Count(Function(l) l.StartsWith("M1 ")))
        Assert.Equal(8, lineas(1).Length)
        Assert.Contains(lineas(1), Function(l) l.StartsWith("2|000001|31/01/2026|") AndAlso l.Contains("|1102.001|C|50000.00|"))
        Mensajes.RemoveAll(Function(m) m.StartsWith("Desea crear archivo TXT"))
    End Sub

    ' El archivo de enero de cada exportación (botón 10), con la casilla de cada una marcada (Nothing: el TXT simple) y
    ' TipPol.TXT con las referencias de los tipos (se lee al exportar).
    Public Shared Function Exportar(ByVal f As frmCnt_ConsultarPolsRes, ByVal strTipos() As String, ParamArray chks() As CheckBox) As List(Of String())
        Dim strDir = Mid(CurDir(), 1, 2) & "\SierraDocs\Contabilidad", lineas As New List(Of String())
        Dim strTipPol = IO.Path.Combine(CurDir(), "C:", "SierraDocs", "Contabilidad", "TipPol.TXT")
        IO.Directory.CreateDirectory(strDir) : IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(strTipPol))
        IO.File.WriteAllLines(strTipPol, strTipos)
        Try
            For Each chk In chks
                If chk IsNot Nothing Then chk.Checked = True
                Boton(f, 10)
                lineas.Add(IO.File.ReadAllLines(strDir & "\P012026.txt"))
            Next
        Finally
            IO.File.Delete(strTipPol)
        End Try
        Return lineas
    End Function

    ' Auxiliar de Bancos de enero a febrero: saldo inicial de la apertura, saldo final llevado renglón a renglón.
    <Fact> Public Sub J25_Auxiliar()
        Dim rep As ReportDocument = Nothing, strIni = "", strFin = ""
        Contabilidad.Menu_Abrir(Of frmCnt_AuxUno)("mnuRepAux_Click",
            Sub(f)
                f.txtCta.Text = "1102 0001"
                f.cmbMes2.SelectedIndex = 1
                strIni = f.lblIni.Text : strFin = f.lblFin.Text
                rep = Contabilidad.Imprimir(f, 4)
            End Sub)
        Assert.Equal("50,000.00", strIni) : Assert.Equal("50,000.00", strFin)
        Dim fin = Columna(rep, "aFin", 3)
        Assert.Equal({47000D, 50000D}, {fin(0), fin(2)})
    End Sub

    ' Relación de auxiliares de Bancos en febrero: inicial 47,000, cargos 5,000, abonos 2,000, final 50,000.
    <Fact> Public Sub J26_Relacion_de_auxiliares()
        Dim rep As ReportDocument = Nothing, lbl As New List(Of String)
        modMesOpe = "02"
        Contabilidad.Menu_Abrir(Of frmCnt_RelAuxUno)("mnuRelAux_Click",
            Sub(f)
                Dim dav = CType(Campo(f, "davCta"), DataView)
                f.grdCta.CurrentRowIndex = Enumerable.Range(0, dav.Count).First(Function(i) CStr(dav(i)("aCta")).Trim = "1102")
                lbl.AddRange({f.lblIni.Text, f.lblDeb.Text, f.lblHab.Text, f.lblFin.Text})
                rep = Contabilidad.Imprimir(f, 4)
            End Sub)
        Assert.Equal({"47,000.00", "5,000.00", "2,000.00", "50,000.00"}, lbl)
        Assert.Equal(50000D, Contabilidad.Suma(rep, "aFin"))
    End Sub

    ' Relación de todo el catálogo en febrero: los saldos de las cuentas de último nivel suman cero.
    <Fact> Public Sub J27_Relacion_de_auxiliares_todo_el_catalogo()
        Dim rep As ReportDocument = Nothing
        modMesOpe = "02"
        Contabilidad.Menu_Abrir(Of frmCnt_RelAuxTodo2)("mnuRepRelAux_Click",
            Sub(f)
                Boton(f, 6)
                Contabilidad.Esperar(Function() Not f.btnCancelar.Visible)
                rep = Contabilidad.Imprimir(f, 4)
            End Sub)
        Dim r = rep.Datos.Select("aCta LIKE '1102*'")
        Assert.Equal({47000D, 5000D, 2000D, 50000D}, {CDec(r(0)("aIni")), CDec(r(0)("aDeb")), CDec(r(0)("aHab")), CDec(r(0)("aFin"))})
        Assert.Equal({0D, 7000D, 7000D, 0D}, {"Ini", "Deb", "Hab", "Fin"}.Select(Function(p) CDec(rep.Parametros(p))).ToArray)
    End Sub

    ' Balanza anual (botón 12 de J27): apertura, movimientos del año y saldo final por cuenta.
    <Fact> Public Sub J27a_Balanza_anual()
        Dim rep As ReportDocument = Nothing
        Abrir_Desde(Of frmCnt_RelAuxTodo2, frmCnt_BalAnual)("mnuRepRelAux_Click", 12,
            Sub(f)
                Boton(f, 6)
                Contabilidad.Esperar(Function() Not f.btnCancelar.Visible)
                rep = Contabilidad.Imprimir(f, 4)
            End Sub)
        Dim r = rep.Datos.Select("aCta LIKE '1102*'")
        Assert.Equal({50000D, 5000D, 5000D, 50000D}, {CDec(r(0)("aIni")), CDec(r(0)("aDeb")), CDec(r(0)("aHab")), CDec(r(0)("aFin"))})
    End Sub

    ' Balanza anual con el rango de cuentas en blanco: quedan todas las cuentas, como con el rango completo.
    <Fact> Public Sub J27a_Balanza_anual_sin_rango()
        Dim lbl As New List(Of String)
        Abrir_Desde(Of frmCnt_RelAuxTodo2, frmCnt_BalAnual)("mnuRepRelAux_Click", 12,
            Sub(f)
                lbl.Add(f.lblReg.Text)
                For Each t In {f.txtCc4, f.txtCc3, f.txtCc2, f.txtCc1, f.txtCc4x, f.txtCc3x, f.txtCc2x, f.txtCc1x}
                    t.Text = ""
                Next
                lbl.Add(f.lblReg.Text)
            End Sub)
        Assert.NotEqual("0", lbl(0))
        Assert.Equal(lbl(0), lbl(1))
    End Sub

    ' Movimientos de enero a febrero sin la apertura: 18,000 de cargos y de abonos; los de Bancos, 5,000 y 5,000.
    <Fact> Public Sub J29_Movimientos_por_cuenta()
        Dim v As New List(Of Decimal), lbl As New List(Of String)
        Contabilidad.Menu_Abrir(Of frmCnt_RepMovPorCta)("mnuRepMovCta_Click",
            Sub(f)
                f.chkPolApe.Checked = False
                Boton(f, 6)
                lbl.AddRange({f.lblDeb.Text, f.lblHab.Text})
                For Each strCta In {"", "1102 0001"}
                    f.txtCta.Text = strCta
                    Dim rep = Contabilidad.Imprimir(f, 4)
                    v.AddRange({rep.Datos.Rows.Count, Contabilidad.Suma(rep, "aDeb"), Contabilidad.Suma(rep, "aHab")})
                Next
            End Sub)
        Assert.Equal({"18,000.00", "18,000.00"}, lbl)
        Assert.Equal({8D, 18000D, 18000D, 3D, 5000D, 5000D}, v)
    End Sub

    ' Reporte personalizado 001 (J51) de febrero: como el estado de resultados.
    <Fact> Public Sub J31_Reporte_personalizado_mensual()
        Dim rep As ReportDocument = Nothing
        Contabilidad.Menu_Abrir(Of frmCnt_ImpRepPer2)("mnuRepPers_Click",
            Sub(f)
                f.cmbMes.SelectedIndex = 1
                rep = Contabilidad.Imprimir(f, 4)
            End Sub)
        Assert.Equal({5000D, 0D, 5000D}, Columna(rep, "aTot1", 3))
        Assert.Equal({13000D, 3000D, 10000D}, Columna(rep, "aTot2", 3))
    End Sub

    ' Diseñadores (J49, J50, J51) sobre los formatos que capturó la prueba: sus fórmulas y su reporte de enero.
    <Fact> Public Sub J49_Disenador_del_estado_de_situacion_financiera()
        Dim v As New List(Of Decimal)
        Contabilidad.Menu_Abrir(Of frmCnt_CrearBalGrlC)("mnuCrearBalGrl_Click",
            Sub(f)
                f.chkRep.Checked = True
                v.Add(Contabilidad.Imprimir(f, 12).Datos.Rows.Count)
                f.chkRep.Checked = False
                Dim rep = Contabilidad.Imprimir(f, 12)
                v.AddRange(Columna(rep, "aTot1", 3)) : v.AddRange(Columna(rep, "aTot2", 4))
            End Sub)
        Assert.Equal({4D, 18000D, 47000D, 65000D, 20000D, 40000D, 5000D, 65000D}, v)
    End Sub

    <Fact> Public Sub J50_Disenador_del_estado_de_resultados()
        Dim v As New List(Of Decimal)
        Contabilidad.Menu_Abrir(Of frmCnt_CrearEdoResC)("mnuCrearEdoRes_Click",
            Sub(f)
                f.chkRep.Checked = True
                v.Add(Contabilidad.Imprimir(f, 12).Datos.Rows.Count)
                f.chkRep.Checked = False
                v.AddRange(Columna(Contabilidad.Imprimir(f, 12), "aTot1", 3))
                v.AddRange(Columna(Contabilidad.Imprimir(f, 14), "aTot", 4))
            End Sub)
        Assert.Equal({3D, 8000D, 3000D, 5000D, 8000D, 0D, 3000D, 5000D}, v)
    End Sub

    <Fact> Public Sub J51_Disenador_de_reportes_personalizados()
        Dim v As New List(Of Decimal)
        Contabilidad.Menu_Abrir(Of frmCnt_CrearRepPer)("mnuCrearRepPer_Click",
            Sub(f)
                f.txtRep.Text = "001"
                f.chkRep.Checked = True
                v.Add(Contabilidad.Imprimir(f, 14).Datos.Rows.Count)
                f.chkRep.Checked = False
                v.AddRange(Columna(Contabilidad.Imprimir(f, 14), "aTot1", 3))
            End Sub)
        Assert.Equal({3D, 8000D, 3000D, 5000D}, v)
    End Sub

    ' Abre la forma T con la opción del menú y en ella oprime el botón que abre la forma U, donde corre la acción.
    Private Sub Abrir_Desde(Of T As Form, U As Form)(ByVal strOpcion As String, ByVal intBoton As Integer, ByVal accion As Action(Of U))
        Dim fin = Al_Manejar(Of U)(accion)
        Contabilidad.Menu_Abrir(Of T)(strOpcion, Sub(f) Boton(f, intBoton))
        fin()
    End Sub

    Private Function Columna(ByVal rep As ReportDocument, ByVal strCol As String, ByVal n As Integer) As Decimal()
        Dim v As New List(Of Decimal)
        For Each r As DataRow In rep.Datos.Rows
            If v.Count < n AndAlso Not IsDBNull(r(strCol)) AndAlso Not (r.Table.Columns.Contains("aReg" & Right(strCol, 1)) AndAlso CStr(r("aReg" & Right(strCol, 1))).Trim = "3") Then v.Add(CDec(r(strCol)))
        Next
        Return v.ToArray
    End Function
End Class
