' Loads the payroll rows of one folio from the view vwNomCdx2 and enriches each row with employee,
' position, department, classification and stamp data read from other tables. Leer_FolNom turns
' modClavePol into strFolNom. Exhibe_gridNom then loads the rows for that folio into dasEmp and
' davEmp, and Asigna_ClaDepPue writes classification, department and position codes and names into
' them. carga_Vista walks the same rows to compose a full name and to fill the UUID and its date.
' Values pass between methods through form-level fields, and each lookup relies on its connection
' already being open.
Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_ConsultarPolsRes
    Inherits System.Windows.Forms.Form

    Private Sub Exhibe_gridNom()
        Try
            dasEmp.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' Only rows of the folio that Leer_FolNom stored in strFolNom and with aSta equal to
            ' "1" are loaded.
            strEmp = "SELECT * FROM vwNomCdx2 WHERE aFolNom = " & PreparaStr(strFolNom) & " AND aSta = " & PreparaStr("1")
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNom)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")         'Se asigna el datatable con la posicion del Dataset de donde se tomaran los datos
            If Not dasEmp Is Nothing Then
                davEmp = New DataView                       ' Se instancia un nuevo dataview
                ' davEmp is the table's DefaultView. With no sort or filter set, view position
                ' intI and Rows(intI) refer to the same row, so the values set here and the values
                ' read in carga_Vista line up.
                davEmp = dasEmp.Tables("tabEmp").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        ' Asigna_ClaDepPue runs only when at least one row came back. It opens its own lookup
        ' connections.
        If davEmp.Count > 0 Then
            Asigna_ClaDepPue()
        End If
    End Sub

    Private Sub carga_Vista()

        If davEmp.Count > 0 Then
            ' intMax is set to the row count before Parametros_ProgressBar runs, and the loop
            ' calls PerformStep once per row.
            intMax = davEmp.Count
            Parametros_ProgressBar()
            ' Each lookup gets its own open connection because Leer_Emp keeps darEmp open while
            ' Leer_Pue, Leer_Dep and Leer_Cla run their readers. A SqlConnection without MARS
            ' cannot hold two open readers at once.
            cnnBDNom.ConnectionString = modstrcnnBDNom : cnnBDNom.Open()
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom : cnnBDNomEmp.Open()
            cnnBDNomPue.ConnectionString = modstrcnnBDNom : cnnBDNomPue.Open()
            cnnBDNomDep.ConnectionString = modstrcnnBDNom : cnnBDNomDep.Open()
            cnnBDNomCla.ConnectionString = modstrcnnBDNom : cnnBDNomCla.Open()
            cnnBDNomGpo.ConnectionString = modstrcnnBDNom : cnnBDNomGpo.Open()
            cnnBDNomCiu.ConnectionString = modstrcnnBDNom : cnnBDNomCiu.Open()
            cnnBDNomTim.ConnectionString = modstrcnnBDNom : cnnBDNomTim.Open()
            For intI = 0 To davEmp.Count - 1
                PBar1.PerformStep()
                Try
                    ' The row is taken from the table by index rather than through davEmp. This
                    ' relies on the view being unsorted.
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                    Try
                        Try     'aCve
                            strClave = dr1.Item("aCve")
                        Catch ex As Exception
                            strClave = ""
                        End Try
                        ' Leer_Emp first resets strNom, strPat and strMat to "". An employee key
                        ' with no match therefore produces a blank name, not the previous row's
                        ' name.
                        Leer_Emp()
                        Try    'aNomc
                            ' A first character of "1" in modVecNom puts strPat and strMat before
                            ' strNom. For example, strPat "Ruiz", strMat "" and strNom "Ana" give
                            ' "Ruiz  Ana", and the double space stays because Trim at the write
                            ' only strips the ends.
                            If Mid(modVecNom, 1, 1) = "1" Then
                                strNomCom = strPat.Trim & " " & strMat.Trim & " " & strNom.Trim
                            Else
                                strNomCom = strNom.Trim & " " & strPat.Trim & " " & strMat.Trim
                            End If
                        Catch ex As Exception
                            strNomCom = ""
                        End Try
                        Try
                            dr1.Item("aNomc") = strNomCom.Trim
                        Catch ex As Exception
                            dr1.Item("aNomc") = ""
                        End Try
                        ' Leer_Tim matches on both the folio and this row's employee key. With no
                        ' stamp row, aUuid and aFecUuid receive "".
                        Leer_Tim()
                        Try     'aUuid
                            dr1.Item("aUuid") = strUuid.Trim
                        Catch ex As Exception
                            dr1.Item("aUuid") = ""
                        End Try
                        Try
                            dr1.Item("aFecUuid") = strFecUuid.Trim
                        Catch ex As Exception
                            dr1.Item("aFecUuid") = ""
                        End Try
                    Catch ex As Exception
                        'Sin info
                    End Try
                Catch ex As Exception
                    ' A failure on one row shows its message and the loop continues with the next
                    ' row.
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
            cnnBDNom.Close() : cnnBDNom.Dispose()
            cnnBDNomEmp.Close() : cnnBDNomEmp.Dispose()
            cnnBDNomPue.Close() : cnnBDNomPue.Dispose()
            cnnBDNomDep.Close() : cnnBDNomDep.Dispose()
            cnnBDNomCla.Close() : cnnBDNomCla.Dispose()
            cnnBDNomGpo.Close() : cnnBDNomGpo.Dispose()
            cnnBDNomCiu.Close() : cnnBDNomCiu.Dispose()
            cnnBDNomTim.Close() : cnnBDNomTim.Dispose()
            PBar1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Only the four connections that Leer_Emp and its nested lookups use are opened here.
    ''' </summary>
    Private Sub Asigna_ClaDepPue()
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom : cnnBDNomEmp.Open()
        cnnBDNomPue.ConnectionString = modstrcnnBDNom : cnnBDNomPue.Open()
        cnnBDNomDep.ConnectionString = modstrcnnBDNom : cnnBDNomDep.Open()
        cnnBDNomCla.ConnectionString = modstrcnnBDNom : cnnBDNomCla.Open()
        For intI = 0 To davEmp.Count - 1
            Try
                strClave = davEmp(intI).Item("aCve").ToString
            Catch ex As Exception
                strClave = ""
            End Try
            Leer_Emp()
            ' These fields are reset to "" at the start of each Leer_Emp call. An unmatched
            ' employee, or a code column that failed to read, therefore writes blanks instead of
            ' carrying over the previous row's values.
            davEmp(intI).Item("aCla") = strCveCla
            davEmp(intI).Item("aNdaCon") = strNomCla
            davEmp(intI).Item("aDep") = strCveDep
            davEmp(intI).Item("aNde") = strNomDep
            davEmp(intI).Item("aPue") = strCvePue
            davEmp(intI).Item("aNpu") = strNomPue
        Next
        cnnBDNomEmp.Close() : cnnBDNomEmp.Dispose()
        cnnBDNomPue.Close() : cnnBDNomPue.Dispose()
        cnnBDNomDep.Close() : cnnBDNomDep.Dispose()
        cnnBDNomCla.Close() : cnnBDNomCla.Dispose()
    End Sub

    ''' <summary>
    ''' Reads the first NomEmp row for strClave by column ordinal. Each column sits in its own Try,
    ''' so a null value (GetString throws on DBNull) or a wrong type falls back to a default without
    ''' stopping the other columns.
    ''' </summary>
    Private Sub Leer_Emp()
        Try     'Lee datos generales
            bolExisteEmp = False
            strNom = "" : strPat = "" : strMat = ""
            strCveCla = "" : strNomCla = ""
            strCveDep = "" : strNomDep = ""
            strCvePue = "" : strNomPue = ""
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " & PreparaStr(strClave)
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader()
            If darEmp.HasRows = True Then
                If darEmp.Read() Then
                    Try
                        strRfc = darEmp.GetString(1).Trim
                    Catch ex As Exception
                        strRfc = ""
                    End Try
                    Try     'aNomc
                        strNom = darEmp.GetString(3).Trim
                    Catch ex As Exception
                        strNom = ""
                    End Try
                    Try     'aNomc
                        strPat = darEmp.GetString(4).Trim
                    Catch ex As Exception
                        strPat = ""
                    End Try
                    Try     'aNomc
                        strMat = darEmp.GetString(5).Trim
                    Catch ex As Exception
                        strMat = ""
                    End Try

                    Try     'aScvIMSS
                        strIms = darEmp.GetString(15).Trim
                    Catch ex As Exception
                        strIms = ""
                    End Try
                    Try
                        strCur = darEmp.GetString(16).Trim
                    Catch ex As Exception
                        strCur = ""
                    End Try
                    Try     'aPue
                        strCvePue = darEmp.GetString(17).Trim
                        Leer_Pue()
                    Catch ex As Exception
                        strCvePue = ""
                    End Try
                    Try     'aDep
                        strCveDep = darEmp.GetString(18).Trim
                        ' The department lookup is skipped when column 18 cannot be read as a
                        ' string, which leaves strNomDep at "".
                        Leer_Dep()
                    Catch ex As Exception
                        strCveDep = ""
                    End Try
                    Try     'decSue
                        strCmbBas = darEmp.GetString(33).Trim
                    Catch ex As Exception
                        strCmbBas = "0"
                    End Try
                    Try     'decSue Periodica
                        decSuePer = darEmp.GetDecimal(34)
                    Catch ex As Exception
                        decSuePer = 0
                    End Try
                    ' The order matters: Leer_Pue has already set decSueDia, and a column 33 value
                    ' of "1" replaces it with the periodic salary. For example, if column 34 holds
                    ' 350.00, decSueDia becomes 350.00 whatever the position held.
                    If strCmbBas = "1" Then
                        decSueDia = decSuePer
                    End If
                    Try     'decSue Integrado
                        decSueInt = darEmp.GetDecimal(35)
                    Catch ex As Exception
                        decSueInt = 0
                    End Try
                    Try     'dtmFecIng
                        ' The short date string is converted back into the Date field. A missing
                        ' or null entry date becomes today's date.
                        datFecIng = darEmp.GetDateTime(36).ToShortDateString
                    Catch ex As Exception
                        datFecIng = Today.ToShortDateString
                    End Try
                    ' strFecIng uses the current culture's short date format.
                    strFecIng = datFecIng.ToShortDateString
                    Try     'aCla
                        strCveCla = darEmp.GetString(43).Trim
                        Leer_Cla()
                    Catch ex As Exception
                        strCveCla = ""
                    End Try
                    ' bolExisteEmp becomes True whenever a row was read, even if every column fell
                    ' back to a default.
                    bolExisteEmp = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            ' Closing the reader frees the connection for the next call, because the caller keeps
            ' it open across the whole loop.
            If Not darEmp Is Nothing Then darEmp.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up strCveDep in NomDep and keeps column 1 of the first match as strNomDep. Both values
    ''' are reset first so a miss leaves them blank and False.
    ''' </summary>
    Private Sub Leer_Dep()
        strNomDep = ""
        bolExisteDep = False
        Try     'Lee departamento
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = " & PreparaStr(strCveDep)
            cmdDep = New SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader()
            If darDep.HasRows = True Then
                If darDep.Read() Then
                    Try     'strNomDep
                        strNomDep = darDep.GetString(1).Trim
                    Catch ex As Exception
                        strNomDep = ""
                    End Try
                    bolExisteDep = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            If Not darDep Is Nothing Then darDep.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up strCveCla in NomCla and takes column 1 of the first match as strNomCla. It reads
    ''' through cnnBDNomCla, which the caller must have opened.
    ''' </summary>
    Private Sub Leer_Cla()
        Try     'Lee clasificación
            bolExisteCla = False
            strNomCla = ""
            strCla = "SELECT * FROM NomCla WHERE NomCla_Cve = " & PreparaStr(strCveCla)
            cmdCla = New SqlCommand(strCla, cnnBDNomCla)
            dapCla.SelectCommand = New SqlCommand(strCla, cnnBDNomCla)
            darCla = cmdCla.ExecuteReader()
            If darCla.HasRows = True Then
                If darCla.Read() Then
                    Try     'strNomCla
                        strNomCla = darCla.GetString(1).Trim
                    Catch ex As Exception
                        strNomCla = ""
                    End Try
                    bolExisteCla = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCla.Dispose()
            dapCla.Dispose()
            If Not darCla Is Nothing Then darCla.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up strCvePue in NomPue and reads column 1 as the position name and column 2 as the
    ''' decimal stored in decSueDia. decSueDia is zeroed first, so an unmatched position yields 0.
    ''' </summary>
    Private Sub Leer_Pue()
        bolExistePue = False
        strNomPue = ""
        decSueDia = 0
        Try     'Lee Puesto
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = " & PreparaStr(strCvePue)
            cmdPue = New SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand = New SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader()
            If darPue.HasRows = True Then
                If darPue.Read() Then
                    Try
                        strNomPue = darPue.GetString(1).Trim
                    Catch ex As Exception
                        strNomPue = ""
                    End Try
                    Try
                        decSueDia = darPue.GetDecimal(2)
                    Catch ex As Exception
                        decSueDia = 0
                    End Try
                    bolExistePue = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPue.Dispose()
            dapPue.Dispose()
            If Not darPue Is Nothing Then darPue.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the first NomTim row for the folio and employee pair. Column 7 goes to strUuid and
    ''' column 12 to strFecUuid, each kept as a trimmed string.
    ''' </summary>
    Private Sub Leer_Tim()
        bolExisteTim = False
        strUuid = ""
        strFecUuid = ""
        Try     'Lee datos de los documentos anteriormente timbrados
            strTim = "SELECT * FROM NomTim WHERE NomTim_Fol = " & PreparaStr(strFolNom) & " AND NomTim_Emp = " & PreparaStr(strClave)
            cmdTim = New SqlCommand(strTim, cnnBDNomTim)
            dapTim.SelectCommand = New SqlCommand(strTim, cnnBDNomTim)
            darTim = cmdTim.ExecuteReader()
            If darTim.HasRows = True Then
                If darTim.Read() Then
                    Try
                        strUuid = darTim.GetString(7).Trim
                    Catch ex As Exception
                        strUuid = ""
                    End Try
                    Try
                        strFecUuid = darTim.GetString(12).Trim
                    Catch ex As Exception
                        strFecUuid = ""
                    End Try
                    bolExisteTim = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdTim.Dispose()
            dapTim.Dispose()
            If Not darTim Is Nothing Then darTim.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Resolves modClavePol to its folio and two dates in NomPno, using its own short-lived
    ''' cnnBDNom connection. strFolNom is cleared first, so when no row matches, the queries in
    ''' Exhibe_gridNom and Leer_Tim run with an empty folio.
    ''' </summary>
    Private Sub Leer_FolNom()               'Obtener NomPno
        strFolNom = ""
        Try     'Lee datos generales de la poliza de nómina
            cnnBDNom.ConnectionString = modstrcnnBDNom : cnnBDNom.Open()
            ' The aliases fix the column order, so ordinals 0, 2 and 3 below are aFol, aFe1 and
            ' aFe2.
            strPol = "SELECT NomPno_Fol AS aFol, NomPno_Pol AS aPol, NomPno_Fe1 AS aFe1, NomPno_Fe2 AS aFe2 " & _
                     "FROM   NomPno " & _
                     "WHERE  NomPno_Pol = " & PreparaStr(modClavePol)
            cmdPol = New SqlCommand(strPol, cnnBDNom)
            dapPol.SelectCommand = New SqlCommand(strPol, cnnBDNom)
            darPol = cmdPol.ExecuteReader()
            If darPol.HasRows = True Then
                If darPol.Read() Then
                    Try     'aFol
                        strFolNom = darPol.GetString(0)
                    Catch ex As Exception
                        strFolNom = ""
                    End Try
                    Try     'aFe1
                        ' A null date falls back to today. When no row exists at all, datFec1 and
                        ' datFec2 keep whatever they held before.
                        datFec1 = darPol.GetDateTime(2)
                    Catch ex As Exception
                        datFec1 = Today.Date
                    End Try
                    Try     'aFe2
                        datFec2 = darPol.GetDateTime(3)
                    Catch ex As Exception
                        datFec2 = Today.Date
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPol.Dispose()
            dapPol.Dispose()
            If Not darPol Is Nothing Then darPol.Close()
            ' The connection is closed in Finally, so the next caller can set its ConnectionString
            ' again and open it.
            cnnBDNom.Close() : cnnBDNom.Dispose()
        End Try
    End Sub


End Class
End Namespace
