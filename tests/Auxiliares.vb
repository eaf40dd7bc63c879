' Auxiliares (J25) con la apertura de Caja y las pólizas de enero capturadas con sus formas.
Public Class Auxiliares
    Public Sub New()
        Preparar()
        Alta_Catalogo()
        Alta_Polizas()
        Alta_Tipo("PA", "SALDOS INICIALES")
        Alta_Poliza(New Date(2026, 1, 1), "PA", "APERTURA", "1101 0001|APERTURA|500|0", "3101 0001|APERTURA|0|500")
        Mensajes.Clear()
    End Sub

    ' J25: una cuenta con saldo inicial en la apertura (Caja) y otra sin él (Ventas), sin mensajes de error.
    <Fact> Public Sub J25_Auxiliar_con_y_sin_saldo_inicial()
        Dim lbl As New List(Of String)
        Con_Forma(Of frmCnt_AuxUno)("mnuRepAux_Click",
            Sub(f)
                For Each strCta In {"1101 0001", "4101 0001"}
                    f.txtCta.Text = strCta
                    lbl.AddRange({f.lblIni.Text, f.lblFin.Text})
                Next
            End Sub)
        Assert.Equal({"500.00", "1,660.00", "0.00", "1,160.00"}, lbl)
        Assert.Empty(Mensajes)
    End Sub
End Class
