-- Schema of the tables the code touches (SQL Server form).
CREATE TABLE dbo.TCentrosSelvoto (
 NumCentro int NOT NULL PRIMARY KEY, Siglas varchar(20) NULL, RazonSocial varchar(100) NULL,
 Direccion varchar(100) NULL, Colonia varchar(50) NULL, Ciudad varchar(50) NULL, Estado int NULL,
 CodigoPostal varchar(10) NULL, Telefono varchar(30) NULL, Fax varchar(30) NULL, RFC varchar(20) NULL,
 Puerto varchar(10) NULL, IVA int NULL DEFAULT 16, HoraActPresupuestos datetime NULL, FolioBitacora int NULL DEFAULT 1,
 NumEmpresa int NULL)
GO
CREATE TABLE dbo.TEstacionesTrabajo (
 NumEstacionTrabajo int IDENTITY(1,1) NOT NULL PRIMARY KEY, Identificador varchar(16) NOT NULL,
 NumCentro int NULL, NumEs int NULL DEFAULT 0, Descripcion varchar(50) NULL,
 Identificador1 varchar(16) NULL, Identificador2 varchar(16) NULL, Fecha datetime NULL DEFAULT GETDATE(),
 FechaTC varchar(14) NULL, Firma varchar(40) NULL, NumSerie1 int NULL DEFAULT 0, NumSerie2 int NULL DEFAULT 0)
GO
CREATE TABLE dbo.TUsuarios (
 NumUsuario int IDENTITY(1,1) NOT NULL PRIMARY KEY, Identificador varchar(16) NULL, Nombre varchar(60) NULL,
 SobreNombre varchar(20) NULL, EstadoOper int NULL DEFAULT 1, FechaCadMovs datetime NULL,
 OpcionesRemoto varchar(10) NULL DEFAULT '0000000000', Clave varchar(30) NULL)
GO
CREATE TABLE dbo.TOpciones (Opcion int NOT NULL PRIMARY KEY, Descripcion varchar(60) NULL, Nivel int NULL DEFAULT 0)
GO
CREATE TABLE dbo.TOpcionesAut (NumUsuario int NOT NULL, Opcion int NOT NULL, PRIMARY KEY (NumUsuario, Opcion))
GO
CREATE TABLE dbo.TUsuariosRemoto (
 NumUsuarioRemoto int IDENTITY(1,1) NOT NULL PRIMARY KEY, NumEs int NULL, Nombre varchar(60) NULL,
 SobreNombre varchar(20) NULL, Reportes tinyint NULL DEFAULT 0, VentasManuales tinyint NULL DEFAULT 0,
 EstadoOper int NULL DEFAULT 1, CodAccesoRem varchar(20) NULL)
GO
CREATE TABLE dbo.TBitacora (
 Folio int IDENTITY(1,1) NOT NULL PRIMARY KEY, Fecha datetime NULL DEFAULT GETDATE(), NumUsuario int NULL,
 NumEstacionTrabajo int NULL, NumEmpresa int NULL, NumDepto int NULL, NumConductor int NULL DEFAULT 0, NumVehiculo int NULL DEFAULT 0,
 NumEs int NULL, NumPosCarga int NULL, NumUsuarioRemoto int NULL, NumUsu int NULL, NumFactura int NULL,
 NumSerie int NULL, NumFormatoFactura int NULL, NumFormato int NULL, NumProducto int NULL, Descripcion varchar(255) NULL)
GO
CREATE TABLE dbo.TVersiones (SistemaJalveRo char(20) NULL, fechaAplicacion datetime NULL DEFAULT GETDATE())
GO
CREATE TABLE dbo.TConfiguracion (Variable varchar(50) NOT NULL PRIMARY KEY, Valor varchar(255) NULL)
GO
CREATE TABLE dbo.TConfiguracionFE (Variable varchar(50) NOT NULL PRIMARY KEY, Valor varchar(255) NULL)
GO
CREATE TABLE dbo.TFavoritos (URL varchar(255) NULL, Descripcion varchar(60) NULL, Orden int NULL)
GO
CREATE TABLE dbo.TEstados (Estado int NOT NULL PRIMARY KEY, Descripcion varchar(50) NULL)
GO
CREATE TABLE dbo.TTEstadoOper (EstadoOper int NOT NULL PRIMARY KEY, Descripcion varchar(30) NULL)
GO
CREATE TABLE dbo.TTEstadoOperEmpresas (EstadoOperEmpresas int NOT NULL PRIMARY KEY, Descripcion varchar(30) NULL)
GO
CREATE TABLE dbo.TTipoEmpresa (TipoEmpresa int NOT NULL PRIMARY KEY, Descripcion varchar(30) NULL)
GO
CREATE TABLE dbo.TTipoSaldo (TipoSaldo int NOT NULL PRIMARY KEY, Descripcion varchar(30) NULL)
GO
CREATE TABLE dbo.TTUnidadDeSaldo (UnidadDeSaldo int NOT NULL PRIMARY KEY, Descripcion varchar(30) NULL)
GO
CREATE TABLE dbo.TTipoPeriodo (TipoPeriodo int NOT NULL PRIMARY KEY, Descripcion varchar(30) NULL)
GO
CREATE TABLE dbo.TTPago (TipoPago int NOT NULL PRIMARY KEY, Descripcion varchar(30) NULL)
GO
CREATE TABLE dbo.TTipoMov (TipoMov int NOT NULL PRIMARY KEY, Descripcion varchar(40) NULL, Iniciales varchar(5) NULL)
GO
CREATE TABLE dbo.TTFactura (TipoFactura int NOT NULL PRIMARY KEY, Descripcion varchar(40) NULL)
GO
CREATE TABLE dbo.TTSecDespacho (SecDespacho int NOT NULL PRIMARY KEY, Descripcion varchar(50) NULL)
GO
CREATE TABLE dbo.TTLocalizacionId (LocalizacionId int NOT NULL PRIMARY KEY, Descripcion varchar(40) NULL)
GO
CREATE TABLE dbo.TTipoVenta (TipoVenta int NOT NULL PRIMARY KEY, Descripcion varchar(40) NULL)
GO
CREATE TABLE dbo.TEmpresas (
 NumEmpresa int IDENTITY(1,1) NOT NULL PRIMARY KEY, RazonSocial varchar(100) NULL, Siglas varchar(20) NULL,
 Direccion varchar(100) NULL, Colonia varchar(50) NULL, Ciudad varchar(50) NULL, Estado int NULL DEFAULT 0,
 CodigoPostal varchar(10) NULL, Telefono varchar(30) NULL, Fax varchar(30) NULL, RFC varchar(20) NULL,
 CURP varchar(20) NULL, Email varchar(100) NULL DEFAULT '', CodAccesoRem varchar(20) NULL DEFAULT '',
 TipoEmpresa int NULL DEFAULT 0, EstadoOper int NULL DEFAULT 1, Saldo money NULL DEFAULT 0,
 SaldoEnProceso money NULL DEFAULT 0, CreditoMaximo money NULL DEFAULT 0, DiasCreditoFact int NULL DEFAULT 0,
 DiasDeCorte varchar(31) NULL DEFAULT '0000000000000000000000000000000', DiasDeCorteSem varchar(7) NULL DEFAULT '0000000',
 NumFactVencidas int NULL DEFAULT 0, NumeroCuenta varchar(30) NULL DEFAULT '', Definible1 varchar(50) NULL,
 Definible2 varchar(50) NULL, Definible3 varchar(50) NULL, SecDespCond int NULL DEFAULT 0,
 SecDespVehi int NULL DEFAULT 0, CargaMaxPeriodo money NULL DEFAULT 0, TipoPeriodo int NULL DEFAULT 0,
 UnidadDeSaldo int NULL DEFAULT 0, TipoSaldo int NULL DEFAULT 0, FechaCaducidad datetime NULL DEFAULT '20991231',
 CargaMaxpVenta money NULL DEFAULT 0, DiasAutSem varchar(7) NULL DEFAULT '1111111',
 DiasAut varchar(31) NULL DEFAULT '1111111111111111111111111111111', HorasAut varchar(24) NULL DEFAULT '111111111111111111111111',
 Opciones varchar(10) NULL DEFAULT '0000000000', OpcionesCond varchar(10) NULL DEFAULT '000000000',
 OpcionesVehi varchar(10) NULL DEFAULT '000000000', TipoPagoDefault int NULL DEFAULT 0,
 NumCtaPagoDefault varchar(30) NULL DEFAULT '', FechaUltFact datetime NULL DEFAULT GETDATE(), FechaUltCargo datetime NULL,
 FechaUltAbono datetime NULL, FechaUltCorte datetime NULL DEFAULT GETDATE(), Firma int NULL DEFAULT 0)
GO
CREATE TABLE dbo.TDeptos (
 NumDepto int IDENTITY(1,1) NOT NULL PRIMARY KEY, NumEmpresa int NULL, Descripcion varchar(50) NULL,
 CodAccesoRem varchar(20) NULL)
GO
CREATE TABLE dbo.TEstacionesAut (NumEs int NOT NULL, NumDepto int NOT NULL)
GO
CREATE TABLE dbo.TConductores (
 NumConductor int IDENTITY(1,1) NOT NULL PRIMARY KEY, NumEmpresa int NULL, NumDepto int NULL,
 Identificador varchar(16) NULL, IdentificadorAnt varchar(16) NULL, Nombre varchar(60) NULL,
 SobreNombre varchar(20) NULL, EstadoOper int NULL DEFAULT 1, CreditoMax money NULL DEFAULT 0,
 CargaMax money NULL DEFAULT 0, CargaMaxPeriodo money NULL DEFAULT 0, PresupuestoManual money NULL DEFAULT 0,
 VentasUltimoPeriodo money NULL DEFAULT 0, UnidadDeSaldo int NULL DEFAULT 0, TipoSaldo int NULL DEFAULT 0,
 TipoPeriodo int NULL DEFAULT 0, SecDespacho int NULL DEFAULT 0, FechaCaducidad datetime NULL,
 DiasAutSem varchar(7) NULL DEFAULT '1111111', DiasAut varchar(31) NULL DEFAULT '1111111111111111111111111111111',
 HorasAut varchar(24) NULL DEFAULT '111111111111111111111111', Opciones varchar(10) NULL DEFAULT '000000000')
GO
CREATE TABLE dbo.TVehiculos (
 NumVehiculo int IDENTITY(1,1) NOT NULL PRIMARY KEY, NumEmpresa int NULL, NumDepto int NULL,
 Identificador varchar(16) NULL, IdentificadorAnt varchar(16) NULL, Descripcion varchar(60) NULL,
 Placas varchar(20) NULL, EstadoOper int NULL DEFAULT 1, CreditoMax money NULL DEFAULT 0,
 CargaMax money NULL DEFAULT 0, CargaMaxPeriodo money NULL DEFAULT 0, PresupuestoManual money NULL DEFAULT 0,
 VentasUltimoPeriodo money NULL DEFAULT 0, UnidadDeSaldo int NULL DEFAULT 0, TipoSaldo int NULL DEFAULT 0,
 TipoPeriodo int NULL DEFAULT 0, SecDespacho int NULL DEFAULT 0, FechaCaducidad datetime NULL,
 DiasAutSem varchar(7) NULL DEFAULT '1111111', DiasAut varchar(31) NULL DEFAULT '1111111111111111111111111111111',
 HorasAut varchar(24) NULL DEFAULT '111111111111111111111111', Opciones varchar(10) NULL DEFAULT '000000000')
GO
CREATE TABLE dbo.TIdentificadores (
 Identificador varchar(16) NOT NULL PRIMARY KEY, TipoIden int NULL DEFAULT 0, TLocalizacionId int NULL DEFAULT 0,
 NumProp int NULL DEFAULT 0, Firma int NULL DEFAULT 0)
GO
CREATE TABLE dbo.TDespachadores (
 NumDesp int IDENTITY(1,1) NOT NULL PRIMARY KEY, Identificador varchar(16) NULL, Nombre varchar(60) NULL,
 SobreNombre varchar(20) NULL, EstadoOper int NULL DEFAULT 1)
GO
CREATE TABLE dbo.TProductos (
 Producto smallint IDENTITY(1,1) NOT NULL PRIMARY KEY, Codigo varchar(10) NULL, Descripcion varchar(50) NULL,
 Precio money NULL DEFAULT 0, PrecioFact money NULL DEFAULT 0, Tipo int NULL DEFAULT 0,
 Disponibles int NULL DEFAULT 0, FolioVales int NULL DEFAULT 0, ClavePemex varchar(20) NULL DEFAULT '')
GO
CREATE TABLE dbo.TProductosAut (TipoRegistro char(1) NOT NULL, NumRegistro int NOT NULL, Producto smallint NOT NULL)
GO
CREATE TABLE dbo.TEstaciones (
 NumEs int NOT NULL PRIMARY KEY, Siglas varchar(20) NULL, RazonSocial varchar(100) NULL, Direccion varchar(100) NULL,
 Colonia varchar(50) NULL, Ciudad varchar(50) NULL, Estado int NULL DEFAULT 0, CodigoPostal varchar(10) NULL,
 Telefono varchar(30) NULL, Fax varchar(30) NULL, RFC varchar(20) NULL, DireccionIP varchar(50) NULL,
 Puerto varchar(10) NULL, DirIPConexion varchar(50) NULL, FechaConexion datetime NULL DEFAULT GETDATE(),
 Opciones varchar(10) NULL DEFAULT '0000000000', ClavePemex varchar(20) NULL)
GO
CREATE TABLE dbo.TPosCarga (
 NumEs int NOT NULL, NumPosCarga int NOT NULL, FechaMov datetime NULL, Precio money NULL DEFAULT 0,
 EstadoActual int NULL DEFAULT 0, MontoAut money NULL DEFAULT 0, Monto money NULL DEFAULT 0, NumEmpresa int NULL,
 NumConductor int NULL, NumVehiculo int NULL, SecDespacho int NULL, Producto smallint NULL, PRIMARY KEY (NumEs, NumPosCarga))
GO
CREATE TABLE dbo.TMovs (
 NumMov int IDENTITY(1,1) NOT NULL PRIMARY KEY, NumEs int NULL DEFAULT 0, NumPosCarga int NULL DEFAULT 0,
 TipoMov int NULL, Fecha datetime NULL DEFAULT GETDATE(), FechaIni datetime NULL, FechaFact datetime NULL DEFAULT GETDATE(),
 Descripcion varchar(60) NULL, Producto smallint NULL DEFAULT 0, Volumen float NULL DEFAULT 0, Precio money NULL DEFAULT 0,
 IEPS money NULL DEFAULT 0, Monto money NULL DEFAULT 0, MontoAut money NULL DEFAULT 0, SaldoAnt money NULL DEFAULT 0,
 Saldo money NULL DEFAULT 0, NumEmpresa int NULL DEFAULT 0, NumDepto int NULL DEFAULT 0, NumConductor int NULL DEFAULT 0,
 NumVehiculo int NULL DEFAULT 0, NumUsuario int NULL DEFAULT 0, NumDespachador int NULL DEFAULT 0,
 SecDespacho int NULL DEFAULT 0, Kilometraje int NULL, Totalizador float NULL, NumFactura int NULL DEFAULT 0,
 NumSerie int NULL DEFAULT 0, CodAut varchar(20) NULL DEFAULT '0', FolioCR int NULL, Cancelado tinyint NULL DEFAULT 0)
GO
CREATE TABLE dbo.TVentasPorAutorizar (
 NumVentaPorAutorizar int IDENTITY(1,1) NOT NULL PRIMARY KEY, NumEs int NULL, RazonSocial varchar(100) NULL,
 Conductor varchar(60) NULL, Vehiculo varchar(60) NULL, NumPosCarga int NULL, SecDespacho int NULL, Producto smallint NULL)
GO
CREATE TABLE dbo.TVentasPendientes (
 NumVentaPendiente int IDENTITY(1,1) NOT NULL PRIMARY KEY, NumVentaPorAutorizar int NULL, NumEs int NULL,
 NumPosCarga int NULL, FechaMov datetime NULL DEFAULT GETDATE(), Producto smallint NULL, Volumen float NULL DEFAULT 0,
 Precio money NULL DEFAULT 0, Monto money NULL DEFAULT 0, MontoAut money NULL DEFAULT 0, SecDespacho int NULL,
 RazonSocial varchar(100) NULL, NumEmpresa int NULL, NumConductor int NULL, NumVehiculo int NULL,
 CodAut varchar(20) NULL, CodAut2 varchar(100) NULL)
GO
CREATE TABLE dbo.TComentarios (
 NumComentario int NOT NULL PRIMARY KEY, Comentario varchar(255) NULL, Cancelado bit NULL DEFAULT 0,
 Dirigido varchar(50) NULL, NumEs int NULL DEFAULT 0, NumCentro int NULL DEFAULT 0)
GO
CREATE TABLE dbo.TCuentasContables (
 NumNumeroCuenta int IDENTITY(1,1) NOT NULL PRIMARY KEY, NumeroCuenta varchar(30) NULL,
 Descripcion varchar(60) NULL, Concepto varchar(60) NULL)
GO
CREATE TABLE dbo.TCambiosDePrecio (
 NumCambioDePrecio int IDENTITY(1,1) NOT NULL PRIMARY KEY, FechaDeEjecucion datetime NULL)
GO
-- Invoicing
CREATE TABLE dbo.TTFormatoFactura (
 NumFormatoFactura int IDENTITY(1,1) NOT NULL PRIMARY KEY, NumCentro int NULL, Descripcion varchar(50) NULL,
 NumArtFact int NULL DEFAULT 0, TamañoFact int NULL DEFAULT 0, Inicio int NULL DEFAULT 0, RenglonesTickets int NULL DEFAULT 0,
 ClavePemex tinyint NULL DEFAULT 0, IVADesglosado tinyint NULL DEFAULT 0, AjustarVolumen tinyint NULL DEFAULT 0)
GO
CREATE TABLE dbo.TElementosFact (
 NumElementoFact int NOT NULL PRIMARY KEY, Descripcion varchar(50) NULL, Tipo int NULL,
 Seleccionar varchar(255) NULL, Tabla varchar(255) NULL, Igual varchar(50) NULL)
GO
CREATE TABLE dbo.TPosFactura (
 NumFormatoFactura int NOT NULL, NumElementoFact int NOT NULL, Renglon int NULL, Columna int NULL,
 Tamaño int NULL, Alineacion int NULL DEFAULT 0, PRIMARY KEY (NumFormatoFactura, NumElementoFact))
GO
CREATE TABLE dbo.TSeriesFact (
 NumSerie int IDENTITY(1,1) NOT NULL PRIMARY KEY, NumCentro int NULL, Descripcion varchar(20) NULL,
 NumFacturaSerie int NULL DEFAULT 1, NumFormatoFactura int NULL, SerieElectronica tinyint NULL DEFAULT 0,
 SerieBF varchar(20) NULL, MetodoFacturacionE varchar(20) NULL)
GO
CREATE TABLE dbo.TSeriesNC (
 NumSerieNC int IDENTITY(1,1) NOT NULL PRIMARY KEY, NumNCSerie int NULL DEFAULT 1, SerieBF varchar(20) NULL,
 MetodoFacturacionE varchar(20) NULL)
GO
CREATE TABLE dbo.TFacturas (
 NumFactura int NOT NULL, NumSerie int NOT NULL, NumEmpresa int NULL, NumUsuario int NULL,
 Fecha_Emision datetime NULL, Fecha_Real datetime NULL DEFAULT GETDATE(), Fecha_Pago datetime NULL,
 Fecha_Cancelacion datetime NULL, Concepto varchar(255) NULL, InfoAdicional varchar(255) NULL,
 Monto money NULL DEFAULT 0, MontoPagado money NULL DEFAULT 0, IVA int NULL DEFAULT 0, TipoPago int NULL DEFAULT 0,
 NumCtaPago varchar(30) NULL, TipoFactura int NULL DEFAULT 0, Cancelada tinyint NULL DEFAULT 0,
 NumFacturaSustituta int NULL DEFAULT 0, NumFacturaIVA int NULL, NumSerieIVA int NULL, FolioInicial int NULL DEFAULT 0,
 FolioFinal int NULL DEFAULT 0, SerieElectronica tinyint NULL DEFAULT 0, VerificadaCFD tinyint NULL DEFAULT 0,
 NumFacturaE int NULL DEFAULT 0, SerieE varchar(20) NULL DEFAULT '', PRIMARY KEY (NumFactura, NumSerie))
GO
CREATE TABLE dbo.TArticulosFactura (
 NumFactura int NOT NULL, NumSerie int NOT NULL, Volumen float NULL DEFAULT 0, Descripcion varchar(100) NULL,
 Precio money NULL DEFAULT 0, Monto money NULL DEFAULT 0, IEPS money NULL DEFAULT 0, TotalIEPS money NULL DEFAULT 0,
 TotalIVA money NULL DEFAULT 0)
GO
CREATE TABLE dbo.TNotasCredito (
 NumNotaCredito int NOT NULL, NumSerieNC int NOT NULL, NumUsuario int NULL, NumEmpresa int NULL,
 Monto money NULL DEFAULT 0, Fecha_Emision datetime NULL, Fecha_Real datetime NULL DEFAULT GETDATE(),
 Cancelada tinyint NULL DEFAULT 0, Concepto varchar(255) NULL, VerificadaCFD tinyint NULL DEFAULT 0,
 NumNotaCreditoE int NULL, SerieE varchar(20) NULL, NumSeriePadre int NULL, NumFacturaPadre int NULL,
 NumSerieAplicada int NULL, NumFacturaAplicada int NULL, PRIMARY KEY (NumNotaCredito, NumSerieNC))
GO
CREATE TABLE dbo.TTransaccionesFacturaElectronica (
 NumTransaccion int IDENTITY(1,1) NOT NULL PRIMARY KEY, NumFactura int NULL, NumSerie int NULL,
 Operacion varchar(20) NULL, Sistema varchar(20) NULL, MetodoFacturacionE varchar(20) NULL,
 EnviarCorreo tinyint NULL DEFAULT 0, CrearRemision tinyint NULL DEFAULT 0, FechaFactura datetime NULL,
 Fecha datetime NULL DEFAULT GETDATE(), TipoComprobante varchar(20) NULL, Estado int NULL DEFAULT 0,
 Respuesta varchar(1000) NULL, NumFacturaE int NULL, SerieE varchar(20) NULL)
GO
CREATE TABLE dbo.TFacturasElectronicas (
 NumFacturaE int NOT NULL, SerieE varchar(20) NOT NULL, NombreArchivo varchar(255) NULL,
 noCertificado varchar(30) NULL, CadenaOriginal text NULL, PRIMARY KEY (NumFacturaE, SerieE))
GO
CREATE TABLE dbo.TFoliosFacturasElectronicas (
 NumFacturaE int NOT NULL, SerieE varchar(20) NOT NULL, NumFactura int NULL, NumSerie int NULL, RefID varchar(50) NULL)
GO
-- Reports
CREATE TABLE dbo.TFormatosReportes (
 NumFormatoReporte int IDENTITY(1,1) NOT NULL PRIMARY KEY, Descripcion varchar(60) NULL, Detallado tinyint NULL DEFAULT 0,
 TipoReporte varchar(20) NULL, Procedimiento varchar(60) NULL DEFAULT 'SP', RPT varchar(100) NULL DEFAULT '',
 SQL1 varchar(4000) NULL, SQL2 varchar(4000) NULL)
GO
CREATE TABLE dbo.TFormatosReportesColumnas (
 NumColumnaReporte int IDENTITY(1,1) NOT NULL PRIMARY KEY, NumFormatoReporte int NULL, Tabla varchar(50) NULL,
 Columna varchar(50) NULL, TipoDato varchar(20) NULL, Reporteada tinyint NULL DEFAULT 0, OrdenColumna int NULL DEFAULT 0,
 Ordenado tinyint NULL DEFAULT 0, Tamano int NULL DEFAULT 0, PosicionInicial int NULL DEFAULT 0, Decimales int NULL DEFAULT 0,
 FormatoDateTime varchar(30) NULL DEFAULT '', TipoCondicion varchar(20) NULL, Condicion varchar(255) NULL,
 CondicionFija tinyint NULL DEFAULT 0, ValorCondicion varchar(255) NULL)
GO
CREATE TABLE dbo.TFormatosRepTexto (NumFormato int IDENTITY(1,1) NOT NULL PRIMARY KEY, Nombre varchar(60) NULL, Formato text NULL)
GO
CREATE TABLE dbo.TReporteMensualFE (Datos varchar(1000) NULL)
GO
CREATE TABLE dbo.TVirtualCredito (
 NumEmpresaFac int NULL, RazonSocial varchar(100) NULL, Siglas varchar(20) NULL, Facturado money NULL,
 Consumos money NULL, Depositos money NULL)
GO
CREATE TABLE dbo.TVirtualFacturas (
 NumEmpresa int NULL, NumFactura int NULL, NumSerie int NULL, Descripcion varchar(60) NULL, Factura varchar(40) NULL,
 Adeudo money NULL, Fecha_Emision datetime NULL, Fecha_Vencimiento datetime NULL)
GO
-- Remote-client budget tables read by 009 presupuesto_vehiculo_remoto (ODBC)
CREATE TABLE dbo.CodVehiculos (NumVehiculo int NULL, Empresa int NULL, Depto int NULL, Placas varchar(20) NULL, Clave varchar(20) NULL, Nombre varchar(60) NULL)
GO
CREATE TABLE dbo.Vehiculos (NumVehiculo int NULL, Empresa int NULL, DigVerificador int NULL, TipoSaldo int NULL)
GO
CREATE TABLE dbo.PresupuestoVehiculos (Empresa int NULL, DigVerificador int NULL, Clave varchar(20) NULL, CreditoMax money NULL, UnidadDeSaldo int NULL)
GO
CREATE TABLE dbo.RemSesiones (Empresa int NULL, Identificador varchar(16) NULL, CodigoAcceso varchar(20) NULL, TipoSaldo int NULL)
GO
CREATE TABLE dbo.GrupoVehiculos (Empresa int NULL, Depto int NULL, Clave varchar(20) NULL, Nombre varchar(60) NULL)
GO
