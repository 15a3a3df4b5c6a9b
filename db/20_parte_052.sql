-- Procedures 052_centro calls (factura_automatica); 032 (factura_credito, factura_credito_tickets) and 076 call
-- FacturaCredito too.
-- A credit invoice (TipoFactura 2) of @Total whose articles and movements the caller has already written:
-- @Monto is what is paid of it, the series' electronic flag goes with it, the company's last invoice date
-- becomes @FechaFinal (the last movement billed) and the series moves to its next folio.
CREATE PROCEDURE dbo.FacturaCredito @NumEmpresa int, @NumUsuario int, @FechaEmision datetime, @NumSerie int,
    @NumFactura int, @Total money, @Monto money, @Concepto varchar(255), @TipoPago int,
    @InfoAdicional varchar(255), @FechaFinal datetime
AS
BEGIN
 DECLARE @SerieElectronica tinyint
 SELECT @SerieElectronica = ISNULL(SerieElectronica, 0) FROM TSeriesFact WHERE NumSerie = @NumSerie
 INSERT INTO TFacturas (NumFactura, NumSerie, NumEmpresa, NumUsuario, Fecha_Emision, Concepto, InfoAdicional,
  Monto, MontoPagado, IVA, TipoPago, TipoFactura, SerieElectronica)
 VALUES (@NumFactura, @NumSerie, @NumEmpresa, @NumUsuario, @FechaEmision, @Concepto, LEFT(@InfoAdicional, 255),
  @Total, ISNULL(@Monto, 0), dbo.DameIVA(@FechaEmision), @TipoPago, 2, ISNULL(@SerieElectronica, 0))
 UPDATE TEmpresas SET FechaUltFact = @FechaFinal WHERE NumEmpresa = @NumEmpresa
 UPDATE TSeriesFact SET NumFacturaSerie = @NumFactura + 1 WHERE NumSerie = @NumSerie
END
GO
