-- Catalogue rows the code reads and no page creates.
INSERT INTO dbo.TEstados (Estado, Descripcion) VALUES (1,'AGUASCALIENTES'),(2,'BAJA CALIFORNIA'),(3,'BAJA CALIFORNIA SUR'),(4,'CAMPECHE'),
 (5,'COAHUILA'),(6,'COLIMA'),(7,'CHIAPAS'),(8,'CHIHUAHUA'),(9,'DISTRITO FEDERAL'),(10,'DURANGO'),(11,'GUANAJUATO'),(12,'GUERRERO'),
 (13,'HIDALGO'),(14,'JALISCO'),(15,'MEXICO'),(16,'MICHOACAN'),(17,'MORELOS'),(18,'NAYARIT'),(19,'NUEVO LEON'),(20,'OAXACA'),
 (21,'PUEBLA'),(22,'QUERETARO'),(23,'QUINTANA ROO'),(24,'SAN LUIS POTOSI'),(25,'SINALOA'),(26,'SONORA'),(27,'TABASCO'),
 (28,'TAMAULIPAS'),(29,'TLAXCALA'),(30,'VERACRUZ'),(31,'YUCATAN'),(32,'ZACATECAS')
GO
-- EstadoOper 1 = active (ClassSelvoto.Permiso), anything else suspended.
INSERT INTO dbo.TTEstadoOper (EstadoOper, Descripcion) VALUES (0,'SUSPENDIDO'),(1,'ACTIVO')
GO
INSERT INTO dbo.TTEstadoOperEmpresas (EstadoOperEmpresas, Descripcion) VALUES (0,'SUSPENDIDA'),(1,'ACTIVA')
GO
INSERT INTO dbo.TTipoEmpresa (TipoEmpresa, Descripcion) VALUES (0,'CONTADO'),(1,'CREDITO'),(2,'DEBITO'),(3,'ESPORADICA')
GO
INSERT INTO dbo.TTipoSaldo (TipoSaldo, Descripcion) VALUES (0,'LIBRE'),(1,'FIJO'),(2,'ACUMULABLE'),(3,'PRESUPUESTO')
GO
INSERT INTO dbo.TTUnidadDeSaldo (UnidadDeSaldo, Descripcion) VALUES (0,'PESOS'),(1,'LITROS')
GO
INSERT INTO dbo.TTipoPeriodo (TipoPeriodo, Descripcion) VALUES (0,'SIN PERIODO'),(1,'DIARIO'),(2,'SEMANAL'),(3,'QUINCENAL'),(4,'MENSUAL')
GO
INSERT INTO dbo.TTPago (TipoPago, Descripcion) VALUES (0,'NO IDENTIFICADO'),(1,'EFECTIVO'),(2,'CHEQUE'),(3,'TRANSFERENCIA'),(4,'TARJETA')
GO
INSERT INTO dbo.TTipoMov (TipoMov, Descripcion, Iniciales) VALUES (0,'ABONO','AB'),(1,'CARGO','CA'),(2,'VENTA CONTADO','VC'),
 (3,'VENTA EMPRESA','VE'),(4,'VENTA MANUAL','VM'),(5,'CORTE','CO'),(7,'PAGO DE FACTURA','PF'),(8,'CANC. PAGO DE FACTURA','CPF'),
 (11,'PAGO A LA CUENTA','PC'),(12,'CANC. PAGO A LA CUENTA','CPC')
GO
INSERT INTO dbo.TTFactura (TipoFactura, Descripcion) VALUES (0,'CONTADO'),(1,'DEBITO'),(2,'CREDITO'),(3,'CONTADO PRORROGA'),
 (4,'CREDITO FRACCIONADA'),(5,'VALES'),(8,'UNO PORCIENTO'),(9,'CREDITO 1 IVA')
GO
INSERT INTO dbo.TTSecDespacho (SecDespacho, Descripcion) VALUES (0,'SIN SECUENCIA'),(1,'CONDUCTOR'),(2,'VEHICULO'),
 (3,'CONDUCTOR-VEHICULO'),(4,'VEHICULO-CONDUCTOR')
GO
INSERT INTO dbo.TTLocalizacionId (LocalizacionId, Descripcion) VALUES (0,'LIBRE'),(1,'EN CENTRO'),(5,'CONDUCTOR'),(6,'VEHICULO'),(7,'USUARIO')
GO
INSERT INTO dbo.TTipoVenta (TipoVenta, Descripcion) VALUES (0,'CONTADO'),(1,'CREDITO')
GO
-- Elements of the conventional invoice layout, as Facturas.ImprimirFacturaConvencional reads them: Tipo 1 a field
-- (Select <Seleccionar> as <Igual> From <Tabla>); Tipo 2 by its Descripcion: 'Descripcion' starts the articles,
-- one line each, in the columns 'Volumen', 'Descripcion', 'Precio' and 'Monto' placed on its row; 'SubTotal',
-- 'IVA' and 'Total' of the articles; 'Cantidad Letra 1' the invoice's amount in words.
INSERT INTO dbo.TElementosFact (NumElementoFact, Descripcion, Tipo, Seleccionar, Tabla, Igual) VALUES
 (1,'Razon Social',1,'RazonSocial','TEmpresas','RazonSocial'),(2,'RFC',1,'RFC','TEmpresas','RFC'),
 (3,'Direccion',1,'Direccion','TEmpresas','Direccion'),(4,'Colonia',1,'Colonia','TEmpresas','Colonia'),
 (5,'Ciudad',1,'Ciudad','TEmpresas','Ciudad'),(6,'Codigo Postal',1,'CodigoPostal','TEmpresas','CodigoPostal'),
 (7,'Fecha',1,'Convert(char(10), Fecha_Emision, 103)','TFacturas','Fecha'),(8,'Descripcion',2,'',NULL,NULL),
 (9,'SubTotal',2,'',NULL,NULL),(10,'IVA',2,'',NULL,NULL),(11,'Total',2,'',NULL,NULL),(12,'Cantidad Letra 1',2,'',NULL,NULL),
 (13,'Volumen',2,'',NULL,NULL),(14,'Precio',2,'',NULL,NULL),(15,'Monto',2,'',NULL,NULL)
GO
INSERT INTO dbo.TOpciones (Opcion, Descripcion, Nivel) VALUES
 (11,'BAJA EMPRESA',1),(12,'MODIFICAR EMPRESA',1),(13,'ABONO/CARGO EMPRESA',1),(14,'SUSP/ACTIVAR EMPRESA',1),(15,'CONSULTA EMPRESA',1),
 (31,'BAJA CONDUCTOR/VEHICULO',1),(32,'MODIFICAR CONDUCTOR/VEHICULO',1),(33,'SUSP/ACTIVAR CONDUCTOR/VEHICULO',1),(34,'CONSULTA CONDUCTOR/VEHICULO',1),
 (41,'BAJA USUARIO',1),(42,'ALTA/MODIFICAR USUARIO',1),(43,'SUSPENDER USUARIO',1),(44,'CONSULTA USUARIO',1),
 (51,'DEPURACION DE MOVIMIENTOS',0),(57,'REPORTES EMPRESAS',0),(59,'REPORTES GASOLINERA',0),(61,'LISTADOS',0),
 (63,'FORMATOS Y REPORTES',0),(65,'FINALIZACION MANUAL DE VENTA',0),(69,'MANEJO DE PRODUCTOS',0),
 (73,'FACTURACION CONTADO',0),(75,'FACTURACION DEPOSITO',0),(77,'FACTURACION CREDITO',0),(79,'FACTURA RAPIDA',0),
 (81,'CANCELAR FACTURAS',0),(83,'REIMPRIMIR FACTURAS',0),(85,'CANCELAR PAGOS',0),(87,'APLICAR PAGOS',0),
 (89,'MANTENIMIENTO FACTURAS',0),(91,'CONFIGURACION',0),(93,'PRESUPUESTO',1),(95,'TRANSFERIR DEPTOS',0),
 (97,'EXPORTAR IDENTIFICADORES',0),(103,'FECHA DE EMISION',1),(107,'CORTE EMPRESAS',0),
 (111,'BAJA ESTACION',1),(112,'MODIFICAR ESTACION',1),(113,'CONSULTA ESTACIONES',1)
GO
INSERT INTO dbo.TConfiguracionFE (Variable, Valor) VALUES ('MANTENIMIENTOFACTURASCREDITO','1'),('DESGLOSEIEPS','0'),
 ('RUTAXML','/tmp'),('RUTAPDF','/tmp')
GO
-- The fuels are products 1, 2 and 3 (manejo_productos keeps them, other pages read product 1's price).
INSERT INTO dbo.TProductos (Codigo, Descripcion, Tipo) VALUES ('1','MAGNA',1),('2','PREMIUM',1),('3','DIESEL',1)
GO
-- The 1 % charge: its rate is product IVA1's Precio (023's cobrar1porciento, 076's factura_credito1; Tipo 4 is 'Tipo IVA').
INSERT INTO dbo.TProductos (Codigo, Descripcion, Precio, Tipo) VALUES ('IVA1','CARGO 1%',1,4)
GO
-- Product 0: the movements that are no fuel sale (payments, charges, ticket sales); the lists of products leave it out (Producto > 0).
SET IDENTITY_INSERT dbo.TProductos ON
INSERT INTO dbo.TProductos (Producto, Codigo, Descripcion, Tipo) VALUES (0,'0','VARIOS',0)
SET IDENTITY_INSERT dbo.TProductos OFF
GO
-- The service centre (index.aspx reads it; its IVA is what dbo.DameIVA answers).
INSERT INTO dbo.TCentrosSelvoto (NumCentro, Siglas, RazonSocial, Direccion, Colonia, Ciudad, Estado, CodigoPostal, Telefono, Fax, RFC, Puerto, IVA, HoraActPresupuestos, FolioBitacora)
 VALUES (1,'CENTRO','CENTRO','DOMICILIO','CENTRO','CIUDAD',9,'00000','0','0','XAXX010101000','80',16,'19000101 02:00',1)
GO
-- The placeholder driver and vehicle that movements point to once theirs have left (transfiere_depto).
INSERT INTO dbo.TConductores (NumEmpresa, NumDepto, Nombre, SobreNombre) VALUES (0,0,'BORRADO.','borrado.')
GO
INSERT INTO dbo.TVehiculos (NumEmpresa, NumDepto, Descripcion, Placas) VALUES (0,0,'BORRADO.','borrado.')
GO
-- First administrator: Identificador 0000000000A1, active, every option; FechaCadMovs = 1979-01-28 + 30 days (movements up to 30 days back).
INSERT INTO dbo.TUsuarios (Identificador, Nombre, SobreNombre, EstadoOper, FechaCadMovs, OpcionesRemoto, Clave)
 VALUES ('0000000000A1','ADMINISTRADOR','ADMIN',1,'19790227','1111111111','')
GO
INSERT INTO dbo.TOpcionesAut (NumUsuario, Opcion) SELECT 1, Opcion FROM dbo.TOpciones
GO
INSERT INTO dbo.TIdentificadores (Identificador, TipoIden, TLocalizacionId, NumProp, Firma) VALUES ('0000000000A1',0,7,1,0)
GO
-- Series 0, shared by every centre (NumCentro 0): a workstation's "no series" (TEstacionesTrabajo.NumSerie1/2
-- default 0; the workstation pages offer it and read its description, selecciona_impresora leaves it out).
SET IDENTITY_INSERT dbo.TSeriesFact ON
INSERT INTO dbo.TSeriesFact (NumSerie, NumCentro, Descripcion, NumFacturaSerie) VALUES (0, 0, 'NINGUNA', 0)
SET IDENTITY_INSERT dbo.TSeriesFact OFF
GO
