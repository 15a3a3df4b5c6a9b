-- Procedures 002_centro calls (factura_deposito, factura_debito).
-- A deposit invoice with a free concept: the company's payment (TipoMov 7 "Pago F <n>") raises its
-- balance, the invoice (TipoFactura 1, paid in full) gets one article with the amount and its IVA,
-- the series moves to its next folio and the company's last invoice date is set.
CREATE PROCEDURE dbo.FacturaDebito @NumEmpresa int, @NumUsuario int, @Fecha datetime, @NumSerie int,
    @NumFactura int, @Monto money, @Concepto varchar(255), @TipoPago int, @InfoAdicional varchar(255)
AS
BEGIN
 DECLARE @SaldoAnt money, @IVA float
 SELECT @SaldoAnt = ISNULL(Saldo, 0) FROM TEmpresas WHERE NumEmpresa = @NumEmpresa
 SET @IVA = dbo.DameIVA(@Fecha)
 INSERT INTO TMovs (NumEmpresa, NumUsuario, TipoMov, Descripcion, SaldoAnt, Saldo, Monto, Producto, Volumen, NumFactura, NumSerie)
 VALUES (@NumEmpresa, @NumUsuario, 7, 'Pago F ' + STR(@NumFactura, 8), @SaldoAnt, @SaldoAnt + @Monto, @Monto, 0, 0, @NumFactura, @NumSerie)
 INSERT INTO TFacturas (NumFactura, NumEmpresa, Fecha_Emision, Concepto, NumUsuario, Monto, MontoPagado, TipoPago,
  InfoAdicional, NumSerie, TipoFactura, Fecha_Pago)
 VALUES (@NumFactura, @NumEmpresa, @Fecha, @Concepto, @NumUsuario, @Monto, @Monto, @TipoPago, LEFT(@InfoAdicional, 255),
  @NumSerie, 1, GETDATE())
 INSERT INTO TArticulosFactura (NumFactura, NumSerie, Volumen, Descripcion, Precio, Monto, IEPS, TotalIEPS, TotalIVA)
 VALUES (@NumFactura, @NumSerie, 0, LEFT(@Concepto, 100), 0, @Monto, 0, 0, @Monto / (1 + @IVA / 100) * (@IVA / 100))
 UPDATE TEmpresas SET Saldo = @SaldoAnt + @Monto, FechaUltFact = GETDATE() WHERE NumEmpresa = @NumEmpresa
 UPDATE TSeriesFact SET NumFacturaSerie = @NumFactura + 1 WHERE NumSerie = @NumSerie
END
GO
-- The adjustment that makes a debit invoice equal to the payments it bills: a charge ('C', TipoMov 1)
-- lowers the company's balance, a credit ('A', TipoMov 0) raises it, by the amount's absolute value.
-- The movement belongs to the invoice (NumFactura, NumSerie), so it is not billed again.
CREATE PROCEDURE dbo.AjusteFacturaDebito @NumEs int, @NumEmpresa int, @NumUsuario int, @NumSerie int,
    @NumFactura int, @Monto money, @Tipo char(1)
AS
BEGIN
 DECLARE @SaldoAnt money, @Saldo money, @TipoMov int
 SET @Monto = ABS(@Monto)
 SELECT @SaldoAnt = ISNULL(Saldo, 0) FROM TEmpresas WHERE NumEmpresa = @NumEmpresa
 IF @Tipo = 'A'
 BEGIN
  SET @TipoMov = 0
  SET @Saldo = @SaldoAnt + @Monto
 END
 ELSE
 BEGIN
  SET @TipoMov = 1
  SET @Saldo = @SaldoAnt - @Monto
 END
 INSERT INTO TMovs (NumEs, NumEmpresa, NumUsuario, TipoMov, Descripcion, Monto, MontoAut, SaldoAnt, Saldo, NumFactura, NumSerie)
 VALUES (@NumEs, @NumEmpresa, @NumUsuario, @TipoMov, 'Ajuste F ' + LTRIM(STR(@NumFactura)), @Monto, @Monto, @SaldoAnt, @Saldo,
  @NumFactura, @NumSerie)
 UPDATE TEmpresas SET Saldo = @Saldo WHERE NumEmpresa = @NumEmpresa
END
GO
