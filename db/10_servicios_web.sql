-- Procedures of 001's web services (WS_Lectura, WS_Sila, WS_ImportacionMovimientos), written from
-- their callers. Tables come from 01_tablas.sql.

-- WS_Lectura.InfoEmpresa: the company with those Siglas, and its drivers, vehicles and departments.
CREATE PROCEDURE INFO_Empresa @Siglas varchar(50)
AS
BEGIN
    SELECT NumEmpresa, RazonSocial, Siglas, RFC, Saldo, EstadoOper, TipoEmpresa
    FROM TEmpresas WHERE Siglas = @Siglas
END
GO

CREATE PROCEDURE INFO_ConductoresEmpresa @Siglas varchar(50)
AS
BEGIN
    SELECT NumConductor, Nombre, SobreNombre, Identificador, NumDepto, EstadoOper, CreditoMax
    FROM TConductores
    WHERE NumEmpresa = (SELECT NumEmpresa FROM TEmpresas WHERE Siglas = @Siglas)
    ORDER BY Nombre
END
GO

CREATE PROCEDURE INFO_VehiculosEmpresa @Siglas varchar(50)
AS
BEGIN
    SELECT NumVehiculo, Descripcion, Placas, Identificador, NumDepto, EstadoOper, CreditoMax
    FROM TVehiculos
    WHERE NumEmpresa = (SELECT NumEmpresa FROM TEmpresas WHERE Siglas = @Siglas)
    ORDER BY Descripcion
END
GO

CREATE PROCEDURE INFO_DeptosEmpresa @Siglas varchar(50)
AS
BEGIN
    SELECT NumDepto, Descripcion
    FROM TDeptos
    WHERE NumEmpresa = (SELECT NumEmpresa FROM TEmpresas WHERE Siglas = @Siglas)
    ORDER BY Descripcion
END
GO

-- WS_Sila: vouchers (IdVale) of the outside Sila system. AutorizacionSilaSelvoto authorises one for
-- the vehicle whose Descripcion is its economic number, at a station; sp_SelvotoSila gives the
-- voucher back with the sale of that vehicle at that station since the authorisation.
CREATE TABLE TValesSila (
    IdVale int NOT NULL PRIMARY KEY,
    NumEs int NOT NULL,
    NumVehiculo int NOT NULL,
    NumEmpresa int NOT NULL,
    Volumen float NOT NULL,
    Fecha datetime NOT NULL
)
GO

CREATE PROCEDURE AutorizacionSilaSelvoto @IdVale int, @Volumen float, @NumEcoVehiculo varchar(50), @NumEstacion int
AS
BEGIN
    DECLARE @NumVehiculo int, @NumEmpresa int, @EstadoOper int
    SELECT @NumVehiculo = NumVehiculo, @NumEmpresa = NumEmpresa, @EstadoOper = EstadoOper
    FROM TVehiculos WHERE Descripcion = @NumEcoVehiculo
    IF @NumVehiculo IS NULL
    BEGIN
        SELECT IdVale = @IdVale, Autorizado = 0, Mensaje = 'NO EXISTE EL VEHICULO'
        RETURN
    END
    IF @EstadoOper <> 1
    BEGIN
        SELECT IdVale = @IdVale, Autorizado = 0, Mensaje = 'VEHICULO SUSPENDIDO'
        RETURN
    END
    IF EXISTS (SELECT IdVale FROM TValesSila WHERE IdVale = @IdVale)
    BEGIN
        SELECT IdVale = @IdVale, Autorizado = 0, Mensaje = 'EL VALE YA FUE AUTORIZADO'
        RETURN
    END
    INSERT INTO TValesSila (IdVale, NumEs, NumVehiculo, NumEmpresa, Volumen, Fecha)
    VALUES (@IdVale, @NumEstacion, @NumVehiculo, @NumEmpresa, @Volumen, GETDATE())
    SELECT IdVale = @IdVale, Autorizado = 1, Mensaje = 'AUTORIZADO', NumVehiculo = @NumVehiculo,
        NumEmpresa = @NumEmpresa, NumEs = @NumEstacion, Volumen = @Volumen
END
GO

CREATE PROCEDURE sp_SelvotoSila @IdVale int
AS
BEGIN
    SELECT V.IdVale, V.NumEs, V.NumVehiculo, V.NumEmpresa, VolumenAutorizado = V.Volumen,
        FechaAutorizacion = V.Fecha, M.NumMov, M.Fecha, M.Producto, M.Volumen, M.Precio, M.Monto
    FROM TValesSila V LEFT JOIN TMovs M ON M.NumMov = (SELECT MIN(NumMov) FROM TMovs
        WHERE TipoMov = 3 AND Cancelado = 0 AND NumEs = V.NumEs AND NumVehiculo = V.NumVehiculo AND Fecha >= V.Fecha)
    WHERE V.IdVale = @IdVale
END
GO

-- WS_ImportacionMovimientos.ImportarVenta: a station's sale (its folio @NumMov kept in CodAut) of the
-- company with those Siglas, recorded as a sale (TipoMov 3) charged to the company's balance; the
-- new NumMov is the scalar. A folio of that station already imported gives back its NumMov.
CREATE PROCEDURE IMP_ImportarVenta @NumES int, @NumMov int, @Siglas varchar(50), @NumDepto int,
    @NumConductor int, @NumVehiculo int, @Identificador varchar(50), @Fecha datetime,
    @Descripcion varchar(100), @Producto varchar(10), @Volumen float, @Precio money, @Monto money
AS
BEGIN
    DECLARE @NumEmpresa int, @SaldoAnt money, @Saldo money, @NumMovNuevo int
    SELECT @NumMovNuevo = NumMov FROM TMovs WHERE NumEs = @NumES AND CodAut = @NumMov AND TipoMov = 3
    IF @NumMovNuevo IS NOT NULL
    BEGIN
        SELECT @NumMovNuevo
        RETURN
    END
    SELECT @NumEmpresa = NumEmpresa, @SaldoAnt = Saldo FROM TEmpresas WHERE Siglas = @Siglas
    IF @NumEmpresa IS NULL
    BEGIN
        RAISERROR('NO EXISTE LA EMPRESA', 16, 1)
        RETURN
    END
    SET @Saldo = @SaldoAnt - @Monto
    BEGIN TRANSACTION
    INSERT INTO TMovs (NumEs, NumEmpresa, NumDepto, NumConductor, NumVehiculo, NumUsuario, TipoMov, Fecha,
        FechaIni, FechaFact, Descripcion, SaldoAnt, Saldo, Monto, MontoAut, Producto, Volumen, Precio,
        NumPosCarga, CodAut, NumFactura, NumSerie, Cancelado)
    VALUES (@NumES, @NumEmpresa, @NumDepto, @NumConductor, @NumVehiculo, 0, 3, @Fecha,
        @Fecha, @Fecha, @Descripcion, @SaldoAnt, @Saldo, @Monto, @Monto, @Producto, @Volumen, @Precio,
        0, @NumMov, 0, 0, 0)
    SET @NumMovNuevo = SCOPE_IDENTITY()
    UPDATE TEmpresas SET Saldo = @Saldo WHERE NumEmpresa = @NumEmpresa
    COMMIT TRANSACTION
    SELECT @NumMovNuevo
END
GO

-- WS_ImportacionMovimientos.EstadoVenta: state of an imported sale: -1 not found, 0 recorded,
-- 1 invoiced, 2 cancelled.
CREATE PROCEDURE IMP_EstadoVenta @NumMov int
AS
BEGIN
    IF NOT EXISTS (SELECT NumMov FROM TMovs WHERE NumMov = @NumMov AND TipoMov = 3)
    BEGIN
        SELECT -1
        RETURN
    END
    SELECT CASE WHEN Cancelado = 1 THEN 2 WHEN NumFactura > 0 THEN 1 ELSE 0 END
    FROM TMovs WHERE NumMov = @NumMov
END
GO
