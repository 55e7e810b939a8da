-- Catalog SKU: the SKU catalogue that 005_SkuPlu audits (and 003_TorvoVo reads).
-- SKU_INDEX: record kind (first 2 characters, '12' = article) followed by the 12-digit UPC.
-- SKU_Record: the POS article record (234 bytes): long name bytes 1-24, PLU 37-41, short name
-- 73-84, alternate UPC 85-96, price 97-100 (little-endian, thousandths), tax table 179-180
-- (little-endian); names and codes are ANSI text padded with blanks.
CREATE TABLE dbo.SKU2 (
    SKU_INDEX varchar(20) NOT NULL PRIMARY KEY,
    SKU_Record varbinary(234) NULL,
    ID_INDEX int NULL
)
GO
