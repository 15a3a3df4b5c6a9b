-- Procedures 032_centro calls (factura_credito, factura_credito_tickets); 052 (factura_automatica) and 076 call it too.
-- A credit invoice of the movements the page has just marked with its number: the invoice
-- (TipoFactura 2) of @Total, of which @Monto (the page's optional amount, 0 from the other callers)
-- is paid on issuing (dated paid once nothing is owed), at the IVA of its date and electronic when its
-- series is; the series moves to
-- its next folio and the company's last invoiced date becomes the end of the invoiced period.
CREATE PROCEDURE dbo.FacturaCredito @NumEmpresa int, @NumUsuario int, @Fecha datetime, @NumSerie int,
    @NumFactura int, @Total money, @Monto money, @Concepto varchar(255), @TipoPago int,
    @InfoAdicional varchar(255), @FechaFinal datetime
AS
BEGIN
 DECLARE @SerieElectronica int
 SELECT @SerieElectronica = ISNULL(SerieElectronica, 0) FROM TSeriesFact WHERE NumSerie = @NumSerie
 INSERT INTO TFacturas (NumFactura, NumSerie, NumEmpresa, NumUsuario, Fecha_Emision, Concepto, InfoAdicional, Monto,
  MontoPagado, IVA, TipoPago, TipoFactura, Fecha_Pago, SerieElectronica)
 VALUES (@NumFactura, @NumSerie, @NumEmpresa, @NumUsuario, @Fecha, @Concepto, @InfoAdicional, @Total,
  @Monto, dbo.DameIVA(@Fecha), @TipoPago, 2, CASE WHEN @Monto >= @Total THEN GETDATE() ELSE NULL END, @SerieElectronica)
 UPDATE TSeriesFact SET NumFacturaSerie = @NumFactura + 1 WHERE NumSerie = @NumSerie
 UPDATE TEmpresas SET FechaUltFact = @FechaFinal WHERE NumEmpresa = @NumEmpresa
END
GO
