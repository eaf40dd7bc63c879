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
End Class
