-- STAND-IN: the ERP's databases (another product's SQL Server catalogs) cannot be had. This is a
-- schema for sqlite3 with just the tables and columns winSAT and winCRM read and write there, so that
-- an ERP database can be made and filled for a run. The SQL stand-in opens "Initial Catalog=X" as the
-- file X.db in the program folder; make one file per catalog the connection strings name, e.g.
--     sqlite3 bin/EW.db < stubs/SqlServer/erp.sql
-- Write dates as 'YYYY-MM-DD HH:MM:SS' (the stand-in reads a datetime column as Date and turns the
-- code's 'yyyyMMdd' literals into that form).
CREATE TABLE CLIENTES (CODIGO char(10), NOMBRE char(80), NOMBRE2 char(80), CIF char(15), DIRECCION char(80), CODPOST char(10), POBLACION char(50), PROVINCIA char(50), EMAIL char(100), HTTP char(100), F_ALTA datetime, FECHA_BAJ datetime, VENDEDOR char(2), FPAG char(2), BLOQ_CLI bit);
CREATE TABLE AGENDA (FICHA char(10), NOMBRE char(80), CIF char(15), DIRECCION char(80), CP char(10), POBLACION char(50), PROVINCIA char(50), E_MAIL char(100), HTTP char(100));
CREATE TABLE SERVEIS (usuario char(25), empresa char(2), codigo char(10), cliente char(10), fecha_ini datetime, fecha_fin datetime, servi text, observa text, hora_ini char(5), tec_aviso char(2), tec_dest char(2), acabado numeric(1), albaran char(10), tec_final char(2), ruta char(10), modelo char(10), incident char(10), obra char(10), hora_aper char(5), ejercicio numeric(4), libre_1 char(100), libre_2 char(100), libre_3 char(100), libre_4 numeric(15,2), libre_5 numeric(15,2), p_comprue char(1), serie char(2), tipo char(2), letrainc char(2));
CREATE TABLE CONFIGSE (empresa char(2), servei char(10));
CREATE TABLE an_treball (empleado char(2), SORTIDA char(5), ARRIBADA char(5), FECHA datetime);
CREATE TABLE Tecnicos (CODIGO char(2), NOMBRE char(50));
CREATE TABLE EJERCICI (RUTA char(10), PREDET bit, [ANY] char(4));
CREATE TABLE PREVI_CL (EMPRESA char(2), CLIENTE char(10), FACTURA char(10), ORDEN numeric(3), REFUNDIR char(10), PAGARE char(10), COBRO datetime, Impagado bit, remesa numeric(10), VENCIM datetime, BANCO char(10), IMPORTE money, FEC_OPER datetime, F_PAGO char(2), PERIODO char(4), LIBRE_1 char(100));
CREATE TABLE previobs (EMPRESA char(2), FACTURA char(10), ORDEN numeric(3), Observacio text);
CREATE TABLE EMPRESA (CODIGO char(2), NOMBRE char(80));
CREATE TABLE C_ALBVEN (CLIENTE char(10), FACTURA char(10), IMPORTE money, FECHA datetime, FECHA_FAC datetime);
CREATE TABLE Vendedor (CODIGO char(2), NOMBRE char(50));
CREATE TABLE fpag (CODIGO char(2), NOMBRE char(50));
CREATE TABLE PAGARE_C (EMPRESA char(2), CLIENTE char(10), PAGARE char(10), F_INGRESO datetime, F_VTO datetime);
