-- Procedures 019_centro calls (cancelar_movimientos, cancelar_movimientos_de_selvoto); 003 calls
-- VentaManualTicket too. CargoEmpresa (046), PagoCuenta/CancPagoCuenta (029) are used as they are.
-- A payment (abono) to a company on the given date: raises its balance, records the movement
-- (TipoMov 0) and dates the company's last payment. The new TMovs row is the caller's @@IDENTITY.
CREATE PROCEDURE dbo.AbonoEmpresaMasivo @NumEs int, @NumEmpresa int, @NumUsuario int, @Fecha datetime,
    @Monto money, @Descripcion varchar(60)
AS
BEGIN
 DECLARE @SaldoAnt money
 SELECT @SaldoAnt = ISNULL(Saldo, 0) FROM TEmpresas WHERE NumEmpresa = @NumEmpresa
 UPDATE TEmpresas SET Saldo = @SaldoAnt + @Monto, FechaUltAbono = @Fecha WHERE NumEmpresa = @NumEmpresa
 INSERT INTO TMovs (NumEs, NumEmpresa, NumUsuario, TipoMov, Fecha, FechaIni, FechaFact, Descripcion, Monto,
  MontoAut, SaldoAnt, Saldo)
 VALUES (@NumEs, @NumEmpresa, @NumUsuario, 0, @Fecha, @Fecha, @Fecha, @Descripcion, @Monto,
  @Monto, @SaldoAnt, @SaldoAnt + @Monto)
END
GO
-- A sale to a company on a station's ticket (@Folio, the CodAut of the station's pending sale): lowers the
-- company's balance and records the sale (TipoMov 3, no dispenser) at the ticket's station, of its product
-- and volume (none when no pending sale has that folio), with its department, driver and vehicle and the
-- ticket as CodAut.
CREATE PROCEDURE dbo.VentaManualTicket @Folio varchar(20), @NumEmpresa int, @NumDepto int, @NumConductor int,
    @NumVehiculo int, @NumUsuario int, @Fecha datetime, @Descripcion varchar(60), @Monto money
AS
BEGIN
 DECLARE @SaldoAnt money, @NumEs int, @Producto smallint, @Volumen float
 SELECT @NumEs = 0, @Producto = 0, @Volumen = 0
 SELECT @NumEs = NumEs, @Producto = Producto, @Volumen = Volumen FROM TVentasPendientes WHERE CodAut = @Folio
 SELECT @SaldoAnt = ISNULL(Saldo, 0) FROM TEmpresas WHERE NumEmpresa = @NumEmpresa
 UPDATE TEmpresas SET Saldo = @SaldoAnt - @Monto, FechaUltCargo = @Fecha WHERE NumEmpresa = @NumEmpresa
 INSERT INTO TMovs (NumEs, NumEmpresa, NumDepto, NumConductor, NumVehiculo, NumUsuario, TipoMov, NumPosCarga, Producto,
  Volumen, Fecha, FechaIni, FechaFact, Descripcion, Monto, MontoAut, SaldoAnt, Saldo, CodAut)
 VALUES (@NumEs, @NumEmpresa, @NumDepto, @NumConductor, @NumVehiculo, @NumUsuario, 3, 0, @Producto,
  @Volumen, @Fecha, @Fecha, @Fecha, @Descripcion, @Monto, @Monto, @SaldoAnt, @SaldoAnt - @Monto, @Folio)
END
GO
-- Cancels a ticket sale (movement @FolioCR): gives its amount back to its company and records the
-- payment (TipoMov 0) pointing at the sale.
CREATE PROCEDURE dbo.CancelarVentaManualTicket @FolioCR int, @NumUsuario int, @Descripcion varchar(60)
AS
BEGIN
 DECLARE @NumEs int, @NumEmpresa int, @Monto money, @SaldoAnt money
 SELECT @NumEs = NumEs, @NumEmpresa = NumEmpresa, @Monto = Monto FROM TMovs WHERE NumMov = @FolioCR
 SELECT @SaldoAnt = ISNULL(Saldo, 0) FROM TEmpresas WHERE NumEmpresa = @NumEmpresa
 UPDATE TEmpresas SET Saldo = @SaldoAnt + @Monto, FechaUltAbono = GETDATE() WHERE NumEmpresa = @NumEmpresa
 INSERT INTO TMovs (NumEs, NumEmpresa, NumUsuario, TipoMov, FechaIni, Descripcion, Monto, MontoAut, SaldoAnt,
  Saldo, FolioCR)
 VALUES (@NumEs, @NumEmpresa, @NumUsuario, 0, GETDATE(), @Descripcion, @Monto, @Monto, @SaldoAnt,
  @SaldoAnt + @Monto, @FolioCR)
END
GO
