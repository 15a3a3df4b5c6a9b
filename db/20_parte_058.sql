-- Procedures 058_centro calls (reportes_centro, reporte_centro, relacion_credito).
-- Credit relation up to @FechaHasta for the companies whose Siglas fall in the range:
-- TVirtualCredito, one row per company: Facturado = what its invoices still owe, Consumos = its
-- charges and sales not yet invoiced, Depositos = its payments not yet invoiced (PorFacturar is
-- Consumos - Depositos); TVirtualFacturas, its invoices with an amount owed. reporte_centro drops
-- both tables before the call, so they are made again when missing.
CREATE PROCEDURE dbo.ReporteCredito @EmpresaInicial varchar(20), @EmpresaFinal varchar(20), @FechaHasta datetime
AS
BEGIN
 EXEC dbo.ReporteCreditoPeriodo @EmpresaInicial, @EmpresaFinal, NULL, @FechaHasta
END
GO
-- The same relation for the movements and invoices of the period @FechaInicial..@FechaFinal.
CREATE PROCEDURE dbo.ReporteCreditoDiferencial @EmpresaInicial varchar(20), @EmpresaFinal varchar(20),
    @FechaInicial datetime, @FechaFinal datetime
AS
BEGIN
 EXEC dbo.ReporteCreditoPeriodo @EmpresaInicial, @EmpresaFinal, @FechaInicial, @FechaFinal
END
GO
CREATE PROCEDURE dbo.ReporteCreditoPeriodo @EmpresaInicial varchar(20), @EmpresaFinal varchar(20),
    @FechaInicial datetime, @FechaFinal datetime
AS
BEGIN
 IF @FechaInicial IS NULL SET @FechaInicial = '19000101'
 IF NOT EXISTS (SELECT * FROM dbo.sysobjects WHERE id = OBJECT_ID(N'[dbo].[TVirtualCredito]'))
  CREATE TABLE dbo.TVirtualCredito (NumEmpresaFac int NULL, RazonSocial varchar(100) NULL, Siglas varchar(20) NULL,
   Facturado money NULL, Consumos money NULL, Depositos money NULL)
 IF NOT EXISTS (SELECT * FROM dbo.sysobjects WHERE id = OBJECT_ID(N'[dbo].[TVirtualFacturas]'))
  CREATE TABLE dbo.TVirtualFacturas (NumEmpresa int NULL, NumFactura int NULL, NumSerie int NULL, Descripcion varchar(60) NULL,
   Factura varchar(40) NULL, Adeudo money NULL, Fecha_Emision datetime NULL, Fecha_Vencimiento datetime NULL)
 DELETE FROM TVirtualCredito
 DELETE FROM TVirtualFacturas
 INSERT INTO TVirtualFacturas (NumEmpresa, NumFactura, NumSerie, Descripcion, Factura, Adeudo, Fecha_Emision, Fecha_Vencimiento)
 SELECT F.NumEmpresa, F.NumFactura, F.NumSerie, S.Descripcion, LTRIM(RTRIM(S.Descripcion)) + LTRIM(STR(F.NumFactura)),
  ISNULL(F.Monto, 0) - ISNULL(F.MontoPagado, 0), F.Fecha_Emision, DATEADD(day, ISNULL(E.DiasCreditoFact, 0), F.Fecha_Emision)
 FROM TFacturas F, TSeriesFact S, TEmpresas E
 WHERE F.NumSerie = S.NumSerie AND F.NumEmpresa = E.NumEmpresa AND ISNULL(F.Cancelada, 0) = 0
  AND ISNULL(F.Monto, 0) - ISNULL(F.MontoPagado, 0) <> 0
  AND F.Fecha_Emision BETWEEN @FechaInicial AND @FechaFinal
  AND E.Siglas BETWEEN @EmpresaInicial AND @EmpresaFinal
 INSERT INTO TVirtualCredito (NumEmpresaFac, RazonSocial, Siglas, Facturado, Consumos, Depositos)
 SELECT E.NumEmpresa, E.RazonSocial, E.Siglas,
  ISNULL((SELECT SUM(Adeudo) FROM TVirtualFacturas WHERE NumEmpresa = E.NumEmpresa), 0),
  ISNULL((SELECT SUM(Monto) FROM TMovs WHERE NumEmpresa = E.NumEmpresa AND TipoMov IN (1, 3) AND ISNULL(NumFactura, 0) = 0
   AND ISNULL(Cancelado, 0) = 0 AND FechaFact BETWEEN @FechaInicial AND @FechaFinal), 0),
  ISNULL((SELECT SUM(Monto) FROM TMovs WHERE NumEmpresa = E.NumEmpresa AND TipoMov = 0 AND ISNULL(NumFactura, 0) = 0
   AND ISNULL(Cancelado, 0) = 0 AND FechaFact BETWEEN @FechaInicial AND @FechaFinal), 0)
 FROM TEmpresas E
 WHERE E.NumEmpresa > 0 AND E.Siglas <> 'BORRADO.' AND E.Siglas BETWEEN @EmpresaInicial AND @EmpresaFinal
END
GO
-- Debit relation of the period: the debit companies (TipoEmpresa 2) in the range with their
-- payments (abonos) and consumption in the period.
CREATE PROCEDURE dbo.ReporteDebito @EmpresaInicial varchar(20), @EmpresaFinal varchar(20),
    @FechaInicial datetime, @FechaFinal datetime
AS
BEGIN
 SELECT E.NumEmpresa, E.RazonSocial, E.Siglas, E.Saldo,
  Abonos = ISNULL((SELECT SUM(Monto) FROM TMovs WHERE NumEmpresa = E.NumEmpresa AND TipoMov = 0 AND FechaFact BETWEEN @FechaInicial AND @FechaFinal), 0),
  Consumos = ISNULL((SELECT SUM(Monto) FROM TMovs WHERE NumEmpresa = E.NumEmpresa AND TipoMov IN (1, 3) AND FechaFact BETWEEN @FechaInicial AND @FechaFinal), 0)
 FROM TEmpresas E
 WHERE E.NumEmpresa > 0 AND E.TipoEmpresa = 2 AND E.Siglas BETWEEN @EmpresaInicial AND @EmpresaFinal
 ORDER BY E.RazonSocial
END
GO
-- Balances up to @FechaHasta of the companies of type @TipoEmpresa (3: every type) in the range:
-- the balance of each company's last movement up to that date.
CREATE PROCEDURE dbo.ReporteSaldos @EmpresaInicial varchar(20), @EmpresaFinal varchar(20), @FechaHasta datetime,
    @TipoEmpresa int
AS
BEGIN
 SELECT E.NumEmpresa, E.RazonSocial, E.Siglas,
  Saldo = ISNULL((SELECT TOP 1 Saldo FROM TMovs WHERE NumEmpresa = E.NumEmpresa AND Fecha <= @FechaHasta ORDER BY Fecha DESC, NumMov DESC), 0)
 FROM TEmpresas E
 WHERE E.NumEmpresa > 0 AND E.Siglas BETWEEN @EmpresaInicial AND @EmpresaFinal
  AND (E.TipoEmpresa = @TipoEmpresa OR @TipoEmpresa = 3)
 ORDER BY E.RazonSocial
END
GO
-- What each station sold to companies in the period (what the centre pays the stations).
CREATE PROCEDURE dbo.PagosEstaciones @FechaInicial datetime, @FechaFinal datetime
AS
BEGIN
 SELECT M.NumEs, Es.Siglas, M.NumEmpresa, Volumen = SUM(M.Volumen), Monto = SUM(M.Monto)
 FROM TMovs M, TEstaciones Es
 WHERE M.NumEs = Es.NumEs AND M.TipoMov = 3 AND ISNULL(M.Cancelado, 0) = 0 AND M.Fecha BETWEEN @FechaInicial AND @FechaFinal
 GROUP BY M.NumEs, Es.Siglas, M.NumEmpresa
 ORDER BY Es.Siglas
END
GO
-- Monthly electronic-invoice report: one line per electronic invoice issued in the month
-- (|RFC|serie|folio|issue date|amount|IVA|state: 1 valid, 0 cancelled|I|), left in TReporteMensualFE.
CREATE PROCEDURE dbo.ReporteMensualFE @AnoFE int, @MesFE int
AS
BEGIN
 DELETE FROM TReporteMensualFE
 INSERT INTO TReporteMensualFE (Datos)
 SELECT '|' + LTRIM(RTRIM(ISNULL(E.RFC, ''))) + '|' + ISNULL(F.SerieE, '') + '|' + LTRIM(STR(ISNULL(F.NumFacturaE, F.NumFactura)))
  + '|' + CONVERT(varchar(19), F.Fecha_Emision, 120) + '|' + LTRIM(STR(F.Monto, 12, 2))
  + '|' + LTRIM(STR(F.Monto - F.Monto / (1 + ISNULL(F.IVA, 0) / 100.0), 12, 2))
  + '|' + CASE WHEN ISNULL(F.Cancelada, 0) = 0 THEN '1' ELSE '0' END + '|I|'
 FROM TFacturas F, TEmpresas E
 WHERE F.NumEmpresa = E.NumEmpresa AND ISNULL(F.SerieElectronica, 0) = 1
  AND DATEPART(year, F.Fecha_Emision) = @AnoFE AND DATEPART(month, F.Fecha_Emision) = @MesFE
 ORDER BY F.Fecha_Emision
END
GO
