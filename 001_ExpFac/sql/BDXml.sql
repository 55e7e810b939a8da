-- BDXml: configuraciones de la exportación de xml (001_ExpFac).
-- XmlCta, vwCta y XmlPrm tienen la forma de antes de Verifica_Version, que al arrancar 001 agrega
-- XmlCta_FacIeps, el renglón '09', XmlCta_Fil y XmlPrm_Fil, y crea de nuevo XmlCta por serie con
-- XmlSer y vwSer (pasos 1 a 4 de XmlVersion_Vector).

CREATE TABLE XmlCta (
    XmlCta_Cve char(2),
    XmlCta_Cta char(19),
    XmlCta_Des char(80))
GO
CREATE VIEW vwCta
AS SELECT XmlCta_Cve AS aCve, XmlCta_Cta AS aCta, XmlCta_Des AS aDes
FROM XmlCta
GO
-- Créditos: rfc del cliente y su cuenta contable
CREATE TABLE XmlCre (
    XmlCre_Cve char(13) NOT NULL,
    XmlCre_Cta char(19),
    XmlCre_Des char(150),
    PRIMARY KEY (XmlCre_Cve))
GO
CREATE VIEW vwCre
AS SELECT XmlCre_Cve AS aCve, XmlCre_Cta AS aCta, XmlCre_Des AS aDes
FROM XmlCre
GO
-- Parámetros: tipo de póliza (y, desde el paso 3, la cuenta filial)
CREATE TABLE XmlPrm (
    XmlPrm_Cve char(4) NOT NULL,
    XmlPrm_Tip char(2),
    PRIMARY KEY (XmlPrm_Cve))
GO
INSERT INTO XmlPrm VALUES ('0001', NULL)
GO
-- Versión de la base de datos: un carácter por paso de actualización
CREATE TABLE XmlVersion (
    XmlVersion_Vector varchar(100))
GO
INSERT INTO XmlVersion VALUES ('0000')
GO
