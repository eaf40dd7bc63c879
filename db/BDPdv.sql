-- BDPdv y sus copias diarias BDPdv<aaaaMMdd>: punto de venta; el programa sólo lo lee.
CREATE TABLE PdvPrm (PdvPrm_Cve char(4) NOT NULL PRIMARY KEY, PdvPrm_C01 varchar(80), PdvPrm_Vec varchar(250), PdvPrm_C03 varchar(80),
 PdvPrm_C04 varchar(80), PdvPrm_C05 varchar(80), PdvPrm_C06 varchar(80), PdvPrm_C07 varchar(80), PdvPrm_C08 varchar(80), PdvPrm_C09 varchar(80),
 PdvPrm_C10 varchar(80), PdvPrm_C11 varchar(80), PdvPrm_C12 varchar(80), PdvPrm_C13 varchar(80), PdvPrm_C14 varchar(80), PdvPrm_C15 varchar(80),
 PdvPrm_C16 varchar(80), PdvPrm_C17 varchar(80),
 PdvPrm_VecSup varchar(8), PdvPrm_C19 varchar(80), PdvPrm_C20 varchar(80), PdvPrm_C21 varchar(80), PdvPrm_C22 varchar(80), PdvPrm_C23 varchar(80),
 PdvPrm_C24 varchar(80), PdvPrm_C25 varchar(80), PdvPrm_C26 varchar(80), PdvPrm_C27 varchar(80), PdvPrm_C28 varchar(80), PdvPrm_C29 varchar(80),
 PdvPrm_C30 varchar(80), PdvPrm_C31 varchar(80), PdvPrm_C32 varchar(80), PdvPrm_C33 varchar(80), PdvPrm_C34 varchar(80), PdvPrm_C35 varchar(80),
 PdvPrm_C36 varchar(80), PdvPrm_C37 varchar(80), PdvPrm_C38 varchar(80), PdvPrm_C39 varchar(80), PdvPrm_C40 varchar(80), PdvPrm_C41 varchar(80),
 PdvPrm_SvrRfc varchar(80), PdvPrm_C43 varchar(80), PdvPrm_C44 varchar(80), PdvPrm_C45 varchar(80), PdvPrm_C46 varchar(80), PdvPrm_C47 varchar(80),
 PdvPrm_C48 varchar(80), PdvPrm_C49 varchar(80), PdvPrm_C50 varchar(80), PdvPrm_C51 varchar(80), PdvPrm_C52 varchar(80), PdvPrm_C53 varchar(80),
 PdvPrm_C54 varchar(80), PdvPrm_C55 varchar(80), PdvPrm_C56 varchar(80), PdvPrm_C57 varchar(80), PdvPrm_C58 varchar(80), PdvPrm_C59 varchar(80),
 PdvPrm_C60 varchar(80), PdvPrm_C61 varchar(80), PdvPrm_C62 varchar(80), PdvPrm_C63 varchar(80), PdvPrm_C64 varchar(80), PdvPrm_C65 varchar(80),
 PdvPrm_C66 varchar(80), PdvPrm_C67 varchar(80), PdvPrm_C68 varchar(80), PdvPrm_C69 varchar(80), PdvPrm_C70 varchar(80), PdvPrm_C71 varchar(80),
 PdvPrm_C72 varchar(80), PdvPrm_C73 varchar(80), PdvPrm_C74 varchar(80),
 PdvPrm_VecLic varchar(90), PdvPrm_C76 varchar(80), PdvPrm_C77 varchar(80), PdvPrm_C78 varchar(80), PdvPrm_C79 varchar(80), PdvPrm_C80 varchar(80),
 PdvPrm_C81 varchar(80), PdvPrm_C82 varchar(80), PdvPrm_C83 varchar(80), PdvPrm_C84 varchar(80), PdvPrm_C85 varchar(80), PdvPrm_C86 varchar(80),
 PdvPrm_C87 varchar(80), PdvPrm_C88 varchar(80), PdvPrm_C89 varchar(80), PdvPrm_C90 varchar(80), PdvPrm_SvrCxp varchar(80), PdvPrm_SvrCnt varchar(80))
GO
CREATE TABLE PdvCta (PdvCta_Con int IDENTITY(1,1) NOT NULL PRIMARY KEY, PdvCta_Caj varchar(10), PdvCta_91 decimal(18,2), PdvCta_92 decimal(18,2),
 PdvCta_93 decimal(18,2), PdvCta_94 decimal(18,2), PdvCta_95 decimal(18,2), PdvCta_96 decimal(18,2), PdvCta_97 decimal(18,2),
 PdvCta_98 decimal(18,2), PdvCta_99 decimal(18,2),
 PdvCta_Cam decimal(18,2), PdvCta_Pro decimal(18,2), PdvCta_SubCalc decimal(18,2), PdvCta_IvaCalc decimal(18,2), PdvCta_Fwd char(1),
 PdvCta_Sta char(1), PdvCta_StaAbi char(1))
GO
CREATE TABLE PdvCdx (PdvCdx_Con int IDENTITY(1,1) NOT NULL PRIMARY KEY, PdvCdx_Plu varchar(20), PdvCdx_Vod char(1), PdvCdx_Fwd char(1),
 PdvCdx_Sub decimal(18,2))
GO
CREATE TABLE PdvPag (PdvPag_Con int IDENTITY(1,1) NOT NULL PRIMARY KEY, PdvPag_Ord varchar(10), PdvPag_Plu varchar(20), PdvPag_Imp decimal(18,2))
GO
CREATE TABLE PdvPlu (PdvPlu_Cve varchar(20) NOT NULL PRIMARY KEY, PdvPlu_NomL varchar(80))
GO
