-- BDBak: the schedule and the lists of catalogs of the backup (011_IxvoRix) and of the transfer
-- (012_SieTmf). Both read BakPrm's row '0001' by position: 011 columns 1 (last backup date),
-- 2 (hour index 0-95 = hour*4 + minutes/15) and 5 (days the ZIPs are kept); 012 columns 6, 7 and
-- 10, the same for the transfer. Columns 3-4 and 8-9 are read by no part.
CREATE TABLE BakPrm (
    BakPrm_Cve char(4) NOT NULL PRIMARY KEY,
    BakPrm_Fec datetime NULL,
    BakPrm_Hor varchar(2) NULL,
    BakPrm_Cmp3 varchar(10) NULL,
    BakPrm_Cmp4 varchar(10) NULL,
    BakPrm_Dia int NULL,
    BakPrm_Fec2 datetime NULL,
    BakPrm_Hor2 varchar(2) NULL,
    BakPrm_Cmp8 varchar(10) NULL,
    BakPrm_Cmp9 varchar(10) NULL,
    BakPrm_Dia2 int NULL
)
GO
-- One row a catalog to back up: system number 0-17 (0 Seguridad ... 17 Auditoría de Operación),
-- catalog name, licence, year - 2000, server, status of the last run ('1' backed up).
CREATE TABLE BakBak (
    BakBak_Cve varchar(10) NOT NULL PRIMARY KEY,
    BakBak_Sis int NOT NULL,
    BakBak_Bd varchar(50) NOT NULL,
    BakBak_Lic varchar(6) NULL,
    BakBak_Ano int NULL,
    BakBak_Svr varchar(50) NULL,
    BakBak_Sta char(1) NULL
)
GO
-- One row a catalog whose day's ZIP 012 downloads from http://<server>/SierraBDBak/...
CREATE TABLE BakTrf (
    BakTrf_Cve varchar(10) NOT NULL PRIMARY KEY,
    BakTrf_Sis int NOT NULL,
    BakTrf_Bd varchar(50) NOT NULL,
    BakTrf_Lic varchar(6) NULL,
    BakTrf_Ano int NULL,
    BakTrf_Svr varchar(50) NULL,
    BakTrf_Sta char(1) NULL
)
GO
-- aDsis, aDano and aSt2 are filled in memory by the programs (system name, year, SI/NO).
CREATE VIEW vwBak AS
SELECT BakBak_Cve AS aCve, BakBak_Sis AS aSis, BakBak_Bd AS aBd, BakBak_Lic AS aLic,
       BakBak_Ano AS aAno, BakBak_Svr AS aSvr, BakBak_Sta AS aSta,
       CAST('' AS varchar(40)) AS aDsis, CAST('' AS varchar(4)) AS aDano, CAST('' AS varchar(2)) AS aSt2
FROM BakBak
GO
CREATE VIEW vwTrf AS
SELECT BakTrf_Cve AS aCve, BakTrf_Sis AS aSis, BakTrf_Bd AS aBd, BakTrf_Lic AS aLic,
       BakTrf_Ano AS aAno, BakTrf_Svr AS aSvr, BakTrf_Sta AS aSta,
       CAST('' AS varchar(40)) AS aDsis, CAST('' AS varchar(4)) AS aDano, CAST('' AS varchar(2)) AS aSt2
FROM BakTrf
GO
-- Backup at 06:00 (index 24), transfer at 07:00 (index 28); ZIPs kept 7 days.
INSERT INTO BakPrm VALUES ('0001', '20000101', '24', NULL, NULL, 7, '20000101', '28', NULL, NULL, 7)
GO
