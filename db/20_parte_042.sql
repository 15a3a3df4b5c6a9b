-- Procedures 042_centro calls (Cancelar_Factura, reimpresion_factura): the cancellation of an
-- invoice of each type. Each marks the invoice cancelled on the given date and frees the movements
-- it invoiced (all but its payments, TipoMov 7 and 8, which stay with it) to be invoiced again.
CREATE PROCEDURE dbo.CancelarFacturaContado @NumEmpresa int, @NumUsuario int, @Fecha datetime, @NumSerie int,
    @NumFactura int
AS
BEGIN
 UPDATE TFacturas SET Cancelada = 1, Fecha_Cancelacion = @Fecha WHERE NumFactura = @NumFactura AND NumSerie = @NumSerie
 UPDATE TMovs SET NumFactura = 0, NumSerie = 0
  WHERE NumFactura = @NumFactura AND NumSerie = @NumSerie AND TipoMov NOT IN (7, 8)
END
GO
CREATE PROCEDURE dbo.CancelarFacturaDebito @NumEmpresa int, @NumUsuario int, @Fecha datetime, @NumSerie int,
    @NumFactura int
AS
 EXEC dbo.CancelarFacturaContado @NumEmpresa, @NumUsuario, @Fecha, @NumSerie, @NumFactura
GO
CREATE PROCEDURE dbo.CancelarFacturaVales @NumEmpresa int, @NumUsuario int, @Fecha datetime, @NumSerie int,
    @NumFactura int
AS
 EXEC dbo.CancelarFacturaContado @NumEmpresa, @NumUsuario, @Fecha, @NumSerie, @NumFactura
GO
-- A 1 % invoice: the invoice it charged no longer names it, so its 1 % can be invoiced again.
CREATE PROCEDURE dbo.CancelarFacturaUnoPorciento @NumEmpresa int, @NumUsuario int, @Fecha datetime, @NumSerie int,
    @NumFactura int
AS
BEGIN
 EXEC dbo.CancelarFacturaContado @NumEmpresa, @NumUsuario, @Fecha, @NumSerie, @NumFactura
 UPDATE TFacturas SET NumFacturaIVA = NULL, NumSerieIVA = NULL WHERE NumFacturaIVA = @NumFactura AND NumSerieIVA = @NumSerie
END
GO
CREATE PROCEDURE dbo.CancelarFacturaCredito1IVA @NumEmpresa int, @NumUsuario int, @Fecha datetime, @NumSerie int,
    @NumFactura int
AS
 EXEC dbo.CancelarFacturaContado @NumEmpresa, @NumUsuario, @Fecha, @NumSerie, @NumFactura
GO
-- A credit invoice: the reason goes to the log.
CREATE PROCEDURE dbo.CancelarFacturaCredito @NumEmpresa int, @NumUsuario int, @Fecha datetime, @NumSerie int,
    @NumFactura int, @DescripcionCancelacion varchar(255)
AS
BEGIN
 EXEC dbo.CancelarFacturaContado @NumEmpresa, @NumUsuario, @Fecha, @NumSerie, @NumFactura
 INSERT INTO TBitacora (NumUsuario, NumEmpresa, NumFactura, NumSerie, Descripcion)
 VALUES (@NumUsuario, @NumEmpresa, @NumFactura, @NumSerie, @DescripcionCancelacion)
END
GO
-- A credit invoice replaced by others (a comma list of numbers of its series): each of them
-- names it as the invoice it substitutes.
CREATE PROCEDURE dbo.CancelarFacturaCreditoP @NumEmpresa int, @NumUsuario int, @Fecha datetime, @NumSerie int,
    @NumFactura int, @OtraFactura varchar(255),
    @DescripcionCancelacion varchar(255)
AS
BEGIN
 EXEC dbo.CancelarFacturaCredito @NumEmpresa, @NumUsuario, @Fecha, @NumSerie, @NumFactura, @DescripcionCancelacion
 UPDATE TFacturas SET NumFacturaSustituta = @NumFactura
  WHERE NumSerie = @NumSerie AND Cancelada = 0
  AND CHARINDEX(',' + LTRIM(STR(NumFactura)) + ',', ',' + REPLACE(@OtraFactura, ' ', '') + ',') > 0
END
GO
