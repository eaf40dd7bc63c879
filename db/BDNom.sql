-- BDNom_<licencia>_<año>: nómina; el programa sólo la lee.
CREATE TABLE NomEmp (NomEmp_Cve varchar(10) NOT NULL PRIMARY KEY, NomEmp_Rfc varchar(13), NomEmp_C02 varchar(80), NomEmp_Nom varchar(80),
 NomEmp_Pat varchar(80), NomEmp_Mat varchar(80), NomEmp_C06 varchar(80), NomEmp_C07 varchar(80), NomEmp_C08 varchar(80), NomEmp_C09 varchar(80),
 NomEmp_C10 varchar(80), NomEmp_C11 varchar(80), NomEmp_C12 varchar(80), NomEmp_C13 varchar(80), NomEmp_C14 varchar(80),
 NomEmp_Ims varchar(20), NomEmp_Cur varchar(18), NomEmp_Pue varchar(10), NomEmp_Dep varchar(10), NomEmp_C19 varchar(80), NomEmp_C20 varchar(80),
 NomEmp_C21 varchar(80), NomEmp_C22 varchar(80), NomEmp_C23 varchar(80), NomEmp_C24 varchar(80), NomEmp_C25 varchar(80), NomEmp_C26 varchar(80),
 NomEmp_C27 varchar(80), NomEmp_C28 varchar(80), NomEmp_C29 varchar(80), NomEmp_C30 varchar(80), NomEmp_C31 varchar(80), NomEmp_C32 varchar(80),
 NomEmp_CmbBas varchar(10), NomEmp_SuePer decimal(18,2), NomEmp_SueInt decimal(18,2), NomEmp_FecIng datetime, NomEmp_C37 varchar(80),
 NomEmp_C38 varchar(80), NomEmp_C39 varchar(80), NomEmp_C40 varchar(80), NomEmp_C41 varchar(80), NomEmp_C42 varchar(80),
 NomEmp_Cla varchar(10))
GO
CREATE TABLE NomDep (NomDep_Cve varchar(10) NOT NULL PRIMARY KEY, NomDep_Nom varchar(80))
GO
CREATE TABLE NomCla (NomCla_Cve varchar(10) NOT NULL PRIMARY KEY, NomCla_Nom varchar(80))
GO
CREATE TABLE NomPue (NomPue_Cve varchar(10) NOT NULL PRIMARY KEY, NomPue_Nom varchar(80), NomPue_SueDia decimal(18,2))
GO
CREATE TABLE NomTim (NomTim_Fol varchar(10) NOT NULL, NomTim_Emp varchar(10) NOT NULL, NomTim_C02 varchar(80), NomTim_C03 varchar(80),
 NomTim_C04 varchar(80), NomTim_C05 varchar(80), NomTim_C06 varchar(80),
 NomTim_Uuid varchar(36), NomTim_C08 varchar(80), NomTim_C09 varchar(80), NomTim_C10 varchar(80), NomTim_C11 varchar(80),
 NomTim_FecUuid varchar(30), PRIMARY KEY (NomTim_Fol, NomTim_Emp))
GO
CREATE TABLE NomPno (NomPno_Fol varchar(10) NOT NULL PRIMARY KEY, NomPno_Pol char(10), NomPno_Fe1 datetime, NomPno_Fe2 datetime)
GO
CREATE TABLE NomCdx (NomCdx_Fol varchar(10) NOT NULL, NomCdx_Emp varchar(10) NOT NULL, NomCdx_Sta char(1), PRIMARY KEY (NomCdx_Fol, NomCdx_Emp))
GO
CREATE VIEW vwNomCdx2 AS SELECT NomCdx_Fol AS aFolNom, NomCdx_Sta AS aSta, NomCdx_Emp AS aCve, ' ' AS aNomc, ' ' AS aUuid, ' ' AS aFecUuid,
 ' ' AS aCla, ' ' AS aNdaCon, ' ' AS aDep, ' ' AS aNde, ' ' AS aPue, ' ' AS aNpu FROM NomCdx
GO
