-- The tables and the function the program's SQL reads, in PostgreSQL's dialect.
-- The SQL Server stand-in turns ZALRIZA.dbo.Acceso_FTP into zalriza.acceso_ftp.
CREATE TABLE expedientes (
    imagen text,
    imagen_extra text,
    fecha_creacion timestamp,
    fecha_cambio timestamp,
    sistema_anterior text,
    cliente integer
);

CREATE SCHEMA erp_cie;
CREATE TABLE erp_cie.clientes (cliente integer PRIMARY KEY, nombre text);
CREATE FUNCTION erp_cie.nombre_cliente(integer) RETURNS text
    LANGUAGE sql AS 'SELECT nombre FROM erp_cie.clientes WHERE cliente = $1';

CREATE SCHEMA zalriza;
CREATE TABLE zalriza.acceso_ftp (
    acceso integer,
    centro_origen integer,
    centro_distribucion integer,
    direccion_remota text,
    usuario text,
    contrasena text,
    puerto integer
);
