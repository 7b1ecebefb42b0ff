-- Schema of the Recepcion de Documentos database (MariaDB, standing in for SQL Server).
-- Loaded into the program's database by tools/run.sh and into each test database by the tests.
-- Table and column names follow the program's SQL; in the lookup tables read with SELECT *,
-- column 1 is the text the form shows. Ships with no rows.

CREATE TABLE IF NOT EXISTS adm_tipo_documento (
  id_tipo_documento INT AUTO_INCREMENT PRIMARY KEY,
  Tipo_documentos VARCHAR(100) NOT NULL,
  activo TINYINT(1) NOT NULL DEFAULT 1,
  ayuda VARCHAR(500) NULL
) ENGINE = InnoDB DEFAULT CHARSET = utf8mb4;

CREATE TABLE IF NOT EXISTS adm_medio_recep_salida (
  id_medio_recep_salida INT AUTO_INCREMENT PRIMARY KEY,
  Descripcion VARCHAR(100) NOT NULL,
  activo TINYINT(1) NOT NULL DEFAULT 1
) ENGINE = InnoDB DEFAULT CHARSET = utf8mb4;

CREATE TABLE IF NOT EXISTS adm_Dependencias (
  id_Dependencia INT AUTO_INCREMENT PRIMARY KEY,
  Dependencia VARCHAR(100) NOT NULL,
  Activo TINYINT(1) NOT NULL DEFAULT 1,
  Recibe_ventanilla TINYINT(1) NOT NULL DEFAULT 0
) ENGINE = InnoDB DEFAULT CHARSET = utf8mb4;

-- The name parts are never NULL: CONCAT in SQL Server skips NULLs, in MariaDB it gives NULL.
CREATE TABLE IF NOT EXISTS adm_usuarios (
  id_usuario INT AUTO_INCREMENT PRIMARY KEY,
  primer_nombre VARCHAR(60) NOT NULL DEFAULT '',
  segundo_nombre VARCHAR(60) NOT NULL DEFAULT '',
  primer_apellido VARCHAR(60) NOT NULL DEFAULT '',
  segundo_apellido VARCHAR(60) NOT NULL DEFAULT '',
  correo VARCHAR(100) NULL,
  ID_Dependencia INT NOT NULL,
  responsable_competencia TINYINT(1) NOT NULL DEFAULT 0,
  activo TINYINT(1) NOT NULL DEFAULT 1,
  FOREIGN KEY (ID_Dependencia) REFERENCES adm_Dependencias (id_Dependencia)
) ENGINE = InnoDB DEFAULT CHARSET = utf8mb4;

-- Senders (tab "Remitente"); dv is the check digit of a NIT.
CREATE TABLE IF NOT EXISTS remitentes (
  id_remitente INT AUTO_INCREMENT PRIMARY KEY,
  tipo_identificacion VARCHAR(10) NOT NULL,
  identificacion VARCHAR(20) NOT NULL,
  dv VARCHAR(1) NULL,
  primer_nombre VARCHAR(60) NOT NULL DEFAULT '',
  segundo_nombre VARCHAR(60) NOT NULL DEFAULT '',
  primer_apellido VARCHAR(60) NOT NULL DEFAULT '',
  segundo_apellido VARCHAR(60) NOT NULL DEFAULT '',
  nombre_completo VARCHAR(250) NOT NULL,
  direccion VARCHAR(150) NULL,
  telefono VARCHAR(50) NULL,
  correo_electronico VARCHAR(100) NULL,
  UNIQUE KEY (tipo_identificacion, identificacion)
) ENGINE = InnoDB DEFAULT CHARSET = utf8mb4;

-- Received documents ("radicados"): numero counts from 1 in each anio; fecha_radicacion is when it
-- was received, fecha_documento the date written on it; nombre_archivo names ENTRADA/<name>.pdf.
CREATE TABLE IF NOT EXISTS documento_recepcion (
  id_documento_recepcion INT AUTO_INCREMENT PRIMARY KEY,
  anio INT NOT NULL,
  numero INT NOT NULL,
  fecha_radicacion DATETIME NOT NULL,
  fecha_documento DATE NOT NULL,
  id_tipo_documento INT NOT NULL,
  id_medio_recep_salida INT NOT NULL,
  referencia VARCHAR(200) NOT NULL,
  objeto TEXT NOT NULL,
  fecha_vencimiento DATE NULL,
  numero_folios INT NULL,
  anexos_fisicos TEXT NULL,
  id_remitente INT NOT NULL,
  nombre_archivo VARCHAR(100) NOT NULL,
  UNIQUE KEY (anio, numero),
  FOREIGN KEY (id_tipo_documento) REFERENCES adm_tipo_documento (id_tipo_documento),
  FOREIGN KEY (id_medio_recep_salida) REFERENCES adm_medio_recep_salida (id_medio_recep_salida),
  FOREIGN KEY (id_remitente) REFERENCES remitentes (id_remitente)
) ENGINE = InnoDB DEFAULT CHARSET = utf8mb4;

-- Staff a document is assigned to; principal is the "Principal" tick.
CREATE TABLE IF NOT EXISTS documento_recepcion_asignado (
  id_res_asignado INT AUTO_INCREMENT PRIMARY KEY,
  id_documento_recepcion INT NOT NULL,
  id_usuario INT NOT NULL,
  principal TINYINT(1) NOT NULL DEFAULT 0,
  UNIQUE KEY (id_documento_recepcion, id_usuario),
  FOREIGN KEY (id_documento_recepcion) REFERENCES documento_recepcion (id_documento_recepcion),
  FOREIGN KEY (id_usuario) REFERENCES adm_usuarios (id_usuario)
) ENGINE = InnoDB DEFAULT CHARSET = utf8mb4;
