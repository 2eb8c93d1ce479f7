-- Tables that the windows' SQL reads and writes.
CREATE TABLE IF NOT EXISTS EmailPagoSolnora (pago CHAR(1));
CREATE TABLE IF NOT EXISTS EmailNoPagoSolnora (pago CHAR(1));
CREATE TABLE IF NOT EXISTS categorias (
  idCategoria INT AUTO_INCREMENT PRIMARY KEY,
  idCategoriaPadre INT NOT NULL,
  descripcion VARCHAR(255) NOT NULL,
  posicion INT NOT NULL
);
CREATE TABLE IF NOT EXISTS tblRespuestas (
  id INT AUTO_INCREMENT PRIMARY KEY,
  idRespuesta INT,
  Tipo INT,
  idPadre INT,
  TEXTO_PREGUNTA VARCHAR(255),
  TEXTO_RESPUESTA VARCHAR(255),
  id_tienda INT NOT NULL DEFAULT 0,
  id_tienda_cliente INT NOT NULL DEFAULT 0
);
