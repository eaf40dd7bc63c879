Imports System.IO
Imports System.IO.Compression

' Issue 17: J52 interfase de ventas (J52a-e).
Public Class InterfaseVentas
    Private ReadOnly bd As String

    Public Sub New()
        Preparar()
        bd = modstrBDCnt
    End Sub

    Private Sub Tipos_Ope()   ' los tipos de la base de operaciones (los da de alta el sistema de operaciones)
        Using cnn As New SqlClient.SqlConnection(modstrCnnBDOpe)
            cnn.Open()
            Call New SqlClient.SqlCommand("INSERT INTO OpeTip VALUES ('0', 'ALIMENTOS'), ('1', 'BEBIDAS')", cnn).ExecuteNonQuery()
        End Using
    End Sub

    ' Un renglón de order1.que: pares posición (base 1), texto.
    Private Shared Function Renglon(ParamArray campos() As Object) As String
        Dim c = New String(" "c, 130).ToCharArray
        For i = 0 To campos.Length - 1 Step 2
            CStr(campos(i + 1)).CopyTo(0, c, CInt(campos(i)) - 1, CStr(campos(i + 1)).Length)
        Next
        Return New String(c)
    End Function

    ' El respaldo BK<mmddaaaa>.zip del punto de venta: una cuenta con dos artículos de la supercategoría 1
    ' (116 y 58) pagada con la forma 92101.
    Public Shared Sub Respaldo(ByVal strZip As String)
        Dim lineas = {"ORDER1",
            Renglon(9, "0", 28, "02", 46, "  174.00", 54, "   24.00", 70, "    0.00", 95, "0001"),
            Renglon(5, "14", 9, "1", 29, "1", 31, "1", 70, "  116.00", 111, "1"),
            Renglon(5, "14", 9, "1", 29, "1", 31, "1", 70, "   58.00", 111, "1"),
            Renglon(9, "1", 31, "92101", 62, "    0.00", 70, "  174.00")}
        If File.Exists(strZip) Then File.Delete(strZip)
        Using z = ZipFile.Open(strZip, ZipArchiveMode.Create)
            For Each n In {"order1.que", "pos-b", "pos-b.xxx"}
                Using w As New StreamWriter(z.CreateEntry(n).Open)
                    If n = "order1.que" Then w.Write(String.Join(vbCrLf, lineas) & vbCrLf) Else w.Write("POS")
                End Using
            Next
        End Using
    End Sub

    ' J52 a J52e: conceptos y PLU definidos, carpeta de ventas, parámetros de iva y supercategorías, listado
    ' impreso, y la venta del día leída del respaldo del punto de venta.
    <Fact> Public Sub J52_Interfase_de_ventas()
        Tipos_Ope()
        Dim rpt = Reporte()
        Dim strVenta = "", strPlu = "", strSup = ""
        Con_Forma(Of frmCnt_InterfaseVentas)("mnuManDefPlu_Click",
            Sub(h)
                Al_Manejar(Of frmCnt_DefPluVta)(Sub(f)
                                                   f.txtNum.Text = "01" : f.txtDesc.Text = "ALIMENTOS" : Boton(f, 8)
                                                   f.txtNum.Text = "36" : f.txtPlu.Text = "92101" : f.txtDesc.Text = "EFECTIVO" : Boton(f, 8)
                                               End Sub)
                Llamar(h, "mnuDefConIntVta_Click")
                Al_Manejar(Of frmCnt_ManCarVta)(Sub(f)
                                                    f.rad1.Checked = True : f.txtDirUrl.Text = "http://pdv.local" : Boton(f, 2)
                                                End Sub)
                Llamar(h, "mnuCarVta_Click")
                Al_Manejar(Of frmCnt_Parametros)(Sub(f)
                                                     f.chkIva.Checked = True : f.ctxtIva.Text = "16"
                                                     f.cmbTipo.SelectedIndex = 1 : f.btnS2.PerformClick()
                                                     f.txtDes.Text = "VENTA DEL DIA" : Boton(f, 2)
                                                 End Sub)
                Llamar(h, "mnuIva_Click")
                Al_Manejar(Of frmCnt_ConsultarConcPolVta)(Sub(f) Boton(f, 6))
                Llamar(h, "mnuConConIntVta_Click")
                Directory.CreateDirectory("/TrfCnt/C:/JalsaRo/BDBak")
                Respaldo("/TrfCnt/C:/JalsaRo/BDBak/BK01152026.zip")
                Directory.CreateDirectory("/Pos")
                File.WriteAllText("/Pos/PLUtoCSV.csv", "00001,COMIDA" & vbCrLf)
                Al_Manejar(Of frmCnt_IntVta)(Sub(f)
                                                 f.dtpFecha.Value = New Date(2026, 1, 15) : Boton(f, 2)
                                                 Dim imp = CType(Campo(f, "lblImp"), Label())
                                                 strVenta = imp(9).Text : strPlu = imp(36).Text : strSup = imp(1).Text
                                             End Sub)
                Llamar(h, "mnuConIntVta_Click")
            End Sub)
        Assert.Equal("EFECTIVO|92101", Valor(bd, "SELECT CONCAT(CntVta_Nom, '|', CntVta_Plu) FROM CntVta WHERE CntVta_Num='36'"))
        Assert.Equal("ALIMENTOS", Valor(bd, "SELECT CntVta_Nom FROM CntVta WHERE CntVta_Num='01'"))
        Assert.Equal("1|http://pdv.local", Valor(bd, "SELECT CONCAT(CntPrm_SelCarVen, '|', CntPrm_DirUrl) FROM CntPrm"))
        Assert.Equal("1|16.00|VENTA DEL DIA", Valor(bd, "SELECT CONCAT(CntPrm_Iva, '|', CntPrm_IvaPor, '|', CntPrm_ConVta) FROM CntPrm"))
        Assert.Equal("0", Mid(Valor(bd, "SELECT CntPrm_Sup FROM CntPrm"), 1, 1)) : Assert.Equal("1", Mid(Valor(bd, "SELECT CntPrm_Sup FROM CntPrm"), 2, 1))
        Assert.Equal("cyrConcPolVta", rpt().GetType.Name)
        Assert.Contains("92101", Columna(rpt(), "aPlu"))
        Assert.Equal("150.00", strVenta)   ' 174 sin iva
        Assert.Equal("174.00", strPlu)
        Assert.Equal("150.00", strSup)
    End Sub
End Class
