Imports CrystalDecisions.CrystalReports.Engine
Imports System.Linq

' Los datos de Contabilidad más una póliza de ventas del día (PV) y una de nómina (PN) de febrero, capturadas con
' frmCnt_Poliza; la nómina que la respalda (BDNom) la escribe el sistema de nómina, aquí directo en su base.
Public Class ContabilidadNomina
    Inherits Contabilidad

    Public Sub New()
        MyBase.New()
        For Each t In {({"PV", "VENTAS DEL DIA"}), ({"PN", "NOMINA"})}
            Abrir(Of frmCnt_AltaTipo)(Sub(f)
                                          f.txtTip.Text = t(0) : f.txtDesc.Text = t(1)
                                          f.cmbTipSat.SelectedIndex = 2 : f.cmbTraSat.SelectedIndex = 5
                                          Boton(f, 4) : f.Close()
                                      End Sub)
            Llamar(Menu, "mnuAltTipPol_Click")
        Next
        Poliza(Menu, 2, "PV", "VENTA DEL DIA", "1101 0001", 1160, "4101 0001", -1160)
        Poliza(Menu, 2, "PN", "NOMINA PRIMERA QUINCENA", "5101 0001", 5000, "1102 0001", -5000)
        Using cnn As New SqlClient.SqlConnection(modstrcnnBDNom)
            cnn.Open()
            For Each strSql In {"INSERT INTO NomPno VALUES ('000001', 'PN02000001', '2026-02-01', '2026-02-15')",
                                "INSERT INTO NomCdx VALUES ('000001', '001', '1')",
                                "INSERT INTO NomEmp (NomEmp_Cve, NomEmp_Rfc, NomEmp_Nom, NomEmp_Pat, NomEmp_Mat) VALUES ('001', 'PELJ800101AAA', 'JUAN', 'PEREZ', 'LOPEZ')",
                                "INSERT INTO NomTim (NomTim_Fol, NomTim_Emp, NomTim_Uuid, NomTim_FecUuid) VALUES ('000001', '001', '11111111-2222-3333-4444-555555555555', '2026-02-15')"}
                Call New SqlClient.SqlCommand(strSql, cnn).ExecuteNonQuery()
            Next
        End Using
        modMesOpe = "01"
    End Sub
End Class

Public Class ReportesNomina
    Implements IClassFixture(Of ContabilidadNomina)

    Public Sub New()
        modMesOpe = "01" : Mensajes.Clear()
    End Sub

    ' J22, rama de nómina: la póliza PN se imprime y luego los recibos timbrados de su nómina (mCnxNom = 1, como lo
    ' deja la cadena de licencia cuando hay base de nómina).
    <Fact> Public Sub J22_Poliza_de_nomina()
        Dim reps As New List(Of ReportDocument), v As New List(Of Object)
        mCnxNom = 1
        Contabilidad.Menu_Abrir(Of frmCnt_ConsultaPol)("mnuPolUna_Click",
            Sub(f)
                f.cmbPer.SelectedIndex = 2
                f.txtNombre.Text = "PN" : Llamar(f, "grdPol_Click")
                For i = 1 To 2
                    Al_Abrir(Of frmCnt_ImpReportes)(Sub(r)
                                                        Dim rep = CType(r.CrystalReportViewer1.ReportSource, ReportDocument)
                                                        v.Add(rep.GetType.Name) : v.Add(rep.Datos.Rows.Count) : reps.Add(rep)
                                                        If v.Count = 2 Then v.Add(Contabilidad.Suma(rep, "aDeb"))
                                                        If v.Count = 5 Then v.Add(rep.Datos.Rows(0)("aNomc")) : v.Add(rep.Datos.Rows(0)("aUuid"))
                                                        r.Close()
                                                    End Sub)
                Next
                Boton(f, 6)
            End Sub)
        Assert.Equal(New Object() {"cyrPoliza", 2, 5000D, "cyrNominaTimbrada", 1, "JUAN PEREZ LOPEZ", "11111111-2222-3333-4444-555555555555"}, v.ToArray)
        Assert.Empty(Mensajes)
        ' La bitácora registra la póliza impresa, no la clave del último empleado leído.
        Dim act = Consultar(modstrBDCnt, "SELECT CntSeguridad_Actividad FROM CntSeguridad WHERE CntSeguridad_Actividad LIKE 'Reporte: P_liza %'").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray
        Assert.NotEmpty(act)
        Assert.All(act, Sub(a) Assert.StartsWith("Reporte: Póliza PN02000001, ", a))
    End Sub

    ' J53: el día de la póliza PV (28 de febrero) aparece como día de venta registrado; al liberarlo, desaparece.
    <Fact> Public Sub J53_Dias_de_venta_registrados()
        Dim v As New List(Of String)
        Contabilidad.Menu_Abrir(Of frmCnt_DiasRegVta)("mnuManDiaReg_Click",
            Sub(f)
                Dim dav = CType(f.grdDia.DataSource, DataView)
                v.Add(CDate(dav(0)("aFec")).ToString("yyyy-MM-dd") & " " & CStr(dav(0)("aPol")))
                Boton(f, 4)
                v.Add(CType(f.grdDia.DataSource, DataView).Count.ToString)
            End Sub)
        Assert.Equal({"2026-02-28 PV000001", "0"}, v)
        Assert.Equal(StrDup(372, "0"), Consultar(modstrBDCnt, "SELECT CntInterfase_Vector FROM CntInterfase").Rows(0)(0).ToString)
        Assert.Contains(Mensajes, Function(m) m.StartsWith("Día de venta 02/28/2026  PV000001"))
    End Sub
End Class
