-- BDCnt_<licencia>_<año>: contabilidad de una licencia y un año.
CREATE TABLE CntCat (CntCat_Clave char(19) NOT NULL PRIMARY KEY, CntCat_Nombre varchar(80), CntCat_Tip char(1), CntCat_Nat char(1),
 CntCat_Cen varchar(100), CntCat_PreMes decimal(18,2), CntCat_PreAnu decimal(18,2), CntCat_C07 decimal(18,2), CntCat_C08 decimal(18,2),
 CntCat_C09 decimal(18,2), CntCat_C10 decimal(18,2), CntCat_Contra varchar(19), CntCat_CodAgr varchar(10), CntCat_Mon varchar(3), CntCat_Uuid char(1),
 CntCat_PreMes02 decimal(18,2), CntCat_PreMes03 decimal(18,2), CntCat_PreMes04 decimal(18,2), CntCat_PreMes05 decimal(18,2),
 CntCat_PreMes06 decimal(18,2), CntCat_PreMes07 decimal(18,2), CntCat_PreMes08 decimal(18,2), CntCat_PreMes09 decimal(18,2),
 CntCat_PreMes10 decimal(18,2), CntCat_PreMes11 decimal(18,2), CntCat_PreMes12 decimal(18,2))
GO
CREATE TABLE CntTip (CntTip_Clave char(1) NOT NULL PRIMARY KEY, CntTip_Nombre varchar(20))
GO
CREATE TABLE CntNat (CntNat_Clave char(1) NOT NULL PRIMARY KEY, CntNat_Nombre varchar(20))
GO
CREATE TABLE CntCatAdi (CntCatAdi_Cta char(19) NOT NULL, CntCatAdi_PreMes01 decimal(18,2), CntCatAdi_PreMes02 decimal(18,2),
 CntCatAdi_PreMes03 decimal(18,2), CntCatAdi_PreMes04 decimal(18,2), CntCatAdi_PreMes05 decimal(18,2), CntCatAdi_PreMes06 decimal(18,2),
 CntCatAdi_PreMes07 decimal(18,2), CntCatAdi_PreMes08 decimal(18,2), CntCatAdi_PreMes09 decimal(18,2), CntCatAdi_PreMes10 decimal(18,2),
 CntCatAdi_PreMes11 decimal(18,2), CntCatAdi_PreMes12 decimal(18,2), CntCatAdi_PreMesAnu decimal(18,2), CntCatAdi_CenNeg int,
 PRIMARY KEY (CntCatAdi_Cta))
GO
CREATE TABLE CntPol (CntPol_Clave char(10) NOT NULL PRIMARY KEY, CntPol_Tip char(2), CntPol_Mes char(2), CntPol_Fol char(6), CntPol_Fec datetime,
 CntPol_Erp varchar(3), CntPol_BanOri varchar(5), CntPol_CtaBanOri varchar(80), CntPol_BanDes varchar(5), CntPol_CtaBanDes varchar(80),
 CntPol_RfcBenef varchar(13), CntPol_NomBenef varchar(80), CntPol_Uuid varchar(36), CntPol_DescPol varchar(150), CntPol_Tc decimal(18,5),
 CntPol_MetPag varchar(2), CntPol_NalExt char(1))
GO
CREATE TABLE CntCdx (CntCdx_Con int IDENTITY(1,1) NOT NULL PRIMARY KEY, CntCdx_Clave char(10), CntCdx_Cta char(19), CntCdx_Nom varchar(80),
 CntCdx_Des varchar(150), CntCdx_Ref varchar(8), CntCdx_Deb decimal(18,2), CntCdx_Hab decimal(18,2), CntCdx_Uuid varchar(36),
 CntCdx_Rfc varchar(13), CntCdx_Tc decimal(18,5))
GO
CREATE TABLE CntTipPol (CntTipPol_Clave char(2) NOT NULL PRIMARY KEY, CntTipPol_Nombre varchar(150), CntTipPol_Folio01 int, CntTipPol_Folio02 int,
 CntTipPol_Folio03 int, CntTipPol_Folio04 int, CntTipPol_Folio05 int, CntTipPol_Folio06 int, CntTipPol_Folio07 int, CntTipPol_Folio08 int,
 CntTipPol_Folio09 int, CntTipPol_Folio10 int, CntTipPol_Folio11 int, CntTipPol_Folio12 int, CntTipPol_TipSat char(1), CntTipPol_TraSat char(1))
GO
CREATE TABLE CntPrm (CntPrm_Cve char(4) NOT NULL PRIMARY KEY, CntPrm_Per char(2), CntPrm_Aud varchar(12), CntPrm_Fdg int, CntPrm_Fma int,
 CntPrm_C05 varchar(80), CntPrm_Dom varchar(80), CntPrm_Col varchar(80), CntPrm_Ciu varchar(80), CntPrm_Rfc varchar(20), CntPrm_CtaRes char(19),
 CntPrm_C11 varchar(80), CntPrm_Tc01 decimal(18,5), CntPrm_Tc02 decimal(18,5), CntPrm_Tc03 decimal(18,5), CntPrm_Tc04 decimal(18,5),
 CntPrm_Tc05 decimal(18,5), CntPrm_Tc06 decimal(18,5), CntPrm_Tc07 decimal(18,5), CntPrm_Tc08 decimal(18,5), CntPrm_Tc09 decimal(18,5),
 CntPrm_Tc10 decimal(18,5), CntPrm_Tc11 decimal(18,5), CntPrm_Tc12 decimal(18,5), CntPrm_C24 varchar(80), CntPrm_ExhPol char(1),
 CntPrm_CtaAju char(19), CntPrm_PolCheck char(1), CntPrm_C28 varchar(80), CntPrm_DirUrl varchar(80), CntPrm_Iva char(1),
 CntPrm_IvaPor decimal(18,2), CntPrm_Sup varchar(20), CntPrm_ConVta varchar(150), CntPrm_SelCarVen char(1), CntPrm_C35 varchar(80),
 CntPrm_C36 varchar(80), CntPrm_VecCnt varchar(100), CntPrm_Re1 varchar(3), CntPrm_Re2 varchar(3), CntPrm_Re3 varchar(3), CntPrm_Re4 varchar(3),
 CntPrm_Iva0 decimal(18,2), CntPrm_Iva1 decimal(18,2), CntPrm_Iva2 decimal(18,2), CntPrm_Iva3 decimal(18,2))
GO
CREATE TABLE CntInterfase (CntInterfase_Clave char(2) NOT NULL PRIMARY KEY, CntInterfase_Vector varchar(372))
GO
CREATE TABLE CntCec (CntCec_Clave char(3) NOT NULL PRIMARY KEY, CntCec_Nombre varchar(80))
GO
CREATE TABLE CntCon (CntCon_Clave char(3) NOT NULL PRIMARY KEY, CntCon_Nombre varchar(150))
GO
CREATE TABLE CntCatMon (CntCatMon_Cve char(3) NOT NULL PRIMARY KEY, CntCatMon_Des varchar(80))
GO
CREATE TABLE CntMetPag (CntMetPag_Cve char(2) NOT NULL PRIMARY KEY, CntMetPag_Des varchar(80))
GO
CREATE TABLE CntCatSat (CntCatSat_Cve varchar(6) NOT NULL PRIMARY KEY, CntCatSat_Des varchar(80), CntCatSat_Sta char(1), CntCatSat_Niv varchar(80))
GO
CREATE TABLE ChpSatBan (ChpSatBan_Cve char(3) NOT NULL PRIMARY KEY, ChpSatBan_Nom varchar(80), ChpSatBan_Des varchar(150))
GO
CREATE TABLE ChpBan (ChpBan_Num varchar(5) NOT NULL PRIMARY KEY, ChpBan_Nom varchar(80), ChpBan_C02 varchar(80), ChpBan_Cta varchar(80),
 ChpBan_C04 varchar(80), ChpBan_C05 varchar(80), ChpBan_C06 varchar(80), ChpBan_C07 varchar(80), ChpBan_C08 varchar(80), ChpBan_C09 varchar(80),
 ChpBan_C10 varchar(80), ChpBan_C11 varchar(80), ChpBan_BanSat char(3))
GO
CREATE TABLE ChpChe (ChpChe_Clave char(10) NOT NULL PRIMARY KEY, ChpChe_Nombre varchar(80), ChpChe_Concepto varchar(150), ChpChe_Imp decimal(18,2))
GO
CREATE TABLE CntSeguridad (CntSeguridad_Con int IDENTITY(1,1) NOT NULL PRIMARY KEY, CntSeguridad_Usuario varchar(10), CntSeguridad_Fecha datetime,
 CntSeguridad_Tipo char(1), CntSeguridad_Actividad varchar(250))
GO
CREATE TABLE ChpSeguridad (ChpSeguridad_Con int IDENTITY(1,1) NOT NULL PRIMARY KEY, ChpSeguridad_Usuario varchar(10), ChpSeguridad_Fecha datetime,
 ChpSeguridad_Tipo char(1), ChpSeguridad_Actividad varchar(250))
GO
CREATE TABLE CntRepCat (CntRepCat_Rep char(3) NOT NULL PRIMARY KEY, CntRepCat_Tit varchar(80))
GO
CREATE TABLE CntRep (CntRep_Con int IDENTITY(1,1) NOT NULL PRIMARY KEY, CntRep_Rep char(3), CntRep_Ord char(3), CntRep_Reg1 char(1),
 CntRep_Cta1 char(19), CntRep_Nom1 char(100), CntRep_Num1 char(2), CntRep_For1 varchar(2000), CntRep_Tot1 decimal(18,2), CntRep_Tot2 decimal(18,2))
GO
CREATE TABLE CntRes (CntRes_Con int IDENTITY(1,1) NOT NULL PRIMARY KEY, CntRes_Ord char(3), CntRes_Reg1 char(1), CntRes_Cta1 char(19),
 CntRes_Nom1 char(100), CntRes_Num1 char(2), CntRes_For1 varchar(2000), CntRes_Tot1 decimal(18,2), CntRes_Tot2 decimal(18,2))
GO
CREATE TABLE CntEfi (CntEfi_Con int IDENTITY(1,1) NOT NULL PRIMARY KEY, CntEfi_Ord char(3), CntEfi_Reg1 char(1), CntEfi_Cta1 char(4),
 CntEfi_Nom1 char(100), CntEfi_Num1 char(2), CntEfi_For1 char(200), CntEfi_Tot1 decimal(18,2), CntEfi_Reg2 char(1), CntEfi_Cta2 char(4),
 CntEfi_Nom2 char(100), CntEfi_Num2 char(2), CntEfi_For2 char(200), CntEfi_Tot2 decimal(18,2))
GO
CREATE TABLE CntGre (CntGre_Cve char(1) NOT NULL PRIMARY KEY, CntGre_Nom varchar(20), CntGre_Tot decimal(18,2))
GO
CREATE TABLE CntGsf (CntGsf_Cve char(1) NOT NULL PRIMARY KEY, CntGsf_Nom varchar(20), CntGsf_Tot decimal(18,2))
GO
CREATE TABLE CntProCat (CntProCat_Pol char(3) NOT NULL PRIMARY KEY, CntProCat_Tit varchar(80), CntProCat_Tip char(2))
GO
CREATE TABLE CntPro (CntPro_Con int IDENTITY(1,1) NOT NULL PRIMARY KEY, CntPro_Pol char(3), CntPro_Num varchar(2), CntPro_Cta char(19),
 CntPro_Nom varchar(80), CntPro_Des varchar(150), CntPro_Deb decimal(18,2), CntPro_Hab decimal(18,2), CntPro_CA char(1), CntPro_Loc varchar(10),
 CntPro_TipAct varchar(10))
GO
CREATE TABLE CntDot (CntDot_Cta char(19) NOT NULL PRIMARY KEY, CntDot_Tip char(1), CntDot_Sta char(1))
GO
CREATE TABLE CntVta (CntVta_Num char(2) NOT NULL PRIMARY KEY, CntVta_Nom varchar(80), CntVta_Plu varchar(5))
GO
CREATE TABLE AnfCta (AnfCta_Cve char(3) NOT NULL PRIMARY KEY, AnfCta_Des varchar(80), AnfCta_CtaCnt char(19), AnfCta_CtaDes varchar(80))
GO
CREATE TABLE AnfRaf (AnfRaf_Cve char(3) NOT NULL PRIMARY KEY, AnfRaf_Des varchar(80))
GO
CREATE VIEW vwCatAdi AS SELECT CntCatAdi_Cta AS aCta, CntCatAdi_PreMes01 AS aAdi01, CntCatAdi_PreMes02 AS aAdi02, CntCatAdi_PreMes03 AS aAdi03,
 CntCatAdi_PreMes04 AS aAdi04, CntCatAdi_PreMes05 AS aAdi05, CntCatAdi_PreMes06 AS aAdi06, CntCatAdi_PreMes07 AS aAdi07,
 CntCatAdi_PreMes08 AS aAdi08, CntCatAdi_PreMes09 AS aAdi09, CntCatAdi_PreMes10 AS aAdi10, CntCatAdi_PreMes11 AS aAdi11,
 CntCatAdi_PreMes12 AS aAdi12, CntCatAdi_PreMesAnu AS aAdiAnu, CntCatAdi_CenNeg AS aCenNeg FROM CntCatAdi
GO
CREATE VIEW vwPolCdx AS SELECT CntPol_Clave AS aCve, CntPol_Fec AS aFec, CONCAT(CntPol_Tip, CntPol_Fol) AS aPol, CntPol_Tip AS aTip,
 CntCdx_Cta AS aCta, CntCdx_Nom AS aNom, CntCdx_Des AS aDes, CntCdx_Ref AS aRef, CntCdx_Deb AS aDeb, CntCdx_Hab AS aHab,
 CntCdx_Uuid AS aUuidCdx, CntCdx_Rfc AS aRfcCdx, CntCdx_Tc AS aTcCdx, CntPol_DescPol AS aDescPol
 FROM CntCdx INNER JOIN CntPol ON CntCdx_Clave = CntPol_Clave
GO
CREATE VIEW vwDiaGrl AS SELECT CntPol_Clave AS aCve, CntPol_Fec AS aFec, CONCAT(CntPol_Tip, CntPol_Fol) AS aPol, CntCdx_Cta AS aCta,
 CntCdx_Nom AS aNom, CntCdx_Des AS aDes, 0.00 AS aIni, CntCdx_Deb AS aDeb, CntCdx_Hab AS aHab, 0.00 AS aFin, CntCdx_Ref AS aRef,
 MONTH(CntPol_Fec) AS aMes, CntPol_Tip AS aTip, CntPol_Mes AS aMes2, CntPol_Fol AS aFol, CntPol_Erp AS aErp, CntPol_BanOri AS aBanOri,
 CntPol_CtaBanOri AS aCtaBanOri, CntPol_BanDes AS aBanDes, CntPol_CtaBanDes AS aCtaBanDes, CntPol_RfcBenef AS aRfcBenef,
 CntPol_NomBenef AS aNomBenef, CntPol_Uuid AS aUuid, CntTipPol_TipSat AS aTipSat, CntTipPol_TraSat AS aTraSat, CntPol_DescPol AS aDescPol,
 CntCat_Mon AS aMon, CntCdx_Uuid AS aUuidCdx, CntCdx_Rfc AS aRfcCdx, CntCdx_Tc AS aTcCdx
 FROM CntPol INNER JOIN CntCdx ON CntPol_Clave = CntCdx_Clave INNER JOIN CntTipPol ON CntPol_Tip = CntTipPol_Clave
 INNER JOIN CntCat ON CntCdx_Cta = CntCat_Clave
GO
CREATE VIEW vwPol AS SELECT CntPol_Clave AS aCve, CONCAT(CntPol_Tip, CntPol_Fol) AS aPol, CntPol_Tip AS aTip, CntPol_Fol AS aFol,
 CntPol_Mes AS aMes, CntPol_Fec AS aFec, SUM(CntCdx_Deb) AS aDeb, SUM(CntCdx_Hab) AS aHab, CntPol_Erp AS aErp, CntPol_Uuid AS aUuid,
 CntPol_DescPol AS aDescPol FROM CntPol LEFT OUTER JOIN CntCdx ON CntPol_Clave = CntCdx_Clave
 GROUP BY CntPol_Clave, CntPol_Tip, CntPol_Fol, CntPol_Mes, CntPol_Fec, CntPol_Erp, CntPol_Uuid, CntPol_DescPol
GO
CREATE VIEW vwMovXcta AS SELECT CntCdx_Clave AS aPol, CntPol_Fec AS aFec, CntCdx_Cta AS aCta, CntCdx_Nom AS aNom, CntCdx_Deb AS aDeb,
 CntCdx_Hab AS aHab, CntCdx_Des AS aDes, CntPol_Tip AS aTip, CntPol_Mes AS aMes, CntPol_Fol AS aFol, CntCdx_Ref AS aRef
 FROM CntCdx INNER JOIN CntPol ON CntCdx_Clave = CntPol_Clave
GO
CREATE VIEW vwCatCta AS SELECT CntCat_Clave AS aCve, CntCat_Nombre AS aNom, CntTip_Nombre AS aTip, CntNat_Nombre AS aNat, CntCat_Cen AS aVec,
 LEFT(CntCat_Clave, 1) AS aRub, CntCat_Contra AS aContra, CntCat_CodAgr AS aCodAgr, CntCat_Mon AS aMon, CntCat_Uuid AS aUuid
 FROM CntCat LEFT OUTER JOIN CntTip ON CntCat_Tip = CntTip_Clave LEFT OUTER JOIN CntNat ON CntCat_Nat = CntNat_Clave
GO
CREATE VIEW vwCatCtaM12 AS SELECT CntCat_Clave AS aCta, CntCat_Nombre AS aNom, LEFT(CntCat_Clave, 1) AS aRub FROM CntCat
 WHERE LEN(CntCat_Clave) = 4 OR LEN(CntCat_Clave) = 9
GO
CREATE VIEW vwCatCtaM123 AS SELECT CntCat_Clave AS aCta, CntCat_Nombre AS aNom, LEFT(CntCat_Clave, 1) AS aRub FROM CntCat
 WHERE LEN(CntCat_Clave) = 4 OR LEN(CntCat_Clave) = 9 OR LEN(CntCat_Clave) = 14
GO
CREATE VIEW vwCatSat AS SELECT CntCatSat_Cve AS aCve, CntCatSat_Des AS aDes, CntCatSat_Sta AS aSta, CntCatSat_Niv AS aNiv FROM CntCatSat
GO
CREATE VIEW vwTipPol AS SELECT CntTipPol_Clave AS aCve, CntTipPol_Nombre AS aNom, CntTipPol_TipSat AS aTipSat, CntTipPol_TraSat AS aTraSat
 FROM CntTipPol
GO
CREATE VIEW vwProCat AS SELECT CntProCat_Pol AS aPol, CntProCat_Tit AS aTit, CntProCat_Tip AS aTip FROM CntProCat
GO
CREATE VIEW vwPro AS SELECT CntPro_Pol AS aPol, CntPro_Num AS aNum, CntPro_Cta AS aCta, CntPro_Nom AS aNom, CntPro_Des AS aDes,
 CntPro_Deb AS aDeb, CntPro_Hab AS aHab, CntPro_CA AS aCA, CntPro_Loc AS aLoc, CntPro_TipAct AS aTipAct FROM CntPro
GO
CREATE VIEW vwRepCat AS SELECT CntRepCat_Rep AS aRep, CntRepCat_Tit AS aTit FROM CntRepCat
GO
CREATE VIEW vwRep AS SELECT CntRep_Con AS aCon, CntRep_Rep AS aRep, CntRep_Ord AS aOrd, CntRep_Reg1 AS aReg1, CntRep_Cta1 AS aCta1,
 CntRep_Nom1 AS aNom1, CntRep_Num1 AS aNum1, CntRep_For1 AS aFor1, CntRep_Tot1 AS aTot1, CntRep_Tot2 AS aTot2 FROM CntRep
GO
CREATE VIEW vwRes AS SELECT CntRes_Con AS aCon, CntRes_Ord AS aOrd, CntRes_Reg1 AS aReg1, CntRes_Cta1 AS aCta1, CntRes_Nom1 AS aNom1,
 CntRes_Num1 AS aNum1, CntRes_For1 AS aFor1, CntRes_Tot1 AS aTot1, CntRes_Tot2 AS aTot2 FROM CntRes
GO
CREATE VIEW vwResAnual AS SELECT CntRes_Con AS aCon, CntRes_Ord AS aOrd, CntRes_Reg1 AS aReg1, CntRes_Cta1 AS aCta1, CntRes_Nom1 AS aNom1,
 CntRes_Num1 AS aNum1, CntRes_For1 AS aFor1, 0.00 AS Ene, 0.00 AS Feb, 0.00 AS Mar, 0.00 AS Abr, 0.00 AS May, 0.00 AS Jun, 0.00 AS Jul,
 0.00 AS Ago, 0.00 AS Sep, 0.00 AS Oct, 0.00 AS Nov, 0.00 AS Dic, 0.00 AS Tot FROM CntRes
GO
CREATE VIEW vwEfi AS SELECT CntEfi_Con AS aCon, CntEfi_Ord AS aOrd, CntEfi_Reg1 AS aReg1, CntEfi_Cta1 AS aCta1, CntEfi_Nom1 AS aNom1,
 CntEfi_Num1 AS aNum1, CntEfi_For1 AS aFor1, CntEfi_Tot1 AS aTot1, CntEfi_Reg2 AS aReg2, CntEfi_Cta2 AS aCta2, CntEfi_Nom2 AS aNom2,
 CntEfi_Num2 AS aNum2, CntEfi_For2 AS aFor2, CntEfi_Tot2 AS aTot2, ' ' AS aNul FROM CntEfi
GO
CREATE VIEW vwGre AS SELECT CntGre_Cve AS aCve, CntGre_Nom AS aNom, CntGre_Tot AS aTot FROM CntGre
GO
CREATE VIEW vwGsf AS SELECT CntGsf_Cve AS aCve, CntGsf_Nom AS aNom, CntGsf_Tot AS aTot FROM CntGsf
GO
CREATE VIEW vwLim AS SELECT CntCat_Clave AS aCta, CntCat_Nombre AS aNomCta, CntCat_Tip AS aMes, CntCat_Nombre AS aNomMes, CntCat_PreMes AS aSalI,
 CntCat_PreMes AS aCar, CntCat_PreMes AS aAbo, CntCat_PreMes AS aSal, CntCat_PreMes AS aCarA, CntCat_PreMes AS aAboA FROM CntCat WHERE 1 = 0
GO
CREATE VIEW vwVta AS SELECT CntVta_Num AS aNum, CntVta_Nom AS aNom, CntVta_Plu AS aPlu FROM CntVta
GO
CREATE VIEW vwDot AS SELECT CntDot_Cta AS aCta, CntCat_Nombre AS aNom, CntDot_Tip AS aTip, '       ' AS aTipo
 FROM CntDot LEFT OUTER JOIN CntCat ON CntDot_Cta = CntCat_Clave
GO
CREATE VIEW vwAnfCta AS SELECT AnfCta_Cve AS aCve, AnfCta_Des AS aDes, AnfCta_CtaCnt AS aCtaCnt, AnfCta_CtaDes AS aCtaDes FROM AnfCta
GO
CREATE PROCEDURE sp_NomMayor @Cta varchar(19) AS SELECT CntCat_Nombre AS aNom FROM CntCat WHERE CntCat_Clave = @Cta
GO
CREATE PROCEDURE sp_NomSub @Cta varchar(19) AS SELECT CntCat_Nombre AS aNom FROM CntCat WHERE CntCat_Clave = @Cta
GO
CREATE PROCEDURE sp_NomSubSub @Cta varchar(19) AS SELECT CntCat_Nombre AS aNom FROM CntCat WHERE CntCat_Clave = @Cta
GO
CREATE PROCEDURE sp_NomSubSubSub @Cta varchar(19) AS SELECT CntCat_Nombre AS aNom FROM CntCat WHERE CntCat_Clave = @Cta
GO
CREATE PROCEDURE sp_Mayor @Cta varchar(19) AS SELECT CntCat_Clave AS aCta, CntCat_Nombre AS aNom FROM CntCat WHERE CntCat_Clave = @Cta
GO
CREATE PROCEDURE sp_SubCta @Cta varchar(19) AS SELECT CntCat_Clave AS aCta, CntCat_Nombre AS aNom FROM CntCat WHERE CntCat_Clave = @Cta
GO
CREATE PROCEDURE sp_NatMayor @Cta varchar(19) AS SELECT CntCat_Nat AS aNat FROM CntCat WHERE CntCat_Clave = @Cta
GO
CREATE PROCEDURE sp_CdxSub1 @Cta varchar(19) AS SELECT * FROM CntCdx WHERE CntCdx_Cta = @Cta
GO
CREATE PROCEDURE sp_CdxSub2 @Cta varchar(19) AS SELECT * FROM CntCdx WHERE CntCdx_Cta = @Cta
GO
CREATE PROCEDURE sp_CdxSub3 @Cta varchar(19) AS SELECT * FROM CntCdx WHERE CntCdx_Cta = @Cta
GO
CREATE PROCEDURE sp_SalIni0 @Cta varchar(19) AS SELECT COALESCE(SUM(aDeb - aHab), 0) FROM vwPolCdx WHERE LEFT(aCta, 4) = @Cta AND aTip = 'PA'
GO
CREATE PROCEDURE sp_SalIni0A1 @Cta varchar(19) AS SELECT COALESCE(SUM(aDeb - aHab), 0) FROM vwPolCdx WHERE LEFT(aCta, 9) = @Cta AND aTip = 'PA'
GO
CREATE PROCEDURE sp_SalIni0A2 @Cta varchar(19) AS SELECT COALESCE(SUM(aDeb - aHab), 0) FROM vwPolCdx WHERE LEFT(aCta, 14) = @Cta AND aTip = 'PA'
GO
CREATE PROCEDURE sp_SalIni0A3 @Cta varchar(19) AS SELECT COALESCE(SUM(aDeb - aHab), 0) FROM vwPolCdx WHERE aCta = @Cta AND aTip = 'PA'
GO
CREATE PROCEDURE sp_SalIni1 @Mes int, @Cta varchar(19) AS
 SELECT COALESCE(SUM(aDeb - aHab), 0) FROM vwPolCdx WHERE LEFT(aCta, 4) = @Cta AND MONTH(aFec) <= @Mes
GO
CREATE PROCEDURE sp_SalIni1A1 @Mes int, @Cta varchar(19) AS
 SELECT COALESCE(SUM(aDeb - aHab), 0) FROM vwPolCdx WHERE LEFT(aCta, 9) = @Cta AND MONTH(aFec) <= @Mes
GO
CREATE PROCEDURE sp_SalIni1A2 @Mes int, @Cta varchar(19) AS
 SELECT COALESCE(SUM(aDeb - aHab), 0) FROM vwPolCdx WHERE LEFT(aCta, 14) = @Cta AND MONTH(aFec) <= @Mes
GO
CREATE PROCEDURE sp_SalIni1A3 @Mes int, @Cta varchar(19) AS
 SELECT COALESCE(SUM(aDeb - aHab), 0) FROM vwPolCdx WHERE aCta = @Cta AND MONTH(aFec) <= @Mes
GO
CREATE PROCEDURE sp_BalCom01 AS
 SELECT CntCat_Clave AS aCta, CntCat_Nombre AS aNom, CntCat_Nat AS aNat,
 COALESCE((SELECT SUM(aDeb) FROM vwPolCdx WHERE LEFT(aCta, 4) = CntCat_Clave AND aTip = 'PA'), 0) AS aDeb1,
 COALESCE((SELECT SUM(aHab) FROM vwPolCdx WHERE LEFT(aCta, 4) = CntCat_Clave AND aTip = 'PA'), 0) AS aHab1,
 COALESCE((SELECT SUM(aDeb) FROM vwPolCdx WHERE LEFT(aCta, 4) = CntCat_Clave AND MONTH(aFec) = 1 AND aTip <> 'PA'), 0) AS aDeb2,
 COALESCE((SELECT SUM(aHab) FROM vwPolCdx WHERE LEFT(aCta, 4) = CntCat_Clave AND MONTH(aFec) = 1 AND aTip <> 'PA'), 0) AS aHab2,
 COALESCE((SELECT SUM(aDeb) FROM vwPolCdx WHERE LEFT(aCta, 4) = CntCat_Clave AND MONTH(aFec) = 1), 0) AS aDeb3,
 COALESCE((SELECT SUM(aHab) FROM vwPolCdx WHERE LEFT(aCta, 4) = CntCat_Clave AND MONTH(aFec) = 1), 0) AS aHab3
 FROM CntCat WHERE LEN(CntCat_Clave) = 4 ORDER BY CntCat_Clave
GO
CREATE PROCEDURE sp_BalCom @Mes int, @Mes2 int AS
 SELECT CntCat_Clave AS aCta, CntCat_Nombre AS aNom, CntCat_Nat AS aNat,
 COALESCE((SELECT SUM(aDeb) FROM vwPolCdx WHERE LEFT(aCta, 4) = CntCat_Clave AND MONTH(aFec) <= @Mes2), 0) AS aDeb1,
 COALESCE((SELECT SUM(aHab) FROM vwPolCdx WHERE LEFT(aCta, 4) = CntCat_Clave AND MONTH(aFec) <= @Mes2), 0) AS aHab1,
 COALESCE((SELECT SUM(aDeb) FROM vwPolCdx WHERE LEFT(aCta, 4) = CntCat_Clave AND MONTH(aFec) = @Mes), 0) AS aDeb2,
 COALESCE((SELECT SUM(aHab) FROM vwPolCdx WHERE LEFT(aCta, 4) = CntCat_Clave AND MONTH(aFec) = @Mes), 0) AS aHab2,
 COALESCE((SELECT SUM(aDeb) FROM vwPolCdx WHERE LEFT(aCta, 4) = CntCat_Clave AND MONTH(aFec) <= @Mes), 0) AS aDeb3,
 COALESCE((SELECT SUM(aHab) FROM vwPolCdx WHERE LEFT(aCta, 4) = CntCat_Clave AND MONTH(aFec) <= @Mes), 0) AS aHab3
 FROM CntCat WHERE LEN(CntCat_Clave) = 4 ORDER BY CntCat_Clave
GO
CREATE PROCEDURE sp_BalCom1 @Mes int, @Mes2 int, @Cta varchar(19) AS
 SELECT aCta, aNom, aIni, aDeb, aHab, aIni + aDeb - aHab AS aFin FROM (SELECT CntCat_Clave AS aCta, CntCat_Nombre AS aNom,
 COALESCE((SELECT SUM(aDeb - aHab) FROM vwPolCdx WHERE LEFT(aCta, 9) = CntCat_Clave AND MONTH(aFec) <= @Mes2), 0) AS aIni,
 COALESCE((SELECT SUM(aDeb) FROM vwPolCdx WHERE LEFT(aCta, 9) = CntCat_Clave AND MONTH(aFec) = @Mes), 0) AS aDeb,
 COALESCE((SELECT SUM(aHab) FROM vwPolCdx WHERE LEFT(aCta, 9) = CntCat_Clave AND MONTH(aFec) = @Mes), 0) AS aHab
 FROM CntCat WHERE LEN(CntCat_Clave) = 9 AND LEFT(CntCat_Clave, 4) = @Cta) T ORDER BY aCta
GO
CREATE PROCEDURE sp_BalCom2 @Mes int, @Mes2 int, @Cta varchar(19) AS
 SELECT aCta, aNom, aIni, aDeb, aHab, aIni + aDeb - aHab AS aFin FROM (SELECT CntCat_Clave AS aCta, CntCat_Nombre AS aNom,
 COALESCE((SELECT SUM(aDeb - aHab) FROM vwPolCdx WHERE LEFT(aCta, 14) = CntCat_Clave AND MONTH(aFec) <= @Mes2), 0) AS aIni,
 COALESCE((SELECT SUM(aDeb) FROM vwPolCdx WHERE LEFT(aCta, 14) = CntCat_Clave AND MONTH(aFec) = @Mes), 0) AS aDeb,
 COALESCE((SELECT SUM(aHab) FROM vwPolCdx WHERE LEFT(aCta, 14) = CntCat_Clave AND MONTH(aFec) = @Mes), 0) AS aHab
 FROM CntCat WHERE LEN(CntCat_Clave) = 14 AND LEFT(CntCat_Clave, 9) = @Cta) T ORDER BY aCta
GO
CREATE PROCEDURE sp_BalCom3 @Mes int, @Mes2 int, @Cta varchar(19) AS
 SELECT aCta, aNom, aIni, aDeb, aHab, aIni + aDeb - aHab AS aFin FROM (SELECT CntCat_Clave AS aCta, CntCat_Nombre AS aNom,
 COALESCE((SELECT SUM(aDeb - aHab) FROM vwPolCdx WHERE aCta = CntCat_Clave AND MONTH(aFec) <= @Mes2), 0) AS aIni,
 COALESCE((SELECT SUM(aDeb) FROM vwPolCdx WHERE aCta = CntCat_Clave AND MONTH(aFec) = @Mes), 0) AS aDeb,
 COALESCE((SELECT SUM(aHab) FROM vwPolCdx WHERE aCta = CntCat_Clave AND MONTH(aFec) = @Mes), 0) AS aHab
 FROM CntCat WHERE LEN(CntCat_Clave) = 19 AND LEFT(CntCat_Clave, 14) = @Cta) T ORDER BY aCta
GO
CREATE PROCEDURE sp_BalCom1e @Cta varchar(19) AS
 SELECT aCta, aNom, aIni, aDeb, aHab, aIni + aDeb - aHab AS aFin FROM (SELECT CntCat_Clave AS aCta, CntCat_Nombre AS aNom,
 COALESCE((SELECT SUM(aDeb - aHab) FROM vwPolCdx WHERE LEFT(aCta, 9) = CntCat_Clave AND aTip = 'PA'), 0) AS aIni,
 COALESCE((SELECT SUM(aDeb) FROM vwPolCdx WHERE LEFT(aCta, 9) = CntCat_Clave AND MONTH(aFec) = 1 AND aTip <> 'PA'), 0) AS aDeb,
 COALESCE((SELECT SUM(aHab) FROM vwPolCdx WHERE LEFT(aCta, 9) = CntCat_Clave AND MONTH(aFec) = 1 AND aTip <> 'PA'), 0) AS aHab
 FROM CntCat WHERE LEN(CntCat_Clave) = 9 AND LEFT(CntCat_Clave, 4) = @Cta) T ORDER BY aCta
GO
CREATE PROCEDURE sp_BalCom2e @Cta varchar(19) AS
 SELECT aCta, aNom, aIni, aDeb, aHab, aIni + aDeb - aHab AS aFin FROM (SELECT CntCat_Clave AS aCta, CntCat_Nombre AS aNom,
 COALESCE((SELECT SUM(aDeb - aHab) FROM vwPolCdx WHERE LEFT(aCta, 14) = CntCat_Clave AND aTip = 'PA'), 0) AS aIni,
 COALESCE((SELECT SUM(aDeb) FROM vwPolCdx WHERE LEFT(aCta, 14) = CntCat_Clave AND MONTH(aFec) = 1 AND aTip <> 'PA'), 0) AS aDeb,
 COALESCE((SELECT SUM(aHab) FROM vwPolCdx WHERE LEFT(aCta, 14) = CntCat_Clave AND MONTH(aFec) = 1 AND aTip <> 'PA'), 0) AS aHab
 FROM CntCat WHERE LEN(CntCat_Clave) = 14 AND LEFT(CntCat_Clave, 9) = @Cta) T ORDER BY aCta
GO
CREATE PROCEDURE sp_BalCom3e @Cta varchar(19) AS
 SELECT aCta, aNom, aIni, aDeb, aHab, aIni + aDeb - aHab AS aFin FROM (SELECT CntCat_Clave AS aCta, CntCat_Nombre AS aNom,
 COALESCE((SELECT SUM(aDeb - aHab) FROM vwPolCdx WHERE aCta = CntCat_Clave AND aTip = 'PA'), 0) AS aIni,
 COALESCE((SELECT SUM(aDeb) FROM vwPolCdx WHERE aCta = CntCat_Clave AND MONTH(aFec) = 1 AND aTip <> 'PA'), 0) AS aDeb,
 COALESCE((SELECT SUM(aHab) FROM vwPolCdx WHERE aCta = CntCat_Clave AND MONTH(aFec) = 1 AND aTip <> 'PA'), 0) AS aHab
 FROM CntCat WHERE LEN(CntCat_Clave) = 19 AND LEFT(CntCat_Clave, 14) = @Cta) T ORDER BY aCta
GO
CREATE PROCEDURE sp_BalGrlRub @Rub char(1), @Mes int, @Sig int AS
 SELECT CntCat_Clave AS aCta, CntCat_Nombre AS aNom,
 @Sig * COALESCE((SELECT SUM(aDeb - aHab) FROM vwPolCdx WHERE LEFT(aCta, 4) = CntCat_Clave AND MONTH(aFec) <= @Mes), 0) AS aTot
 FROM CntCat WHERE LEN(CntCat_Clave) = 4 AND LEFT(CntCat_Clave, 1) = @Rub ORDER BY CntCat_Clave
GO
CREATE PROCEDURE sp_BalGrlRubCta @Cta varchar(19), @Mes int, @Sig int AS
 SELECT CntCat_Clave AS aCta, CntCat_Nombre AS aNom,
 @Sig * COALESCE((SELECT SUM(aDeb - aHab) FROM vwPolCdx WHERE LEFT(aCta, LEN(@Cta)) = @Cta AND MONTH(aFec) <= @Mes), 0) AS aTot
 FROM CntCat WHERE CntCat_Clave = @Cta
GO
CREATE PROCEDURE sp_ResAnu @Rub char(1), @Sig int AS
 SELECT @Sig * COALESCE(SUM(aDeb - aHab), 0) FROM vwPolCdx WHERE LEFT(aCta, 1) = @Rub
GO
CREATE PROCEDURE sp_ResMes @Rub char(1), @Mes int, @Sig int AS
 SELECT @Sig * COALESCE(SUM(aDeb - aHab), 0) FROM vwPolCdx WHERE LEFT(aCta, 1) = @Rub AND MONTH(aFec) <= @Mes
GO
INSERT INTO CntTip VALUES ('0', 'Balance')
INSERT INTO CntTip VALUES ('1', 'Resultados')
INSERT INTO CntTip VALUES ('2', 'Orden')
INSERT INTO CntNat VALUES ('0', 'D')
INSERT INTO CntNat VALUES ('1', 'A')
INSERT INTO CntTipPol VALUES ('PA', 'SALDOS INICIALES', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, '3', '2')
INSERT INTO CntPrm VALUES ('0001', '01', '000000000000', 0, 0, NULL, '', '', '', '', '', NULL, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, NULL, '1', '', '0',
 NULL, '', '0', 16, '00000000', '', '0', NULL, NULL, '000000000000000000000000000000', '0', '0', '0', '0', 16, 11, 0, 0)
INSERT INTO CntInterfase VALUES ('01', '000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000')
INSERT INTO CntGre VALUES ('1', 'Ingresos', 0)
INSERT INTO CntGre VALUES ('2', 'Costos', 0)
INSERT INTO CntGre VALUES ('3', 'Gastos', 0)
INSERT INTO CntGre VALUES ('4', 'Resultado', 0)
INSERT INTO CntGsf VALUES ('1', 'Activo', 0)
INSERT INTO CntGsf VALUES ('2', 'Pasivo', 0)
INSERT INTO CntGsf VALUES ('3', 'Capital', 0)
INSERT INTO CntGsf VALUES ('4', 'Resultado', 0)
INSERT INTO CntVta VALUES ('01', NULL, NULL), ('02', NULL, NULL), ('03', NULL, NULL), ('04', NULL, NULL), ('05', NULL, NULL), ('06', NULL, NULL), ('07', NULL, NULL), ('08', NULL, NULL), ('09', NULL, NULL),
 ('10', NULL, NULL), ('11', NULL, NULL), ('12', NULL, NULL), ('13', NULL, NULL), ('14', NULL, NULL), ('15', NULL, NULL), ('16', NULL, NULL), ('17', NULL, NULL), ('18', NULL, NULL),
 ('19', NULL, NULL), ('20', NULL, NULL), ('21', NULL, NULL), ('22', NULL, NULL), ('23', NULL, NULL), ('24', NULL, NULL), ('25', NULL, NULL), ('26', NULL, NULL), ('27', NULL, NULL),
 ('28', NULL, NULL), ('29', NULL, NULL), ('30', NULL, NULL), ('31', NULL, NULL), ('32', NULL, NULL), ('33', NULL, NULL), ('34', NULL, NULL), ('35', NULL, NULL), ('36', NULL, NULL),
 ('37', NULL, NULL), ('38', NULL, NULL), ('39', NULL, NULL), ('40', NULL, NULL), ('41', NULL, NULL), ('42', NULL, NULL), ('43', NULL, NULL), ('44', NULL, NULL), ('45', NULL, NULL),
 ('46', NULL, NULL), ('47', NULL, NULL), ('48', NULL, NULL), ('49', NULL, NULL), ('50', NULL, NULL), ('51', NULL, NULL), ('52', NULL, NULL), ('53', NULL, NULL), ('54', NULL, NULL),
 ('55', NULL, NULL)
INSERT INTO AnfCta VALUES ('001', 'Activo total', NULL, NULL)
INSERT INTO AnfCta VALUES ('002', 'Activo circulante', NULL, NULL)
INSERT INTO AnfCta VALUES ('003', 'Caja', NULL, NULL)
INSERT INTO AnfCta VALUES ('004', 'Bancos', NULL, NULL)
INSERT INTO AnfCta VALUES ('005', 'Inversiones temporales', NULL, NULL)
INSERT INTO AnfCta VALUES ('006', 'Cuentas por cobrar', NULL, NULL)
INSERT INTO AnfCta VALUES ('007', 'Inventarios', NULL, NULL)
INSERT INTO AnfCta VALUES ('009', 'Activo fijo', NULL, NULL)
INSERT INTO AnfCta VALUES ('010', 'Pasivo total', NULL, NULL)
INSERT INTO AnfCta VALUES ('011', 'Pasivo circulante', NULL, NULL)
INSERT INTO AnfCta VALUES ('016', 'Capital contable', NULL, NULL)
INSERT INTO AnfCta VALUES ('020', 'Ventas netas', NULL, NULL)
INSERT INTO AnfCta VALUES ('021', 'Costo de ventas', NULL, NULL)
INSERT INTO AnfCta VALUES ('023', 'Pasivo a largo plazo', NULL, NULL)
INSERT INTO AnfCta VALUES ('024', 'Otros pasivos a largo plazo', NULL, NULL)
GO
