-- Procedure 070_ASP calls (jalvero/configuracion/presupuestos/presupuestos.aspx: "Exec ProcesosDiarios",
-- error texts "Actualizar los Presupuestos Diarios"). Each driver's and vehicle's budget whose period
-- (TTipoPeriodo: 1 daily, 2 weekly from Monday, 3 fortnightly from the 1st and 16th, 4 monthly from the 1st)
-- starts today begins again: what was used goes to VentasUltimoPeriodo, the available amount (CreditoMax)
-- becomes the period's amount (TipoSaldo 1 fixed, 3 budget) or has it added (2 cumulative); 0 (free) stays.
CREATE PROCEDURE dbo.ProcesosDiarios
AS
BEGIN
 DECLARE @Dia int, @Semana int
 SET @Dia = DATEPART(day, GETDATE())
 SET @Semana = DATEPART(weekday, GETDATE())
 UPDATE TConductores SET VentasUltimoPeriodo = CargaMaxPeriodo - CreditoMax,
  CreditoMax = CASE WHEN TipoSaldo = 2 THEN CreditoMax + CargaMaxPeriodo ELSE CargaMaxPeriodo END
 WHERE TipoSaldo IN (1, 2, 3) AND (TipoPeriodo = 1 OR (TipoPeriodo = 2 AND @Semana = 2)
  OR (TipoPeriodo = 3 AND @Dia IN (1, 16)) OR (TipoPeriodo = 4 AND @Dia = 1))
 UPDATE TVehiculos SET VentasUltimoPeriodo = CargaMaxPeriodo - CreditoMax,
  CreditoMax = CASE WHEN TipoSaldo = 2 THEN CreditoMax + CargaMaxPeriodo ELSE CargaMaxPeriodo END
 WHERE TipoSaldo IN (1, 2, 3) AND (TipoPeriodo = 1 OR (TipoPeriodo = 2 AND @Semana = 2)
  OR (TipoPeriodo = 3 AND @Dia IN (1, 16)) OR (TipoPeriodo = 4 AND @Dia = 1))
END
GO
