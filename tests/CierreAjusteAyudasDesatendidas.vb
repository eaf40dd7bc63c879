' El cierre anual termina el programa, la cuenta de ajuste llega a la sesión, Acerca De y las ayudas
' abren cada vez, y las pólizas desatendidas por cajero se hacen del respaldo del punto de venta.
Public Class CierreAjusteAyudasDesatendidas
    ' J56: tras "Se cerrará la aplicación..." la forma del cierre se cierra sola y el menú termina el programa (frmCnt_Fin).
    <Fact> Public Sub J56_El_cierre_anual_termina_el_programa()
        Datos()
        Dim bolFin = False
        Al_Abrir(Of frmCnt_Fin)(Sub(f) bolFin = True)
        Cerrar_Ano()
        Assert.Equal(1, mCieAnu)
        Assert.True(bolFin)
    End Sub

    ' J41: en una póliza, "Ajuste" sin cuenta de ajuste abre su mantenimiento; grabada ahí, el siguiente "Ajuste"
    ' agrega el renglón que cuadra la póliza.
    <Fact> Public Sub J41_La_cuenta_de_ajuste_sirve_en_la_misma_poliza()
        Preparar()
        Alta_Catalogo()
        Alta_Tipo("DI", "DIARIO")
        Con_Forma(Of frmCnt_Poliza)("mnuAltPol_Click",
            Sub(f)
                f.txtTip.Text = "DI" : f.txtConcPol.Text = "COBRO"
                f.txtCc1.Text = "1101" : f.txtCc2.Text = "0001" : Tecla(f, f.txtCc3, Keys.Enter)
                f.txtConc.Text = "COBRO" : f.txtDebe.Text = "100" : Tecla(f, f.txtDebe, Keys.Enter)
                Dim falla = Al_Manejar(Of frmCnt_ManCtaAju2)(Sub(c)
                                                                c.txtCc1.Text = "5101" : c.txtCc2.Text = "0002" : Tecla(c, c.txtCc3, Keys.Enter) : Boton(c, 4)
                                                            End Sub)
                Boton(f, 32)
                falla()
                Boton(f, 32)
                Boton(f, 22)
            End Sub)
        Assert.Equal({"No existe la cuenta de ajuste"}, Mensajes.ToArray)
        Assert.Equal("1101 0001 100.00 0.00;5101 0002 0.00 100.00", Movimientos("DI01000001"))
    End Sub

    ' J65: Acerca De (menú y botón 10 del menú principal) y la ayuda (botón 1) del cierre anual y de la póliza de
    ' saldos iniciales abren tres veces seguidas.
    <Fact> Public Sub J65_Acerca_De_y_ayudas_abren_cada_vez()
        Preparar()
        Dim intVeces = 0
        Dim Contar As Action(Of Form) = Sub(f)
                                            intVeces += 1
                                            f.Close()
                                        End Sub
        Using m As New frmCnt_MenuPrincipal
            For i = 1 To 3
                Al_Abrir(Of frmCnt_AcercaDe)(Contar) : Llamar(m, "mnuAcercaDe_Click")
                Al_Abrir(Of frmCnt_AcercaDe)(Contar) : Boton(m, 10)
            Next
        End Using
        Con_Menu(Of frmCnt_CierreAnual)("mnuMantCieAnu_Click", Sub(c)
                                                                   For i = 1 To 3
                                                                       Al_Abrir(Of frmCnt_Informacion)(Contar) : Boton(c, 1)
                                                                   Next
                                                               End Sub)
        Con_Menu(Of frmCnt_ManPolSalIni)("mnuManPolSalIni_Click", Sub(c)
                                                                      For i = 1 To 3
                                                                          Al_Abrir(Of frmCnt_Informacion2)(Contar) : Boton(c, 1)
                                                                      Next
                                                                  End Sub)
        Assert.Equal(12, intVeces)
    End Sub

    ' J69 con el carácter 28 del vector en "1": el arranque desatendido descomprime el respaldo del día, lee sus
    ' cajeros y hace por cajero la póliza PV de la venta.
    <Fact> Public Sub J69_Polizas_desatendidas_por_cajero()
        Dim dtmAyer = Today.AddDays(-1), strBD = "BDPdv" & dtmAyer.ToString("yyyyMMdd")
        Preparar("000001", Today.Year.ToString)
        Catalogo()
        Quitar_Base(strBD)
        Prototipo_Pv()
        Venta_Pdv(dtmAyer)
        Vector(28, "1")
        mMet = 2
        Try
            ' Lo que hace frmCnt_MenuPrincipal_Load en Case 2 con el carácter 28 del vector en "1".
            Using m As New frmCnt_MenuPrincipal
                For Each strProc In {"Instalar_VentaPdv", "Leer_Prm", "Conexion_a_BdRfc", "Leer_Cajeros"}
                    Llamar(m, strProc)
                Next
                For Each r As DataRowView In m.davCaj
                    mEmpX = CStr(r("aCaj"))
                    For Each intMP In {0, 1}
                        mintMP = intMP
                        Llamar(m, "Leer_mFolioFac")
                        Llamar(m, "Crear_Poliza")
                    Next
                Next
            End Using
        Finally
            mMet = 0
            Quitar_Base(strBD)   ' la póliza de cancelaciones, sin venta, la deja adjuntada
        End Try
        Assert.Equal("", String.Join("|", Mensajes))
        Assert.Equal("1101 0001 116.00 0.00;1102 0001 58.00 0.00;4101 0001 0.00 150.00;2102 0001 0.00 24.00", Movimientos("PV" & dtmAyer.ToString("MM") & "000001"))
    End Sub
End Class
