-- Catálogo Sku del punto de venta de prueba: un cliente (SKU_INDEX "12" + número de 8 dígitos)
CREATE TABLE SKU2 (SKU_INDEX varchar(20) NULL, SKU_Record varbinary(234) NULL, ID_INDEX int NULL)
GO
INSERT INTO SKU2 VALUES ('1200000123', 0x484F54454C204D4F4E544520414C42414E, 1)
GO
