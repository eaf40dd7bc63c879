' Reads point-of-sale settings and cashier data for the main menu form, and builds the connection
' details for a yearly BDRfc database before reading invoice folios from it. Leer_Prm must run
' before Conexion_a_BdRfc, because it fills mVecPdv, mSvrRfc and strVecLic, which that method
' reads. Conexion_a_BdRfc sets mCnxBdRfc, and Leer_mFolioFac queries only when that flag is 1. The
' methods share form-level connection, adapter and reader fields; each one opens its connection
' and closes and disposes it in Finally.
Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only builds strings and opens nothing: one connection string for the database named "BDPdv"
    ''' plus strFechaBk, with pooling off, and one for master.
    ''' </summary>
    Private Sub Asignar_conexion()
        strBDPdv = "BDPdv" + strFechaBk
        strCnnBD = "Data Source=" & modSvrSql & _
                   ";User ID=sa;Password=" & modPswSql & _
                   ";Initial Catalog=" & strBDPdv & ";POOLING=FALSE"

        ' No POOLING setting is given here, so the SqlClient default applies to this connection.
        strCnnBDm = "Data Source=" & modSvrSql & _
                   ";User ID=sa;Password=" & modPswSql & _
                   ";Initial Catalog=master"

    End Sub

    ''' <summary>
    ''' GROUP BY returns each qualifying cashier code once, and the result becomes davCaj, the
    ''' default view of table tabCaj.
    ''' </summary>
    Private Sub Leer_Cajeros()
        Try
            cnnBDCaj.ConnectionString = modstrcnnBDPdv2
            cnnBDCaj.Open()

            ' The two sales tests are grouped, so the Fwd and StaAbi filters apply to every row
            ' that passes either the 91 + 92 test or the PdvCta_93 test.
            strCaj = "SELECT PdvCta_Caj AS aCaj " & _
                     "FROM   PdvCta " & _
                     "WHERE ((PdvCta_91 + PdvCta_92) > '0' OR " & _
                     "PDVcTA_93 > '0') " & _
                     "AND (NOT (PdvCta_Fwd = 'f')) " & _
                     "AND (PdvCta_StaAbi = '1') " & _
                     "GROUP BY PdvCta_Caj  "

            dapCaj.SelectCommand = New SqlClient.SqlCommand(strCaj, cnnBDCaj)
            dasCaj = New DataSet()
            dapCaj.Fill(dasCaj, "tabCaj")

            datCaj = dasCaj.Tables("tabCaj")
            If dasCaj Is Nothing = False Then
                davCaj = New DataView
                davCaj = dasCaj.Tables("tabCaj").DefaultView
            End If

        Catch Excep As Exception
            ' On error the message is shown and davCaj keeps whatever it held before.
            MessageBox.Show(Excep.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapCaj.Dispose()
            dasCaj.Dispose()
            cnnBDCaj.Close()
            cnnBDCaj.Dispose()

        End Try
    End Sub

    Private Sub Conexion_a_BdRfc()
        '    'conectar a base de CTBFiscal conciliada con acumulados y tabla maestra AcuRfcClie  
        '    'Toma base del servidor remoto o local y coloca la de local primero
        If Mid(mVecPdv, 26, 1) = "1" Then
            Try
                ' Mid takes characters 13 to 18 of the license vector. If Leer_Prm fell back to 90
                ' spaces, these trim to "" and mLic is used instead.
                strlicBd = Mid(strVecLic, 13, 6).Trim()
            Catch Excep As Exception
                strlicBd = ""
            End Try

            If strlicBd = "" Then
                ' The database name has the form BDRfc_<license>_<current year>, so the catalog
                ' changes when the year changes.
                modstrBDRfc = "BDRfc_" & mLic & "_" & Now.Year.ToString
            Else
                modstrBDRfc = "BDRfc_" & strlicBd & "_" & Now.Year.ToString
            End If

            modstrcnnBDRfc = "Data Source=" & mSvrRfc & ";User ID=sa;Password=" & modPswSql & _
                                        ";Initial Catalog=" & modstrBDRfc & ";POOLING=FALSE"

            ' An empty server name sets the flag to 0 without trying to connect.
            If mSvrRfc <> "" Then
                ' An empty return string means the test connection opened.
                If PruebaConexion_BDRfc() = "" Then
                    mCnxBdRfc = 1
                Else
                    mCnxBdRfc = 0
                End If
            Else
                mCnxBdRfc = 0
            End If

        Else
            mCnxBdRfc = 0
        End If
    End Sub

    ''' <summary>
    ''' Opens cnnBDRfc with modstrcnnBDRfc and returns "" on success or the exception message on
    ''' failure. If the connection is already open, it returns "" without testing.
    ''' </summary>
    Public Function PruebaConexion_BDRfc(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        If cnnBDRfc.State <> ConnectionState.Open Then
            Try
                cnnBDRfc.ConnectionString = modstrcnnBDRfc
                cnnBDRfc.Open()
                ' Finally still runs after this Return, so the test connection is closed and
                ' disposed.
                Return ""

            Catch Excep As Exception
                Return Excep.Message

            Finally
                cnnBDRfc.Close()
                cnnBDRfc.Dispose()

            End Try
        End If
        Return ""

    End Function

    Private Sub Leer_Prm()
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv2
            cnnBDPdv.Open()

            ' Filling the vector with 250 zeros before the query means that if no row is found,
            ' Mid(mVecPdv, 26, 1) reads "0" and disables BDRfc.
            mVecPdv = StrDup(250, "0")
            strPdv = "SELECT * FROM PdvPrm WHERE PdvPrm_Cve = " & PreparaStr("0001")
            cmdPdv = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader()
            If darPdv.HasRows Then
                If darPdv.Read() Then
                    Try
                        ' Fields are read by ordinal. A null or non-string value makes GetString
                        ' throw, and the Catch keeps the default.
                        mVecPdv = darPdv.GetString(2)
                    Catch ex As Exception
                        mVecPdv = StrDup(250, "0")
                    End Try

                    Try
                        ' Ordinal 42 holds the server used to build the BDRfc connection string.
                        mSvrRfc = darPdv.GetString(42).Trim ' bdRfc
                    Catch ex As Exception
                        mSvrRfc = ""
                    End Try

                    Try
                        ' Ordinal 75 is the license vector; the fallback of 90 spaces still lets
                        ' the later Mid calls run.
                        strVecLic = darPdv.GetString(75)
                    Catch ex As Exception
                        strVecLic = StrDup(90, " ")
                    End Try
                End If
            End If

        Catch Excep As Exception
            ' Errors are shown only when mMet is 0; otherwise they are ignored.
            If mMet = 0 Then
                MessageBox.Show(Excep.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            ' darPdv can be Nothing if an error happened before ExecuteReader.
            If darPdv IsNot Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()

        End Try

    End Sub


    ''' <summary>
    ''' Collects the invoice numbers and UUIDs stored for the current sale date, cashier mEmpX and
    ''' payment method mintMP into comma-separated strings.
    ''' </summary>
    Private Sub Leer_mFolioFac()

        '    'VERIFICAR SI LA FACTURA EXISTE 
        mFolioFac = 0

        If mCnxBdRfc = 1 Then
            bolExisteFac = False
            Try
                cnnBDRfc.ConnectionString = modstrcnnBDRfc
                cnnBDRfc.Open()

                mFolioFac = 0
                ' The sale date is passed as a yyyyMMdd text parameter, so it must match the text
                ' format stored in RfcFgCaj_FechaVenta.
                strFechag = Format(datFecha, "yyyyMMdd")

                strRfcx = "SELECT RfcFgCaj_FechaVenta AS aFecVta, " & _
                          "RfcFgCaj_Cajero AS aCaj, " & _
                          "RfcFgCaj_MetodoPago AS aMet, " & _
                          "RfcFgCaj_Factura AS aFac, RfcFgCaj_Serie AS aSer, " & _
                          "RfcFgCaj_Fecha AS aFec, " & _
                          "RfcFgCaj_Uuid AS aUuid " & _
                          "FROM   RfcFgCaj " & _
                          "WHERE RfcFgCaj_FechaVenta = @FechaVenta" & _
                          " AND RfcFgCaj_Cajero = @Cajero" & _
                          " AND RfcFgCaj_MetodoPago = @MetodoPago"

                dapRfc.SelectCommand = New SqlClient.SqlCommand(strRfcx, cnnBDRfc)
                dapRfc.SelectCommand.Parameters.AddWithValue("@FechaVenta", strFechag)
                dapRfc.SelectCommand.Parameters.AddWithValue("@Cajero", mEmpX)
                dapRfc.SelectCommand.Parameters.AddWithValue("@MetodoPago", CStr(mintMP))
                dasRfc = New DataSet()
                dapRfc.Fill(dasRfc, "tabRfc")
                If dasRfc Is Nothing = False Then
                    davRfc = New DataView
                    davRfc = dasRfc.Tables("tabRfc").DefaultView
                End If

                mFolios = ""
                mUuids = ""

                ' The first row starts each list and later rows add a comma and their value. For
                ' example, rows with aFac 10 and 11 give mFolios = "10,11".
                For intJ = 0 To davRfc.Count - 1
                    If intJ = 0 Then
                        Try
                            ' If a value fails to convert, the error is ignored and that row adds
                            ' nothing to the list.
                            mFolios = davRfc(intJ).Item("aFac")
                        Catch Excep As Exception
                        End Try

                        Try
                            ' A value that cannot be trimmed, such as a null, gives an empty UUID
                            ' for the first row.
                            mUuid = davRfc(intJ).Item("aUuid").Trim()
                        Catch ex As Exception
                            mUuid = ""
                        End Try

                        mUuids = mUuid
                    Else
                        Try
                            mFolios = mFolios & "," & davRfc(intJ).Item("aFac")
                        Catch Excep As Exception
                        End Try

                        Try
                            ' If the UUID fails, only it is skipped, so mUuids can hold fewer
                            ' entries than mFolios.
                            mUuids = mUuids & "," & davRfc(intJ).Item("aUuid").Trim()
                        Catch ex As Exception
                        End Try
                    End If

                Next


            Catch Excep As Exception
                ' Errors go to the log and the lists are cleared; Finally still closes the connection.
                mFolios = ""
                mUuids = ""
                strMsgLog = Excep.Message.ToString
                Grabar_ErrLog()
                ' Finally still runs after this Return, so the connection is closed.
                Return
            Finally
                cmdRfc.Dispose()
                dapRfc.Dispose()
                cnnBDRfc.Close()
                cnnBDRfc.Dispose()
            End Try
        Else
            ' Without a working BDRfc connection, both lists are left empty.
            mFolios = ""
            mUuids = ""
        End If
    End Sub

    ''' <summary>
    ''' Uses modstrcnnBDPdv instead of modstrcnnBDPdv2. The four outputs are cleared first, so any
    ''' failure leaves them empty.
    ''' </summary>
    Private Sub Leer_Instancias()
        Try
            strLicCnt = ""
            strLicCxp = ""
            strSvrCxp = ""
            strSvrCnt = ""

            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            strPdv = "SELECT * FROM PdvPrm WHERE PdvPrm_Cve = " & PreparaStr("0001")
            cmdPdv = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader()
            If darPdv.HasRows Then
                If darPdv.Read() Then
                    Try
                        mVecLic = darPdv.GetString(75)
                    Catch ex As Exception
                        mVecLic = StrDup(90, " ")
                    End Try

                    Try
                        ' Characters 55 to 60 and 61 to 66 of the license vector give the two
                        ' license codes.
                        strLicCxp = Mid(mVecLic, 55, 6).Trim() 'Lic de Cxp
                    Catch ex As Exception
                        strLicCxp = ""
                    End Try

                    Try
                        strLicCnt = Mid(mVecLic, 61, 6).Trim() 'Lic de Cnt
                    Catch ex As Exception
                        strLicCnt = ""
                    End Try

                    Try
                        ' Ordinals 91 and 92 hold server names, which are trimmed and fall back to
                        ' "" on error.
                        strSvrCxp = darPdv.GetString(91).Trim 'bdcxp
                    Catch ex As Exception
                        strSvrCxp = ""
                    End Try

                    Try
                        strSvrCnt = darPdv.GetString(92).Trim ' bdCnt
                    Catch ex As Exception
                        strSvrCnt = ""
                    End Try
                End If
            End If

        Catch Excep As Exception
            ' Unlike Leer_Prm, this shows the error whatever the value of mMet.
            MessageBox.Show(Excep.Message.ToString)

        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If darPdv IsNot Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()

        End Try
    End Sub

End Class
End Namespace
