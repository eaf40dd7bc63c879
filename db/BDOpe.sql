-- BDOpe_<licencia>_<año>: operación (inventarios, clientes, proveedores); el programa sólo la lee.
CREATE TABLE OpeAlm (OpeAlm_Clave char(3) NOT NULL PRIMARY KEY, OpeAlm_Nombre varchar(80), OpeAlm_Cta char(19), OpeAlm_NomCta varchar(80),
 OpeAlm_Scv char(1))
GO
CREATE TABLE OpeGpo (OpeGpo_Clave varchar(3) NOT NULL PRIMARY KEY, OpeGpo_Nombre varchar(80), OpeGpo_Scv char(1))
GO
CREATE TABLE OpeCli (OpeCli_Cve varchar(10) NOT NULL PRIMARY KEY, OpeCli_Rfc varchar(13), OpeCli_Nom varchar(80),
 OpeCli_C03 varchar(80), OpeCli_C04 varchar(80), OpeCli_C05 varchar(80), OpeCli_C06 varchar(80), OpeCli_C07 varchar(80), OpeCli_C08 varchar(80),
 OpeCli_C09 varchar(80), OpeCli_C10 varchar(80), OpeCli_C11 varchar(80), OpeCli_C12 varchar(80), OpeCli_C13 varchar(80), OpeCli_C14 varchar(80),
 OpeCli_C15 varchar(80), OpeCli_C16 varchar(80), OpeCli_C17 varchar(80), OpeCli_C18 varchar(80), OpeCli_C19 varchar(80), OpeCli_C20 varchar(80),
 OpeCli_C21 varchar(80), OpeCli_C22 varchar(80), OpeCli_C23 varchar(80), OpeCli_C24 varchar(80), OpeCli_C25 varchar(80), OpeCli_C26 varchar(80),
 OpeCli_C27 varchar(80), OpeCli_C28 varchar(80), OpeCli_C29 varchar(80), OpeCli_C30 varchar(80), OpeCli_C31 varchar(80), OpeCli_C32 varchar(80),
 OpeCli_C33 varchar(80),
 OpeCli_Ban varchar(5), OpeCli_CtaBan varchar(80))
GO
CREATE TABLE OpePrv (OpePrv_Cve varchar(10) NOT NULL PRIMARY KEY, OpePrv_Rfc varchar(13), OpePrv_Nom varchar(80), OpePrv_Cta char(19),
 OpePrv_C04 varchar(80), OpePrv_C05 varchar(80), OpePrv_C06 varchar(80), OpePrv_C07 varchar(80), OpePrv_C08 varchar(80), OpePrv_C09 varchar(80),
 OpePrv_C10 varchar(80), OpePrv_C11 varchar(80), OpePrv_C12 varchar(80), OpePrv_C13 varchar(80), OpePrv_C14 varchar(80), OpePrv_C15 varchar(80),
 OpePrv_C16 varchar(80), OpePrv_C17 varchar(80), OpePrv_C18 varchar(80), OpePrv_C19 varchar(80), OpePrv_C20 varchar(80), OpePrv_C21 varchar(80),
 OpePrv_C22 varchar(80), OpePrv_C23 varchar(80), OpePrv_C24 varchar(80), OpePrv_C25 varchar(80), OpePrv_C26 varchar(80), OpePrv_C27 varchar(80),
 OpePrv_C28 varchar(80),
 OpePrv_Ban varchar(5), OpePrv_CtaBan varchar(80))
GO
CREATE TABLE OpePrm (OpePrm_Cve varchar(4) NOT NULL PRIMARY KEY, OpePrm_C01 varchar(80), OpePrm_C02 varchar(80), OpePrm_C03 varchar(80),
 OpePrm_C04 varchar(80), OpePrm_C05 varchar(80), OpePrm_C06 varchar(80), OpePrm_C07 varchar(80), OpePrm_C08 varchar(80), OpePrm_C09 varchar(80),
 OpePrm_C10 varchar(80), OpePrm_C11 varchar(80), OpePrm_C12 varchar(80), OpePrm_C13 varchar(80), OpePrm_C14 varchar(80), OpePrm_C15 varchar(80),
 OpePrm_C16 varchar(80), OpePrm_C17 varchar(80), OpePrm_C18 varchar(80), OpePrm_C19 varchar(80), OpePrm_C20 varchar(80),
 OpePrm_CtaIvaCom char(19), OpePrm_NomIvaCom varchar(80), OpePrm_C23 varchar(80), OpePrm_C24 varchar(80), OpePrm_C25 varchar(80),
 OpePrm_C26 varchar(80),
 OpePrm_CtaIvaVta char(19), OpePrm_NomIvaVta varchar(80), OpePrm_C29 varchar(80), OpePrm_C30 varchar(80), OpePrm_C31 varchar(80),
 OpePrm_C32 varchar(80), OpePrm_CtaVta char(19), OpePrm_NomVta varchar(80))
GO
CREATE TABLE OpeTip (OpeTip_Cve varchar(2) NOT NULL PRIMARY KEY, OpeTip_Des varchar(80))
GO
CREATE TABLE OpeVersion (OpeVersion_Vector varchar(100))
GO
CREATE TABLE OpeDoc (OpeDoc_Cve varchar(20) NOT NULL PRIMARY KEY, OpeDoc_Tip char(1), OpeDoc_Alo char(3), OpeDoc_Fec datetime,
 OpeDoc_Num varchar(10), OpeDoc_Fac varchar(20), OpeDoc_Cli varchar(10), OpeDoc_Nom varchar(80), OpeDoc_Pol char(10), OpeDoc_Uuid varchar(36),
 OpeDoc_Sub decimal(18,2), OpeDoc_Iva decimal(18,2), OpeDoc_Tot decimal(18,2))
GO
CREATE TABLE OpeMov (OpeMov_Con int IDENTITY(1,1) NOT NULL PRIMARY KEY, OpeMov_Cve varchar(20), OpeMov_Fec datetime, OpeMov_Num varchar(10),
 OpeMov_Fac varchar(20), OpeMov_Tip char(1), OpeMov_Alm char(3), OpeMov_Ins varchar(20), OpeMov_Gpo varchar(3), OpeMov_Can decimal(18,4),
 OpeMov_Ext decimal(18,2), OpeMov_Exc decimal(18,2))
GO
CREATE TABLE OpeIns (OpeIns_Clave varchar(20) NOT NULL PRIMARY KEY, OpeIns_Nombre varchar(80), OpeIns_Tip char(1), OpeIns_Gpo varchar(3),
 OpeIns_Pco decimal(18,4))
GO
CREATE TABLE OpeIfi (OpeIfi_Alm char(3) NOT NULL, OpeIfi_Ins varchar(20) NOT NULL, OpeIfi_Ini decimal(18,4),
 OpeIfi_M01 decimal(18,4), OpeIfi_M02 decimal(18,4), OpeIfi_M03 decimal(18,4), OpeIfi_M04 decimal(18,4), OpeIfi_M05 decimal(18,4),
 OpeIfi_M06 decimal(18,4), OpeIfi_M07 decimal(18,4), OpeIfi_M08 decimal(18,4), OpeIfi_M09 decimal(18,4), OpeIfi_M10 decimal(18,4),
 OpeIfi_M11 decimal(18,4), OpeIfi_M12 decimal(18,4),
 PRIMARY KEY (OpeIfi_Alm, OpeIfi_Ins))
GO
CREATE TABLE OpeCif (OpeCif_Alm char(3) NOT NULL, OpeCif_Ins varchar(20) NOT NULL, OpeCif_Ini decimal(18,4),
 OpeCif_M01 decimal(18,4), OpeCif_M02 decimal(18,4), OpeCif_M03 decimal(18,4), OpeCif_M04 decimal(18,4), OpeCif_M05 decimal(18,4),
 OpeCif_M06 decimal(18,4), OpeCif_M07 decimal(18,4), OpeCif_M08 decimal(18,4), OpeCif_M09 decimal(18,4), OpeCif_M10 decimal(18,4),
 OpeCif_M11 decimal(18,4), OpeCif_M12 decimal(18,4),
 PRIMARY KEY (OpeCif_Alm, OpeCif_Ins))
GO
CREATE VIEW vwAlm AS SELECT OpeAlm_Clave AS aCve, OpeAlm_Nombre AS aNom, OpeAlm_Scv AS aScv FROM OpeAlm
GO
CREATE VIEW vwGpo AS SELECT OpeGpo_Clave AS aCve, OpeGpo_Nombre AS aNom, OpeGpo_Scv AS aScv FROM OpeGpo
GO
CREATE VIEW vwCli AS SELECT OpeCli_Cve AS aCve, OpeCli_Rfc AS aRfc, OpeCli_Nom AS aNom FROM OpeCli
GO
CREATE VIEW vwTipos AS SELECT OpeTip_Cve AS aCve, OpeTip_Des AS aDes FROM OpeTip
GO
CREATE VIEW vwDoc AS SELECT OpeDoc_Cve AS aCve, OpeDoc_Tip AS aTip, OpeDoc_Alo AS aAlo, OpeDoc_Fec AS aFec, OpeDoc_Num AS aNum, OpeDoc_Fac AS aFac,
 OpeDoc_Nom AS aNom, OpeDoc_Pol AS aPol, OpeDoc_Uuid AS aUuid, OpeDoc_Sub AS aSub, OpeDoc_Iva AS aIva, OpeDoc_Tot AS aTot FROM OpeDoc
GO
CREATE VIEW vwDocCli AS SELECT OpeDoc_Cve AS aCve, OpeDoc_Tip AS aTip, OpeDoc_Alo AS aAlo, OpeDoc_Fec AS aFec, OpeDoc_Num AS aNum, OpeDoc_Fac AS aFac,
 OpeDoc_Nom AS aNom, OpeDoc_Pol AS aPol, OpeDoc_Uuid AS aUuid, OpeDoc_Sub AS aSub, OpeDoc_Iva AS aIva, OpeDoc_Tot AS aTot FROM OpeDoc
GO
CREATE VIEW vwMov AS SELECT OpeMov_Cve AS aCve, OpeMov_Fec AS aFec, OpeMov_Num AS aNum, OpeMov_Fac AS aFac, MONTH(OpeMov_Fec) AS aMes,
 OpeMov_Tip AS aTip, OpeMov_Alm AS aAlm, OpeMov_Ins AS aIns, OpeMov_Gpo AS aGpo, OpeMov_Can AS aCan, OpeMov_Ext AS aExt,
 OpeMov_Exc AS aExc FROM OpeMov
GO
CREATE VIEW vwExi AS SELECT OpeIns_Clave AS aIns, OpeIns_Tip AS aTip, 0.0000 AS aIfi, 0.0000 AS aPrm, 0.0000 AS aPra, OpeIns_Pco AS aPco,
 0.00 AS aTuc, 0.00 AS aTpm, 0.00 AS aTpa FROM OpeIns
GO
CREATE VIEW vwIfi2 AS SELECT CONCAT(OpeIfi_Alm, OpeIfi_Ins) AS aCve, OpeIfi_Ini AS Ini, OpeIfi_M01 AS Ene, OpeIfi_M02 AS Feb, OpeIfi_M03 AS Mar,
 OpeIfi_M04 AS Abr, OpeIfi_M05 AS May, OpeIfi_M06 AS Jun, OpeIfi_M07 AS Jul, OpeIfi_M08 AS Ago, OpeIfi_M09 AS Sep, OpeIfi_M10 AS Oct,
 OpeIfi_M11 AS Nov, OpeIfi_M12 AS Dic
 FROM OpeIfi
GO
CREATE VIEW vwCif2 AS SELECT CONCAT(OpeCif_Alm, OpeCif_Ins) AS aCve, OpeCif_Ini AS Ini, OpeCif_M01 AS Ene, OpeCif_M02 AS Feb, OpeCif_M03 AS Mar,
 OpeCif_M04 AS Abr, OpeCif_M05 AS May, OpeCif_M06 AS Jun, OpeCif_M07 AS Jul, OpeCif_M08 AS Ago, OpeCif_M09 AS Sep, OpeCif_M10 AS Oct,
 OpeCif_M11 AS Nov, OpeCif_M12 AS Dic
 FROM OpeCif
GO
CREATE VIEW vwIfiCif AS SELECT OpeIfi_Alm AS aAlm, OpeIns_Gpo AS aGpo, OpeIfi_Ini * OpeCif_Ini AS aE00, OpeIfi_M01 * OpeCif_M01 AS aE01,
 OpeIfi_M02 * OpeCif_M02 AS aE02, OpeIfi_M03 * OpeCif_M03 AS aE03, OpeIfi_M04 * OpeCif_M04 AS aE04, OpeIfi_M05 * OpeCif_M05 AS aE05,
 OpeIfi_M06 * OpeCif_M06 AS aE06, OpeIfi_M07 * OpeCif_M07 AS aE07, OpeIfi_M08 * OpeCif_M08 AS aE08, OpeIfi_M09 * OpeCif_M09 AS aE09,
 OpeIfi_M10 * OpeCif_M10 AS aE10, OpeIfi_M11 * OpeCif_M11 AS aE11, OpeIfi_M12 * OpeCif_M12 AS aE12
 FROM OpeIfi INNER JOIN OpeCif ON OpeIfi_Alm = OpeCif_Alm AND OpeIfi_Ins = OpeCif_Ins INNER JOIN OpeIns ON OpeIfi_Ins = OpeIns_Clave
GO
CREATE PROCEDURE sp_ComCanCto @Fec1 datetime, @Fec2 datetime, @Ins varchar(20), @Tip char(1), @Alm char(3) AS
 SELECT COALESCE(SUM(OpeMov_Can), 0) AS aCan, COALESCE(SUM(OpeMov_Ext), 0) AS aExt FROM OpeMov
 WHERE OpeMov_Fec >= @Fec1 AND OpeMov_Fec <= @Fec2 AND OpeMov_Ins = @Ins AND OpeMov_Tip = @Tip AND OpeMov_Alm = @Alm
GO
