-- Stored procedures 001_centro (factFacturas) calls; 062_centro calls none.
-- Series that issue electronic invoices.
CREATE PROCEDURE dbo.FE_BuscarSeries AS
BEGIN
 SELECT NumSerie, NumCentro, Descripcion, NumFacturaSerie, SerieBF, MetodoFacturacionE
 FROM TSeriesFact WHERE SerieElectronica = 1 ORDER BY NumSerie
END
GO
-- Electronic-invoice settings (RUTAXML, RUTAPDF, ...).
CREATE PROCEDURE dbo.FE_CargarConfiguracion AS
BEGIN
 SELECT Variable, Valor FROM TConfiguracionFE ORDER BY Variable
END
GO
-- 1 when the document is a remission (file name ends in R): an unpaid credit invoice (type 2 or 4)
-- while MANTENIMIENTOFACTURASCREDITO is not 1; the same rule as Facturas.vb's @R.
CREATE PROCEDURE dbo.FE_CargarRemision @NumFacturaE int, @SerieE varchar(20) AS
BEGIN
 DECLARE @TipoFactura int, @Valor varchar(255)
 SELECT @TipoFactura = TipoFactura FROM TFacturas
 WHERE NumFacturaE = @NumFacturaE AND LTRIM(RTRIM(SerieE)) = LTRIM(RTRIM(@SerieE)) AND Fecha_Pago IS NULL
 SELECT @Valor = Valor FROM TConfiguracionFE WHERE Variable = 'MANTENIMIENTOFACTURASCREDITO'
 IF @TipoFactura IN (2, 4) AND ISNULL(LTRIM(RTRIM(@Valor)), '') <> '1'
  SELECT 1 AS Remision
 ELSE
  SELECT 0 AS Remision
END
GO
-- Queue rows in a date range; @Operacion blank = all; @SoloConError 1 = states 3, 5, 7 only.
-- Column 1 NumTransaccion and column 4 Estado are read by position (grid cells 1 and 4).
CREATE PROCEDURE dbo.FE_CargarTransacciones @FechaInicial datetime, @FechaFinal datetime, @Operacion varchar(20), @SoloConError int AS
BEGIN
 SELECT NumTransaccion, Fecha, Operacion, Estado, NumFactura, NumSerie, NumFacturaE, SerieE, Sistema, Respuesta
 FROM TTransaccionesFacturaElectronica
 WHERE Fecha >= @FechaInicial AND Fecha <= @FechaFinal
  AND (LTRIM(RTRIM(ISNULL(@Operacion, ''))) = '' OR Operacion = @Operacion)
  AND (@SoloConError = 0 OR Estado IN (3, 5, 7))
 ORDER BY NumTransaccion
END
GO
-- Puts a transaction back in the queue for the electronic-invoice service.
CREATE PROCEDURE dbo.FE_ReactivarTransaccion @NumTransaccion int AS
BEGIN
 UPDATE TTransaccionesFacturaElectronica SET Estado = 0, Respuesta = NULL, Fecha = GETDATE()
 WHERE NumTransaccion = @NumTransaccion
END
GO
-- Current state of a transaction and the electronic document it produced.
CREATE PROCEDURE dbo.FE_AUTO_EsperarRespuesta @NumTransaccion int AS
BEGIN
 SELECT T.Operacion, T.Estado, T.FechaFactura, T.NumFactura, T.NumFacturaE, T.NumSerie, T.SerieE,
  NombreArchivo = (SELECT TOP 1 NombreArchivo FROM TFacturasElectronicas E WHERE E.NumFacturaE = T.NumFacturaE AND E.SerieE = T.SerieE),
  T.Respuesta
 FROM TTransaccionesFacturaElectronica T WHERE T.NumTransaccion = @NumTransaccion
END
GO
