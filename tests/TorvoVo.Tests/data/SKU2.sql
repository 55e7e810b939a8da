-- Un cliente en el catálogo Sku del punto de venta (SKU_INDEX: clase '05' y número de cliente de 8 dígitos)
INSERT INTO SKU2 VALUES ('0500000123', 0x484F54454C204D4F4E544520414C42414E, 1)
