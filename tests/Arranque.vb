Public Class Arranque
    ' Sin ss.dat ni llave de licencia, el arranque se detiene en la primera revisión con su propio mensaje.
    <Fact> Public Sub El_arranque_se_detiene_en_la_licencia()
        Mensajes.Clear()
        Vigilar()
        Dim frmMenu As New frmCnt_MenuPrincipal
        Try
            frmMenu.Show()
        Catch ex As NullReferenceException
        End Try
        Assert.Contains(Mensajes, Function(m) m.StartsWith("No localizó el archivo ss.dat"))
        Assert.False(modAccesoAutorizado)
    End Sub

    ' Cada forma del programa se crea con los recursos que lee su InitializeComponent.
    <Fact> Public Sub Cada_forma_se_crea_con_sus_recursos()
        For Each t In GetType(frmCnt_MenuPrincipal).Assembly.GetTypes.Where(Function(x) x.IsSubclassOf(GetType(Form)))
            Using f = CType(Activator.CreateInstance(t), Form)
                Assert.NotNull(f)
            End Using
        Next
    End Sub

    ' El acceso acepta al usuario que guarda BDSeg y rechaza otra contraseña con su mensaje.
    <Fact> Public Sub El_acceso_valida_usuario_y_contraseña()
        Preparar()
        Al_Abrir(Of frmCnt_Acceso)(
            Sub(f)
                f.txtClave.Text = "9999" : f.txtPassword.Text = "OTRA"
                Llamar(f, "tbaPrincipal_ButtonClick", f.tbaPrincipal, New ToolBarButtonClickEventArgs(f.Aceptar))
                Assert.False(modPassword)
                f.txtPassword.Text = "SUPERVISOR"
                Llamar(f, "tbaPrincipal_ButtonClick", f.tbaPrincipal, New ToolBarButtonClickEventArgs(f.Aceptar))
            End Sub)
        modClaveUsuario = ""
        Using frmAcceso As New frmCnt_Acceso
            frmAcceso.ShowDialog()
        End Using
        Assert.Equal({"La contraseña es incorrecta."}, Mensajes)
        Assert.True(modPassword)
        Assert.Equal("9999", modClaveUsuario)
        Assert.Equal("SUPERVISOR", modNombreUsuario)
    End Sub

    ' El año elegido es aquel cuya base usa el programa; un año sin base no se toma.
    <Fact> Public Sub El_año_elegido_es_el_de_trabajo()
        Preparar("000001", "2025")
        Preparar("000001", "2026")
        Borrar_Bases("BDCnt_000001_2024")
        For Each par In {New With {.Ano = "2024", .Esperado = "2026"}, New With {.Ano = "2025", .Esperado = "2025"}}
            Dim strAno = par.Ano
            Al_Abrir(Of frmCnt_AnoOperacion)(
                Sub(f)
                    f.cmbAno.SelectedItem = strAno
                    Llamar(f, "tbaPrincipal_ButtonClick", f.tbaPrincipal, New ToolBarButtonClickEventArgs(f.Aceptar))
                    If f.Visible Then f.Close()
                End Sub)
            Using frmAno As New frmCnt_AnoOperacion
                frmAno.ShowDialog()
            End Using
            Assert.Equal(par.Esperado, modAno)
            Assert.Equal("BDCnt_000001_" & par.Esperado, modstrBDCnt)
        Next
    End Sub
End Class
