-- BDDot_<licencia>: datos de la DIOT (compras y pagos a proveedores), sin año.
CREATE TABLE DotCom (DotCom_Prv varchar(10) NOT NULL, DotCom_Fac varchar(20) NOT NULL, DotCom_Fec datetime, DotCom_Sub decimal(18,2),
 DotCom_Iva decimal(18,2), DotCom_Tot decimal(18,2), PRIMARY KEY (DotCom_Prv, DotCom_Fac))
GO
CREATE TABLE DotPag (DotPag_Prv varchar(10) NOT NULL, DotPag_Fac varchar(20) NOT NULL, DotPag_Fec datetime NOT NULL, DotPag_Imp decimal(18,2),
 DotPag_Iva decimal(18,2), PRIMARY KEY (DotPag_Prv, DotPag_Fac, DotPag_Fec))
GO
