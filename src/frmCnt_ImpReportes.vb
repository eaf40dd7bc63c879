Namespace TeldeLio
Partial Public Class frmCnt_ImpReportes

    ''' <summary>
    ''' The constructor only builds the form and chooses no report. ExhibeReporte reads the module
    ''' values later, when Load fires, so a caller can create the form, set modRep and the other
    ''' module values, and then show it. The report then reflects whatever those values hold at that
    ''' moment, not at construction.
    ''' </summary>
    Public Sub New()
        ' The base Form constructor runs first because InitializeComponent sets properties on the
        ' form and adds its controls. Among those controls is CrystalReportViewer1, which
        ' ExhibeReporte assigns in its branches and ConfiguraReporte later searches for child
        ' controls.
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Fields declared with New are built while the form is constructed, after MyBase.New and
    ''' before InitializeComponent. Every report in this list is therefore created whichever code is
    ''' later shown. Branches that declare their report locally create it only when that branch
    ''' runs.
    ''' </summary>
    Private cyrReporte3 As New cyrTipPol
    ''' <summary>
    ''' Bound only by case 4, with the rows copied from modDataView and the company name as its
    ''' single parameter. As a form field, it keeps that data source and parameter for as long as
    ''' the form exists.
    ''' </summary>
    Private cyrReporte4 As New cyrCuentas2

    ''' <summary>
    ''' From here through cyrReporte30, each field is bound by the Case of ExhibeReporte with the
    ''' same number, for example cyrReporte7 in case 7 and cyrReporte26 in case 26. Cases 7, 8 and 9
    ''' pass the full address header, taking Folio from modFolDg.
    ''' </summary>
    Private cyrReporte7 As New cyrPolDet
    Private cyrReporte8 As New cyrPolizasRes
    Private cyrReporte9 As New cyrDiaGrl
    ''' <summary>
    ''' Case 13 fills this report after copying three views into datTabla, datTabla2 and datTabla3
    ''' in turn. It then sets the full address header, with Folio taken from modFolMa.
    ''' </summary>
    Private cyrReporte13 As New cyrBalGrl
    Private cyrReporte14 As New cyrBalGrlC
    ''' <summary>
    ''' Cases 15, 16 and 17 bind these three reports with the company name as their only parameter
    ''' and no address header.
    ''' </summary>
    Private cyrReporte15 As New cyrMayores
    Private cyrReporte16 As New cyrSubCta
    Private cyrReporte17 As New cyrCuentas3
    Private cyrReporte18 As New cyrEdoResC
    Private cyrReporte19 As New cyrCenCos
    Private cyrReporte20 As New cyrEdoResAnu
    ''' <summary>
    ''' Cases 21, 22 and 23 bind these three reports and then call ConfiguraReporte, which hides the
    ''' viewer's status bar and flattens its tab strip. Form-level reports used by other cases leave
    ''' the viewer as the designer built it.
    ''' </summary>
    Private cyrReporte21 As New cyrEdoResGraf1
    Private cyrReporte22 As New cyrEdoResGraf2
    Private cyrReporte23 As New cyrSitFinGraf2

    ''' <summary>
    ''' Case 24 binds this report with the company name only.
    ''' </summary>
    Private cyrReporte24 As New cyrCuentas0
    ''' <summary>
    ''' Case 26 gives this report the full address header, with Folio from modFolMa and no further
    ''' values.
    ''' </summary>
    Private cyrReporte26 As New cyrRepPer

    ''' <summary>
    ''' Cases 27 and 28 bind these two reports with the company name only.
    ''' </summary>
    Private cyrReporte27 As New cyrRepCat
    Private cyrReporte28 As New cyrPolPro

    ''' <summary>
    ''' Case 29 binds this report and then, depending on modStaExhRep and modExhPol, either shows it
    ''' in the viewer or prints it and closes the form.
    ''' </summary>
    Private cyrReporte29 As New cyrPolizaPrototipo
    ''' <summary>
    ''' Case 30 binds this report with the company name only.
    ''' </summary>
    Private cyrReporte30 As New cyrConcPolVta

    ''' <summary>
    ''' Cases 32 to 34 bind these three reports with the print date, status, period text and filter
    ''' text. cyrReporte35 in case 35 instead gets the full address header plus MgeCtaAju.
    ''' </summary>
    Private cyrReporte32 As New cyrMovXcta
    Private cyrReporte33 As New cyrMovXctaNom
    Private cyrReporte34 As New cyrMovXctaRes
    Private cyrReporte35 As New cyrBalCom2

    ''' <summary>
    ''' cyrReporte36 and cyrReporte37 get the full header with Folio from modFolDg and Cuenta from
    ''' modCta. cyrReporte38 and cyrReporte39 also receive Moneda and TitRep, and cyrReporte40
    ''' receives only the company name.
    ''' </summary>
    Private cyrReporte36 As New cyrPresup
    Private cyrReporte37 As New cyrPresupAnual
    Private cyrReporte38 As New cyrRepPerGraf
    Private cyrReporte39 As New cyrRepPerAnu
    Private cyrReporte40 As New cyrCuentasDiot

    ''' <summary>
    ''' Cases 41 to 51 bind these reports. Cases 43 and 44 add the group and selection parameters,
    ''' 48 and 49 add the Proveedor text, and 50 and 51 add Mensaje and Ano. The others pass only
    ''' the company name.
    ''' </summary>
    Private cyrReporte41 As New cyrCiudades
    Private cyrReporte42 As New cyrGrupos
    Private cyrReporte43 As New cyrProveedores
    Private cyrReporte44 As New cyrProveedores2
    Private cyrReporte45 As New cyrPaises
    Private cyrReporte46 As New cyrSelecciones
    Private cyrReporte47 As New cyrZonas
    Private cyrReporte48 As New cyrDocs
    Private cyrReporte49 As New cyrPag
    Private cyrReporte50 As New cyrAuditoria
    Private cyrReporte51 As New cyrAuditoria2
    ''' <summary>
    ''' Visual Basic names are not case-sensitive, so cyrreporte52 written in lower case is the same
    ''' field that case 52 refers to, however it is spelled there. Of cases 52 to 56, only 53 and 55
    ''' add a Titulo parameter, taken from modFiltro.
    ''' </summary>
    Private cyrreporte52 As New cyrTipAct1
    Private cyrreporte53 As New cyrTipAct2
    Private cyrreporte54 As New cyrLoc1
    Private cyrreporte55 As New cyrLoc2
    Private cyrreporte56 As New cyrRepPerForm
    Private cyrReporte59 As New cyrCompAnualGraf
    ''' <summary>
    ''' Cases 60 to 63 bind these four reports with the company name as their only parameter.
    ''' </summary>
    Private cyrReporte60 As New cyrBancosSat
    Private cyrReporte61 As New cyrBancos
    Private cyrReporte62 As New cyrEdoResForm
    Private cyrReporte63 As New cyrBalGrlForm

    ''' <summary>
    ''' Case 90 adds RangoFechas to the company name, while case 91 passes the company name alone.
    ''' </summary>
    Private cyrReporte90 As New cyrRepSeguridad
    Private cyrReporte91 As New cyrRepUsuarios

    ''' <summary>
    ''' Holds the view the current branch copies from; the converter routines read only this field,
    ''' never modDataView directly.
    ''' </summary>
    Private davCdx As New DataView
    ''' <summary>
    ''' Every SetDataSource call in ExhibeReporte binds this field. Each converter call, or the
    ''' ToTable call in case 6, replaces it with a new table, so it holds only the rows copied for
    ''' the branch now running.
    ''' </summary>
    Private datTabla As New DataTable
    ''' <summary>
    ''' Filled by Convierte_DataView_en_Tabla2, which only case 13 calls, with the rows visible
    ''' through modPasView at that moment.
    ''' </summary>
    Private datTabla2 As New DataTable
    ''' <summary>
    ''' Filled by Convierte_DataView_en_Tabla3, which only case 13 calls, with the rows visible
    ''' through modCapView at that moment.
    ''' </summary>
    Private datTabla3 As New DataTable
    ''' <summary>
    ''' Loop counter shared by the three converter routines.
    ''' </summary>
    Private intI As Integer
    ''' <summary>
    ''' Currency label for the branches that pass a Moneda parameter; each of them sets it again
    ''' before use.
    ''' </summary>
    Private strMon As String

    ''' <summary>
    ''' The form fills itself on Load, so every module value the chosen branch reads must already
    ''' hold its final value when the form is shown.
    ''' </summary>
    Private Sub frmCnt_ImpReportes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The busy cursor is set before the report is built because copying the rows and loading
        ' the report class both happen on the UI thread during Load, with no window yet on screen
        ' to show progress.
        Cursor.Current = Cursors.WaitCursor
        ' ExhibeReporte runs to completion inside Load, before the window is first painted. The
        ' direct-print branches call Me.Close from within this call, and control then returns
        ' here.
        ExhibeReporte()
        ' When a branch printed and called Me.Close, this line still runs after the window has
        ' started closing.
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmCnt_ImpReportes_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub
    ''' <summary>
    ''' Picks the report for modRep, binds the copied rows and the header parameters, then shows the
    ''' report or, in some branches, prints it and closes the window. Each branch catches its own
    ''' exceptions and reports them in a message box, so a failure inside a Try leaves the window
    ''' open instead of ending Load.
    ''' </summary>
    Private Sub ExhibeReporte()
        ' ExhibeReporte sets the wait cursor itself as well, so the busy cursor covers the whole
        ' dispatch whatever the caller did before.
        Cursor.Current = Cursors.WaitCursor
        ' modRep, the sub-selectors (mRep, mTipRep, mintTipRep, mintRep, mTit) and the values
        ' passed to the reports are all read here during Load, so they must be set before the form
        ' is shown. A code with no matching Case, such as 0 or 59, leaves the viewer empty and
        ' raises no error.
        Select Case modRep
            ' Both variants of case 1 copy modDataView and pass only the company name. They differ
            ' only in the report class, cyrCuentas for mRep 0 or cyrRaf for mRep 1.
            Case 1
                ' Only 0 and 1 are handled; any other mRep leaves the viewer empty.
                Select Case mRep
                    Case 0
                        ' Reports in branches with a sub-selector are created only when the branch
                        ' runs; the numbered cases without one use the form-level fields declared
                        ' above.
                        Dim cyrReporte1 As New cyrCuentas
                        ' The report object is created before the Try, so only the copy, binding
                        ' and parameter steps report their failures through the message box below.
                        Try
                            ' DataView is a reference type, so davCdx now names the same view
                            ' object as modDataView. That view's RowFilter and Sort at this moment
                            ' decide which rows the converter copies and in what order.
                            davCdx = modDataView
                            ' Replaces datTabla with a new table that holds only this view's rows,
                            ' so nothing from an earlier branch or an earlier load remains in it.
                            Call Convierte_DataView_en_Tabla()
                            ' datTabla is a separate table from the one behind modDataView,
                            ' because ImportRow copied each row into it. Changes made later to
                            ' that source table therefore do not reach the data source bound here.
                            cyrReporte1.SetDataSource(datTabla)
                            ' The parameter name must match one defined in the report; a name the
                            ' report lacks makes the call fail and lands in the Catch below.
                            cyrReporte1.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' The viewer receives the report only after its data and parameter are
                            ' set, so the report it renders already carries the header value.
                            CrystalReportViewer1.ReportSource = cyrReporte1
                            ' A zoom level of 1 fits the page width in the viewer; every branch
                            ' that shows a report uses the same level.
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            ' Inside a Catch, Visual Basic fills the Err object from the caught
                            ' exception, so Err.Description carries its message and Err.Number a
                            ' code derived from it.
                            MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    ' Same sequence as the mRep 0 arm, with cyrRaf as the report class and the
                    ' same single parameter.
                    Case 1
                        Dim cyrReporte1 As New cyrRaf
                        Try
                            davCdx = modDataView
                            Call Convierte_DataView_en_Tabla()
                            cyrReporte1.SetDataSource(datTabla)
                            cyrReporte1.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            CrystalReportViewer1.ReportSource = cyrReporte1
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            ' Case 2 picks cyrCec for mRep 0 and cyrCtas for mRep 1, both with the company name
            ' only. Any other mRep shows nothing and raises no error.
            Case 2
                Select Case mRep
                    Case 0
                        ' cyrReporte2 is declared inside each Case block, so the two arms hold
                        ' separate local variables of different report types despite the shared
                        ' name.
                        Dim cyrReporte2 As New cyrCec
                        Try
                            davCdx = modDataView
                            Call Convierte_DataView_en_Tabla()
                            cyrReporte2.SetDataSource(datTabla)
                            cyrReporte2.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            CrystalReportViewer1.ReportSource = cyrReporte2
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1
                        Dim cyrReporte2 As New cyrCtas
                        Try
                            davCdx = modDataView
                            Call Convierte_DataView_en_Tabla()
                            cyrReporte2.SetDataSource(datTabla)
                            cyrReporte2.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            CrystalReportViewer1.ReportSource = cyrReporte2
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            Case 3
                ' Codes 3 and 4 fill form-level report fields, so these instances live as long as
                ' the form.
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte3.SetDataSource(datTabla)
                    cyrReporte3.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte3
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Case 4 follows the same steps as case 3, using the form field cyrReporte4 and the
            ' same single parameter.
            Case 4
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte4.SetDataSource(datTabla)
                    cyrReporte4.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte4
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 5
                ' mRep 0 to 3 select four different reports, all with only the company name as a
                ' parameter; other values leave the viewer empty.
                Select Case mRep
                    Case 0
                        ' cyrReporte5 is local to this arm. The report objects of the other three
                        ' arms are declared in their own blocks and exist only when their arm
                        ' runs.
                        Dim cyrReporte5 As New cyrConceptos
                        Try
                            davCdx = modDataView
                            Call Convierte_DataView_en_Tabla()
                            cyrReporte5.SetDataSource(datTabla)
                            cyrReporte5.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            CrystalReportViewer1.ReportSource = cyrReporte5
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1
                        ' The name cyrReporte6 is declared again in the next two arms with other
                        ' report types. Each declaration is a separate local of its own Case
                        ' block, so no arm sees another's report.
                        Dim cyrReporte6 As New cyrCatSat
                        Try
                            davCdx = modDataView
                            Call Convierte_DataView_en_Tabla()
                            cyrReporte6.SetDataSource(datTabla)
                            cyrReporte6.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            CrystalReportViewer1.ReportSource = cyrReporte6
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 2
                        Dim cyrReporte6 As New cyrCatMon
                        Try
                            davCdx = modDataView
                            Call Convierte_DataView_en_Tabla()
                            cyrReporte6.SetDataSource(datTabla)
                            cyrReporte6.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            CrystalReportViewer1.ReportSource = cyrReporte6
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 3
                        Dim cyrReporte6 As New cyrMetPag
                        Try
                            davCdx = modDataView
                            Call Convierte_DataView_en_Tabla()
                            cyrReporte6.SetDataSource(datTabla)
                            cyrReporte6.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            CrystalReportViewer1.ReportSource = cyrReporte6
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            Case 6
                ' mTipRep 0 handles cyrPoliza with the full company header, 1 handles
                ' cyrNominaTimbrada with a Filtros parameter; other values do nothing.
                Select Case mTipRep
                    Case 0
                        Try
                            ' Here the report is created inside the Try, unlike in case 1, so a
                            ' failure while constructing cyrPoliza is also caught and shown in the
                            ' message box.
                            Dim cyrReporte6 As New cyrPoliza
                            davCdx = modDataView
                            ' This branch builds datTabla with ToTable instead of
                            ' Convierte_DataView_en_Tabla. Both keep only the rows the view
                            ' exposes, in the view's order.
                            datTabla = davCdx.ToTable ' Convierte dataView en datatable directamente.
                            cyrReporte6.SetDataSource(datTabla)
                            cyrReporte6.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                            ' Domicilio, Colonia, Ciudad and Rfc begin the address header that
                            ' cases 7, 8, 9 and many later ones repeat in this same order. If the
                            ' report defines no parameter of one of these names, the call fails
                            ' and control goes to the Catch.
                            cyrReporte6.SetParameterValue("Domicilio", modDom)
                            cyrReporte6.SetParameterValue("Colonia", modCol)
                            cyrReporte6.SetParameterValue("Ciudad", modCiu)
                            cyrReporte6.SetParameterValue("Rfc", modRfc)
                            ' Folio comes from modFolDg here and in cases 7, 8, 9, 29, 36 and 37;
                            ' the other reports with a Folio take modFolMa.
                            cyrReporte6.SetParameterValue("Folio", modFolDg)
                            ' FechaImpresion comes from modFecImp and Status from modFecSta. Every
                            ' branch in this method that passes a Status pairs it with modFecSta
                            ' in this way.
                            cyrReporte6.SetParameterValue("FechaImpresion", modFecImp)
                            cyrReporte6.SetParameterValue("Status", modFecSta)
                            cyrReporte6.SetParameterValue("MesOpeNum", modMesOpe)
                            ' Month name and year joined by one space. Every report with a
                            ' MesOpeNom parameter builds it this way, except case 22.
                            cyrReporte6.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)

                            ' Any modExhPol value other than the text "1" prints at once and
                            ' closes the window; only "1" shows the report on screen.
                            If modExhPol <> "1" Then
                                ' One copy, not collated. A start and end page of 0 print every
                                ' page, and no print dialog appears.
                                cyrReporte6.PrintToPrinter(1, False, 0, 0)
                                ' Closing here happens while the form is still loading, so the
                                ' window is never left open after a direct print.
                                Me.Close()
                            Else
                                ' Reached only when modExhPol equals "1". For example, "1" shows
                                ' the report here, while "0" or "2" takes the print path above and
                                ' closes the form.
                                CrystalReportViewer1.ReportSource = cyrReporte6
                                CrystalReportViewer1.Zoom(1)
                                ' With mMet equal to 2, the report is handed to the viewer and the
                                ' window then closes at once, so nothing stays on screen.
                                If mMet = 2 Then
                                    Me.Close()
                                End If
                            End If
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    ' mTipRep 1 prints or shows cyrNominaTimbrada with only the company name and
                    ' the Filtros text, and none of the address header.
                    Case 1
                        Try
                            ' Created inside the Try, like cyrPoliza, so a constructor failure
                            ' also reaches this branch's Catch.
                            Dim cyrReporte6 As New cyrNominaTimbrada
                            davCdx = modDataView
                            Call Convierte_DataView_en_Tabla()
                            cyrReporte6.SetDataSource(datTabla)
                            cyrReporte6.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' Filtros takes modFiltros, which is a different module value from
                            ' modFiltro, the value used for the Titulo and Filtro parameters of
                            ' other branches.
                            cyrReporte6.SetParameterValue("Filtros", modFiltros)
                            ' Same print-or-show rule as cyrPoliza above, but without the mMet
                            ' check, so a shown report stays open.
                            If modExhPol <> "1" Then
                                ' Same printer call as for cyrPoliza: one copy, all pages and no
                                ' dialog. The form then closes while it is still inside Load.
                                cyrReporte6.PrintToPrinter(1, False, 0, 0)
                                Me.Close()
                            Else
                                CrystalReportViewer1.ReportSource = cyrReporte6
                                CrystalReportViewer1.Zoom(1)
                            End If
                        Catch ex As Exception
                            ' This branch shows only the exception message, without the error
                            ' number used elsewhere.
                            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            ' Case 7, like cases 8 and 9, binds a form-level report with the same ten header
            ' parameters as cyrPoliza, but always shows it, because this branch has no print path.
            Case 7
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    ' cyrReporte7 receives the ten header parameters in the same order as case 6,
                    ' from NombreEmpresa through MesOpeNum and MesOpeNom.
                    cyrReporte7.SetDataSource(datTabla)
                    cyrReporte7.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte7.SetParameterValue("Domicilio", modDom)
                    cyrReporte7.SetParameterValue("Colonia", modCol)
                    cyrReporte7.SetParameterValue("Ciudad", modCiu)
                    cyrReporte7.SetParameterValue("Rfc", modRfc)
                    cyrReporte7.SetParameterValue("Folio", modFolDg)
                    cyrReporte7.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte7.SetParameterValue("Status", modFecSta)
                    cyrReporte7.SetParameterValue("MesOpeNum", modMesOpe)
                    cyrReporte7.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                    CrystalReportViewer1.ReportSource = cyrReporte7
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Case 8 repeats case 7 step for step, using cyrReporte8 and the same ten header
            ' parameters.
            Case 8
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte8.SetDataSource(datTabla)
                    cyrReporte8.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte8.SetParameterValue("Domicilio", modDom)
                    cyrReporte8.SetParameterValue("Colonia", modCol)
                    cyrReporte8.SetParameterValue("Ciudad", modCiu)
                    cyrReporte8.SetParameterValue("Rfc", modRfc)
                    cyrReporte8.SetParameterValue("Folio", modFolDg)
                    cyrReporte8.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte8.SetParameterValue("Status", modFecSta)
                    cyrReporte8.SetParameterValue("MesOpeNum", modMesOpe)
                    cyrReporte8.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                    CrystalReportViewer1.ReportSource = cyrReporte8
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Case 9 repeats case 7 step for step, using cyrReporte9 and the same ten header
            ' parameters.
            Case 9
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte9.SetDataSource(datTabla)
                    cyrReporte9.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte9.SetParameterValue("Domicilio", modDom)
                    cyrReporte9.SetParameterValue("Colonia", modCol)
                    cyrReporte9.SetParameterValue("Ciudad", modCiu)
                    cyrReporte9.SetParameterValue("Rfc", modRfc)
                    cyrReporte9.SetParameterValue("Folio", modFolDg)
                    cyrReporte9.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte9.SetParameterValue("Status", modFecSta)
                    cyrReporte9.SetParameterValue("MesOpeNum", modMesOpe)
                    cyrReporte9.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                    CrystalReportViewer1.ReportSource = cyrReporte9
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 10
                Try
                    ' One Try covers all three variants; an mTipRep other than 1, 2 or 3 matches
                    ' nothing and leaves the viewer empty.
                    Select Case mTipRep
                        Case 1
                            ' rep is declared inside each Case arm of this Select, so the three
                            ' arms each hold their own local of a different report class.
                            Dim rep As New cyrBalCom
                            davCdx = modDataView
                            Call Convierte_DataView_en_Tabla()
                            rep.SetDataSource(datTabla)
                            rep.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            rep.SetParameterValue("Domicilio", modDom)
                            rep.SetParameterValue("Colonia", modCol)
                            rep.SetParameterValue("Ciudad", modCiu)
                            rep.SetParameterValue("Rfc", modRfc)
                            ' From here on, the reports with a Folio take modFolMa, except those
                            ' listed at case 6.
                            rep.SetParameterValue("Folio", modFolMa)
                            rep.SetParameterValue("FechaImpresion", modFecImp)
                            rep.SetParameterValue("Status", modFecSta)
                            rep.SetParameterValue("MesOpeNum", modMesOpe)
                            rep.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                            ' MgeCtaAju, taken from modMgeCtaAju, goes only to cyrBalCom here, to
                            ' cyrLibroMayor in the next arm and to the form-level report of case
                            ' 35.
                            rep.SetParameterValue("MgeCtaAju", modMgeCtaAju)
                            CrystalReportViewer1.ReportSource = rep
                            CrystalReportViewer1.Zoom(1)
                        Case 2
                            ' cyrLibroMayor gets the same header as cyrBalCom minus Folio, plus
                            ' MgeCtaAju, so it receives ten parameters in all.
                            Dim rep As New cyrLibroMayor
                            davCdx = modDataView
                            Call Convierte_DataView_en_Tabla()
                            rep.SetDataSource(datTabla)
                            rep.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            rep.SetParameterValue("Domicilio", modDom)
                            rep.SetParameterValue("Colonia", modCol)
                            rep.SetParameterValue("Ciudad", modCiu)
                            rep.SetParameterValue("Rfc", modRfc)
                            ' cyrLibroMayor receives no Folio parameter, unlike cyrBalCom above.
                            rep.SetParameterValue("FechaImpresion", modFecImp)
                            rep.SetParameterValue("Status", modFecSta)
                            rep.SetParameterValue("MesOpeNum", modMesOpe)
                            rep.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                            rep.SetParameterValue("MgeCtaAju", modMgeCtaAju)
                            CrystalReportViewer1.ReportSource = rep
                            CrystalReportViewer1.Zoom(1)
                        Case 3
                            ' cyrClientes gets only the company name and the filter text, with
                            ' none of the address header or period values.
                            Dim rep As New cyrClientes
                            davCdx = modDataView
                            Call Convierte_DataView_en_Tabla()
                            rep.SetDataSource(datTabla)
                            rep.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' Titulo carries the filter text modFiltro; cases 11, 53 and 55 pass
                            ' it the same way.
                            rep.SetParameterValue("Titulo", modFiltro)
                            CrystalReportViewer1.ReportSource = rep
                            CrystalReportViewer1.Zoom(1)
                    End Select
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 11
                Try
                    ' One Try covers both variants; an mTipRep other than 1 or 2 leaves the viewer
                    ' empty.
                    Select Case mTipRep
                        Case 1
                            ' cyrRelAuxUno takes the full header with Folio from modFolMa and adds
                            ' the account key and account name, twelve parameters in all.
                            Dim rep As New cyrRelAuxUno
                            davCdx = modDataView
                            Call Convierte_DataView_en_Tabla()
                            rep.SetDataSource(datTabla)
                            rep.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            rep.SetParameterValue("Domicilio", modDom)
                            rep.SetParameterValue("Colonia", modCol)
                            rep.SetParameterValue("Ciudad", modCiu)
                            rep.SetParameterValue("Rfc", modRfc)
                            rep.SetParameterValue("Folio", modFolMa)
                            rep.SetParameterValue("FechaImpresion", modFecImp)
                            rep.SetParameterValue("Status", modFecSta)
                            rep.SetParameterValue("MesOpeNum", modMesOpe)
                            rep.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                            ' Cuenta and NomCuenta take modCtaContab and modNomCtaContab, the same
                            ' account values case 12 tests and passes.
                            rep.SetParameterValue("Cuenta", modCtaContab)
                            rep.SetParameterValue("NomCuenta", modNomCtaContab)
                            CrystalReportViewer1.ReportSource = rep
                            CrystalReportViewer1.Zoom(1)
                        Case 2
                            ' cyrClientes2 takes the same two parameters as cyrClientes in case
                            ' 10, the company name and modFiltro as Titulo.
                            Dim rep As New cyrClientes2
                            davCdx = modDataView
                            Call Convierte_DataView_en_Tabla()
                            rep.SetDataSource(datTabla)
                            rep.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            rep.SetParameterValue("Titulo", modFiltro)
                            CrystalReportViewer1.ReportSource = rep
                            CrystalReportViewer1.Zoom(1)
                    End Select
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 12
                ' Len returns 0 for a Nothing string. So an empty or missing account key, or any
                ' key not exactly four characters long, takes the Else branch. Example: "1101"
                ' uses cyrAuxUno, while "110101" goes to the mintTipRep choice.
                If Len(modCtaContab) = 4 Then
                    Try
                        ' Four-character keys use cyrAuxUno. The same key also goes to Cuenta
                        ' below, so the report shows the value that chose it.
                        Dim rep As New cyrAuxUno
                        davCdx = modDataView
                        Call Convierte_DataView_en_Tabla()
                        rep.SetDataSource(datTabla)
                        rep.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                        rep.SetParameterValue("Domicilio", modDom)
                        rep.SetParameterValue("Colonia", modCol)
                        rep.SetParameterValue("Ciudad", modCiu)
                        rep.SetParameterValue("Rfc", modRfc)
                        rep.SetParameterValue("Folio", modFolMa)
                        rep.SetParameterValue("FechaImpresion", modFecImp)
                        rep.SetParameterValue("Status", modFecSta)
                        rep.SetParameterValue("MesOpeNum", modMesOpe)
                        rep.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                        rep.SetParameterValue("Cuenta", modCtaContab)
                        rep.SetParameterValue("NomCuenta", modNomCtaContab)
                        ' SalIni and SalFin take modDecIni and modDecFin. Every variant of case 12
                        ' passes this pair, as does the cyrSalDia report of case 25.
                        rep.SetParameterValue("SalIni", modDecIni)
                        rep.SetParameterValue("SalFin", modDecFin)
                        CrystalReportViewer1.ReportSource = rep
                        CrystalReportViewer1.Zoom(1)
                    Catch ex As Exception
                        MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Else
                    ' Only 0 and 1 are handled; any other mintTipRep leaves the viewer without a
                    ' report.
                    Select Case mintTipRep
                        Case 0
                            Try
                                ' cyrAuxUno2 receives exactly the fourteen parameters of
                                ' cyrAuxUno; only the report class differs.
                                Dim rep As New cyrAuxUno2
                                davCdx = modDataView
                                Call Convierte_DataView_en_Tabla()
                                rep.SetDataSource(datTabla)
                                rep.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                                rep.SetParameterValue("Domicilio", modDom)
                                rep.SetParameterValue("Colonia", modCol)
                                rep.SetParameterValue("Ciudad", modCiu)
                                rep.SetParameterValue("Rfc", modRfc)
                                rep.SetParameterValue("Folio", modFolMa)
                                rep.SetParameterValue("FechaImpresion", modFecImp)
                                rep.SetParameterValue("Status", modFecSta)
                                rep.SetParameterValue("MesOpeNum", modMesOpe)
                                rep.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                                rep.SetParameterValue("Cuenta", modCtaContab)
                                rep.SetParameterValue("NomCuenta", modNomCtaContab)
                                rep.SetParameterValue("SalIni", modDecIni)
                                rep.SetParameterValue("SalFin", modDecFin)
                                CrystalReportViewer1.ReportSource = rep
                                CrystalReportViewer1.Zoom(1)
                            Catch ex As Exception
                                MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                            End Try
                        Case 1
                            Try
                                ' cyrAuxUnoRef, chosen when mintTipRep is 1, also receives the
                                ' same fourteen parameters as cyrAuxUno.
                                Dim rep As New cyrAuxUnoRef
                                davCdx = modDataView
                                Call Convierte_DataView_en_Tabla()
                                rep.SetDataSource(datTabla)
                                rep.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                                rep.SetParameterValue("Domicilio", modDom)
                                rep.SetParameterValue("Colonia", modCol)
                                rep.SetParameterValue("Ciudad", modCiu)
                                rep.SetParameterValue("Rfc", modRfc)
                                rep.SetParameterValue("Folio", modFolMa)
                                rep.SetParameterValue("FechaImpresion", modFecImp)
                                rep.SetParameterValue("Status", modFecSta)
                                rep.SetParameterValue("MesOpeNum", modMesOpe)
                                rep.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                                rep.SetParameterValue("Cuenta", modCtaContab)
                                rep.SetParameterValue("NomCuenta", modNomCtaContab)
                                rep.SetParameterValue("SalIni", modDecIni)
                                rep.SetParameterValue("SalFin", modDecFin)
                                CrystalReportViewer1.ReportSource = rep
                                CrystalReportViewer1.Zoom(1)
                            Catch ex As Exception
                                MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                            End Try
                    End Select
                End If
            ' Each converter reads davCdx, so davCdx is set immediately before each converter
            ' call. Swapping these pairs would copy the wrong view into a table. The three views
            ' come from modActView, modPasView and modCapView, in that order.
            Case 13
                Try
                    ' modActView is copied first, into datTabla, which is the table this branch
                    ' passes to SetDataSource further down.
                    davCdx = modActView
                    Call Convierte_DataView_en_Tabla()
                    davCdx = modPasView
                    ' Convierte_DataView_en_Tabla2 reads davCdx, which now holds modPasView, and
                    ' writes datTabla2, leaving the datTabla copied just above untouched.
                    Call Convierte_DataView_en_Tabla2()
                    davCdx = modCapView
                    ' Convierte_DataView_en_Tabla3 writes datTabla3 from modCapView, so after
                    ' these three pairs each table holds one view's rows.
                    Call Convierte_DataView_en_Tabla3()
                    cyrReporte13.SetDataSource(datTabla)
                    ' The header from NombreEmpresa to MesOpeNom matches that of cases 18 and 19
                    ' before their extra values, with Folio from modFolMa.
                    cyrReporte13.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte13.SetParameterValue("Domicilio", modDom)
                    cyrReporte13.SetParameterValue("Colonia", modCol)
                    cyrReporte13.SetParameterValue("Ciudad", modCiu)
                    cyrReporte13.SetParameterValue("Rfc", modRfc)
                    cyrReporte13.SetParameterValue("Folio", modFolMa)
                    cyrReporte13.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte13.SetParameterValue("Status", modFecSta)
                    cyrReporte13.SetParameterValue("MesOpeNum", modMesOpe)
                    cyrReporte13.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                    CrystalReportViewer1.ReportSource = cyrReporte13
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Case 14 copies a single view, modDataView, and sets the same ten header parameters
            ' as case 13.
            Case 14
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte14.SetDataSource(datTabla)
                    cyrReporte14.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte14.SetParameterValue("Domicilio", modDom)
                    cyrReporte14.SetParameterValue("Colonia", modCol)
                    cyrReporte14.SetParameterValue("Ciudad", modCiu)
                    cyrReporte14.SetParameterValue("Rfc", modRfc)
                    cyrReporte14.SetParameterValue("Folio", modFolMa)
                    cyrReporte14.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte14.SetParameterValue("Status", modFecSta)
                    cyrReporte14.SetParameterValue("MesOpeNum", modMesOpe)
                    cyrReporte14.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                    CrystalReportViewer1.ReportSource = cyrReporte14
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Cases 15, 16 and 17 each bind a form-level report with the company name only, with
            ' no header or period values.
            Case 15
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte15.SetDataSource(datTabla)
                    cyrReporte15.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte15
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 16
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte16.SetDataSource(datTabla)
                    cyrReporte16.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte16
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 17
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte17.SetDataSource(datTabla)
                    cyrReporte17.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte17
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Case 18 passes the ten header parameters, with Folio from modFolMa, and nothing
            ' more.
            Case 18
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte18.SetDataSource(datTabla)
                    cyrReporte18.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte18.SetParameterValue("Domicilio", modDom)
                    cyrReporte18.SetParameterValue("Colonia", modCol)
                    cyrReporte18.SetParameterValue("Ciudad", modCiu)
                    cyrReporte18.SetParameterValue("Rfc", modRfc)
                    cyrReporte18.SetParameterValue("Folio", modFolMa)
                    cyrReporte18.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte18.SetParameterValue("Status", modFecSta)
                    cyrReporte18.SetParameterValue("MesOpeNum", modMesOpe)
                    cyrReporte18.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                    CrystalReportViewer1.ReportSource = cyrReporte18
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Case 19 passes the header of case 18 plus the Cuenta and NomCuenta pair, twelve
            ' parameters in all.
            Case 19
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte19.SetDataSource(datTabla)
                    cyrReporte19.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte19.SetParameterValue("Domicilio", modDom)
                    cyrReporte19.SetParameterValue("Colonia", modCol)
                    cyrReporte19.SetParameterValue("Ciudad", modCiu)
                    cyrReporte19.SetParameterValue("Rfc", modRfc)
                    cyrReporte19.SetParameterValue("Folio", modFolMa)
                    cyrReporte19.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte19.SetParameterValue("Status", modFecSta)
                    cyrReporte19.SetParameterValue("MesOpeNum", modMesOpe)
                    cyrReporte19.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                    ' Cuenta and NomCuenta are filled from modClaveCec and modNomCec here, not
                    ' from modCtaContab and modNomCtaContab.
                    cyrReporte19.SetParameterValue("Cuenta", modClaveCec)
                    cyrReporte19.SetParameterValue("NomCuenta", modNomCec)
                    CrystalReportViewer1.ReportSource = cyrReporte19
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 20
                Try
                    ' Only the text "1" selects the dollar label; any other modMon value leaves
                    ' Moneda empty. Cases 21, 22, 38, 39, 57 and 58 apply the same rule.
                    If modMon = "1" Then
                        strMon = "Dólares"
                    Else
                        strMon = ""
                    End If
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte20.SetDataSource(datTabla)
                    cyrReporte20.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte20.SetParameterValue("Domicilio", modDom)
                    cyrReporte20.SetParameterValue("Colonia", modCol)
                    cyrReporte20.SetParameterValue("Ciudad", modCiu)
                    cyrReporte20.SetParameterValue("Rfc", modRfc)
                    cyrReporte20.SetParameterValue("Folio", modFolMa)
                    cyrReporte20.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte20.SetParameterValue("Status", modFecSta)
                    ' strMon was set at the top of this branch, so Moneda is either "Dólares" or
                    ' empty.
                    cyrReporte20.SetParameterValue("Moneda", strMon)
                    ' This report gets the year alone, with no month parameters.
                    cyrReporte20.SetParameterValue("Ano", modAno)
                    CrystalReportViewer1.ReportSource = cyrReporte20
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Case 21 is a graph report. It has no address header, but passes Titulo, Moneda and
            ' Ano beside the print date and status.
            Case 21
                Try
                    If modMon = "1" Then
                        strMon = "Dólares"
                    Else
                        strMon = ""
                    End If
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte21.SetDataSource(datTabla)
                    cyrReporte21.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte21.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte21.SetParameterValue("Status", modFecSta)
                    ' In the graph reports 21, 38 and 58, Titulo takes modNomCta.
                    cyrReporte21.SetParameterValue("Titulo", modNomCta)
                    cyrReporte21.SetParameterValue("Moneda", strMon)
                    cyrReporte21.SetParameterValue("Ano", modAno)
                    CrystalReportViewer1.ReportSource = cyrReporte21
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    ' The graph cases show only the exception text, under the title "Status",
                    ' instead of the numbered error message.
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ' ConfiguraReporte runs after the Try, so it is reached even when filling the
                ' report failed. Only cases 21, 22, 23, 38 and both variants of 58 call it; other
                ' reports keep the viewer's status bar and tabs.
                Call ConfiguraReporte()

            ' Case 22 sets Moneda the same way as case 21 but passes no Titulo. It sends the
            ' period text and the year instead.
            Case 22
                Try
                    If modMon = "1" Then
                        strMon = "Dólares"
                    Else
                        strMon = ""
                    End If
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte22.SetDataSource(datTabla)
                    cyrReporte22.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte22.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte22.SetParameterValue("Status", modFecSta)
                    ' Case 22 passes modPeriodo as it is, instead of joining month name and year.
                    cyrReporte22.SetParameterValue("MesOpeNom", modPeriodo)
                    cyrReporte22.SetParameterValue("Moneda", strMon)
                    cyrReporte22.SetParameterValue("Ano", modAno)
                    CrystalReportViewer1.ReportSource = cyrReporte22
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                Call ConfiguraReporte()

            ' Case 23 passes no Moneda parameter, so strMon is neither set nor read in this
            ' branch. It does pass MesOpeNom and Ano.
            Case 23
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte23.SetDataSource(datTabla)
                    cyrReporte23.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte23.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte23.SetParameterValue("Status", modFecSta)
                    cyrReporte23.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                    cyrReporte23.SetParameterValue("Ano", modAno)
                    CrystalReportViewer1.ReportSource = cyrReporte23
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                Call ConfiguraReporte()

            ' Case 24 binds cyrReporte24 with the company name only.
            Case 24
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte24.SetDataSource(datTabla)
                    cyrReporte24.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte24
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 25
                ' mintRep 0 selects cyrSalDia with the full header and balances, 1 selects
                ' cyrAgentes with only the company name; other values leave the viewer empty.
                Select Case mintRep
                    Case 0
                        ' cyrSalDia receives seventeen parameters: the ten header values, the
                        ' account pair, both balances, and the Titulo, SalPrm and SalPrmDia
                        ' values.
                        Dim cyrReporte25 As New cyrSalDia
                        Try
                            davCdx = modDataView
                            Call Convierte_DataView_en_Tabla()
                            cyrReporte25.SetDataSource(datTabla)
                            cyrReporte25.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrReporte25.SetParameterValue("Domicilio", modDom)
                            cyrReporte25.SetParameterValue("Colonia", modCol)
                            cyrReporte25.SetParameterValue("Ciudad", modCiu)
                            cyrReporte25.SetParameterValue("Rfc", modRfc)
                            cyrReporte25.SetParameterValue("Folio", modFolMa)
                            cyrReporte25.SetParameterValue("FechaImpresion", modFecImp)
                            cyrReporte25.SetParameterValue("Status", modFecSta)
                            cyrReporte25.SetParameterValue("MesOpeNum", modMesOpe)
                            cyrReporte25.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                            cyrReporte25.SetParameterValue("Cuenta", modCtaContab)
                            cyrReporte25.SetParameterValue("NomCuenta", modNomCtaContab)
                            cyrReporte25.SetParameterValue("SalIni", modDecIni)
                            cyrReporte25.SetParameterValue("SalFin", modDecFin)

                            ' Titulo, SalPrm and SalPrmDia are filled from modTit, modSalPrm and
                            ' modSalPrmDia.
                            cyrReporte25.SetParameterValue("Titulo", modTit)
                            cyrReporte25.SetParameterValue("SalPrm", modSalPrm)
                            cyrReporte25.SetParameterValue("SalPrmDia", modSalPrmDia)
                            CrystalReportViewer1.ReportSource = cyrReporte25
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1
                        ' cyrAgentes, chosen when mintRep is 1, takes only the company name.
                        Dim cyrReporte25 As New cyrAgentes
                        Try
                            davCdx = modDataView
                            Call Convierte_DataView_en_Tabla()
                            cyrReporte25.SetDataSource(datTabla)
                            cyrReporte25.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            CrystalReportViewer1.ReportSource = cyrReporte25
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            ' Case 26 passes the ten header parameters, with Folio from modFolMa and no extra
            ' values.
            Case 26
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte26.SetDataSource(datTabla)
                    cyrReporte26.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte26.SetParameterValue("Domicilio", modDom)
                    cyrReporte26.SetParameterValue("Colonia", modCol)
                    cyrReporte26.SetParameterValue("Ciudad", modCiu)
                    cyrReporte26.SetParameterValue("Rfc", modRfc)
                    cyrReporte26.SetParameterValue("Folio", modFolMa)
                    cyrReporte26.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte26.SetParameterValue("Status", modFecSta)
                    cyrReporte26.SetParameterValue("MesOpeNum", modMesOpe)
                    cyrReporte26.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                    CrystalReportViewer1.ReportSource = cyrReporte26
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Cases 27 and 28 bind their form-level reports with the company name only.
            Case 27
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte27.SetDataSource(datTabla)
                    cyrReporte27.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte27
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 28
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte28.SetDataSource(datTabla)
                    cyrReporte28.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte28
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Case 29 sets the full header with Folio from modFolDg, then the three PolProt
            ' values, and only after that decides between screen and printer.
            Case 29
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte29.SetDataSource(datTabla)
                    cyrReporte29.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte29.SetParameterValue("Domicilio", modDom)
                    cyrReporte29.SetParameterValue("Colonia", modCol)
                    cyrReporte29.SetParameterValue("Ciudad", modCiu)
                    cyrReporte29.SetParameterValue("Rfc", modRfc)
                    cyrReporte29.SetParameterValue("Folio", modFolDg)
                    cyrReporte29.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte29.SetParameterValue("Status", modFecSta)
                    cyrReporte29.SetParameterValue("MesOpeNum", modMesOpe)
                    cyrReporte29.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)

                    ' PolProt, NomPolProt and TipPol take modPolPro, modNomPolPro and
                    ' modTipPolPro, in that order.
                    cyrReporte29.SetParameterValue("PolProt", modPolPro)
                    cyrReporte29.SetParameterValue("NomPolProt", modNomPolPro)
                    cyrReporte29.SetParameterValue("TipPol", modTipPolPro)

                    ' Only a modStaExhRep of 1 allows direct printing; any other value always
                    ' shows the report in the viewer.
                    If modStaExhRep = 1 Then
                        ' Case 6 compares modExhPol with the text "1", but this test converts it
                        ' to a truth value.
                        If modExhPol Then 'Si es true exhibe reporte en pantalla si es false envia a imprimir
                            CrystalReportViewer1.ReportSource = cyrReporte29
                            CrystalReportViewer1.Zoom(1)
                        Else
                            ' One copy of every page is printed with no dialog, then the form
                            ' closes while it is still inside Load.
                            cyrReporte29.PrintToPrinter(1, False, 0, 0)
                            Me.Close()
                        End If
                    Else
                        ' Reached for any modStaExhRep other than 1, so modExhPol is not read at
                        ' all on this path.
                        CrystalReportViewer1.ReportSource = cyrReporte29
                        CrystalReportViewer1.Zoom(1)
                    End If

                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Case 30 binds cyrReporte30 with the company name only.
            Case 30
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte30.SetDataSource(datTabla)
                    cyrReporte30.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte30
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 31
                ' mTit 0 uses cyrRelAuxTodo and 1 uses cyrRelAuxTodo2; both receive the same
                ' parameters. Other values leave the viewer empty.
                Select Case mTit
                    Case 0
                        ' cyrREporte31 is a local of this arm; the arm for mTit 1 declares its own
                        ' cyrREporte311.
                        Dim cyrREporte31 As New cyrRelAuxTodo
                        Try
                            davCdx = modDataView
                            Call Convierte_DataView_en_Tabla()
                            cyrREporte31.SetDataSource(datTabla)
                            cyrREporte31.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrREporte31.SetParameterValue("Domicilio", modDom)
                            cyrREporte31.SetParameterValue("Colonia", modCol)
                            cyrREporte31.SetParameterValue("Ciudad", modCiu)
                            cyrREporte31.SetParameterValue("Rfc", modRfc)
                            cyrREporte31.SetParameterValue("FechaImpresion", modFecImp)
                            cyrREporte31.SetParameterValue("Status", modFecSta)
                            cyrREporte31.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                            ' Ini, Deb, Hab and Fin come from mDecIni, mDecDeb, mDecHab and
                            ' mDecFin. These two reports get no Folio or MesOpeNum parameter.
                            cyrREporte31.SetParameterValue("Ini", mDecIni)
                            cyrREporte31.SetParameterValue("Deb", mDecDeb)
                            cyrREporte31.SetParameterValue("Hab", mDecHab)
                            cyrREporte31.SetParameterValue("Fin", mDecFin)
                            CrystalReportViewer1.ReportSource = cyrREporte31
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1
                        Dim cyrREporte311 As New cyrRelAuxTodo2
                        Try
                            davCdx = modDataView
                            Call Convierte_DataView_en_Tabla()
                            cyrREporte311.SetDataSource(datTabla)
                            cyrREporte311.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrREporte311.SetParameterValue("Domicilio", modDom)
                            cyrREporte311.SetParameterValue("Colonia", modCol)
                            cyrREporte311.SetParameterValue("Ciudad", modCiu)
                            cyrREporte311.SetParameterValue("Rfc", modRfc)
                            cyrREporte311.SetParameterValue("FechaImpresion", modFecImp)
                            cyrREporte311.SetParameterValue("Status", modFecSta)
                            cyrREporte311.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                            cyrREporte311.SetParameterValue("Ini", mDecIni)
                            cyrREporte311.SetParameterValue("Deb", mDecDeb)
                            cyrREporte311.SetParameterValue("Hab", mDecHab)
                            cyrREporte311.SetParameterValue("Fin", mDecFin)
                            CrystalReportViewer1.ReportSource = cyrREporte311
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select


            ' Cases 32 to 34 pass the same five parameters, ending with Filtro from modFiltro.
            Case 32
                ' These three cases pass MesOpeNom without MesOpeNum, and no address fields or
                ' Folio, unlike the full header used elsewhere.
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte32.SetDataSource(datTabla)
                    cyrReporte32.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte32.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte32.SetParameterValue("Status", modFecSta)
                    cyrReporte32.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                    cyrReporte32.SetParameterValue("Filtro", modFiltro)
                    CrystalReportViewer1.ReportSource = cyrReporte32
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Case 33 repeats case 32 with cyrReporte33.
            Case 33
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte33.SetDataSource(datTabla)
                    cyrReporte33.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte33.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte33.SetParameterValue("Status", modFecSta)
                    cyrReporte33.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                    cyrReporte33.SetParameterValue("Filtro", modFiltro)
                    CrystalReportViewer1.ReportSource = cyrReporte33
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Case 34 repeats case 32 with cyrReporte34.
            Case 34
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte34.SetDataSource(datTabla)
                    cyrReporte34.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte34.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte34.SetParameterValue("Status", modFecSta)
                    cyrReporte34.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                    cyrReporte34.SetParameterValue("Filtro", modFiltro)
                    CrystalReportViewer1.ReportSource = cyrReporte34
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Case 35 uses the ten header parameters with Folio from modFolMa and adds MgeCtaAju,
            ' as cyrBalCom does in case 10.
            Case 35
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte35.SetDataSource(datTabla)
                    cyrReporte35.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte35.SetParameterValue("Domicilio", modDom)
                    cyrReporte35.SetParameterValue("Colonia", modCol)
                    cyrReporte35.SetParameterValue("Ciudad", modCiu)
                    cyrReporte35.SetParameterValue("Rfc", modRfc)
                    cyrReporte35.SetParameterValue("Folio", modFolMa)
                    cyrReporte35.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte35.SetParameterValue("Status", modFecSta)
                    cyrReporte35.SetParameterValue("MesOpeNum", modMesOpe)
                    cyrReporte35.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                    cyrReporte35.SetParameterValue("MgeCtaAju", modMgeCtaAju)
                    CrystalReportViewer1.ReportSource = cyrReporte35
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Case 36 takes Folio from modFolDg and adds Cuenta, eleven parameters in all.
            Case 36
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte36.SetDataSource(datTabla)
                    cyrReporte36.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte36.SetParameterValue("Domicilio", modDom)
                    cyrReporte36.SetParameterValue("Colonia", modCol)
                    cyrReporte36.SetParameterValue("Ciudad", modCiu)
                    cyrReporte36.SetParameterValue("Rfc", modRfc)
                    cyrReporte36.SetParameterValue("Folio", modFolDg)
                    cyrReporte36.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte36.SetParameterValue("Status", modFecSta)
                    cyrReporte36.SetParameterValue("MesOpeNum", modMesOpe)
                    cyrReporte36.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                    ' Cuenta takes modCta here and in case 37, not modCtaContab.
                    cyrReporte36.SetParameterValue("Cuenta", modCta)
                    CrystalReportViewer1.ReportSource = cyrReporte36
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Case 37 repeats case 36 with cyrReporte37.
            Case 37
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte37.SetDataSource(datTabla)
                    cyrReporte37.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte37.SetParameterValue("Domicilio", modDom)
                    cyrReporte37.SetParameterValue("Colonia", modCol)
                    cyrReporte37.SetParameterValue("Ciudad", modCiu)
                    cyrReporte37.SetParameterValue("Rfc", modRfc)
                    cyrReporte37.SetParameterValue("Folio", modFolDg)
                    cyrReporte37.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte37.SetParameterValue("Status", modFecSta)
                    cyrReporte37.SetParameterValue("MesOpeNum", modMesOpe)
                    cyrReporte37.SetParameterValue("MesOpeNom", modNomMes + " " + modAno)
                    cyrReporte37.SetParameterValue("Cuenta", modCta)
                    CrystalReportViewer1.ReportSource = cyrReporte37
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Case 38 is a graph report handled like case 21, with TitRep added. It also calls
            ' ConfiguraReporte after its Try.
            Case 38
                Try
                    If modMon = "1" Then
                        strMon = "Dólares"
                    Else
                        strMon = ""
                    End If
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte38.SetDataSource(datTabla)
                    cyrReporte38.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte38.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte38.SetParameterValue("Status", modFecSta)
                    cyrReporte38.SetParameterValue("Titulo", modNomCta)
                    cyrReporte38.SetParameterValue("Moneda", strMon)
                    cyrReporte38.SetParameterValue("Ano", modAno)
                    ' TitRep takes modTitRep here and in cases 39, 57 and 58.
                    cyrReporte38.SetParameterValue("TitRep", modTitRep)
                    CrystalReportViewer1.ReportSource = cyrReporte38
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                Call ConfiguraReporte()

            ' Case 39 sets Moneda like the graph cases but passes the full address header and no
            ' MesOpe parameters. It uses the numbered error message and makes no ConfiguraReporte
            ' call.
            Case 39
                Try
                    If modMon = "1" Then
                        strMon = "Dólares"
                    Else
                        strMon = ""
                    End If
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte39.SetDataSource(datTabla)
                    cyrReporte39.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte39.SetParameterValue("Domicilio", modDom)
                    cyrReporte39.SetParameterValue("Colonia", modCol)
                    cyrReporte39.SetParameterValue("Ciudad", modCiu)
                    cyrReporte39.SetParameterValue("Rfc", modRfc)
                    cyrReporte39.SetParameterValue("Folio", modFolMa)
                    cyrReporte39.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte39.SetParameterValue("Status", modFecSta)
                    cyrReporte39.SetParameterValue("Moneda", strMon)
                    cyrReporte39.SetParameterValue("TitRep", modTitRep)
                    cyrReporte39.SetParameterValue("Ano", modAno)
                    CrystalReportViewer1.ReportSource = cyrReporte39
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Case 40 binds cyrReporte40 with the company name only.
            Case 40
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte40.SetDataSource(datTabla)
                    cyrReporte40.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte40
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Cases 41 and 42 bind their form-level reports with the company name only.
            Case 41
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte41.SetDataSource(datTabla)
                    cyrReporte41.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte41
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 42
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte42.SetDataSource(datTabla)
                    cyrReporte42.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte42
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 43
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte43.SetDataSource(datTabla)
                    cyrReporte43.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' The four group and selection parameters come from modGpo, modNomGpo, modSel
                    ' and modNomSel; case 44 sets the same four.
                    cyrReporte43.SetParameterValue("Gpo", modGpo)
                    cyrReporte43.SetParameterValue("NomGpo", modNomGpo)
                    cyrReporte43.SetParameterValue("Sel", modSel)
                    cyrReporte43.SetParameterValue("NomSel", modNomSel)
                    CrystalReportViewer1.ReportSource = cyrReporte43
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Case 44 sets the same five parameters as case 43 on cyrReporte44.
            Case 44
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte44.SetDataSource(datTabla)
                    cyrReporte44.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte44.SetParameterValue("Gpo", modGpo)
                    cyrReporte44.SetParameterValue("NomGpo", modNomGpo)
                    cyrReporte44.SetParameterValue("Sel", modSel)
                    cyrReporte44.SetParameterValue("NomSel", modNomSel)
                    CrystalReportViewer1.ReportSource = cyrReporte44
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Cases 45, 46 and 47 each pass only the company name.
            Case 45
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte45.SetDataSource(datTabla)
                    cyrReporte45.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte45
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 46
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte46.SetDataSource(datTabla)
                    cyrReporte46.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte46
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 47
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte47.SetDataSource(datTabla)
                    cyrReporte47.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte47
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 48
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte48.SetDataSource(datTabla)
                    cyrReporte48.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' Key and name are joined by two spaces; for example "P001" and "Norte" give
                    ' "P001  Norte". Case 49 builds the same text.
                    cyrReporte48.SetParameterValue("Proveedor", modCvePrv + "  " + modNomPrv)
                    CrystalReportViewer1.ReportSource = cyrReporte48
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Case 49 builds the same Proveedor text as case 48, with key and name joined by two
            ' spaces.
            Case 49
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte49.SetDataSource(datTabla)
                    cyrReporte49.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte49.SetParameterValue("Proveedor", modCvePrv + "  " + modNomPrv)

                    CrystalReportViewer1.ReportSource = cyrReporte49
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 50
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte50.SetDataSource(datTabla)
                    cyrReporte50.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' Mensaje and Ano come from modMsg and modAno; case 51 sets the same pair.
                    cyrReporte50.SetParameterValue("Mensaje", modMsg)
                    cyrReporte50.SetParameterValue("Ano", modAno)
                    CrystalReportViewer1.ReportSource = cyrReporte50
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Case 51 sets the same three parameters as case 50 on cyrReporte51.
            Case 51
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte51.SetDataSource(datTabla)
                    cyrReporte51.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte51.SetParameterValue("Mensaje", modMsg)
                    cyrReporte51.SetParameterValue("Ano", modAno)
                    CrystalReportViewer1.ReportSource = cyrReporte51
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Cases 52, 54 and 56 pass only the company name.
            Case 52
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrreporte52.SetDataSource(datTabla)
                    cyrreporte52.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrreporte52
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Cases 53 and 55 add Titulo from modFiltro to the company name.
            Case 53
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrreporte53.SetDataSource(datTabla)
                    cyrreporte53.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrreporte53.SetParameterValue("Titulo", modFiltro)
                    CrystalReportViewer1.ReportSource = cyrreporte53
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 54
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrreporte54.SetDataSource(datTabla)
                    cyrreporte54.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrreporte54
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 55
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrreporte55.SetDataSource(datTabla)
                    cyrreporte55.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrreporte55.SetParameterValue("Titulo", modFiltro)
                    CrystalReportViewer1.ReportSource = cyrreporte55
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 56
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrreporte56.SetDataSource(datTabla)
                    cyrreporte56.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrreporte56
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' mTipRep 0 uses cyrCompAnual and 1 uses cyrCompAnual2, with identical parameters;
            ' other values leave the viewer empty.
            Case 57
                Select Case mTipRep
                    Case 0
                        ' Here cyrReporte58 is a local of type cyrCompAnual, separate from the
                        ' locals of the same name in the other arm and in case 58.
                        Dim cyrReporte58 As New cyrCompAnual
                        Try
                            ' strMon is set inside each arm, so whichever arm runs passes a Moneda
                            ' value derived from modMon at this moment.
                            If modMon = "1" Then
                                strMon = "Dólares"
                            Else
                                strMon = ""
                            End If
                            davCdx = modDataView
                            Call Convierte_DataView_en_Tabla()
                            cyrReporte58.SetDataSource(datTabla)
                            cyrReporte58.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrReporte58.SetParameterValue("Domicilio", modDom)
                            cyrReporte58.SetParameterValue("Colonia", modCol)
                            cyrReporte58.SetParameterValue("Ciudad", modCiu)
                            cyrReporte58.SetParameterValue("Rfc", modRfc)
                            cyrReporte58.SetParameterValue("Folio", modFolMa)
                            cyrReporte58.SetParameterValue("FechaImpresion", modFecImp)
                            cyrReporte58.SetParameterValue("Status", modFecSta)
                            cyrReporte58.SetParameterValue("Moneda", strMon)
                            cyrReporte58.SetParameterValue("TitRep", modTitRep)
                            ' a01 to a05 are filled from mA01 to mA05 in that order.
                            cyrReporte58.SetParameterValue("a01", mA01)
                            cyrReporte58.SetParameterValue("a02", mA02)
                            cyrReporte58.SetParameterValue("a03", mA03)
                            cyrReporte58.SetParameterValue("a04", mA04)
                            cyrReporte58.SetParameterValue("a05", mA05)
                            ' Promedio takes mMsgPrm and Mes takes mMes; the graph variants of
                            ' case 58 pass the same two values.
                            cyrReporte58.SetParameterValue("Promedio", mMsgPrm)
                            cyrReporte58.SetParameterValue("Mes", mMes)
                            CrystalReportViewer1.ReportSource = cyrReporte58
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1
                        ' cyrCompAnual2 gets the same seventeen parameters as cyrCompAnual, in the
                        ' same order.
                        Dim cyrReporte58 As New cyrCompAnual2
                        Try
                            If modMon = "1" Then
                                strMon = "Dólares"
                            Else
                                strMon = ""
                            End If
                            davCdx = modDataView
                            Call Convierte_DataView_en_Tabla()
                            cyrReporte58.SetDataSource(datTabla)
                            cyrReporte58.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrReporte58.SetParameterValue("Domicilio", modDom)
                            cyrReporte58.SetParameterValue("Colonia", modCol)
                            cyrReporte58.SetParameterValue("Ciudad", modCiu)
                            cyrReporte58.SetParameterValue("Rfc", modRfc)
                            cyrReporte58.SetParameterValue("Folio", modFolMa)
                            cyrReporte58.SetParameterValue("FechaImpresion", modFecImp)
                            cyrReporte58.SetParameterValue("Status", modFecSta)
                            cyrReporte58.SetParameterValue("Moneda", strMon)
                            cyrReporte58.SetParameterValue("TitRep", modTitRep)
                            cyrReporte58.SetParameterValue("a01", mA01)
                            cyrReporte58.SetParameterValue("a02", mA02)
                            cyrReporte58.SetParameterValue("a03", mA03)
                            cyrReporte58.SetParameterValue("a04", mA04)
                            cyrReporte58.SetParameterValue("a05", mA05)
                            cyrReporte58.SetParameterValue("Promedio", mMsgPrm)
                            cyrReporte58.SetParameterValue("Mes", mMes)
                            CrystalReportViewer1.ReportSource = cyrReporte58
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            ' mTipRep 0 and 1 select the two graph variants. Each calls ConfiguraReporte after its
            ' own Try, so the call runs once per variant.
            Case 58
                ' The case 58 graph variants have no address header and no a01 to a05. They add
                ' Titulo from modNomCta and MsgAnos from mMsgAnos.
                Select Case mTipRep
                    Case 0
                        Dim cyrReporte58 As New cyrCompAnualGraf
                        Try
                            If modMon = "1" Then
                                strMon = "Dólares"
                            Else
                                strMon = ""
                            End If
                            davCdx = modDataView
                            Call Convierte_DataView_en_Tabla()
                            cyrReporte58.SetDataSource(datTabla)
                            cyrReporte58.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrReporte58.SetParameterValue("FechaImpresion", modFecImp)
                            cyrReporte58.SetParameterValue("Status", modFecSta)
                            cyrReporte58.SetParameterValue("Titulo", modNomCta)
                            cyrReporte58.SetParameterValue("Moneda", strMon)
                            cyrReporte58.SetParameterValue("TitRep", modTitRep)
                            cyrReporte58.SetParameterValue("Promedio", mMsgPrm)
                            ' MsgAnos is passed only in these graph variants, not in the table
                            ' reports of case 57.
                            cyrReporte58.SetParameterValue("MsgAnos", mMsgAnos)
                            cyrReporte58.SetParameterValue("Mes", mMes)
                            CrystalReportViewer1.ReportSource = cyrReporte58
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                        ' This call runs after the Try of mTipRep 0, even when that Try failed;
                        ' the other arm makes its own call after its Try.
                        Call ConfiguraReporte()
                    Case 1
                        Dim cyrReporte58 As New cyrCompAnualGraf2
                        Try
                            If modMon = "1" Then
                                strMon = "Dólares"
                            Else
                                strMon = ""
                            End If
                            davCdx = modDataView
                            Call Convierte_DataView_en_Tabla()
                            cyrReporte58.SetDataSource(datTabla)
                            cyrReporte58.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrReporte58.SetParameterValue("FechaImpresion", modFecImp)
                            cyrReporte58.SetParameterValue("Status", modFecSta)
                            cyrReporte58.SetParameterValue("Titulo", modNomCta)
                            cyrReporte58.SetParameterValue("Moneda", strMon)
                            cyrReporte58.SetParameterValue("TitRep", modTitRep)
                            cyrReporte58.SetParameterValue("Promedio", mMsgPrm)
                            cyrReporte58.SetParameterValue("MsgAnos", mMsgAnos)
                            cyrReporte58.SetParameterValue("Mes", mMes)
                            CrystalReportViewer1.ReportSource = cyrReporte58
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                        Call ConfiguraReporte()
                End Select
            ' Cases 60 to 63 each bind a form-level report with the company name only.
            Case 60
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte60.SetDataSource(datTabla)
                    cyrReporte60.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte60
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 61
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte61.SetDataSource(datTabla)
                    cyrReporte61.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte61
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 62
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte62.SetDataSource(datTabla)
                    cyrReporte62.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte62
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 63
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte63.SetDataSource(datTabla)
                    cyrReporte63.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte63
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Codes 90 and 91 follow 63 directly; codes 64 to 89 have no branch and show nothing.
            Case 90
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte90.SetDataSource(datTabla)
                    cyrReporte90.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' RangoFechas takes modFechas.
                    cyrReporte90.SetParameterValue("RangoFechas", modFechas)
                    CrystalReportViewer1.ReportSource = cyrReporte90
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Case 91 binds cyrReporte91 with the company name only, without the RangoFechas
            ' parameter of case 90.
            Case 91
                Try
                    davCdx = modDataView
                    Call Convierte_DataView_en_Tabla()
                    cyrReporte91.SetDataSource(datTabla)
                    cyrReporte91.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte91
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
        End Select
        ' Runs after every branch, including those that closed the window after printing.
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Copies the rows visible through davCdx into a new datTabla with the same schema. The loop
    ''' walks the view by index, not the underlying table, so the view's RowFilter and Sort decide
    ''' which rows reach the report and in what order. For example, a table of 10 rows whose view
    ''' filter leaves 3 gives a datTabla of 3 rows. An empty view gives an empty table that still
    ''' has all its columns, so the report opens with no detail lines instead of failing.
    ''' </summary>
    Private Sub Convierte_DataView_en_Tabla()
        ' Clone takes the columns and constraints but no rows. It replaces datTabla with a new
        ' object on every call, so a report never sees rows left from an earlier copy.
        datTabla = davCdx.Table.Clone
        ' When Count is 0 the body never runs. The counter is the form field intI, which the two
        ' sibling routines share, so none of them may be called from inside another's loop.
        For intI = 0 To davCdx.Count - 1 'repite el procedimiento hasta el numero de registros del dataview
            ' ImportRow copies the row's values and row state into datTabla; the source table
            ' keeps its own row.
            datTabla.ImportRow(davCdx(intI).Row) 'Agrega el reglón actual del dataview al datatable
        Next intI
    End Sub
    ''' <summary>
    ''' Same copy as Convierte_DataView_en_Tabla, but into datTabla2. It also reads davCdx, so the
    ''' caller points davCdx at the right view first.
    ''' </summary>
    Private Sub Convierte_DataView_en_Tabla2()
        ' Clone gives datTabla2 a fresh, empty table with the schema of the view's table, so each
        ' call starts from zero rows.
        datTabla2 = davCdx.Table.Clone
        ' With modPasView in davCdx, as case 13 arranges, Count is that view's visible row count;
        ' for example, 5 visible rows run intI from 0 to 4.
        For intI = 0 To davCdx.Count - 1 'repite el procedimiento hasta el numero de registros del dataview
            ' davCdx(intI).Row is the DataRow behind the view row at that position, and ImportRow
            ' adds a copy of it to datTabla2.
            datTabla2.ImportRow(davCdx(intI).Row) 'Agrega el reglón actual del dataview al datatable
        Next intI
    End Sub
    ''' <summary>
    ''' Same copy as Convierte_DataView_en_Tabla, but into datTabla3. It also reads davCdx, so the
    ''' caller points davCdx at the right view first.
    ''' </summary>
    Private Sub Convierte_DataView_en_Tabla3()
        ' When called from case 13, this builds a fresh empty copy of the schema behind
        ' modCapView.
        datTabla3 = davCdx.Table.Clone
        ' A view with 3 visible rows runs intI through 0, 1 and 2, adding three rows in the view's
        ' order.
        For intI = 0 To davCdx.Count - 1 'repite el procedimiento hasta el numero de registros del dataview
            ' The imported row keeps its values and row state, and the source view and table are
            ' left unchanged.
            datTabla3.ImportRow(davCdx(intI).Row) 'Agrega el reglón actual del dataview al datatable
        Next intI
    End Sub

    ''' <summary>
    ''' Adjusts the viewer's own child controls after a report is assigned: it hides the status bar
    ''' and shrinks the tab strip inside the page view. It finds them by type name, so it depends on
    ''' the viewer's internal control layout.
    ''' </summary>
    Private Sub ConfiguraReporte()
        ' objPagVie stays Nothing unless a direct child whose type name is PageView is found, and
        ' it is read only inside that Case.
        Dim objPagVie As CrystalDecisions.Windows.Forms.PageView
        ' obj is typed Object so that each child can be inspected by its type name before any
        ' cast.
        Dim obj As Object
        ' Holds the upper-cased type name that the Select below compares.
        Dim vstrObject As String
        ' Starts as a detached TabControl. If no child named PageView is found, the With block
        ' below still has an object to change, and nothing on screen is affected.
        Dim objTabCon As New TabControl

        ' Only direct children of the viewer are examined; a PageView or StatusBar nested deeper
        ' is never found.
        For Each obj In CrystalReportViewer1.Controls
            ' The type name is upper-cased so the match does not depend on its casing.
            vstrObject = UCase(obj.GetType.Name)
            ' GetType.Name is the short class name without its namespace, so a class named
            ' PageView or StatusBar from any namespace matches.
            Select Case vstrObject
                Case "PAGEVIEW"
                    ' Assigning an Object to a PageView variable is an implicit narrowing
                    ' conversion. It compiles only with Option Strict Off and throws
                    ' InvalidCastException at run time if the child is a different class that
                    ' shares the name.
                    objPagVie = obj
                    ' The first child of the page view must be a TabControl, or this assignment
                    ' throws. ConfiguraReporte is called outside the callers' Try blocks, so such
                    ' an exception leaves ExhibeReporte and reaches the Load handler.
                    objTabCon = objPagVie.Controls(0)
                ' Hiding the status bar only makes it invisible; the control stays in the viewer's
                ' Controls collection.
                Case "STATUSBAR"
                    ' The cast succeeds only if the control named StatusBar is the Windows Forms
                    ' StatusBar class.
                    CType(obj, StatusBar).Visible = False
            End Select
        Next
        'Oculta botones de navegacion de encabezado
        With objTabCon
            ' A one-pixel tab height, together with fixed sizing and button appearance, leaves the
            ' tab strip practically invisible while the page area keeps its space.
            .ItemSize = New Size(0, 1)
            ' Fixed size mode makes every tab use ItemSize instead of growing to fit its text.
            .SizeMode = TabSizeMode.Fixed
            .Appearance = TabAppearance.Buttons
        End With
    End Sub

End Class
End Namespace
