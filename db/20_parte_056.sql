-- Procedure 056_centro calls (factura_rapida).
-- A quick invoice whose articles and movements the caller has already written: the invoice of @Total,
-- @Monto of it paid, of the type the caller names (3 cash, 4 credit, 5 vouchers with their folio range),
-- at the IVA of its date, paid on issuing when @Monto covers it, electronic when its series is; the
-- series moves to its next folio and the company's last invoice date is set.
CREATE PROCEDURE dbo.FacturaRapida @NumEmpresa int, @NumUsuario int, @FechaEmision datetime, @NumSerie int,
    @NumFactura int, @Total money, @Monto money, @Concepto varchar(255), @TipoPago int,
    @InfoAdicional varchar(255), @TipoFactura int, @FolioInicial int, @FolioFinal int
AS
BEGIN
 DECLARE @SerieElectronica tinyint
 SELECT @SerieElectronica = ISNULL(SerieElectronica, 0) FROM TSeriesFact WHERE NumSerie = @NumSerie
 INSERT INTO TFacturas (NumFactura, NumSerie, NumEmpresa, NumUsuario, Fecha_Emision, Concepto, InfoAdicional, Monto,
  MontoPagado, IVA, TipoPago, TipoFactura, Fecha_Pago, FolioInicial, FolioFinal, SerieElectronica)
 VALUES (@NumFactura, @NumSerie, @NumEmpresa, @NumUsuario, @FechaEmision, @Concepto, @InfoAdicional, @Total,
  @Monto, dbo.DameIVA(@FechaEmision), @TipoPago, @TipoFactura, CASE WHEN @Monto >= @Total THEN GETDATE() ELSE NULL END,
  ISNULL(@FolioInicial, 0), ISNULL(@FolioFinal, 0), ISNULL(@SerieElectronica, 0))
 UPDATE TSeriesFact SET NumFacturaSerie = @NumFactura + 1 WHERE NumSerie = @NumSerie
 UPDATE TEmpresas SET FechaUltFact = GETDATE() WHERE NumEmpresa = @NumEmpresa
END
GO
