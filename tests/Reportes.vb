Imports CrystalDecisions.CrystalReports.Engine

' Un trabajo por prueba, abierto desde su opción del menú sobre los datos de Contabilidad (tests/Captura.vb).
<Collection("Contabilidad")>
Public Class Reportes
    Public Sub New()
        modMesOpe = "01" : Mensajes.Clear()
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

    ' Formato de J49: Caja | Proveedores, Bancos | Capital, TOTAL ACTIVO | Resultados, - | TOTAL PASIVO Y CAPITAL.
    <Fact> Public Sub J18_Estado_de_situacion_financiera()
        Dim rep As ReportDocument = Nothing, graf As ReportDocument = Nothing, lbl As New List(Of String)
        modMesOpe = "02"
        Contabilidad.Menu_Abrir(Of frmCnt_BalGrl)("mnuRepBalAut_Click",
            Sub(f)
                lbl.AddRange({f.lblAct.Text, f.lblPas.Text, f.lblCap.Text, f.lblRes.Text, f.lblPasCap.Text})
                rep = Contabilidad.Imprimir(f, 2)
                graf = Contabilidad.Imprimir(f, 4)
            End Sub)
        ' El capital se muestra con el resultado del ejercicio (ventas 13,000 - gastos 3,000).
        Assert.Equal({"68,000.00", "18,000.00", "50,000.00", "10,000.00", "68,000.00"}, lbl)
        Assert.Equal({18000D, 50000D, 68000D}, Columna(rep, "aTot1", 3))
        Assert.Equal({18000D, 40000D, 10000D, 68000D}, Columna(rep, "aTot2", 4))
        Assert.Equal({68000D, 18000D, 40000D, 10000D}, Columna(graf, "aTot", 4))
    End Sub

    <Fact> Public Sub J19_Estado_de_situacion_financiera_personalizado()
        Dim rep As ReportDocument = Nothing
        Contabilidad.Menu_Abrir(Of frmCnt_BalGrlC)("mnuRepBalPer_Click",
            Sub(f)
                f.cmbMes.SelectedIndex = 0
                Contabilidad.Boton(f, 6)
                Contabilidad.Esperar(Function() Not f.btnCancelar.Visible)
                rep = Contabilidad.Imprimir(f, 2)
            End Sub)
        ' Enero: Caja 18,000, Bancos 47,000; Proveedores 20,000, Capital 40,000, resultado 5,000.
        Assert.Equal({18000D, 47000D, 65000D}, Columna(rep, "aTot1", 3))
        Assert.Equal({20000D, 40000D, 5000D, 65000D}, Columna(rep, "aTot2", 4))
    End Sub

    ' Formato de J50: Ventas, Gastos y UTILIDAD = 4101-5101; del mes (aTot1) y acumulado (aTot2).
    <Fact> Public Sub J20_Estado_de_resultados_mensual()
        Dim rep As ReportDocument = Nothing, graf As ReportDocument = Nothing
        Contabilidad.Menu_Abrir(Of frmCnt_EdoRes2)("mnuRepResMes_Click",
            Sub(f)
                f.cmbMes.SelectedIndex = 1
                Contabilidad.Boton(f, 6)
                Contabilidad.Esperar(Function() Not f.btnCancelar.Visible)
                rep = Contabilidad.Imprimir(f, 2)
                graf = Contabilidad.Imprimir(f, 4)
            End Sub)
        Assert.Equal({5000D, 0D, 5000D}, Columna(rep, "aTot1", 3))
        Assert.Equal({13000D, 3000D, 10000D}, Columna(rep, "aTot2", 3))
        Assert.Equal({13000D, 0D, 3000D, 10000D}, Columna(graf, "aTot", 4))
    End Sub

    Private Function Columna(ByVal rep As ReportDocument, ByVal strCol As String, ByVal n As Integer) As Decimal()
        Dim v As New List(Of Decimal)
        For Each r As DataRow In rep.Datos.Rows
            If v.Count < n AndAlso Not IsDBNull(r(strCol)) AndAlso Not (r.Table.Columns.Contains("aReg" & Right(strCol, 1)) AndAlso CStr(r("aReg" & Right(strCol, 1))).Trim = "3") Then v.Add(CDec(r(strCol)))
        Next
        Return v.ToArray
    End Function
End Class
