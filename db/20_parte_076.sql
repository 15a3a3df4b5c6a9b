-- Procedures 076_centro calls (factura_credito1); 032 and 052 call FacturaCredito too.
-- A credit invoice of a company's sales: the invoice (TipoFactura 2, CREDITO) for @Monto with
-- @MontoPagado already paid, dated paid once nothing is owed, electronic when its series is; the
-- series moves to its next folio and the company's next invoice starts at @FechaFinal. The caller
-- writes the articles and marks the invoiced movements.
CREATE PROCEDURE dbo.FacturaCredito @NumEmpresa int, @NumUsuario int, @FechaEmision datetime, @NumSerie int,
    @NumFactura int, @Monto money, @MontoPagado money, @Concepto varchar(255), @TipoPago int,
    @InfoAdicional varchar(255), @FechaFinal datetime
AS
BEGIN
 DECLARE @SerieElectronica tinyint
 SELECT @SerieElectronica = ISNULL(SerieElectronica, 0) FROM TSeriesFact WHERE NumSerie = @NumSerie
 INSERT INTO TFacturas (NumFactura, NumSerie, NumEmpresa, NumUsuario, Fecha_Emision, Concepto, InfoAdicional, Monto,
  MontoPagado, TipoPago, TipoFactura, Fecha_Pago, SerieElectronica)
 VALUES (@NumFactura, @NumSerie, @NumEmpresa, @NumUsuario, @FechaEmision, @Concepto, @InfoAdicional, @Monto,
  @MontoPagado, @TipoPago, 2, CASE WHEN @MontoPagado >= @Monto THEN GETDATE() ELSE NULL END, @SerieElectronica)
 UPDATE TSeriesFact SET NumFacturaSerie = @NumFactura + 1 WHERE NumSerie = @NumSerie
 UPDATE TEmpresas SET FechaUltFact = @FechaFinal WHERE NumEmpresa = @NumEmpresa
END
GO
