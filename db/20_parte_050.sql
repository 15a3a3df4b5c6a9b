-- Procedure 050_centro calls (manualmente).
-- Closes by hand a sale left open at a loading position: records it as the company's sale
-- (TipoMov 3) of the position's customer, product and price for the amount and litres given,
-- charges it to the company's balance, and frees the position (EstadoActual 0).
CREATE PROCEDURE dbo.FinalizaVenta @NumEs int, @NumPosCarga int, @Monto money, @Volumen float,
    @Cancelado tinyint
AS
BEGIN
 DECLARE @NumEmpresa int, @SaldoAnt money, @Fecha datetime
 SET @Fecha = GETDATE()
 SELECT @NumEmpresa = NumEmpresa FROM TPosCarga WHERE NumEs = @NumEs AND NumPosCarga = @NumPosCarga
 SELECT @SaldoAnt = ISNULL(Saldo, 0) FROM TEmpresas WHERE NumEmpresa = @NumEmpresa
 UPDATE TEmpresas SET Saldo = @SaldoAnt - @Monto WHERE NumEmpresa = @NumEmpresa
 INSERT INTO TMovs (NumEs, NumPosCarga, NumEmpresa, NumConductor, NumVehiculo, SecDespacho, Producto, TipoMov,
  Fecha, FechaIni, FechaFact, Descripcion, Volumen, Precio, Monto, MontoAut, SaldoAnt, Saldo, Cancelado)
 SELECT NumEs, NumPosCarga, NumEmpresa, NumConductor, NumVehiculo, SecDespacho, Producto, 3,
  @Fecha, FechaMov, @Fecha, 'VENTA EMPRESA', @Volumen, Precio, @Monto, MontoAut, @SaldoAnt, @SaldoAnt - @Monto, @Cancelado
 FROM TPosCarga WHERE NumEs = @NumEs AND NumPosCarga = @NumPosCarga
 UPDATE TPosCarga SET EstadoActual = 0, Monto = @Monto WHERE NumEs = @NumEs AND NumPosCarga = @NumPosCarga
END
GO
