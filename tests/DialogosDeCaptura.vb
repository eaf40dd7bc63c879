' Diálogos de la captura de pólizas y de las interfases probados desde quien los abre: Diot de
' compras y de pagos (Proceso_Diot de frmCnt_Poliza), ayuda de los conceptos de venta y consulta de almacenes.
Public Class DialogosDeCaptura
    Private ReadOnly bd As String

    Public Sub New()
        Preparar()
        modCnx = "0"
        bd = modstrBDCnt
        Alta_Catalogo()
        Con_Forma(Of frmCnt_AltaTipo)("mnuAltTipPol_Click",
            Sub(f)
                f.txtTip.Text = "DI" : f.txtDesc.Text = "DIARIO" : f.cmbTipSat.SelectedIndex = 2 : f.cmbTraSat.SelectedIndex = 3 : Boton(f, 4)
            End Sub)
        ' J42: papelería es cuenta de compras y el banco de pagos; el proveedor P1 se paga por ese banco.
        Con_Forma(Of frmCnt_ManCtaDiot)("mnuManCtaDiot_Click",
            Sub(f)
                f.txtCc1.Text = "5101" : f.txtCc2.Text = "0001" : Tecla(f, f.txtCc3, Keys.Enter)
                f.cmbDiot.SelectedIndex = 0 : Boton(f, 6)
                f.txtCc1.Text = "1102" : f.txtCc2.Text = "0001" : Tecla(f, f.txtCc3, Keys.Enter)
                f.cmbDiot.SelectedIndex = 1 : Boton(f, 6)
            End Sub)
        Ejecutar(modstrBDOpe, "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Rfc, OpePrv_Nom, OpePrv_Cta) VALUES ('P1', 'PUN010101AA1', 'PROVEEDOR UNO', '1102 0001')")
    End Sub

    ' Graba la póliza con la acción que maneja el diálogo de Diot que abra; devuelve la fecha de la póliza.
    Private Function Poliza_Diot(Of T As Form)(ByVal accion As Action(Of T), ParamArray renglones() As String) As Date
        Dim dtmPol As Date
        Con_Forma(Of frmCnt_Poliza)("mnuAltPol_Click",
            Sub(f)
                dtmPol = f.dtpFecha.Value.Date
                Dim falla = Al_Manejar(accion)
                Poliza(f, "DI", "DIOT", renglones)
                falla()
            End Sub)
        Return dtmPol
    End Function

    ' J01: la póliza que carga una cuenta de compras abre la Diot de compras con su fecha y total; sin proveedor se
    ' rehúsa, la factura se graba con su subtotal y la misma factura otra vez se rehúsa con su mensaje.
    <Fact> Public Sub J01_Diot_de_compras()
        Dim strErr = "", strTot = "", dtmDlg As Date
        Dim dtmPol = Poliza_Diot(Of frmCnt_DiotCompras2)(
            Sub(d)
                dtmDlg = d.dtpFec.Value.Date : strTot = d.txtTot.Text
                Boton(d, 1) : strErr = d.ErrorProv.GetError(d.txtPrv)
                d.txtPrv.Text = "P1" : d.txtFac.Text = "F-1" : d.txtIva.Text = "16" : Boton(d, 1)
                d.txtFac.Text = "F-1" : d.txtTot.Text = "50" : Boton(d, 1)
            End Sub, "5101 0001|HOJAS|116|0", "1101 0001|PAGO||116")
        Assert.Equal("Este campo requiere información", strErr)
        Assert.Equal(dtmPol, dtmDlg)
        Assert.Equal("116.00", strTot)
        Assert.Contains("Ya existe la factura F-1 del proveedor P1", Mensajes)
        Assert.Equal({"P1|F-1|" & dtmPol.ToString("yyyy-MM-dd") & "|100.00|16.00|116.00"},
                     Filas(modstrBDDot, "SELECT CONCAT(DotCom_Prv,'|',DotCom_Fac,'|',DATE(DotCom_Fec),'|',DotCom_Sub,'|',DotCom_Iva,'|',DotCom_Tot) FROM DotCom"))
    End Sub

    ' J01: la póliza que abona el banco de pagos abre la Diot de pagos con el proveedor de esa cuenta y el total; sin factura
    ' se rehúsa, el pago se graba y el mismo pago otra vez se rehúsa con su mensaje.
    <Fact> Public Sub J01_Diot_de_pagos()
        Dim strPrv = "", strErr = ""
        Dim dtmPol = Poliza_Diot(Of frmCnt_DiotPagos2)(
            Sub(d)
                strPrv = d.txtPrv.Text & "|" & d.lblNomPrv.Text & "|" & d.txtImp.Text
                Boton(d, 1) : strErr = d.ErrorProv.GetError(d.txtFac)
                d.txtFac.Text = "F-9" : d.txtIva.Text = "8" : Boton(d, 1)
                d.txtFac.Text = "F-9" : d.txtImp.Text = "58" : Boton(d, 1)
            End Sub, "5101 0002|PAGO|58|0", "1102 0001|BANCO||58")
        Assert.Equal("P1|PROVEEDOR UNO  PUN010101AA1|58.00", strPrv)
        Assert.Equal("Este campo requiere información", strErr)
        Assert.Contains("Ya existe el pago de la factura F-9 del proveedor P1 en esa fecha", Mensajes)
        Assert.Equal({"P1|F-9|" & dtmPol.ToString("yyyy-MM-dd") & "|58.00|8.00"},
                     Filas(modstrBDDot, "SELECT CONCAT(DotPag_Prv,'|',DotPag_Fac,'|',DATE(DotPag_Fec),'|',DotPag_Imp,'|',DotPag_Iva) FROM DotPag"))
    End Sub

    ' J01: si la base de operaciones no abre, el pago muestra el error y abre la Diot de pagos sin proveedor.
    <Fact> Public Sub J01_Diot_de_pagos_sin_base_de_operaciones()
        Dim strPrv = "sin abrir"
        modstrcnnBDOpe = Cadena("NoExiste")
        Poliza_Diot(Of frmCnt_DiotPagos2)(Sub(d) strPrv = d.txtPrv.Text, "5101 0002|PAGO|58|0", "1102 0001|BANCO||58")
        Assert.Equal("", strPrv)
        Assert.Contains(Mensajes, Function(m) m.Contains("NoExiste"))
    End Sub

    ' La ayuda de la definición de conceptos de venta se abre con Ayuda, muestra los conceptos y se cierra con Salir.
    <Fact> Public Sub Ayuda_de_conceptos_de_venta()
        Dim strDoc = "", dlg As Form = Nothing
        Con_Forma(Of frmCnt_InterfaseVentas)("mnuManDefPlu_Click",
            Sub(h)
                Dim falla = Al_Manejar(Of frmCnt_DefPluVta)(
                    Sub(f)
                        Al_Abrir(Of frmCnt_DocConPolVta)(Sub(d)
                                                             dlg = d : strDoc = d.Text & "|" & d.txtDoc.Text
                                                             Boton(d, 1)
                                                         End Sub)
                        Boton(f, 16)
                    End Sub)
                Llamar(h, "mnuDefConIntVta_Click")
                falla()
            End Sub)
        Assert.StartsWith("Contabilidad - Estructura de los conceptos de póliza de venta|Conceptos de la póliza de ventas", strDoc)
        Assert.Contains("Sólo se definen los conceptos 01 a 08 (descripción) y 36 a 55 (PLU y descripción);", strDoc)
        Assert.True(dlg.IsDisposed)
        Assert.DoesNotContain(Mensajes, Function(m) m.StartsWith("Tiempo agotado"))
    End Sub

    ' La póliza de compras: el almacén se elige en su consulta (lista, filtro, Insertar) y la interfase lo usa;
    ' cerrar la consulta sin elegir deja el almacén elegido.
    <Fact> Public Sub Consulta_de_almacenes_en_la_poliza_de_compras()
        Datos_Generales("EPR010101AA1", True)
        Ejecutar(modstrBDOpe, "INSERT INTO OpeAlm VALUES ('001', 'GENERAL', '1101 0001', 'CAJA GENERAL', '1'), ('002', 'SUCURSAL NORTE', NULL, NULL, '1')")
        Dim strLista = "", strElegido = "", strSin = ""
        Con_Forma(Of frmCnt_Poliza)("mnuAltPol_Click",
            Sub(f)
                Dim falla = Al_Manejar(Of frmCnt_IntCom)(
                    Sub(c)
                        Dim falla2 = Al_Manejar(Of frmCnt_ConsultaAlmacen)(Sub(a)
                                                                               strLista = a.lblReg.Text
                                                                               a.txtNombre.Text = "SUC" : strLista &= "|" & a.lblReg.Text
                                                                               Boton(a, 4)
                                                                           End Sub)
                        Llamar(c, "mnuAlm_Click") : falla2()
                        strElegido = c.txtAlo.Text & "|" & c.lblAlm.Text
                        falla2 = Al_Manejar(Of frmCnt_ConsultaAlmacen)(Sub(a) a.txtCve.Text = "001")
                        Llamar(c, "mnuAlm_Click") : falla2()
                        strSin = c.txtAlo.Text & "|" & c.lblAlm.Text
                        c.dtpFecha.Value = New Date(2026, 1, 20) : Boton(c, 2)
                    End Sub)
                Llamar(f, "mnuGenPolCom_Click")
                falla()
            End Sub)
        Assert.Equal("2|1", strLista)
        Assert.Equal("002|SUCURSAL NORTE", strElegido)
        Assert.Equal(strElegido, strSin)
        Assert.Equal("002", modAlm)
        Assert.Contains(Mensajes, Function(m) m.StartsWith("No hay compras en la fecha indicada"))
    End Sub
End Class
