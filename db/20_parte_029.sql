-- Procedures 029_centro calls (pagos_cuenta, canc_pagos_cuenta); 019's cancelar_movimientos calls
-- each to undo the other.
-- A payment to a company's account: raises its balance and records the movement (TipoMov 11,
-- PAGO A LA CUENTA) with the balance before and after.
CREATE PROCEDURE dbo.PagoCuenta @NumEs int, @NumEmpresa int, @NumUsuario int, @Monto money,
    @Descripcion varchar(60)
AS
BEGIN
 DECLARE @SaldoAnt money, @Fecha datetime
 SET @Fecha = GETDATE()
 SELECT @SaldoAnt = ISNULL(Saldo, 0) FROM TEmpresas WHERE NumEmpresa = @NumEmpresa
 UPDATE TEmpresas SET Saldo = @SaldoAnt + @Monto WHERE NumEmpresa = @NumEmpresa
 INSERT INTO TMovs (NumEs, NumEmpresa, NumUsuario, TipoMov, Fecha, FechaIni, FechaFact, Descripcion, Monto,
  MontoAut, SaldoAnt, Saldo)
 VALUES (@NumEs, @NumEmpresa, @NumUsuario, 11, @Fecha, @Fecha, @Fecha, @Descripcion, @Monto,
  @Monto, @SaldoAnt, @SaldoAnt + @Monto)
END
GO
-- Its cancellation: lowers the balance by the amount and records the movement (TipoMov 12,
-- CANC. PAGO A LA CUENTA).
CREATE PROCEDURE dbo.CancPagoCuenta @NumEs int, @NumEmpresa int, @NumUsuario int, @Monto money,
    @Descripcion varchar(60)
AS
BEGIN
 DECLARE @SaldoAnt money, @Fecha datetime
 SET @Fecha = GETDATE()
 SELECT @SaldoAnt = ISNULL(Saldo, 0) FROM TEmpresas WHERE NumEmpresa = @NumEmpresa
 UPDATE TEmpresas SET Saldo = @SaldoAnt - @Monto WHERE NumEmpresa = @NumEmpresa
 INSERT INTO TMovs (NumEs, NumEmpresa, NumUsuario, TipoMov, Fecha, FechaIni, FechaFact, Descripcion, Monto,
  MontoAut, SaldoAnt, Saldo)
 VALUES (@NumEs, @NumEmpresa, @NumUsuario, 12, @Fecha, @Fecha, @Fecha, @Descripcion, @Monto,
  @Monto, @SaldoAnt, @SaldoAnt - @Monto)
END
GO
