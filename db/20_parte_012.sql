-- Procedure 012_centro calls (finalizar_venta_manual_remoto_real).
-- Finishes a manual sale a station had authorised (TVentasPendientes): records it as a manual sale
-- (TipoMov 4) of the sale's company, driver, vehicle, product and price for the amount and litres
-- given with its authorisation code, and charges it to the company's balance. The movement is
-- inserted last: the caller reads its number from @@IDENTITY.
CREATE PROCEDURE dbo.FinalizaVentaManual @NumEs int, @NumVentaPendiente int, @Monto money, @CantLtrs float,
    @CodAut varchar(20)
AS
BEGIN
 DECLARE @NumEmpresa int, @SaldoAnt money, @Fecha datetime
 SET @Fecha = GETDATE()
 SELECT @NumEmpresa = NumEmpresa FROM TVentasPendientes WHERE NumVentaPendiente = @NumVentaPendiente AND NumEs = @NumEs
 SELECT @SaldoAnt = ISNULL(Saldo, 0) FROM TEmpresas WHERE NumEmpresa = @NumEmpresa
 UPDATE TEmpresas SET Saldo = @SaldoAnt - @Monto WHERE NumEmpresa = @NumEmpresa
 INSERT INTO TMovs (NumEs, NumPosCarga, NumEmpresa, NumConductor, NumVehiculo, SecDespacho, Producto, TipoMov,
  Fecha, FechaIni, FechaFact, Descripcion, Volumen, Precio, Monto, MontoAut, SaldoAnt, Saldo, CodAut)
 SELECT NumEs, NumPosCarga, NumEmpresa, NumConductor, NumVehiculo, SecDespacho, Producto, 4,
  @Fecha, FechaMov, @Fecha, 'VENTA MANUAL', @CantLtrs, Precio, @Monto, MontoAut, @SaldoAnt, @SaldoAnt - @Monto, @CodAut
 FROM TVentasPendientes WHERE NumVentaPendiente = @NumVentaPendiente AND NumEs = @NumEs
END
GO
