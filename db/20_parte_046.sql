-- Procedures 046_centro calls (abono_cargo_empresa).
-- A payment (abono) to a company: raises its balance, records the movement (TipoMov 0) with the
-- balance before and after, and dates the company's last payment. The new TMovs row is the
-- caller's @@IDENTITY.
CREATE PROCEDURE dbo.AbonoEmpresa @NumEs int, @NumEmpresa int, @NumUsuario int, @Monto money,
    @Descripcion varchar(60)
AS
BEGIN
 DECLARE @SaldoAnt money, @Fecha datetime
 SET @Fecha = GETDATE()
 SELECT @SaldoAnt = ISNULL(Saldo, 0) FROM TEmpresas WHERE NumEmpresa = @NumEmpresa
 UPDATE TEmpresas SET Saldo = @SaldoAnt + @Monto, FechaUltAbono = @Fecha WHERE NumEmpresa = @NumEmpresa
 INSERT INTO TMovs (NumEs, NumEmpresa, NumUsuario, TipoMov, Fecha, FechaIni, FechaFact, Descripcion, Monto,
  MontoAut, SaldoAnt, Saldo)
 VALUES (@NumEs, @NumEmpresa, @NumUsuario, 0, @Fecha, @Fecha, @Fecha, @Descripcion, @Monto,
  @Monto, @SaldoAnt, @SaldoAnt + @Monto)
END
GO
-- A charge (cargo) to a company on the given date: lowers its balance, records the movement
-- (TipoMov 1) and dates the company's last charge. Its callers (046, 019, 076) pass the date.
CREATE PROCEDURE dbo.CargoEmpresa @NumEs int, @NumEmpresa int, @NumUsuario int, @Fecha datetime,
    @Monto money, @Descripcion varchar(60)
AS
BEGIN
 DECLARE @SaldoAnt money
 SELECT @SaldoAnt = ISNULL(Saldo, 0) FROM TEmpresas WHERE NumEmpresa = @NumEmpresa
 UPDATE TEmpresas SET Saldo = @SaldoAnt - @Monto, FechaUltCargo = @Fecha WHERE NumEmpresa = @NumEmpresa
 INSERT INTO TMovs (NumEs, NumEmpresa, NumUsuario, TipoMov, Fecha, FechaIni, FechaFact, Descripcion, Monto,
  MontoAut, SaldoAnt, Saldo)
 VALUES (@NumEs, @NumEmpresa, @NumUsuario, 1, @Fecha, @Fecha, @Fecha, @Descripcion, @Monto,
  @Monto, @SaldoAnt, @SaldoAnt - @Monto)
END
GO
