Imports System.IO
Imports System.IO.Compression

' Contabilidad electrónica (J57 a J60), cada una deja un zip con su XML.
Public Class ContabilidadElectronica
    Public Sub New()
        Preparar()
        Alta_Catalogo()
        Alta_Polizas()
        Con_Forma(Of frmCnt_DatGrl)("mnuManGrl_Click", Sub(f)
                                                           f.txtRfc.Text = "EPR-010101-AB1" : Boton(f, 2)
                                                       End Sub)
    End Sub

    ' El XML que guarda el zip (el XML suelto ya se borró).
    Private Shared Function Xml_del_zip(ByVal strSub As String, ByVal strNombre As String) As String
        Dim strRuta = mPathXml & modAno & "\" & strSub & "\" & strNombre
        Assert.False(File.Exists(strRuta & ".xml"))
        Using z = ZipFile.OpenRead(strRuta & ".zip")
            Assert.Equal(strNombre & ".xml", z.Entries.Single.FullName)
            Using r As New StreamReader(z.Entries(0).Open)
                Return r.ReadToEnd
            End Using
        End Using
    End Function

    <Fact> Public Sub J57_Catalogo_XML()
        Con_Forma(Of frmCnt_ConsultaCuentas)("mnuCatalogo_Click", Sub(f) Boton(f, 8))
        Dim strXml = Xml_del_zip("Catalogos", "EPR010101AB1202601CT")
        Assert.Contains("NumCta=""1101 0001""", strXml)
        Assert.Contains("CodAgrup=""401.01""", strXml)
    End Sub

    <Fact> Public Sub J58_Balanza_XML()
        Con_Forma(Of frmCnt_RelAuxTodo2)("mnuBalanza_Click",
            Sub(f)
                Boton(f, 6)   ' Calcular, en segundo plano; luego Crear XML
                Dim t = Date.Now.AddSeconds(20)
                Do Until f.tbaPrincipal.Buttons(8).Enabled OrElse Date.Now > t
                    Application.DoEvents()
                Loop
                Boton(f, 8)
            End Sub)
        Dim strXml = Xml_del_zip("Balanzas", "EPR010101AB1202601BN")
        Assert.Contains("NumCta=""1101 0001""", strXml)
        Assert.Contains("NumCta=""5101 0002""", strXml)
    End Sub

    ' Con un espacio al final del nombre, el zip lleva el nombre sin él y guarda el XML.
    <Fact> Public Sub J58_Balanza_XML_nombre_con_espacio()
        Con_Forma(Of frmCnt_RelAuxTodo2)("mnuBalanza_Click",
            Sub(f)
                Boton(f, 6)
                Dim t = Date.Now.AddSeconds(20)
                Do Until f.tbaPrincipal.Buttons(8).Enabled OrElse Date.Now > t
                    Application.DoEvents()
                Loop
                f.txtXml.Text &= " "
                Boton(f, 8)
            End Sub)
        Assert.Contains("NumCta=""1101 0001""", Xml_del_zip("Balanzas", "EPR010101AB1202601BN"))
    End Sub

    <Fact> Public Sub J59_Polizas_XML()
        Dim strErr = ""
        Con_Forma(Of frmCnt_ConsultarPolsRes)("mnuPolizas_Click",
            Sub(f)
                f.cmbTipSol.SelectedIndex = 0 : f.txtNumOrd.Text = "ABC" : Boton(f, 6)   ' la orden debe tener 13 caracteres
                strErr = f.ErrorProv.GetError(f.txtNumOrd)
                f.txtNumOrd.Text = "ABC1234567890" : Boton(f, 6)
                strErr &= "|" & f.ErrorProv.GetError(f.txtNumOrd)
            End Sub)
        Assert.Equal("Debe ser de 13 caracteres|", strErr)
        Dim strXml = Xml_del_zip("Polizas", "EPR010101AB1202601PL")
        Assert.Contains("VENTA DE CONTADO", strXml)
        Assert.Contains("COMPRA DE PAPELERIA", strXml)
        Assert.Equal(2, Split(strXml, "<PLZ:Poliza ").Length - 1)   ' una vez cada póliza, aunque tenga dos conceptos
    End Sub
End Class

' Exportación desatendida (J68) y el acceso de soporte (picNet) con la auditoría de pólizas.
Public Class Desatendidos
    Public Sub New()
        Preparar()
        Alta_Catalogo()
        Alta_Polizas()
    End Sub

    ' J68: con mMet = 1, Load (tras la licencia) abre frmCnt_ConsultarPolsRes minimizada con mTit = 1, y su Load
    ' exporta las pólizas del mes a texto y se cierra.
    <Fact> Public Sub J68_Exportacion_desatendida()
        Dim strDir = Mid(CurDir(), 1, 2) & "\SierraDocs\Contabilidad"
        Directory.CreateDirectory(strDir)
        If File.Exists(strDir & "\P012026.txt") Then File.Delete(strDir & "\P012026.txt")
        mMet = 1
        Try
            mTit = 1   ' lo que hace frmCnt_MenuPrincipal_Load en Case 1
            Dim frmConsultarPolsRes As New frmCnt_ConsultarPolsRes
            frmConsultarPolsRes.WindowState = FormWindowState.Minimized
            frmConsultarPolsRes.ShowDialog()
            frmConsultarPolsRes.Dispose()
            mTit = 0
        Finally
            mMet = 0
        End Try
        Dim strTxt = File.ReadAllText(strDir & "\P012026.txt")
        Assert.Contains("DI|000001|31/01/2026||COBRO||1101.001|C|1160.00|", strTxt)
        Assert.Contains("DI|000002|31/01/2026||PAGO||1102.001|A|250.00|", strTxt)
        Assert.Equal(4, File.ReadAllLines(strDir & "\P012026.txt").Length)   ' los movimientos una vez
    End Sub

    ' picNet (la imagen del menú) abre el acceso de soporte, que rehúsa como la licencia: no se abre la revisión.
    <Fact> Public Sub PicNet_acceso_rehusado()
        Dim falla = Al_Manejar(Of frmCnt_AccesoSierra)(Sub(f)
                                                           f.txtClave.Text = "SOPORTE" : f.txtPassword.Text = "x" : Boton(f, 2)
                                                       End Sub)
        Using frmMenu As New frmCnt_MenuPrincipal
            Llamar(frmMenu.picNet, "OnClick", EventArgs.Empty)
        End Using
        falla()
        Assert.Contains("Acceso no autorizado." & vbCr & "Comuniquese a Contoso...", Mensajes)
        Assert.False(modPassword)
    End Sub

    ' frmCnt_ManRevisar, tras el acceso: audita las pólizas; sin problemas no hay nada que imprimir ni corregir.
    <Fact> Public Sub ManRevisar_auditoria()
        Dim bolImp = True
        Dim f As New frmCnt_ManRevisar
        Dim falla = Al_Manejar(Of frmCnt_ManRevisar)(Sub(r)
                                                         Boton(r, 2) : bolImp = r.tbaPrincipal.Buttons(6).Enabled
                                                     End Sub)
        f.ShowDialog() : f.Dispose()
        falla()
        Assert.Contains("No se localizó ningún problema...", Mensajes)
        Assert.False(bolImp)
    End Sub
End Class

' Reglas y errores de la interfase de ventas y de la contabilidad electrónica.
Public Class ReglasVentasYContabilidadElectronica
    Public Sub New()
        Preparar()
    End Sub

    ' Abre una forma del menú de la interfase de ventas.
    Private Shared Sub Con_Interfase(Of T As Form)(ByVal strMenu As String, ByVal accion As Action(Of T))
        Con_Forma(Of frmCnt_InterfaseVentas)("mnuManDefPlu_Click", Sub(h)
                                                                       Dim falla = Al_Manejar(accion)
                                                                       Llamar(h, strMenu)
                                                                       falla()
                                                                   End Sub)
    End Sub

    ' Sólo los conceptos 01-08 y 36-55 se definen; un número fuera de ellos se rehúsa.
    <Fact> Public Sub Concepto_fuera_de_rango()
        Con_Interfase(Of frmCnt_DefPluVta)("mnuDefConIntVta_Click", Sub(f) f.txtNum.Text = "20")
        Assert.Contains("No se permite modificar este registro", Mensajes)
    End Sub

    ' Sin respaldo del día en la carpeta de ventas ni servidor, la descarga falla y la consulta lo dice (el servidor
    ' no está disponible o la venta no existe).
    <Fact> Public Sub Venta_sin_respaldo()
        Dim strImp = "x"
        Con_Interfase(Of frmCnt_IntVta)("mnuConIntVta_Click",
            Sub(f)
                f.dtpFecha.Value = New Date(2026, 2, 3) : Boton(f, 2)
                strImp = CType(Campo(f, "lblImp"), Label())(9).Text
            End Sub)
        Assert.Contains("El servidor no está disponible, o" & vbCr & "no hay conexión por internet, o" & vbCr & "la venta no existe.", Mensajes)
        Assert.Equal("", strImp)
    End Sub

    ' Sin nombre de archivo no se crea el XML.
    <Fact> Public Sub XML_sin_nombre()
        Dim strErr1 = ""
        Con_Forma(Of frmCnt_ConsultaCuentas)("mnuCatalogo_Click",
            Sub(f)
                f.txtXml.Text = "" : Boton(f, 8) : strErr1 = f.ErrorProv.GetError(f.txtXml)
            End Sub)
        Assert.Equal("Debe indicar un nombre del archivo...", strErr1)
    End Sub
End Class
