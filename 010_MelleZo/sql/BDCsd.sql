-- Base de Datos de Socios: BDCsd_<licencia>_<año>. CsdSoc se lee por posición (1 nombre,
-- 19 correo); las columnas CsdSoc_Dnn son datos de otros sistemas que este no lee.

CREATE TABLE CsdSoc (
    CsdSoc_Cve char(5) NOT NULL PRIMARY KEY,
    CsdSoc_Nom varchar(80) NULL,
    CsdSoc_Gpo char(3) NULL,
    CsdSoc_D03 varchar(40) NULL,
    CsdSoc_D04 varchar(40) NULL,
    CsdSoc_D05 varchar(40) NULL,
    CsdSoc_D06 varchar(40) NULL,
    CsdSoc_D07 varchar(40) NULL,
    CsdSoc_D08 varchar(40) NULL,
    CsdSoc_D09 varchar(40) NULL,
    CsdSoc_D10 varchar(40) NULL,
    CsdSoc_D11 varchar(40) NULL,
    CsdSoc_D12 varchar(40) NULL,
    CsdSoc_D13 varchar(40) NULL,
    CsdSoc_D14 varchar(40) NULL,
    CsdSoc_D15 varchar(40) NULL,
    CsdSoc_D16 varchar(40) NULL,
    CsdSoc_D17 varchar(40) NULL,
    CsdSoc_D18 varchar(40) NULL,
    CsdSoc_Ema varchar(40) NULL
)
GO
