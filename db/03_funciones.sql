-- Scalar functions the code calls, written from their callers.
-- IVA percentage (e.g. 16) in force at @Fecha: the service centre's IVA.
CREATE FUNCTION dbo.DameIVA (@Fecha datetime) RETURNS float AS
BEGIN
 DECLARE @IVA float
 SELECT TOP 1 @IVA = IVA FROM TCentrosSelvoto WHERE NumCentro > 0 AND Siglas <> 'BORRADO.' ORDER BY NumCentro
 RETURN @IVA
END
GO
-- Amount without IVA, IEPS kept: IVA is taken off the part of the amount that is not IEPS.
CREATE FUNCTION dbo.MontoSinIVAConIEPS1 (@Monto float, @Volumen float, @IEPS float, @IVA float) RETURNS float AS
BEGIN
 RETURN (@Monto - @Volumen * @IEPS) / (1 + @IVA / 100) + @Volumen * @IEPS
END
GO
CREATE FUNCTION dbo.MontoIVA1 (@Monto float, @Volumen float, @IEPS float, @IVA float) RETURNS float AS
BEGIN
 RETURN @Monto - dbo.MontoSinIVAConIEPS1(@Monto, @Volumen, @IEPS, @IVA)
END
GO
CREATE FUNCTION dbo.MontoSinIVAConIEPS (@Monto float, @Volumen float, @IEPS float, @Fecha datetime) RETURNS float AS
BEGIN
 RETURN dbo.MontoSinIVAConIEPS1(@Monto, @Volumen, @IEPS, dbo.DameIVA(@Fecha))
END
GO
CREATE FUNCTION dbo.MontoIVA (@Monto float, @Volumen float, @IEPS float, @Fecha datetime) RETURNS float AS
BEGIN
 RETURN dbo.MontoIVA1(@Monto, @Volumen, @IEPS, dbo.DameIVA(@Fecha))
END
GO
-- IEPS per litre of a product at @Fecha: the one on its latest movement up to that day.
CREATE FUNCTION dbo.IEPS (@Fecha datetime, @Producto int) RETURNS float AS
BEGIN
 DECLARE @IEPS float
 SELECT TOP 1 @IEPS = IEPS FROM TMovs WHERE Producto = @Producto AND Fecha < DATEADD(day, 1, @Fecha) ORDER BY Fecha DESC
 RETURN ISNULL(@IEPS, 0)
END
GO
-- Stations authorised for a department, as "NumEs$Siglas" joined by '*'.
CREATE FUNCTION dbo.EstacionesAutorizadas (@NumDepto int) RETURNS varchar(4000) AS
BEGIN
 DECLARE @R varchar(4000), @NumEs int
 SET @R = ''
 SELECT @NumEs = MIN(NumEs) FROM TEstacionesAut WHERE NumDepto = @NumDepto
 WHILE @NumEs IS NOT NULL
 BEGIN
  SELECT @R = @R + CASE WHEN @R = '' THEN '' ELSE '*' END + LTRIM(STR(NumEs)) + '$' + LTRIM(RTRIM(Siglas)) FROM TEstaciones WHERE NumEs = @NumEs
  SELECT @NumEs = MIN(NumEs) FROM TEstacionesAut WHERE NumDepto = @NumDepto AND NumEs > @NumEs
 END
 RETURN @R
END
GO
-- Stations (NumEs > 0) not authorised for the department, same form.
CREATE FUNCTION dbo.EstacionesDisponibles (@NumDepto int) RETURNS varchar(4000) AS
BEGIN
 DECLARE @R varchar(4000), @NumEs int
 SET @R = ''
 SELECT @NumEs = MIN(NumEs) FROM TEstaciones WHERE NumEs > 0 AND NumEs NOT IN (SELECT NumEs FROM TEstacionesAut WHERE NumDepto = @NumDepto)
 WHILE @NumEs IS NOT NULL
 BEGIN
  SELECT @R = @R + CASE WHEN @R = '' THEN '' ELSE '*' END + LTRIM(STR(NumEs)) + '$' + LTRIM(RTRIM(Siglas)) FROM TEstaciones WHERE NumEs = @NumEs
  SELECT @NumEs = MIN(NumEs) FROM TEstaciones WHERE NumEs > @NumEs AND NumEs NOT IN (SELECT NumEs FROM TEstacionesAut WHERE NumDepto = @NumDepto)
 END
 RETURN @R
END
GO
-- Authorised products of a driver ('c') or vehicle ('v'), joined by '#'.
CREATE FUNCTION dbo.ProductosAutorizados (@NumRegistro int, @TipoRegistro char(1)) RETURNS varchar(1000) AS
BEGIN
 DECLARE @R varchar(1000), @Producto int
 SET @R = ''
 SELECT @Producto = MIN(Producto) FROM TProductosAut WHERE TipoRegistro = @TipoRegistro AND NumRegistro = @NumRegistro
 WHILE @Producto IS NOT NULL
 BEGIN
  SET @R = @R + CASE WHEN @R = '' THEN '' ELSE '#' END + LTRIM(STR(@Producto))
  SELECT @Producto = MIN(Producto) FROM TProductosAut WHERE TipoRegistro = @TipoRegistro AND NumRegistro = @NumRegistro AND Producto > @Producto
 END
 RETURN @R
END
GO
CREATE FUNCTION dbo.EstadoComentario (@Cancelado int) RETURNS varchar(20) AS
BEGIN
 RETURN CASE WHEN @Cancelado = 0 THEN 'ACTIVO' ELSE 'CANCELADO' END
END
GO
-- Name of the monthly electronic-invoice report: 1 + RFC + month (2 digits) + year + .txt
CREATE FUNCTION dbo.NombreArchivoReporteMensualFE (@RFC varchar(13), @Ano int, @Mes int) RETURNS varchar(40) AS
BEGIN
 RETURN '1' + LTRIM(RTRIM(@RFC)) + RIGHT('0' + LTRIM(STR(@Mes)), 2) + LTRIM(STR(@Ano)) + '.txt'
END
GO
