-- Base de Datos de Nómina: BDNom_<licencia>_<año>. El Sistema de Correo Electrónico lee y
-- corrige el correo de los empleados.

CREATE TABLE NomEmp (
    NomEmp_Cve char(5) NOT NULL PRIMARY KEY,
    NomEmp_Gpo char(3) NULL,
    NomEmp_Nom varchar(40) NULL,
    NomEmp_ApePat varchar(40) NULL,
    NomEmp_ApeMat varchar(40) NULL,
    NomEmp_Rfc varchar(15) NULL,
    NomEmp_Ema varchar(40) NULL
)
GO
