' Supports the main accounting menu form at startup. It enables toolbar buttons and menu items
' from strings of "1"/"0" flags, builds the SQL Server connection strings, probes whether the Ope,
' Cxp and Act databases can be reached, and makes sure working folders and helper files exist on
' the current drive or on a server share. Most state passes through module-level fields.
' Define_conexion fills the connection strings and, through Asigna_modCnx, sets modCnx, which then
' picks local or UNC paths in Validar_CarpetaCE and Validar_CarpetaPos. Carga_controles must fill
' ctrlMenu before Autoriza_Opciones reads it, and each probe reports failure as a non-empty
' message string.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Windows.Forms
Imports ZipForge
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports dllInstServSierra
Imports System.IO

Namespace TeldeLio
Partial Public Class frmCnt_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads single characters of modOpciones with 1-based Mid. Character 1 drives toolbar button
    ''' index 2 and character 37 drives index 4; since Buttons is zero-based, these are the third
    ''' and fifth buttons. Any character other than "1" disables the button, including the empty
    ''' result Mid gives when modOpciones is shorter than the position.
    ''' </summary>
    Private Sub Autoriza_botones()
        'Botones del tool bar de  ACTUALIZAR y REVISAR
        If Mid(modOpciones, 1, 1) = "1" Then
            tbaPrincipal.Buttons(2).Enabled = True
        Else
            tbaPrincipal.Buttons(2).Enabled = False
        End If
        If Mid(modOpciones, 37, 1) = "1" Then
            tbaPrincipal.Buttons(4).Enabled = True
        Else
            tbaPrincipal.Buttons(4).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fills ctrlMenu slots 1 to 64, leaving slot 0 unused, so that slot N matches character N of
    ''' strVectorOpciones in Autoriza_Opciones. Reordering these lines changes which permission flag
    ''' controls which menu item.
    ''' </summary>
    Private Sub Carga_controles()

        ctrlMenu(1) = mnuAltPol
        ctrlMenu(2) = mnuAltCtaCon
        ctrlMenu(3) = mnuAltTipPol
        ctrlMenu(4) = mnuAltaConc
        ctrlMenu(5) = mnuAltCenCos
        ctrlMenu(6) = mnuAltaRepPer
        ctrlMenu(7) = mnuAltaPolProt
        ctrlMenu(8) = mnuAltPre
        ctrlMenu(9) = mnuRepCatCue
        ctrlMenu(10) = mnuRepCatTip
        ctrlMenu(11) = mnuRepCatCen
        ctrlMenu(12) = mnuRepCatConPol
        ctrlMenu(13) = mnuRepPer
        ctrlMenu(14) = mnuRepPolProt
        ctrlMenu(15) = mnuRepDiaGrl
        ctrlMenu(16) = mnuLibMay
        ctrlMenu(17) = mnuRepBalCom
        ctrlMenu(18) = mnuRepBalAut
        ctrlMenu(19) = mnuRepBalPer
        ctrlMenu(20) = mnuRepResMes
        ctrlMenu(21) = mnuRepResAnu
        ctrlMenu(22) = mnuPolUna
        ctrlMenu(23) = mnuPolDet
        ctrlMenu(24) = mnuPolRes
        ctrlMenu(25) = mnuRepAux
        ctrlMenu(26) = mnuRelAux
        ctrlMenu(27) = mnuRepRelAux
        ctrlMenu(28) = mnuRepSalDia
        ctrlMenu(29) = mnuRepMovCta
        ctrlMenu(30) = mnuRepCen
        ctrlMenu(31) = mnuRepPers
        ctrlMenu(32) = mnuRepPerAnu
        ctrlMenu(33) = mnuRepCompAnual
        ctrlMenu(34) = mnuRepPresup
        ctrlMenu(35) = mnuRepPresupAnual
        ctrlMenu(36) = mnuRazFin
        ctrlMenu(37) = mnuManPer
        ctrlMenu(38) = mnuManAud
        ctrlMenu(39) = mnuManGrl
        ctrlMenu(40) = mnuManCtaRes
        ctrlMenu(41) = mnuManCtaAju
        ctrlMenu(42) = mnuManCtaDiot
        ctrlMenu(43) = mnuTipCam
        ctrlMenu(44) = mniModPol
        ctrlMenu(45) = mniBorPol
        ctrlMenu(46) = mnuManCancPol
        ctrlMenu(47) = mnuManPolPro
        ctrlMenu(48) = mnuManPolSalIni
        ctrlMenu(49) = mnuCrearBalGrl
        ctrlMenu(50) = mnuCrearEdoRes
        ctrlMenu(51) = mnuCrearRepPer
        ctrlMenu(52) = mnuManDefPlu
        ctrlMenu(53) = mnuManDiaReg
        ctrlMenu(54) = mnuManCieAnu
        ctrlMenu(55) = mnuConSeg
        ctrlMenu(56) = mnuBorSeg
        ctrlMenu(57) = mnuCatalogo
        ctrlMenu(58) = mnuBalanza
        ctrlMenu(59) = mnuPolizas
        ctrlMenu(60) = mnuAuxCuentas
        ctrlMenu(61) = mnuCeCtaCnt
        ctrlMenu(62) = mnuCeMon
        ctrlMenu(63) = mnuCeBan
        ctrlMenu(64) = mnuCeMetPag

    End Sub

    ''' <summary>
    ''' Needs Carga_controles to have run and intMaxOpc to be no greater than 64. A slot that was
    ''' never filled is Nothing, and setting Enabled on it throws. Example: with strVectorOpciones =
    ''' "101", items 1 and 3 are enabled and item 2 is disabled. Any position past the end of the
    ''' string yields "" from Mid, so that item is disabled.
    ''' </summary>
    Private Sub Autoriza_Opciones()


        For intJ = 1 To intMaxOpc
            If Mid(strVectorOpciones, intJ, 1) = "1" Then
                ctrlMenu(intJ).Enabled = True
            Else
                ctrlMenu(intJ).Enabled = False
            End If
        Next

    End Sub

    Private Sub Define_conexion()

        Dim strInit As String = "Initial Catalog="
        Dim strDSrc As String = "Data Source="


        ' The strings below are built from modSvrSql and modPswSql as they stand after this call,
        ' so it must come first.
        claLic.Leer_servidor()

        modstrBDSEG = "BDSeg"
        ' Produces text such as "Data Source=SRV;User ID=sa;Password=...;Initial
        ' Catalog=BDSeg;POOLING=FALSE". Because pooling is off, each Open makes a new physical
        ' connection and each Close ends it.
        modstrCnnBDSEG = strDSrc & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";" & _
                        strInit & modstrBDSEG & ";POOLING=FALSE"

        modstrBDCnt = "BDCnt"
        modstrcnnBDCnt = strDSrc & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";" & _
                        strInit & modstrBDCnt & ";POOLING=FALSE"

        ' The ciudades and ivas strings name the same BDCnt catalog as modstrcnnBDCnt, so all
        ' three reach one database under separate fields.
        modstrBDCntciudades = "BDCnt"
        modstrcnnBDCntciudades = strDSrc & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";" & _
                        strInit & modstrBDCntciudades & ";POOLING=FALSE"

        modstrBDCntivas = "BDCnt"
        modstrcnnBDCntivas = strDSrc & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";" & _
                        strInit & modstrBDCntivas & ";POOLING=FALSE"

        ' Runs before the status bar is written, because panel 4 shows the strNomSvr value that
        ' this call sets.
        Asigna_modCnx()

        sbaPrincipal.Panels(4).Text = strNomSvr
        sbaPrincipal.Panels(5).Text = modSvrSql

    End Sub

    ''' <summary>
    ''' Maps the six-character modAccBD code to modCnx, which later chooses between local-drive
    ''' paths (0 and 2) and server-share paths (1). Unknown codes fall back to 0 and "Local", so
    ''' modCnx only ever leaves here as 0, 1 or 2.
    ''' </summary>
    Private Sub Asigna_modCnx()
        '---asigna modcnx para leer base de datos de conexion---
        Select Case modAccBD ''--- acceso base de datos ---
            Case "010010"
                modCnx = 0
                strNomSvr = "Local"
            Case "010110"
                modCnx = 1
                strNomSvr = "Red"
            Case "011010"
                modCnx = 2
                strNomSvr = "Internet"
            Case Else
                modCnx = 0
                strNomSvr = "Local"
        End Select
        modNomSvr = strNomSvr

    End Sub

    ''' <summary>
    ''' The assignment comes after the read so that the read cannot overwrite the new password.
    ''' Later connection strings then carry modPswSqlNew.
    ''' </summary>
    Private Sub Modifica_LicSvr()

        claLic.Leer_servidor()
        modPswSql = modPswSqlNew
    End Sub
    Private Sub Crear_carpeta()

        If Directory.Exists("c:\Prueba") = False Then
            Directory.CreateDirectory("c:\Prueba")
        End If
        If Directory.Exists("c:\Prueba2\SubPrueba") = False Then
            Directory.CreateDirectory("c:\Prueba2\SubPrueba")
        End If

    End Sub

    Private Sub Validar_CarpetaTrf()

        ' Directory.CreateDirectory also creates any missing parent folders, and it does nothing
        ' when the folder already exists.
        If Directory.Exists(strPathBdriveZBack) = False Then
            Directory.CreateDirectory(strPathBdriveZBack)
        End If

        If Directory.Exists(strPathBdriveZBack2) = False Then
            Directory.CreateDirectory(strPathBdriveZBack2)
        End If

        If Directory.Exists(strPathTrfCnt) = False Then
            Directory.CreateDirectory(strPathTrfCnt)
        End If

        ' Mid(CurDir(), 1, 2) keeps only the drive letter and colon, so "D:\App\Bin" gives "D:".
        ' Dir returns "" when the file is absent, so the copy from the install folder runs only
        ' once. FileCopy errors are not caught here and reach the caller.
        If Dir(Mid(CurDir(), 1, 2) & "\TrfCnt\SNC_Export.exe") = "" Then
            str1 = strPF & strDirZalvirio & "\Contabilidad\SNC_Export.exe"
            str2 = Mid(CurDir(), 1, 2) & "\TrfCnt\SNC_Export.exe"
            FileSystem.FileCopy(str1, str2)
        End If

        If Dir(Mid(CurDir(), 1, 2) & "\TrfCnt\POSB_CSV") = "" Then
            str1 = strPF & strDirZalvirio & "\Contabilidad\POSB_CSV"
            str2 = Mid(CurDir(), 1, 2) & "\TrfCnt\POSB_CSV"
            FileSystem.FileCopy(str1, str2)
        End If

        If Directory.Exists(Mid(CurDir(), 1, 2) & "\SierraDocs") = False Then
            Directory.CreateDirectory(Mid(CurDir(), 1, 2) & "\SierraDocs")
        End If

        If Directory.Exists(Mid(CurDir(), 1, 2) & "\SierraDocs\Contabilidad") = False Then
            Directory.CreateDirectory(Mid(CurDir(), 1, 2) & "\SierraDocs\Contabilidad")
        End If

    End Sub

    ''' <summary>
    ''' Builds the per-year folder tree under the modAno folder: Balanzas, Catalogos, Polizas,
    ''' Auxiliares, plus a FE purchases folder and a Bitacoras folder. Modes 0 and 2 build it on the
    ''' current drive. Mode 1 builds it on the "c" share of modNomSvrSql. Any other modCnx value
    ''' creates nothing.
    ''' </summary>
    Private Sub Validar_CarpetaCE()

        Select Case modCnx

            Case 0, 2
                ' Creating this deep path first also creates SierraDocs and its parents, so the
                ' next check on SierraDocs finds it already there.
                strDir = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Compras\CfdRe\" & modAno
                If Directory.Exists(strDir) = False Then
                    Directory.CreateDirectory(strDir)
                End If
                strDir = Mid(CurDir(), 1, 2) & "\SierraDocs"
                If Directory.Exists(strDir) = False Then
                    Directory.CreateDirectory(strDir)
                End If
                strDir = Mid(CurDir(), 1, 2) & "\SierraDocs\CE\"
                If Directory.Exists(strDir) = False Then
                    Directory.CreateDirectory(strDir)
                End If
                strDir = Mid(CurDir(), 1, 2) & "\SierraDocs\CE\" & modAno
                If Directory.Exists(strDir) = False Then
                    Directory.CreateDirectory(strDir)
                End If
                strDir = Mid(CurDir(), 1, 2) & "\SierraDocs\CE\" & modAno & "\Balanzas"
                If Directory.Exists(strDir) = False Then
                    Directory.CreateDirectory(strDir)
                End If
                strDir = Mid(CurDir(), 1, 2) & "\SierraDocs\CE\" & modAno & "\Catalogos"
                If Directory.Exists(strDir) = False Then
                    Directory.CreateDirectory(strDir)
                End If
                strDir = Mid(CurDir(), 1, 2) & "\SierraDocs\CE\" & modAno & "\Polizas"
                If Directory.Exists(strDir) = False Then
                    Directory.CreateDirectory(strDir)
                End If
                strDir = Mid(CurDir(), 1, 2) & "\SierraDocs\CE\" & modAno & "\Auxiliares"
                If Directory.Exists(strDir) = False Then
                    Directory.CreateDirectory(strDir)
                End If
                strDir = Mid(CurDir(), 1, 2) & "\SierraDocs\Bitacoras\"
                If Directory.Exists(strDir) = False Then
                    Directory.CreateDirectory(strDir)
                End If
            Case 1
                ' Produces a UNC path such as "\\SERVER\c\SierraDocs\...". It works only if the
                ' server exposes a share named c that this user can write to.
                strDir = "\\" & modNomSvrSql & "\c\SierraDocs\FE\Compras\CfdRe\" & modAno
                If Directory.Exists(strDir) = False Then
                    Directory.CreateDirectory(strDir)
                End If
                strDir = "\\" & modNomSvrSql & "\c\SierraDocs"
                If Directory.Exists(strDir) = False Then
                    Directory.CreateDirectory(strDir)
                End If
                strDir = "\\" & modNomSvrSql & "\c\SierraDocs\CE\"
                If Directory.Exists(strDir) = False Then
                    Directory.CreateDirectory(strDir)
                End If
                strDir = "\\" & modNomSvrSql & "\c\SierraDocs\CE\" & modAno
                If Directory.Exists(strDir) = False Then
                    Directory.CreateDirectory(strDir)
                End If
                strDir = "\\" & modNomSvrSql & "\c\SierraDocs\CE\" & modAno & "\Balanzas"
                If Directory.Exists(strDir) = False Then
                    Directory.CreateDirectory(strDir)
                End If
                strDir = "\\" & modNomSvrSql & "\c\SierraDocs\CE\" & modAno & "\Catalogos"
                If Directory.Exists(strDir) = False Then
                    Directory.CreateDirectory(strDir)
                End If
                strDir = "\\" & modNomSvrSql & "\c\SierraDocs\CE\" & modAno & "\Polizas"
                If Directory.Exists(strDir) = False Then
                    Directory.CreateDirectory(strDir)
                End If
                strDir = "\\" & modNomSvrSql & "\c\SierraDocs\CE\" & modAno & "\Auxiliares"
                If Directory.Exists(strDir) = False Then
                    Directory.CreateDirectory(strDir)
                End If
                strDir = "\\" & modNomSvrSql & "\c\SierraDocs\Bitacoras\"
                If Directory.Exists(strDir) = False Then
                    Directory.CreateDirectory(strDir)
                End If

        End Select


    End Sub

    ''' <summary>
    ''' Runs sp_password with parameters. If(x, "") sends an empty string when a value is Nothing,
    ''' so each of the three parameters is always supplied. Any exception is caught and its message
    ''' shown, so the user learns that the password was not changed.
    ''' </summary>
    Private Sub ModificaPasswordSql()

        Try
            ' modPswSql must still hold the current password at this point, because it is sent as
            ' @old. Modifica_LicSvr replaces it with modPswSqlNew, so that call has to come after
            ' this one.
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strParametros = "EXEC sp_password @old, @new, @loginame"
            cmdParametros = New SqlCommand(strParametros, cnnBDCnt)
            cmdParametros.Parameters.AddWithValue("@old", If(modPswSql, ""))
            cmdParametros.Parameters.AddWithValue("@new", If(modPswSqlNew, ""))
            cmdParametros.Parameters.AddWithValue("@loginame", If(modSa, ""))
            dapParametros.UpdateCommand = New SqlCommand(strParametros, cnnBDSEG)
            ' The procedure changes the password of the login named in modSa. A wrong old password
            ' raises a SqlException, which the Catch shows as a message.
            cmdParametros.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally runs whether the EXEC succeeded or failed, so the BDCnt connection is always
            ' closed and released.
            dapParametros.Dispose()
            cmdParametros.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()

        End Try


    End Sub

    ''' <summary>
    ''' Returns "" when the connection can be opened and the exception message when it cannot. The
    ''' optional parameters are not read. The Finally closes and disposes cnnBDOpe even after a
    ''' successful open, so a success proves only that the database is reachable and leaves nothing
    ''' open.
    ''' </summary>
    Public Function PruebaConexion_BDOpe(Optional ByVal UserName As String = "", _
                                                           Optional ByVal Password As String = "", _
                                                           Optional ByVal DataSource As String = ""
                                                            ) As String


        If cnnBDOpe.State <> ConnectionState.Open Then
            Try
                cnnBDOpe.ConnectionString = modstrcnnBDOpe

                cnnBDOpe.Open()

                Return ""

            Catch Exp As Exception
                Return Exp.Message
            Finally
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        Else
            ' An already open connection counts as success without a new attempt.
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Sets the label and staCnx from a live probe first. Then, if character 2 of modVecCnt is "0",
    ''' the manual switch wins. Example: the probe succeeds but modVecCnt = "10" gives a red label
    ''' and staCnx = "0". The "m " in the label text marks this manual case.
    ''' </summary>
    Private Sub Conexion_a_Operacion()

        If PruebaConexion_BDOpe() <> "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Operación Inactivada. " & " " & modstrBDOpe & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Operación Inactivada." & vbCr & _
                                "Sin conexión a la Base de Datos.")
            staCnx = "0"
        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Operación Activada. " & " " & modstrBDOpe & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Operación Activada." & vbCr & _
                                "Con conexión a la Base de Datos.")
            staCnx = "1"
        End If

        If Mid(modVecCnt, 2, 1) = "0" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Operación Inactivada. " & "m " & modstrBDOpe & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & vbCr & _
                                "La conexión a la Base de Datos está " & vbCr & _
                                "inactivada en forma manual." & vbCr & _
                                "Opción en datos generales.")
            staCnx = "0"
        End If

        ' Publishes the final flag, after both the probe and the manual override, for use beyond
        ' this form.
        modStaCnx = staCnx

    End Sub

    ''' <summary>
    ''' Unlike the Ope check, no manual flag is applied here; the flag is set only by the probe
    ''' result.
    ''' </summary>
    Private Sub Conexion_a_Cxp()

        If PruebaConexion_BDCxp() <> "" Then
            lblMsgBDCxp.ForeColor = Color.Red
            lblMsgBDCxp.Text = "Interfase a Cuentas por Pagar Inactivada. " & " " & modstrBDCxp & " sin conexión."
            ToolTip2.SetToolTip(lblMsgBDCxp, "Interfase a Cuentas por Pagar Inactivada." & vbCr & _
                                "Sin conexión a la Base de Datos.")
            staCnxCxp = "0"
        Else
            lblMsgBDCxp.ForeColor = Color.Blue
            lblMsgBDCxp.Text = "Interfase a Cuentas por Pagar Activada. " & " " & modstrBDCxp & " con conexión."
            ToolTip2.SetToolTip(lblMsgBDCxp, "Interfase a Cuentas por Pagar Activada." & vbCr & _
                                "Con conexión a la Base de Datos.")
            staCnxCxp = "1"
        End If

        modStaCnxCxp = staCnxCxp

    End Sub


    ''' <summary>
    ''' Records only the flag, with no label or tooltip. "1" means the Act database opened.
    ''' </summary>
    Private Sub Conexion_a_Act()
        If PruebaConexion_BDAct() <> "" Then
            modStaCnxAct = "0"
        Else
            modStaCnxAct = "1"
        End If

    End Sub

    ''' <summary>
    ''' Uses the same pattern as PruebaConexion_BDOpe on cnnBDAct: "" on success or if already open,
    ''' otherwise the error text, and the connection is closed and disposed afterwards.
    ''' </summary>
    Public Function PruebaConexion_BDAct(Optional ByVal UserName As String = "", _
                                                           Optional ByVal Password As String = "", _
                                                           Optional ByVal DataSource As String = ""
                                                            ) As String


        If cnnBDAct.State <> ConnectionState.Open Then
            Try
                cnnBDAct.ConnectionString = modstrcnnBDAct
                cnnBDAct.Open()
                Return ""
            Catch Exp As Exception
                Return Exp.Message
            Finally
                cnnBDAct.Close()
                cnnBDAct.Dispose()
            End Try
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Uses the same pattern on cnnBDCxp and modstrcnnBDCxp.
    ''' </summary>
    Public Function PruebaConexion_BDCxp(Optional ByVal UserName As String = "", _
                                                   Optional ByVal Password As String = "", _
                                                   Optional ByVal DataSource As String = ""
                                                    ) As String


        If cnnBDCxp.State <> ConnectionState.Open Then

            Try
                cnnBDCxp.ConnectionString = modstrcnnBDCxp
                cnnBDCxp.Open()

                Return ""

            Catch Exp As Exception
                Return Exp.Message
            Finally
                cnnBDCxp.Close()
                cnnBDCxp.Dispose()
            End Try
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Applies only the manual switch, character 2 of modVecCnt, without probing. It changes staCnx
    ''' but leaves modStaCnx as it was. When character 2 is not "0", nothing changes.
    ''' </summary>
    Private Sub Conexion_a_Operacion_Manual()

        If Mid(modVecCnt, 2, 1) = "0" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Operación Inactivada. " & "m " & modstrBDOpe & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Operación Inactivada." & vbCr & _
                                "La conexión a la Base de Datos está " & vbCr & _
                                "inactivada en forma manual." & vbCr & _
                                "Opción en datos generales.")
            staCnx = "0"
        End If

    End Sub

    ''' <summary>
    ''' Every create and copy step swallows its exceptions, so a folder or file that cannot be
    ''' created leaves no error behind and the method carries on.
    ''' </summary>
    Private Sub Validar_CarpetaPos()
        ' Valida que exista la carpeta Pos en unidad C:\

        If System.IO.Directory.Exists(strPathPos) = False Then
            Try
                Directory.CreateDirectory(strPathPos)
            Catch ex As Exception

            End Try
        End If
        ' The helper executable is checked for under a fixed \Pos folder on the current drive, and
        ' is copied from the install folder only when it is absent.
        strFue = Mid(CurDir(), 1, 2) & "\Pos\SNC_Export.exe"
        If System.IO.File.Exists(strFue) = False Then
            str1 = strPF & strDirZalvirio & "\Contabilidad\SNC_Export.exe"
            str2 = Mid(CurDir(), 1, 2) & "\Pos\SNC_Export.exe"
            Try
                FileSystem.FileCopy(str1, str2)
            Catch ex As Exception

            End Try
        End If

        ' Only mode 1 (network) also mirrors the folder and executable onto the server's c share;
        ' modes 0 and 2 do nothing more here.
        Select Case modCnx
            Case 0, 2
            Case 1
                strPath = "\\" & modNomSvrSql & "\c" & strPathPos
                If System.IO.Directory.Exists(strPath) = False Then
                    Try
                        Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If
                strFue = "\\" & modNomSvrSql & "\c\Pos\SNC_Export.exe"
                If System.IO.File.Exists(strFue) = False Then
                    str1 = strPF & strDirZalvirio & "\Contabilidad\SNC_Export.exe"
                    str2 = "\\" & modNomSvrSql & "\c\Pos\SNC_Export.exe"
                    Try
                        FileSystem.FileCopy(str1, str2)
                    Catch ex As Exception

                    End Try
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Shows the access dialog modally and disposes it before reading its result through
    ''' modPassword. If CBool turns modPassword into True, the review form opens modally under a
    ''' wait cursor. Otherwise the click ends there.
    ''' </summary>
    Private Sub picNet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picNet.Click
        Dim Frm As New frmCnt_AccesoSierra()

        Frm.ShowDialog()
        Frm.Dispose()
        '-- Verifica si tiene acceso a sierraNet ---
        If CBool(modPassword) Then
            Cursor.Current = Cursors.WaitCursor
            Dim FrmRev As New frmCnt_ManRevisar()
            FrmRev.ShowDialog()
            FrmRev.Dispose()
            Cursor.Current = Cursors.Default
        End If

        'click en la mona que da acceso a clientes registrados
    End Sub

    ''' <summary>
    ''' Reads only the first line of the key file in the WinLic folder on the current drive and
    ''' decrypts it with FuncCls.DecryptPassword.
    ''' </summary>
    Private Sub Leer_LicenciaTemporal()
        '' Valida permisos de Acceso a Sierra.net ''
        strLicencia = Mid(CurDir(), 1, 2) & "\WinLic\SS000000.key"

        Try
            '' Abre el archivo ''
            objStreamReader = New StreamReader(strLicencia)
            strLinea = objStreamReader.ReadLine
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString
            ' Fixed-width fields, each trimmed: characters 1 to 6 are the license key, 7 to 86 the
            ' company name (80 characters), and 87 to 94 the code (8 characters). A shorter
            ' decrypted line gives shorter or empty fields rather than an error.
            modClaveLicencia = Mid(strLinea, 1, 6).Trim
            modNombreEmpresa = Mid(strLinea, 7, 80).Trim
            modCodigo = Mid(strLinea, 87, 8).Trim
            objStreamReader.Close()

        Catch ex As Exception
            ' A missing file or a failed read or decrypt lands here. The message box is the only
            ' sign of it, and the mod fields keep whatever values they had before.
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString & vbCr & "Licencia temporal.", "Acceso no autorizado...", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand)
        End Try
    End Sub


End Class
End Namespace
