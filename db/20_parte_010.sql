-- Procedure 010_centro calls (listar_empresas_factura).
-- For each electronic series: the next electronic folio (one past the highest in
-- TFoliosFacturasElectronicas for its SerieBF) beside the series' own next invoice number
-- (its RefID). The caller lists the series whose two numbers differ.
CREATE PROCEDURE dbo.FE_CargarIgualarFoliosConRefID
AS
BEGIN
 SELECT FacturaE = LTRIM(RTRIM(SerieBF)) + LTRIM(RTRIM(STR(ISNULL((SELECT MAX(NumFacturaE) FROM TFoliosFacturasElectronicas WHERE SerieE = LTRIM(RTRIM(TSeriesFact.SerieBF))), 0) + 1))),
  NumFacturaE = ISNULL((SELECT MAX(NumFacturaE) FROM TFoliosFacturasElectronicas WHERE SerieE = LTRIM(RTRIM(TSeriesFact.SerieBF))), 0) + 1,
  RefID = LTRIM(RTRIM(Descripcion)) + LTRIM(RTRIM(STR(NumFacturaSerie))), NumFactura = NumFacturaSerie
 FROM TSeriesFact WHERE SerieElectronica = 1
END
GO
