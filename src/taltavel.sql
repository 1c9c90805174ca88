-- Tables of database taltavel that the ticket window reads and writes.
CREATE DATABASE IF NOT EXISTS taltavel;
USE taltavel;

CREATE TABLE entidad (
  id_entidad INT AUTO_INCREMENT PRIMARY KEY,
  nya VARCHAR(100),
  mail VARCHAR(100)
);

CREATE TABLE sucursales (
  id_suc INT AUTO_INCREMENT PRIMARY KEY,
  sucursal VARCHAR(60),
  direccion VARCHAR(100),
  telefono VARCHAR(30),
  id_localidad INT,
  idreplicacion INT,
  ip_servidor VARCHAR(60),
  sshport INT,
  mysqlport INT,
  bloqueado TINYINT(1) NOT NULL DEFAULT 0
);

CREATE TABLE usuario (
  id_usuario INT AUTO_INCREMENT PRIMARY KEY,
  usuario VARCHAR(60),
  cpassword VARCHAR(60),
  bloqueado TINYINT(1) NOT NULL DEFAULT 0,
  actualizo_clave DATE,
  id_entidad INT,
  id_suc INT,
  codigo VARCHAR(20),
  superusuario TINYINT(1) NOT NULL DEFAULT 0
);

CREATE TABLE ticket (
  id_ticket INT AUTO_INCREMENT PRIMARY KEY,
  titulo VARCHAR(100),
  fechahora DATETIME,
  texto TEXT,
  estado CHAR(1) NOT NULL DEFAULT 'N',
  id_usuario INT,
  readonly BIT(1) NOT NULL DEFAULT 0
);

CREATE TABLE ticket_users (
  id_ticket INT NOT NULL,
  id_usuario INT NOT NULL,
  PRIMARY KEY (id_ticket, id_usuario)
);

CREATE TABLE ticket_coment (
  id_coment INT AUTO_INCREMENT PRIMARY KEY,
  fechahora DATETIME,
  texto TEXT,
  id_usuario INT,
  id_ticket INT
);

CREATE TABLE opciones (
  id_opciones INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(60),
  valor VARCHAR(255),
  descripcion VARCHAR(255),
  id_suc INT,
  acceso ENUM('MUYBAJO'),
  aplicable VARCHAR(60)
);
