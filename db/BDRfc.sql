-- BDRfc_<licencia>_<año>: facturas de las ventas de caja; el programa sólo la lee.
CREATE TABLE RfcFgCaj (RfcFgCaj_FechaVenta char(8), RfcFgCaj_Cajero varchar(10), RfcFgCaj_MetodoPago varchar(10), RfcFgCaj_Factura int,
 RfcFgCaj_Serie varchar(10), RfcFgCaj_Fecha datetime, RfcFgCaj_Rfc varchar(13), RfcFgCaj_Uuid varchar(36))
GO
