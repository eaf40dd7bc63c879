-- BDAut: licencias autorizadas y su uso.
CREATE TABLE AutLicencias (AutLicencias_Cve varchar(40) NOT NULL PRIMARY KEY, AutLicencias_Sta smallint)
GO
CREATE TABLE AutUso (AutUso_LicZalvirio varchar(6) NOT NULL, AutUso_LicPc varchar(40) NOT NULL, AutUso_Sis char(2) NOT NULL, AutUso_Fec datetime,
 PRIMARY KEY (AutUso_LicZalvirio, AutUso_LicPc, AutUso_Sis))
GO
