Imports System.Data.SqlClient

Namespace TeldeLio
    ''' <summary>
    ''' Module members are visible across the namespace without qualification. Each field below is
    ''' one process-wide value that any form can read or overwrite, so a value set by one screen
    ''' stays until another changes it.
    ''' </summary>
    Module Module1

        Public Structure RegistroCnt
            Dim RegCnt As String
        End Structure

        Public Structure RegistroLicencia
            Dim RegLic As String
        End Structure

        Public Structure LicenciaTemporal
            Dim LicTem As String
        End Structure

        ''' <summary>
        ''' This is the only record here with a fixed length. VBFixedString(126) makes the VB file
        ''' functions (FileGet/FilePut) read and write RegTem as exactly 126 characters, padding
        ''' shorter text with spaces and cutting longer text, so every record in such a file has the
        ''' same size.
        ''' </summary>
        Public Structure RegistroTem
            <VBFixedString(126)> Dim RegTem As String
        End Structure

        Public Structure RegistroServidor
            Dim RegSvr As String
        End Structure

        ''' <summary>
        ''' Database names, paired with the modstrcnn connection strings below. All of them start
        ''' empty until some setup step assigns them.
        ''' </summary>
        Public modstrBDAct As String = ""
        Public modstrBDCnt As String = ""
        Public modstrBDCntciudades As String = ""
        Public modstrBDCntivas As String = ""
        Public modstrBDCxp As String = ""
        Public modstrBDDot As String = ""
        Public modstrBDNom As String = ""
        Public modstrBDOpe As String = ""
        Public modstrBDPdv As String = ""
        Public modstrBDRfc As String = ""
        Public modstrBDSEG As String = ""
        ''' <summary>
        ''' modstrcnnBDCnt is the connection string Registra_bitacora opens. While it is still
        ''' empty, SqlConnection.Open throws, so no security record can be written.
        ''' </summary>
        Public modstrcnnBDAct As String = ""
        Public modstrcnnBDCnt As String = ""
        Public modstrcnnBDCntciudades As String = ""
        Public modstrcnnBDCntivas As String = ""
        Public modstrcnnBDCxp As String = ""
        Public modstrcnnBDDot As String = ""
        Public modstrcnnBDNom As String = ""
        Public modstrCnnBDOpe As String = ""
        Public modstrcnnBDPdv As String = ""
        Public modstrcnnBDPdv2 As String = ""
        Public modstrcnnBDRfc As String = ""
        Public modstrCnnBDSEG As String = ""
        Public strBDPdv As String = ""
        Public strConecBD As String = ""
        Public modCnr As String = ""
        Public modErp As String = ""
        Public modNomSvr As String = ""
        Public modPswSql As String = ""
        Public modStaCnx As String = ""
        Public modStaCnxAct As String = ""
        Public modStaCnxCxp As String = ""
        Public mPswBd As String = ""
        Public mPswDoc As String = ""
        Public mPswLic As String = ""
        Public mPswSft As String = ""
        Public mPswSql As String = ""
        Public mPswSrv As String = ""
        Public mPswUsr As String = ""
        Public mPswUti As String = ""
        Public mSvr As String = ""
        Public mSvrRfc As String = ""
        Public mCnxBdRfc As Integer
        Public mCnxNom As Integer
        Public mcnxPdv As Integer
        ''' <summary>
        ''' Together with modPswSql, these are the values claseLicenciamiento.Leer_servidor names as
        ''' server settings. It fills none of them, so they keep whatever else assigns them, which
        ''' is empty by default.
        ''' </summary>
        Public modAccBD As String = ""
        Public modCnx As String = ""
        Public modNomSvrSql As String = ""
        Public modPswSqlNew As String = ""
        Public modSa As String = ""
        Public modSvrSql As String = ""
        Public mSvrRed As String = ""
        ''' <summary>
        ''' It has no initialiser, so it is 0 until assigned.
        ''' </summary>
        Public mTimeOut As Integer
        Public mCarp As String = ""
        Public mFile As String = ""
        ''' <summary>
        ''' claseExhibeLogo loads modLogoChico and modLogoSierra. While either path is empty or
        ''' names no readable file, a 1x1 blank bitmap is shown instead of an error.
        ''' </summary>
        Public modArchHtp As String = ""
        Public modLogoChico As String = ""
        Public modLogoGrande As String = ""
        Public modLogoSierra As String = ""
        Public modLogoSolo As String = ""
        ''' <summary>
        ''' claseManualUsuario builds the manual's path from the current drive, then modPathMan with
        ''' "/" turned into "\", then this name. For example, with CurDir on C:, modPathMan "/Man/"
        ''' and modManualSis "m.pdf", it opens C:\Man\m.pdf.
        ''' </summary>
        Public modManualSis As String = ""
        Public modPathCarpPcHtp As String = ""
        Public modPathCarpSvrZalvirioHtp As String = ""
        Public modPathMan As String = ""
        Public modPathSvrZalvirioSqlHtp As String = ""
        Public modPathUrl As String = ""
        Public modPathVenta As String = ""
        Public modPathVenta2 As String = ""
        Public modSierraNet As String = ""
        Public modTitHtp As String = ""
        Public mPathUrl As String = ""
        Public mPathXml As String = ""
        Public mstrPathSvrSqlSft As String = ""
        Public mstrUrl As String = ""
        Public strPathPdv As String = ""
        Public modPathBD As String = ""
        Public modPathImag As String = ""
        Public modPathLics As String = ""
        ''' <summary>
        ''' Each backup folder is kept in two spellings: a drive-rooted Windows path, and the same
        ''' folder with forward slashes and no drive.
        ''' </summary>
        Public modPathVentaRes As String = "C:\JalsaRo\BDBak"
        Public modPathVentaRes2 As String = "/JalsaRo/BDBak"
        Public modPathVentaStd As String = "C:\SierraBDBak\Pdv"
        Public modPathVentaStd2 As String = "/SierraBDBak/Pdv"
        ''' <summary>
        ''' The value starts with a backslash and has no drive, so it becomes a full path only once
        ''' something is put in front of it.
        ''' </summary>
        Public mstrPathCnt As String = "\TrfCnt"
        Public mCod As String = ""
        Public mCve As String = ""
        Public mEmpX As String = ""
        Public mFecVal As String = ""
        Public mLic As String = ""
        Public mLicAutPc As String = ""
        Public mMetPp As String = ""
        Public mMetRfc As String = ""
        Public modAutorizaciones As String = ""
        Public modAutorizacionesDemo As String = ""
        Public modClaveLicencia As String = ""
        Public modClaveUsuario As String = ""
        Public modClaveUsuarioAcceso As String = ""
        Public modCodigo As String = ""
        Public modLicPc As String = ""
        Public modNombreEmpresa As String = ""
        Public modNombreUsuario As String = ""
        Public modNombreUsuarioAcceso As String = ""
        Public modOpciones As String = ""
        Public modVecAud As String = ""
        Public mSta As String = ""
        Public mVecLic As String = ""
        Public strActividad As String = ""
        Public strTipo As String = ""
        ''' <summary>
        ''' claseValidaUtiKeyDoc.ValidarUtiKeyDoc resets this to False on every call.
        ''' </summary>
        Public mBolValUtiKeyDoc As Boolean
        Public mExisteLicSs As Boolean
        ''' <summary>
        ''' claseLeerLicMacAdr.Leer_LicenciaMac fills this with the first non-loopback adapter's
        ''' 12-character address. It is twelve zeros when no adapter qualifies or the enumeration
        ''' throws.
        ''' </summary>
        Public mLicPc As String = ""
        ''' <summary>
        ''' At 0, the licence, version and date checks show their refusal messages. Any other value
        ''' makes them refuse silently, because each shows its box only when mMet = 0.
        ''' </summary>
        Public mMet As Integer
        ''' <summary>
        ''' claseVersionAutorizada.Validar_VersionAut sets this to False on every call.
        ''' </summary>
        Public modAccesoAutorizado As Boolean
        Public modAutorizaLicencia As Boolean
        ''' <summary>
        ''' Upper bound 10 gives 11 slots, 0 to 10. claseMacAdr and claseMacAdrVista clear slots 1
        ''' to 10 and leave slot 0 as it is.
        ''' </summary>
        Public modLicMacAdr(10) As String
        Public modPassword As Boolean
        ''' <summary>
        ''' This is the only numeric field here that is given a starting value.
        ''' </summary>
        Public modSistema As Integer = 1
        Public mA01 As String = ""
        Public mA02 As String = ""
        Public mA03 As String = ""
        Public mA04 As String = ""
        Public mA05 As String = ""
        Public mMes As String = ""
        Public mMsgAnos As String = ""
        Public modFecCom As String = ""
        Public modFechaPol As String = ""
        Public modFecImp As String = ""
        Public modFecSta As String = ""
        Public modMes2 As String = ""
        Public modNomMes As String = ""
        Public modPeriodo As String = ""
        Public modVecDia As String = ""
        Public modVectorAnos As String = ""
        Public mCieAnu As Integer
        Public modAno As String = ""
        ''' <summary>
        ''' Date fields without an initialiser start at Date.MinValue, not at today's date.
        ''' </summary>
        Public modDatFecDiot As Date
        Public modDia As String = ""
        Public modFecCtoVta As Date
        ''' <summary>
        ''' This holds a reference to a picker control, not a date. It is Nothing until a form
        ''' assigns one, so reading its Value earlier throws NullReferenceException.
        ''' </summary>
        Public modFecha As DateTimePicker
        Public modFechas As String = ""
        Public modMesOpe As String = ""
        Public mInfoTit As String = ""
        Public mMsgPrm As String = ""
        Public modClavePolX As String = ""
        Public modDecFin As String = ""
        Public modDecIni As String = ""
        Public modFiltro As String = ""
        Public modFiltros As String = ""
        Public modMon As String = ""
        Public modMsg As String = ""
        Public modNomRepPer As String = ""
        Public modRepPer As String = ""
        Public modResCto As String = ""
        Public modResGto As String = ""
        Public modResIng As String = ""
        Public modResRes As String = ""
        Public modStrFiltro As String = ""
        Public modStrSort As String = ""
        Public modTit As String = ""
        Public modTitRep As String = ""
        Public mRef As String = ""
        Public mTip As String = ""
        Public mCon As Integer
        Public mDecDeb As Decimal
        Public mDecFin As Decimal
        Public mDecHab As Decimal
        Public mDecIni As Decimal
        Public mintRep As Integer
        Public mintTipRep As Integer
        ''' <summary>
        ''' The DataView and DataSet fields are Nothing until a form assigns them.
        ''' </summary>
        Public modActView As DataView
        Public modCapView As DataView
        Public modCvePrv As String = ""
        Public modDataSet As DataSet
        Public modDataView As DataView
        Public modGpo As String = ""
        Public modNomCec As String = ""
        Public modNomGpo As String = ""
        Public modNomPrv As String = ""
        Public modNomSel As String = ""
        Public modPasView As DataView
        Public modPolX As Integer
        Public modRep As Integer
        Public modSalPrm As String = ""
        Public modSalPrmDia As String = ""
        Public modSel As String = ""
        Public modStaExhRep As Integer
        Public modStaExhRepAnt As Integer
        Public modStaMod As Integer
        Public modTipPolPro As String = ""
        Public modTipRep As Integer
        Public mRazFin As Integer
        Public mRep As Integer
        Public mRes As Decimal
        Public mSel As Integer
        Public mTipCon As Integer
        Public mTipRep As Integer
        Public mTit As Integer
        Public mCodAgr As String = ""
        Public mDes As String = ""
        Public modClaveCat As String = ""
        Public modClaveCnt As String = ""
        Public modClaveConc As String = ""
        Public modClaveGpo As String = ""
        Public modClavePais As String = ""
        Public modClavePol As String = ""
        Public ModClaveTipPol As String = ""
        Public modCta As String = ""
        Public modCtaAju As String = ""
        Public modCtaAlm As String = ""
        Public modCtaAlmNom As String = ""
        Public modCtaCntDep As String = ""
        Public modCtaContab As String = ""
        Public modCtaDot As String = ""
        Public modCtaIva As String = ""
        Public modCtaIvaNom As String = ""
        Public modCtaRes As String = ""
        Public modCtaVta As String = ""
        Public modCtaVtaNom As String = ""
        Public modDes As String = ""
        Public modNomCta As String = ""
        Public modNomCtaCntDep As String = ""
        Public modNomCtaContab As String = ""
        Public modNomCtaDot As String = ""
        Public modNomPolPro As String = ""
        Public modNomTipPolPro As String = ""
        Public modPolCheck As String = ""
        Public modPolPro As String = ""
        Public modStrCvePrvDiot As String = ""
        Public modVecCC As String = ""
        Public strCtaContab As String = ""
        Public strCtaContabX As String = ""
        Public mCveSat As String = ""
        Public modBalRes As Integer
        Public modCatCta As Integer
        Public modClaveAlm As String = ""
        Public modClaveBan As String = ""
        Public modClaveCec As String = ""
        Public modClaveCli As String = ""
        Public modClavePrv As String = ""
        ''' <summary>
        ''' modCtaCntAlm, modNomCtaAlm, modDecTotAlm and modNumAlm all have upper bound 100, which
        ''' gives 101 slots, 0 to 100. An index above 100 throws IndexOutOfRangeException. Unlike
        ''' the scalar strings, which start as "", the String elements start as Nothing.
        ''' </summary>
        Public modCtaCntAlm(100) As String
        Public modNomCta2 As String = ""
        Public modNomCtaAlm(100) As String
        Public modConVta As String = ""
        Public modExhPol As String = ""
        Public modIva As String = ""
        Public modIvaInc As String = ""
        Public modVecCnt As String = ""
        Public modVecNom As String = ""
        Public modVecSup As String = ""
        Public modDecIva As Decimal
        Public modDecTotal As Decimal
        Public modDecTotAlm(100) As Decimal
        Public modDecTotDiot As Decimal
        Public modExhibePoliza As CheckState
        Public mFilAlm As String = ""
        Public mFilGpo As String = ""
        Public mFol As String = ""
        Public modAlm As String = ""
        Public modChkAlm As String = ""
        Public modCiu As String = ""
        Public modCol As String = ""
        Public modDom As String = ""
        Public modFolDg As String = ""
        Public modFolMa As String = ""
        Public modMgeCtaAju As String = ""
        Public modNomAlm As String = ""
        Public modRfc As String = ""
        Public mRfc As String = ""
        Public mUuids As String = ""
        Public mVecPdv As String = ""
        Public mbolErrTransf As Boolean
        Public mdecTot As Decimal
        Public mdecTotal As Decimal
        Public mFolioFac As Integer
        Public mFolios As String = ""
        Public mintMP As Integer
        Public mIva0 As Decimal
        Public mIva1 As Decimal
        Public mIva2 As Decimal
        Public mIva3 As Decimal
        Public modBan As String = ""
        Public modBanCon As Integer
        ''' <summary>
        ''' Upper bound 200 gives 201 Decimal slots, 0 to 200, all starting at 0.
        ''' </summary>
        Public modImpIntVta(200) As Decimal
        Public modNumAlm(100) As String
        Public mStaUuid As Integer
        Public mUuid As String = ""

        ' Registra la actividad del usuario (strTipo, strActividad) en la bitácora de seguridad.
        Public Sub Registra_seguridad()
            ' Only the table name is passed. Registra_bitacora derives the column names from it,
            ' so CntSeguridad must have the columns CntSeguridad_Usuario, CntSeguridad_Fecha,
            ' CntSeguridad_Tipo and CntSeguridad_Actividad.
            Registra_bitacora("CntSeguridad")
        End Sub

        ''' <summary>
        ''' This writes the same record as Registra_seguridad into ChpSeguridad, with
        ''' ChpSeguridad-prefixed columns. It goes through the same modstrcnnBDCnt connection, so
        ''' that table must live in the same database.
        ''' </summary>
        Public Sub Registra_seguridadChp()
            Registra_bitacora("ChpSeguridad")
        End Sub

        ''' <summary>
        ''' Inserts one row holding modClaveUsuario, the local time, and whatever strTipo and
        ''' strActividad the caller set beforehand. There is no Try here, so a failed open or insert
        ''' propagates to the form that called the public wrapper.
        ''' </summary>
        Private Sub Registra_bitacora(ByVal strTabla As String)
            ' Using closes the connection when the block ends, including when the insert throws.
            Using cnnSeg As New SqlConnection(modstrcnnBDCnt)
                ' Only the table name is concatenated into the SQL, and the values go as
                ' parameters. For example, "CntSeguridad" yields INSERT INTO CntSeguridad
                ' (CntSeguridad_Usuario, CntSeguridad_Fecha, CntSeguridad_Tipo,
                ' CntSeguridad_Actividad) VALUES (@Usu, @Fec, @Tip, @Act).
                Dim cmdSeg As New SqlCommand("INSERT INTO " & strTabla & " (" & strTabla & "_Usuario, " & strTabla & "_Fecha, " & _
                    strTabla & "_Tipo, " & strTabla & "_Actividad) VALUES (@Usu, @Fec, @Tip, @Act)", cnnSeg)
                ' AddWithValue infers each type from the value: strings map to nvarchar and Now to
                ' datetime. A global still at its initial "" is stored as an empty string, not as
                ' NULL.
                cmdSeg.Parameters.AddWithValue("@Usu", modClaveUsuario)
                ' Now is the clock of the PC running the program, not the database server's clock.
                cmdSeg.Parameters.AddWithValue("@Fec", Now)
                cmdSeg.Parameters.AddWithValue("@Tip", strTipo)
                cmdSeg.Parameters.AddWithValue("@Act", strActividad)
                ' The connection is opened only after the command is built, so it is held just for
                ' this single insert.
                cnnSeg.Open()
                cmdSeg.ExecuteNonQuery()
            End Using
        End Sub

    End Module
End Namespace
