-- Base de Datos de Operación del Sistema de Correo Electrónico: BDOpe_<licencia>_<año>.
-- Las tablas que se leen por posición (SELECT * y GetString(n)) guardan el orden de sus columnas;
-- las columnas *_Dnn y OpePrm_Pnn son datos de otros sistemas que este no lee.

CREATE TABLE OpePrm (
    OpePrm_Cve char(4) NOT NULL PRIMARY KEY,
    OpePrm_P01 varchar(20) NULL,
    OpePrm_P02 varchar(20) NULL,
    OpePrm_P03 varchar(20) NULL,
    OpePrm_P04 varchar(20) NULL,
    OpePrm_P05 varchar(20) NULL,
    OpePrm_P06 varchar(20) NULL,
    OpePrm_P07 varchar(20) NULL,
    OpePrm_P08 varchar(20) NULL,
    OpePrm_P09 varchar(20) NULL,
    OpePrm_P10 varchar(20) NULL,
    OpePrm_P11 varchar(20) NULL,
    OpePrm_P12 varchar(20) NULL,
    OpePrm_P13 varchar(20) NULL,
    OpePrm_P14 varchar(20) NULL,
    OpePrm_P15 varchar(20) NULL,
    OpePrm_P16 varchar(20) NULL,
    OpePrm_P17 varchar(20) NULL,
    OpePrm_P18 varchar(20) NULL,
    OpePrm_P19 varchar(20) NULL,
    OpePrm_P20 varchar(20) NULL,
    OpePrm_P21 varchar(20) NULL,
    OpePrm_P22 varchar(20) NULL,
    OpePrm_P23 varchar(20) NULL,
    OpePrm_P24 varchar(20) NULL,
    OpePrm_P25 varchar(20) NULL,
    OpePrm_P26 varchar(20) NULL,
    OpePrm_P27 varchar(20) NULL,
    OpePrm_P28 varchar(20) NULL,
    OpePrm_P29 varchar(20) NULL,
    OpePrm_P30 varchar(20) NULL,
    OpePrm_P31 varchar(20) NULL,
    OpePrm_P32 varchar(20) NULL,
    OpePrm_P33 varchar(20) NULL,
    OpePrm_P34 varchar(20) NULL,
    OpePrm_P35 varchar(20) NULL,
    OpePrm_P36 varchar(20) NULL,
    OpePrm_P37 varchar(20) NULL,
    OpePrm_P38 varchar(20) NULL,
    OpePrm_P39 varchar(20) NULL,
    OpePrm_P40 varchar(20) NULL,
    OpePrm_P41 varchar(20) NULL,
    OpePrm_P42 varchar(20) NULL,
    OpePrm_P43 varchar(20) NULL,
    OpePrm_P44 varchar(20) NULL,
    OpePrm_P45 varchar(20) NULL,
    OpePrm_P46 varchar(20) NULL,
    OpePrm_P47 varchar(20) NULL,
    OpePrm_P48 varchar(20) NULL,
    OpePrm_P49 varchar(20) NULL,
    OpePrm_P50 varchar(20) NULL,
    OpePrm_P51 varchar(20) NULL,
    OpePrm_P52 varchar(20) NULL,
    OpePrm_P53 varchar(20) NULL,
    OpePrm_P54 varchar(20) NULL,
    OpePrm_P55 varchar(20) NULL,
    OpePrm_P56 varchar(20) NULL,
    OpePrm_P57 varchar(20) NULL,
    OpePrm_P58 varchar(20) NULL,
    OpePrm_P59 varchar(20) NULL,
    OpePrm_P60 varchar(20) NULL,
    OpePrm_P61 varchar(20) NULL,
    OpePrm_P62 varchar(20) NULL,
    OpePrm_P63 varchar(20) NULL,
    OpePrm_P64 varchar(20) NULL,
    OpePrm_P65 varchar(20) NULL,
    OpePrm_P66 varchar(20) NULL,
    OpePrm_P67 varchar(20) NULL,
    OpePrm_P68 varchar(20) NULL,
    OpePrm_P69 varchar(20) NULL,
    OpePrm_P70 varchar(20) NULL,
    OpePrm_P71 varchar(20) NULL,
    OpePrm_P72 varchar(20) NULL,
    OpePrm_P73 varchar(20) NULL,
    OpePrm_P74 varchar(20) NULL,
    OpePrm_P75 varchar(20) NULL,
    OpePrm_P76 varchar(20) NULL,
    OpePrm_P77 varchar(20) NULL,
    OpePrm_P78 varchar(20) NULL,
    OpePrm_P79 varchar(20) NULL,
    OpePrm_P80 varchar(20) NULL,
    OpePrm_P81 varchar(20) NULL,
    OpePrm_P82 varchar(20) NULL,
    OpePrm_P83 varchar(20) NULL,
    OpePrm_P84 varchar(20) NULL,
    OpePrm_P85 varchar(20) NULL,
    OpePrm_P86 varchar(20) NULL,
    OpePrm_P87 varchar(20) NULL,
    OpePrm_P88 varchar(20) NULL,
    OpePrm_P89 varchar(20) NULL,
    OpePrm_P90 varchar(20) NULL,
    OpePrm_P91 varchar(20) NULL,
    OpePrm_P92 varchar(20) NULL,
    OpePrm_P93 varchar(20) NULL,
    OpePrm_SvrSmtp varchar(80) NULL,
    OpePrm_CveSmtp char(1) NULL,
    OpePrm_SegSmtp char(1) NULL,
    OpePrm_PtoSmtp varchar(5) NULL,
    OpePrm_DeEmi varchar(80) NULL,
    OpePrm_PswEmi varchar(40) NULL,
    OpePrm_AsuEmi varchar(100) NULL,
    OpePrm_MsgEmi varchar(1000) NULL,
    OpePrm_Copia varchar(80) NULL
)
GO
INSERT INTO OpePrm (OpePrm_Cve, OpePrm_SvrSmtp, OpePrm_CveSmtp, OpePrm_SegSmtp, OpePrm_PtoSmtp) VALUES ('0001', 'smtp.live.com', '0', '0', '587')
GO
CREATE TABLE OpeSvr (
    OpeSvr_Nom varchar(80) NOT NULL
)
GO
CREATE TABLE OpeCli (
    OpeCli_Cve char(5) NOT NULL PRIMARY KEY,
    OpeCli_Rfc varchar(15) NULL,
    OpeCli_Nom varchar(80) NULL,
    OpeCli_D03 varchar(40) NULL,
    OpeCli_D04 varchar(40) NULL,
    OpeCli_D05 varchar(40) NULL,
    OpeCli_D06 varchar(40) NULL,
    OpeCli_D07 varchar(40) NULL,
    OpeCli_D08 varchar(40) NULL,
    OpeCli_Ema varchar(40) NULL,
    OpeCli_D10 varchar(40) NULL,
    OpeCli_D11 varchar(40) NULL,
    OpeCli_Gpo char(3) NULL,
    OpeCli_D13 varchar(40) NULL,
    OpeCli_D14 varchar(40) NULL,
    OpeCli_D15 varchar(40) NULL,
    OpeCli_D16 varchar(40) NULL,
    OpeCli_D17 varchar(40) NULL,
    OpeCli_D18 varchar(40) NULL,
    OpeCli_D19 varchar(40) NULL,
    OpeCli_D20 varchar(40) NULL,
    OpeCli_D21 varchar(40) NULL,
    OpeCli_D22 varchar(40) NULL,
    OpeCli_D23 varchar(40) NULL,
    OpeCli_D24 varchar(40) NULL,
    OpeCli_NomCom varchar(80) NULL,
    OpeCli_D26 varchar(40) NULL,
    OpeCli_D27 varchar(40) NULL,
    OpeCli_CC varchar(40) NULL
)
GO
CREATE TABLE OpePrv (
    OpePrv_Cve char(5) NOT NULL PRIMARY KEY,
    OpePrv_Rfc varchar(15) NULL,
    OpePrv_Nom varchar(80) NULL,
    OpePrv_D03 varchar(40) NULL,
    OpePrv_D04 varchar(40) NULL,
    OpePrv_D05 varchar(40) NULL,
    OpePrv_D06 varchar(40) NULL,
    OpePrv_D07 varchar(40) NULL,
    OpePrv_D08 varchar(40) NULL,
    OpePrv_Ema varchar(40) NULL,
    OpePrv_D10 varchar(40) NULL,
    OpePrv_D11 varchar(40) NULL,
    OpePrv_Gpo char(3) NULL,
    OpePrv_D13 varchar(40) NULL,
    OpePrv_D14 varchar(40) NULL,
    OpePrv_D15 varchar(40) NULL,
    OpePrv_D16 varchar(40) NULL,
    OpePrv_D17 varchar(40) NULL,
    OpePrv_D18 varchar(40) NULL,
    OpePrv_D19 varchar(40) NULL,
    OpePrv_D20 varchar(40) NULL,
    OpePrv_D21 varchar(40) NULL,
    OpePrv_D22 varchar(40) NULL,
    OpePrv_D23 varchar(40) NULL,
    OpePrv_D24 varchar(40) NULL,
    OpePrv_NomCom varchar(80) NULL,
    OpePrv_D26 varchar(40) NULL,
    OpePrv_D27 varchar(40) NULL,
    OpePrv_CC varchar(40) NULL
)
GO
CREATE TABLE OpeOtr (
    OpeOtr_Cve char(5) NOT NULL PRIMARY KEY,
    OpeOtr_Rfc varchar(15) NULL,
    OpeOtr_Nom varchar(80) NULL,
    OpeOtr_NomCom varchar(80) NULL,
    OpeOtr_Ema varchar(40) NULL,
    OpeOtr_CC varchar(40) NULL,
    OpeOtr_Gpo char(3) NULL,
    OpeOtr_Zon char(3) NULL
)
GO
CREATE TABLE OpeGpo (
    OpeGpo_Clave char(3) NOT NULL PRIMARY KEY,
    OpeGpo_Desc varchar(60) NULL
)
GO
CREATE TABLE OpeZon (
    OpeZon_Cve char(3) NOT NULL PRIMARY KEY,
    OpeZon_Des varchar(60) NULL
)
GO
CREATE TABLE OpeAgr (
    OpeAgr_Con int IDENTITY(1,1) NOT NULL,
    OpeAgr_Gpo char(3) NOT NULL,
    OpeAgr_Tip char(1) NULL,
    OpeAgr_Cve char(5) NULL,
    OpeAgr_Nom varchar(80) NULL,
    OpeAgr_Ema varchar(40) NULL
)
GO
CREATE TABLE OpeEnv (
    OpeEnv_Con int IDENTITY(1,1) NOT NULL,
    OpeEnv_Fec char(8) NULL,
    OpeEnv_Tip char(1) NULL,
    OpeEnv_Cve char(5) NULL,
    OpeEnv_Nom varchar(80) NULL,
    OpeEnv_Ema varchar(250) NULL,
    OpeEnv_Asu varchar(100) NULL,
    OpeEnv_Msg varchar(1000) NULL
)
GO
CREATE TABLE OpeAdj (
    OpeAdj_Rut varchar(250) NULL
)
GO
-- Contactos de cada grupo: clientes (0), proveedores (1), otros (2) y los agregados al grupo.
CREATE VIEW vwCli AS
    SELECT OpeCli_Gpo AS aGpo, '0' AS aTip, OpeCli_Cve AS aCve, OpeCli_Nom AS aNom, OpeCli_Ema AS aEma FROM OpeCli
    UNION ALL
    SELECT OpePrv_Gpo AS aGpo, '1' AS aTip, OpePrv_Cve AS aCve, OpePrv_Nom AS aNom, OpePrv_Ema AS aEma FROM OpePrv
    UNION ALL
    SELECT OpeOtr_Gpo AS aGpo, '2' AS aTip, OpeOtr_Cve AS aCve, OpeOtr_Nom AS aNom, OpeOtr_Ema AS aEma FROM OpeOtr
    UNION ALL
    SELECT OpeAgr_Gpo AS aGpo, OpeAgr_Tip AS aTip, OpeAgr_Cve AS aCve, OpeAgr_Nom AS aNom, OpeAgr_Ema AS aEma FROM OpeAgr
GO
-- Formato de la lista de destinatarios (se lee con el grupo '000', que no tiene miembros).
CREATE VIEW vwAgr AS
    SELECT OpeAgr_Gpo AS aGpo, OpeAgr_Tip AS aTip, OpeAgr_Cve AS aCve, OpeAgr_Nom AS aNom, OpeAgr_Ema AS aEma FROM OpeAgr
GO
-- Formato de la lista de archivos adjuntos.
CREATE VIEW vwAdj AS
    SELECT OpeAdj_Rut AS aRut FROM OpeAdj
GO
CREATE VIEW vwGpo AS
    SELECT OpeGpo_Clave AS aCve, OpeGpo_Desc AS aDes FROM OpeGpo
GO
