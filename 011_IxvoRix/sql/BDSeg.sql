-- BDSeg: the options of each user and system, and the audit log (claseRegistraSeguridad).
-- SegOpciones is read by position: 1 the user's name, 2 the option vector ('1' = allowed).
CREATE TABLE SegOpciones (
    SegOpciones_ClaveUsuarioSistema varchar(10) NOT NULL PRIMARY KEY,  -- user key & system
    SegOpciones_Nombre varchar(80) NULL,
    SegOpciones_Opciones varchar(100) NULL
)
GO
CREATE TABLE SegBitacora (
    SegBitacora_Fec datetime NOT NULL,
    SegBitacora_Usr varchar(10) NULL,
    SegBitacora_Nom varchar(80) NULL,
    SegBitacora_Tip char(1) NULL,          -- P scheduled process, A, R
    SegBitacora_Act varchar(200) NULL
)
GO
-- User 9111 of system 34 (the scheduled backup and transfer): tray menu show, status, close.
INSERT INTO SegOpciones VALUES ('911134', 'SUPERVISOR RESPALDOS PROGRAMADOS', '111')
GO
