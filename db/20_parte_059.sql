-- Procedures 059_centro calls (pago_facturas, cancelar_pago_facturas); 042, 053 and 019 call them too.
-- A payment to an invoice on the given date: raises the invoice's MontoPagado, dates it paid once
-- nothing is owed, and records the payment movement (TipoMov 7), the caller's @@IDENTITY.
CREATE PROCEDURE dbo.PagoFactura @NumUsuario int, @NumSerie int, @NumFactura int, @Monto money,
    @Descripcion varchar(60), @Fecha datetime
AS
BEGIN
 DECLARE @NumEmpresa int, @Total money, @Pagado money
 SELECT @NumEmpresa = NumEmpresa, @Total = ISNULL(Monto, 0), @Pagado = ISNULL(MontoPagado, 0) + @Monto
  FROM TFacturas WHERE NumFactura = @NumFactura AND NumSerie = @NumSerie
 UPDATE TFacturas SET MontoPagado = @Pagado, Fecha_Pago = CASE WHEN @Pagado >= @Total THEN @Fecha ELSE NULL END
  WHERE NumFactura = @NumFactura AND NumSerie = @NumSerie
 INSERT INTO TMovs (NumEmpresa, NumUsuario, TipoMov, Fecha, FechaIni, FechaFact, Descripcion, Monto, MontoAut,
  NumFactura, NumSerie)
 VALUES (@NumEmpresa, @NumUsuario, 7, @Fecha, @Fecha, @Fecha, @Descripcion, @Monto, @Monto, @NumFactura, @NumSerie)
END
GO
-- Cancels a live invoice payment (TipoMov 7): marks it cancelled, takes its amount off the
-- invoice's MontoPagado (the invoice is owed again) and records the cancellation (TipoMov 8).
CREATE PROCEDURE dbo.CancelacionPagoFactura @NumMov int, @NumUsuario int
AS
BEGIN
 DECLARE @NumEmpresa int, @NumFactura int, @NumSerie int, @Monto money
 SELECT @NumEmpresa = NumEmpresa, @NumFactura = NumFactura, @NumSerie = NumSerie, @Monto = Monto
  FROM TMovs WHERE NumMov = @NumMov AND TipoMov = 7 AND Cancelado = 0
 IF @NumFactura IS NULL RETURN
 UPDATE TMovs SET Cancelado = 1 WHERE NumMov = @NumMov
 UPDATE TFacturas SET MontoPagado = ISNULL(MontoPagado, 0) - @Monto, Fecha_Pago = NULL
  WHERE NumFactura = @NumFactura AND NumSerie = @NumSerie
 INSERT INTO TMovs (NumEmpresa, NumUsuario, TipoMov, Descripcion, Monto, MontoAut, NumFactura, NumSerie, FolioCR)
 VALUES (@NumEmpresa, @NumUsuario, 8, 'Canc. Pago Factura', @Monto, @Monto, @NumFactura, @NumSerie, @NumMov)
END
GO
