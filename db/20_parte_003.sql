-- Part 003 (finalizar_ventas_basadas_en_tickets3). VentaManualTicket is 019's.
-- A station's sale (@NumEs) charged by hand to a company: lowers the company's balance and records
-- the sale (TipoMov 3) with its department, driver, vehicle and product. The caller passes 10 as the
-- last value (read here as the loading position) and takes the new TMovs row as @@IDENTITY.
CREATE PROCEDURE dbo.VentaManual @NumEs int, @NumEmpresa int, @NumDepto int, @NumConductor int,
    @NumVehiculo int, @NumUsuario int, @Fecha datetime, @Monto money, @Descripcion varchar(60),
    @Producto smallint, @NumPosCarga int
AS
BEGIN
 DECLARE @SaldoAnt money
 SELECT @SaldoAnt = ISNULL(Saldo, 0) FROM TEmpresas WHERE NumEmpresa = @NumEmpresa
 UPDATE TEmpresas SET Saldo = @SaldoAnt - @Monto, FechaUltCargo = @Fecha WHERE NumEmpresa = @NumEmpresa
 INSERT INTO TMovs (NumEs, NumEmpresa, NumDepto, NumConductor, NumVehiculo, NumUsuario, TipoMov, NumPosCarga, Producto,
  Fecha, FechaIni, FechaFact, Descripcion, Monto, MontoAut, SaldoAnt, Saldo)
 VALUES (@NumEs, @NumEmpresa, @NumDepto, @NumConductor, @NumVehiculo, @NumUsuario, 3, @NumPosCarga, @Producto,
  @Fecha, @Fecha, @Fecha, @Descripcion, @Monto, @Monto, @SaldoAnt, @SaldoAnt - @Monto)
END
GO
