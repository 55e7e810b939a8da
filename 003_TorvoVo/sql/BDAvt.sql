-- BDAvt: Auditoría de Ventas (003_TorvoVo). Tablas con las columnas en el orden de los INSERT
-- sin lista de columnas y de las lecturas por posición; vistas que leen las formas.
-- Sup = primer dígito del PLU (1-8 productos, 9 formas de pago); Cat = dos primeros dígitos.
-- Los renglones con AvtPlus_Vod = 'V' son cancelaciones: están en AvtVod y no en las ventas.

CREATE TABLE AvtPrm (
    AvtPrm_Cve varchar(4) NULL,
    AvtPrm_Des varchar(40) NULL,
    AvtPrm_UltFec varchar(8) NULL,
    AvtPrm_Iva decimal(18,4) NULL,
    AvtPrm_Inc varchar(1) NULL,
    AvtPrm_Iv2 decimal(18,4) NULL,
    AvtPrm_In2 varchar(1) NULL,
    AvtPrm_VecAvt varchar(30) NULL,
    AvtPrm_Loc varchar(3) NULL,
    AvtPrm_NomLoc varchar(40) NULL,
    AvtPrm_Url varchar(100) NULL,
    AvtPrm_VecSup varchar(8) NULL
)
GO
CREATE TABLE AvtLoc (
    AvtLoc_Cve varchar(3) NULL,
    AvtLoc_Nom varchar(40) NULL,
    AvtLoc_Url varchar(100) NULL,
    AvtLoc_Emp varchar(60) NULL,
    AvtLoc_Dom varchar(60) NULL,
    AvtLoc_Col varchar(60) NULL,
    AvtLoc_Ciu varchar(60) NULL,
    AvtLoc_Rfc varchar(20) NULL,
    AvtLoc_Iva decimal(18,4) NULL,
    AvtLoc_Inc varchar(1) NULL,
    AvtLoc_VecSup varchar(8) NULL
)
GO
CREATE TABLE AvtTip (
    AvtTip_Loc varchar(3) NULL,
    AvtTip_Cve varchar(1) NULL,
    AvtTip_Des varchar(30) NULL
)
GO
CREATE TABLE AvtCat (
    AvtCat_Plu varchar(5) NULL,
    AvtCat_Nol varchar(24) NULL,
    AvtCat_Noc varchar(12) NULL,
    AvtCat_Pre decimal(18,4) NULL,
    AvtCat_Sup varchar(1) NULL,
    AvtCat_Cat varchar(2) NULL,
    AvtCat_Sta varchar(1) NULL,
    AvtCat_Dep varchar(2) NULL
)
GO
CREATE TABLE AvtHor (
    AvtHor_Cve varchar(2) NULL,
    AvtHor_Nom varchar(30) NULL
)
GO
CREATE TABLE AvtEmp (
    AvtEmp_Cve varchar(4) NULL,
    AvtEmp_Nol varchar(24) NULL,
    AvtEmp_Noc varchar(12) NULL,
    AvtEmp_Aut varchar(1) NULL,
    AvtEmp_Sta varchar(1) NULL
)
GO
CREATE TABLE AvtCli (
    AvtCli_Cve varchar(8) NULL,
    AvtCli_Nol varchar(80) NULL
)
GO
CREATE TABLE AvtCpc (
    AvtCpc_Cve varchar(8) NULL,
    AvtCpc_Imp decimal(18,4) NULL
)
GO
CREATE TABLE AvtCta (
    AvtCta_Hor varchar(5) NULL,
    AvtCta_Fec varchar(8) NULL,
    AvtCta_Pos varchar(1) NULL,
    AvtCta_Cta varchar(6) NULL,
    AvtCta_Not varchar(3) NULL,
    AvtCta_Per int NULL,
    AvtCta_Nma varchar(4) NULL,
    AvtCta_Mea varchar(4) NULL,
    AvtCta_Met varchar(4) NULL,
    AvtCta_Cla varchar(1) NULL,
    AvtCta_Car decimal(18,4) NULL,
    AvtCta_Iva decimal(18,4) NULL,
    AvtCta_Cob decimal(18,4) NULL,
    AvtCta_Cam decimal(18,4) NULL,
    AvtCta_Cli varchar(8) NULL,
    AvtCta_Pen varchar(1) NULL,
    AvtCta_Caj varchar(4) NULL,
    AvtCta_Fol varchar(6) NULL,
    AvtCta_Loc varchar(1) NULL,
    AvtCta_Hco varchar(5) NULL,
    AvtCta_Reg varchar(5) NULL,
    AvtCta_Ptr varchar(5) NULL,
    AvtCta_Trf varchar(1) NULL,
    AvtCta_Ct2 varchar(6) NULL,
    AvtCta_Sta varchar(1) NULL
)
GO
CREATE TABLE AvtTrf (
    AvtTrf_Hor varchar(5) NULL,
    AvtTrf_Fec varchar(8) NULL,
    AvtTrf_Pos varchar(1) NULL,
    AvtTrf_Cta varchar(6) NULL,
    AvtTrf_Not varchar(3) NULL,
    AvtTrf_Per int NULL,
    AvtTrf_Nma varchar(4) NULL,
    AvtTrf_Mea varchar(4) NULL,
    AvtTrf_Meo varchar(4) NULL,
    AvtTrf_Cla varchar(1) NULL,
    AvtTrf_Car decimal(18,4) NULL,
    AvtTrf_Iva decimal(18,4) NULL,
    AvtTrf_Cob decimal(18,4) NULL,
    AvtTrf_Cam decimal(18,4) NULL,
    AvtTrf_Cli varchar(8) NULL,
    AvtTrf_Pen varchar(1) NULL,
    AvtTrf_Caj varchar(4) NULL,
    AvtTrf_Fol varchar(6) NULL,
    AvtTrf_Loc varchar(1) NULL,
    AvtTrf_Hco varchar(5) NULL,
    AvtTrf_Reg varchar(5) NULL,
    AvtTrf_Ptr varchar(5) NULL,
    AvtTrf_Trf varchar(1) NULL,
    AvtTrf_Ct2 varchar(6) NULL,
    AvtTrf_Imp decimal(18,4) NULL
)
GO
CREATE TABLE AvtPlus (
    AvtPlus_Plu varchar(5) NULL,
    AvtPlus_Hor varchar(5) NULL,
    AvtPlus_Fec varchar(8) NULL,
    AvtPlus_Pos varchar(1) NULL,
    AvtPlus_Cta varchar(6) NULL,
    AvtPlus_Not varchar(3) NULL,
    AvtPlus_Qty varchar(5) NULL,
    AvtPlus_Vod varchar(1) NULL,
    AvtPlus_Noc varchar(12) NULL,
    AvtPlus_Can decimal(18,4) NULL,
    AvtPlus_Imp decimal(18,4) NULL,
    AvtPlus_Des decimal(18,4) NULL,
    AvtPlus_Mea varchar(4) NULL,
    AvtPlus_Meo varchar(4) NULL,
    AvtPlus_Loc varchar(1) NULL,
    AvtPlus_Ger varchar(4) NULL,
    AvtPlus_Pro decimal(18,4) NULL,
    AvtPlus_Rcd varchar(5) NULL,
    AvtPlus_Ptr varchar(5) NULL,
    AvtPlus_Nol varchar(24) NULL,
    AvtPlus_GteCanc varchar(4) NULL
)
GO
CREATE TABLE AvtPlu (
    AvtPlu_Plu varchar(5) NULL,
    AvtPlu_Hor varchar(5) NULL,
    AvtPlu_Fec varchar(8) NULL,
    AvtPlu_Pos varchar(1) NULL,
    AvtPlu_Cta varchar(6) NULL,
    AvtPlu_Not varchar(3) NULL,
    AvtPlu_Qty varchar(5) NULL,
    AvtPlu_Vod varchar(1) NULL,
    AvtPlu_Noc varchar(12) NULL,
    AvtPlu_Can decimal(18,4) NULL,
    AvtPlu_Imp decimal(18,4) NULL,
    AvtPlu_Des decimal(18,4) NULL,
    AvtPlu_Mea varchar(4) NULL,
    AvtPlu_Meo varchar(4) NULL,
    AvtPlu_Loc varchar(1) NULL,
    AvtPlu_Ger varchar(4) NULL,
    AvtPlu_Pro decimal(18,4) NULL,
    AvtPlu_Rcd varchar(5) NULL,
    AvtPlu_Ptr varchar(5) NULL,
    AvtPlu_Nol varchar(24) NULL,
    AvtPlu_GteCanc varchar(4) NULL
)
GO
CREATE TABLE AvtAnt (
    AvtAnt_Plu varchar(5) NULL,
    AvtAnt_Hor varchar(5) NULL,
    AvtAnt_Fec varchar(8) NULL,
    AvtAnt_Pos varchar(1) NULL,
    AvtAnt_Cta varchar(6) NULL,
    AvtAnt_Not varchar(3) NULL,
    AvtAnt_Qty varchar(5) NULL,
    AvtAnt_Vod varchar(1) NULL,
    AvtAnt_Noc varchar(12) NULL,
    AvtAnt_Can decimal(18,4) NULL,
    AvtAnt_Imp decimal(18,4) NULL,
    AvtAnt_Des decimal(18,4) NULL,
    AvtAnt_Mea varchar(4) NULL,
    AvtAnt_Meo varchar(4) NULL,
    AvtAnt_Loc varchar(1) NULL,
    AvtAnt_Ger varchar(4) NULL,
    AvtAnt_Pro decimal(18,4) NULL,
    AvtAnt_Rcd varchar(5) NULL,
    AvtAnt_Ptr varchar(5) NULL,
    AvtAnt_Nol varchar(24) NULL,
    AvtAnt_GteCanc varchar(4) NULL
)
GO
CREATE TABLE AvtSpl (
    AvtSpl_Plu varchar(5) NULL,
    AvtSpl_Hor varchar(5) NULL,
    AvtSpl_Fec varchar(8) NULL,
    AvtSpl_Pos varchar(1) NULL,
    AvtSpl_Cta varchar(6) NULL,
    AvtSpl_Not varchar(3) NULL,
    AvtSpl_Qty varchar(5) NULL,
    AvtSpl_Vod varchar(1) NULL,
    AvtSpl_Noc varchar(12) NULL,
    AvtSpl_Can decimal(18,4) NULL,
    AvtSpl_Imp decimal(18,4) NULL,
    AvtSpl_Des decimal(18,4) NULL,
    AvtSpl_Mea varchar(4) NULL,
    AvtSpl_Meo varchar(4) NULL,
    AvtSpl_Loc varchar(1) NULL,
    AvtSpl_Ger varchar(4) NULL,
    AvtSpl_Pro decimal(18,4) NULL,
    AvtSpl_Rcd varchar(5) NULL,
    AvtSpl_Ptr varchar(5) NULL,
    AvtSpl_Nol varchar(24) NULL,
    AvtSpl_GteCanc varchar(4) NULL,
    AvtSpl_Spl varchar(3) NULL
)
GO
CREATE TABLE AvtVod (
    AvtVod_Plu varchar(5) NULL,
    AvtVod_Hor varchar(5) NULL,
    AvtVod_Fec varchar(8) NULL,
    AvtVod_Pos varchar(1) NULL,
    AvtVod_Cta varchar(6) NULL,
    AvtVod_Not varchar(3) NULL,
    AvtVod_Qty varchar(5) NULL,
    AvtVod_Vod varchar(1) NULL,
    AvtVod_Noc varchar(12) NULL,
    AvtVod_Can decimal(18,4) NULL,
    AvtVod_Imp decimal(18,4) NULL,
    AvtVod_Des decimal(18,4) NULL,
    AvtVod_Mea varchar(4) NULL,
    AvtVod_Meo varchar(4) NULL,
    AvtVod_Loc varchar(1) NULL,
    AvtVod_Ger varchar(4) NULL,
    AvtVod_Pro decimal(18,4) NULL,
    AvtVod_Rcd varchar(5) NULL,
    AvtVod_Ptr varchar(5) NULL,
    AvtVod_Nol varchar(24) NULL,
    AvtVod_Spl varchar(3) NULL,
    AvtVod_MotCan varchar(1) NULL
)
GO
CREATE TABLE AvtPlt (
    AvtPlt_Plu varchar(5) NULL,
    AvtPlt_Hor varchar(5) NULL,
    AvtPlt_Fec varchar(8) NULL,
    AvtPlt_Pos varchar(1) NULL,
    AvtPlt_Cta varchar(6) NULL,
    AvtPlt_Ct2 varchar(6) NULL,
    AvtPlt_Mea varchar(4) NULL,
    AvtPlt_Meo varchar(4) NULL,
    AvtPlt_Not varchar(3) NULL,
    AvtPlt_Qty varchar(5) NULL,
    AvtPlt_Can decimal(18,4) NULL,
    AvtPlt_Imp decimal(18,4) NULL,
    AvtPlt_Loc varchar(1) NULL,
    AvtPlt_Rcd varchar(5) NULL,
    AvtPlt_Ptr varchar(5) NULL
)
GO
CREATE TABLE AvtOrd (
    AvtOrd_Rcd varchar(5) NULL,
    AvtOrd_Mea varchar(4) NULL,
    AvtOrd_Meo varchar(4) NULL,
    AvtOrd_Ct2 varchar(6) NULL,
    AvtOrd_Cta varchar(6) NULL,
    AvtOrd_Imp decimal(18,4) NULL,
    AvtOrd_Ptr1 varchar(5) NULL,
    AvtOrd_Ptr2 varchar(5) NULL,
    AvtOrd_Sta varchar(1) NULL
)
GO
CREATE TABLE AvtOr1 (
    AvtOr1_Rcd varchar(5) NULL,
    AvtOr1_Lin varchar(256) NULL
)
GO
CREATE TABLE AvtAn0 (
    AvtAn0_Cta varchar(6) NULL,
    AvtAn0_Hor varchar(5) NULL,
    AvtAn0_Plu varchar(5) NULL,
    AvtAn0_Noc varchar(12) NULL,
    AvtAn0_Imp decimal(18,4) NULL,
    AvtAn0_Mea varchar(4) NULL,
    AvtAn0_Meo varchar(4) NULL,
    AvtAn0_Ptr varchar(5) NULL,
    AvtAn0_Rcd varchar(5) NULL,
    AvtAn0_Loc varchar(1) NULL
)
GO
CREATE TABLE AvtAn1 (
    AvtAn1_Cta varchar(6) NULL,
    AvtAn1_Hor varchar(5) NULL,
    AvtAn1_Plu varchar(5) NULL,
    AvtAn1_Des varchar(100) NULL,
    AvtAn1_Mea varchar(4) NULL,
    AvtAn1_Meo varchar(4) NULL,
    AvtAn1_Ptr varchar(5) NULL,
    AvtAn1_Rcd varchar(5) NULL,
    AvtAn1_Loc varchar(1) NULL
)
GO
CREATE TABLE AvtAn9 (
    AvtAn9_Cta varchar(6) NULL,
    AvtAn9_Hor varchar(5) NULL,
    AvtAn9_Plu varchar(5) NULL,
    AvtAn9_Noc varchar(12) NULL,
    AvtAn9_Imp decimal(18,4) NULL,
    AvtAn9_Mea varchar(4) NULL,
    AvtAn9_Meo varchar(4) NULL,
    AvtAn9_Ptr varchar(5) NULL,
    AvtAn9_Rcd varchar(5) NULL,
    AvtAn9_Loc varchar(1) NULL,
    AvtAn9_Cuarto varchar(5) NULL
)
GO
CREATE TABLE AvtEys (
    AvtEys_Num varchar(4) NULL,
    AvtEys_Pue varchar(4) NULL,
    AvtEys_FenG varchar(8) NULL,
    AvtEys_FsaG varchar(8) NULL,
    AvtEys_Hen varchar(5) NULL,
    AvtEys_Hsa varchar(5) NULL,
    AvtEys_Htr varchar(5) NULL,
    AvtEys_Rcd varchar(5) NULL
)
GO
CREATE VIEW vwPlus AS
SELECT AvtPlus_Plu AS aPlu,
    AvtPlus_Hor AS aHor,
    AvtPlus_Fec AS aFec,
    AvtPlus_Pos AS aPos,
    AvtPlus_Cta AS aCta,
    AvtPlus_Not AS aNot,
    AvtPlus_Qty AS aQty,
    AvtPlus_Vod AS aVod,
    AvtPlus_Noc AS aNoc,
    AvtPlus_Can AS aCan,
    AvtPlus_Imp AS aImp,
    AvtPlus_Des AS aDes,
    AvtPlus_Mea AS aMea,
    AvtPlus_Meo AS aMeo,
    AvtPlus_Loc AS aLoc,
    AvtPlus_Ger AS aGer,
    AvtPlus_Pro AS aPro,
    AvtPlus_Rcd AS aRcd,
    AvtPlus_Ptr AS aPtr,
    AvtPlus_Nol AS aNol,
    AvtPlus_GteCanc AS aGteCanc,
    SUBSTRING(AvtPlus_Plu, 1, 1) AS aSup
FROM AvtPlus
GO
CREATE VIEW vwCtaTem9 AS
SELECT AvtPlus_Ptr AS aPtr, AvtPlus_Plu AS aPlu, AvtPlus_Imp AS aImp, AvtPlus_Pro AS aPro
FROM AvtPlus
WHERE SUBSTRING(AvtPlus_Plu, 1, 1) = '9'
GO
CREATE VIEW vwCtaTem AS
SELECT AvtPlus_Ptr AS aPtr, SUBSTRING(AvtPlus_Plu, 1, 1) AS aCve, SUM(AvtPlus_Imp) AS aImp
FROM AvtPlus
WHERE SUBSTRING(AvtPlus_Plu, 1, 1) <> '9' AND (AvtPlus_Vod IS NULL OR AvtPlus_Vod <> 'V')
GROUP BY AvtPlus_Ptr, SUBSTRING(AvtPlus_Plu, 1, 1)
GO
CREATE VIEW vwPag AS
SELECT AvtPlus_Ptr AS aPtr, AvtPlus_Plu AS aPlu, AvtPlus_Imp AS aImp, AvtPlus_Loc AS aLoc
FROM AvtPlus
WHERE SUBSTRING(AvtPlus_Plu, 1, 1) = '9' AND SUBSTRING(AvtPlus_Plu, 1, 2) <> '94'
GO
CREATE VIEW vwVod AS
SELECT AvtVod_Ptr AS aPtr, AvtVod_Plu AS aPlu, AvtVod_Imp AS aImp, AvtVod_Loc AS aLoc
FROM AvtVod
GO
CREATE VIEW vwAudCta AS
SELECT AvtCta_Ptr AS aPtr, AvtCta_Cta AS aCta, AvtCta_Cam AS aCam, AvtCta_Per AS aPer, AvtCta_Loc AS aLoc
FROM AvtCta
GO
CREATE VIEW vwPagos AS
SELECT AvtPlus_Ptr AS aPtr, AvtPlus_Plu AS aPlu, AvtPlus_Pro AS aPro, AvtPlus_Loc AS aLoc
FROM AvtPlus
WHERE SUBSTRING(AvtPlus_Plu, 1, 1) = '9'
GO
CREATE VIEW vwVtaTotSup AS
SELECT SUBSTRING(AvtPlus_Plu, 1, 1) AS aCve, '-' AS aNom, 0.0 AS aPor, SUM(AvtPlus_Imp) AS aImp,
    SUM(AvtPlus_Can) AS aCan, 0.0 AS aAju, 0.0 AS aPaj, 0.0 AS aTot
FROM AvtPlus
WHERE SUBSTRING(AvtPlus_Plu, 1, 1) <> '9' AND (AvtPlus_Vod IS NULL OR AvtPlus_Vod <> 'V')
GROUP BY SUBSTRING(AvtPlus_Plu, 1, 1)
GO
CREATE VIEW vwVtaTotSupLoc AS
SELECT SUBSTRING(AvtPlus_Plu, 1, 1) AS aCve, '-' AS aNom, 0.0 AS aPor, SUM(AvtPlus_Imp) AS aImp,
    SUM(AvtPlus_Can) AS aCan, 0.0 AS aAju, 0.0 AS aPaj, 0.0 AS aTot, AvtPlus_Loc AS aLoc
FROM AvtPlus
WHERE SUBSTRING(AvtPlus_Plu, 1, 1) <> '9' AND (AvtPlus_Vod IS NULL OR AvtPlus_Vod <> 'V')
GROUP BY SUBSTRING(AvtPlus_Plu, 1, 1), AvtPlus_Loc
GO
CREATE VIEW vwAnt AS
SELECT AvtAnt_Ptr AS aPtr, AvtAnt_Plu AS aPlu, AvtAnt_Imp AS aImp, AvtAnt_Loc AS aLoc
FROM AvtAnt
GO
CREATE VIEW vwPagosEmp AS
SELECT AvtPlus_Plu AS aPlu, AvtPlus_Noc AS aNoc, SUM(AvtPlus_Imp) AS aImp, SUM(AvtPlus_Can) AS aCan
FROM AvtPlus
WHERE SUBSTRING(AvtPlus_Plu, 1, 1) = '9'
GROUP BY AvtPlus_Plu, AvtPlus_Noc
GO
CREATE VIEW vwPagosEmpLoc AS
SELECT AvtPlus_Plu AS aPlu, AvtPlus_Noc AS aNoc, SUM(AvtPlus_Imp) AS aImp, SUM(AvtPlus_Can) AS aCan, AvtPlus_Loc AS aLoc
FROM AvtPlus
WHERE SUBSTRING(AvtPlus_Plu, 1, 1) = '9'
GROUP BY AvtPlus_Plu, AvtPlus_Noc, AvtPlus_Loc
GO
CREATE VIEW vwPlu94 AS
SELECT AvtPlus_Plu AS aPlu, AvtPlus_Ptr AS aPtr, AvtPlus_Imp AS aImp, AvtPlus_Loc AS aLoc
FROM AvtPlus
WHERE SUBSTRING(AvtPlus_Plu, 1, 2) = '94'
GO
CREATE VIEW vwVtaTotHor AS
SELECT SUBSTRING(AvtPlus_Hor, 1, 2) AS aCve, '-' AS aNom, '-' AS aCta, '-' AS aPlu, SUM(AvtPlus_Can) AS aCan,
    SUM(AvtPlus_Imp) AS aImp, 0.0 AS aAju, 0.0 AS aTot, 0.0 AS aPor, 0.0 AS aPaj
FROM AvtPlus
WHERE SUBSTRING(AvtPlus_Plu, 1, 1) <> '9' AND (AvtPlus_Vod IS NULL OR AvtPlus_Vod <> 'V')
GROUP BY SUBSTRING(AvtPlus_Hor, 1, 2)
GO
CREATE VIEW vwTipos AS
SELECT AvtTip_Loc AS aLoc, AvtTip_Cve AS aCve, AvtTip_Des AS aDes
FROM AvtTip
GO
CREATE VIEW vwOrd AS
SELECT AvtOrd_Rcd AS aRcd, AvtOrd_Ptr1 AS aPtr, AvtOrd_Cta AS aCta, AvtOrd_Ct2 AS aCt2, AvtOrd_Imp AS aImp, AvtOrd_Sta AS aSta
FROM AvtOrd
GO
CREATE VIEW vwEys AS
SELECT AvtEys_Num AS aNum, AvtEys_Pue AS aPue, AvtEys_FenG AS aFen, AvtEys_FsaG AS aFsa, AvtEys_Hen AS aHen,
    AvtEys_Hsa AS aHsa, AvtEys_Htr AS aHtr, DATEPART(dy, CONVERT(datetime, AvtEys_FenG, 112)) AS aDia
FROM AvtEys
GO
-- Parámetros: la localidad queda sin asignar (Instalar venta la pide)
INSERT INTO AvtPrm VALUES ('0001', 'Auditoria de Ventas', NULL, 0, '0', 0, '0', '000000000000000000000000000000', '', '', '', '00000000')
GO
