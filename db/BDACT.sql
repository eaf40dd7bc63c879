-- BDACT_<licencia>: activo fijo (sin año).
CREATE TABLE ActPrm (ActPrm_Cve char(4) NOT NULL PRIMARY KEY, ActPrm_C01 varchar(80), ActPrm_C02 varchar(80), ActPrm_C03 varchar(80),
 ActPrm_CtaDep char(19), ActPrm_DesDep varchar(80))
GO
CREATE TABLE ActTab (ActTab_Cve char(4) NOT NULL PRIMARY KEY, ActTab_M01 decimal(18,4), ActTab_M02 decimal(18,4), ActTab_M03 decimal(18,4),
 ActTab_M04 decimal(18,4), ActTab_M05 decimal(18,4), ActTab_M06 decimal(18,4), ActTab_M07 decimal(18,4), ActTab_M08 decimal(18,4),
 ActTab_M09 decimal(18,4), ActTab_M10 decimal(18,4), ActTab_M11 decimal(18,4), ActTab_M12 decimal(18,4))
GO
CREATE TABLE ActAct (ActAct_Cve varchar(10) NOT NULL PRIMARY KEY, ActAct_Nom varchar(80), ActAct_Loc varchar(10), ActAct_Tip varchar(10),
 ActAct_Cto decimal(18,2), ActAct_Fec datetime, ActAct_Pdep decimal(18,4), ActAct_StaDepInm int, ActAct_PdepInm decimal(18,4), ActAct_Sta char(1),
 ActAct_FecBaj datetime)
GO
CREATE VIEW vwDepAct AS SELECT ActAct_Loc AS aCveLoc, ActAct_Tip AS aCveTip, ActAct_Cve AS aCve, ActAct_Nom AS aNom, ActAct_Cto AS aCto,
 ActAct_Fec AS aFec, ActAct_Pdep AS aPdep, ActAct_StaDepInm AS aStaDepInm, ActAct_PdepInm AS aPdepInm, ActAct_Sta AS aStaAct,
 ActAct_FecBaj AS aFecBaj, 0.00 AS aDepAnt, 0.00 AS aDepCnt, 0.00 AS aDepCntMes, 0.00 AS aDepAcum, 0.0000 AS aPorDep, 0.0000 AS aInpcA,
 0.0000 AS aInpcC, 0.0000 AS aFactor, 0.00 AS aDepFis, ' ' AS aSdi FROM ActAct
GO
INSERT INTO ActPrm VALUES ('0001', NULL, NULL, NULL, NULL, NULL)
GO
