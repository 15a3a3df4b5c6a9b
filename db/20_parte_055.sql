-- Part 055: custom reports (reporte_personalizado.aspx). Both build the work tables dbo.TMovsReportes
-- (the reported columns of the format, in OrdenColumna order, rows filtered by the columns' fixed conditions:
-- Campo TipoCondicion ValorCondicion, with the value as 021's condicion_reporte stores it put in quotes, a Float's
-- as it is, an IN/NOT IN list in brackets; its dates are dd/mm/yyyy)
-- and dbo.TMovsReportesSuma (the sums of its Float columns).
CREATE PROCEDURE dbo.ReportePersonalizadoTabla @TipoReporte int, @From varchar(1000)
AS
BEGIN
 SET DATEFORMAT dmy
 DECLARE @Cols varchar(4000), @Suma varchar(4000), @Where varchar(4000), @Clave int, @Campo varchar(120), @Nombre varchar(120), @Tipo varchar(20), @Cond varchar(255), @Rep int
 SET @Cols = ''
 SET @Suma = ''
 SET @Where = ''
 SET @Clave = -1
 WHILE EXISTS (SELECT * FROM dbo.TFormatosReportesColumnas WHERE NumFormatoReporte = @TipoReporte AND OrdenColumna * 100000 + NumColumnaReporte > @Clave)
 BEGIN
  SELECT TOP 1 @Clave = OrdenColumna * 100000 + NumColumnaReporte, @Campo = LTRIM(RTRIM(Tabla)) + '.' + LTRIM(RTRIM(Columna)), @Nombre = LTRIM(RTRIM(Tabla)) + ' ' + LTRIM(RTRIM(Columna)),
   @Tipo = TipoDato, @Cond = CASE WHEN Condicion = 1 AND CondicionFija = 1 AND ISNULL(ValorCondicion, '') <> '' THEN ISNULL(TipoCondicion, '') + ' ' +
   CASE WHEN TipoCondicion IN ('IN', 'NOT IN') THEN '(' + ValorCondicion + ')' WHEN TipoDato = 'Float' THEN ValorCondicion ELSE '''' + ValorCondicion + '''' END ELSE '' END, @Rep = Reporteada
   FROM dbo.TFormatosReportesColumnas WHERE NumFormatoReporte = @TipoReporte AND OrdenColumna * 100000 + NumColumnaReporte > @Clave
   ORDER BY OrdenColumna, NumColumnaReporte
  IF @Rep = 1
  BEGIN
   IF @Cols <> '' SET @Cols = @Cols + ', '
   SET @Cols = @Cols + '[' + @Nombre + '] = ' + @Campo
   IF @Tipo = 'Float'
   BEGIN
    IF @Suma <> '' SET @Suma = @Suma + ', '
    SET @Suma = @Suma + '[' + @Nombre + '] = SUM(' + @Campo + ')'
   END
  END
  IF LTRIM(@Cond) <> ''
  BEGIN
   IF @Where = '' SET @Where = ' WHERE ' ELSE SET @Where = @Where + ' AND '
   SET @Where = @Where + '(' + @Campo + ' ' + @Cond + ')'
  END
 END
 IF @Cols = '' SET @Cols = 'Registros = 1'
 IF @Suma = '' SET @Suma = 'Registros = COUNT(*)'
 EXEC ('SELECT ' + @Cols + ' INTO dbo.TMovsReportes FROM ' + @From + @Where)
 EXEC ('SELECT ' + @Suma + ' INTO dbo.TMovsReportesSuma FROM ' + @From + @Where)
END
GO
CREATE PROCEDURE dbo.ReportePersonalizadoMovs @TipoReporte int
AS
BEGIN
 if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[TMovsReportes]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) Drop Table [dbo].[TMovsReportes]
 if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[TMovsReportesSuma]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) Drop Table [dbo].[TMovsReportesSuma]
 EXEC dbo.ReportePersonalizadoTabla @TipoReporte, 'TMovs LEFT JOIN TEmpresas ON TEmpresas.NumEmpresa = TMovs.NumEmpresa LEFT JOIN TVehiculos ON TVehiculos.NumVehiculo = TMovs.NumVehiculo LEFT JOIN TConductores ON TConductores.NumConductor = TMovs.NumConductor LEFT JOIN TUsuarios ON TUsuarios.NumUsuario = TMovs.NumUsuario LEFT JOIN TTipoMov ON TTipoMov.TipoMov = TMovs.TipoMov LEFT JOIN TProductos ON TProductos.Producto = TMovs.Producto'
END
GO
CREATE PROCEDURE dbo.ReportePersonalizadoFacts @TipoReporte int
AS
BEGIN
 if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[TMovsReportes]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) Drop Table [dbo].[TMovsReportes]
 if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[TMovsReportesSuma]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) Drop Table [dbo].[TMovsReportesSuma]
 EXEC dbo.ReportePersonalizadoTabla @TipoReporte, 'TFacturas LEFT JOIN TEmpresas ON TEmpresas.NumEmpresa = TFacturas.NumEmpresa LEFT JOIN TUsuarios ON TUsuarios.NumUsuario = TFacturas.NumUsuario LEFT JOIN TTPago ON TTPago.TipoPago = TFacturas.TipoPago LEFT JOIN TTFactura ON TTFactura.TipoFactura = TFacturas.TipoFactura'
END
GO
