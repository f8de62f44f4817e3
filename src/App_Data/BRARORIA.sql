CREATE TABLE Cliente (Numero_cliente INTEGER PRIMARY KEY, Nombre TEXT, Alias TEXT, Contraseña TEXT);
CREATE TABLE Pedido (Numero_pedido INTEGER PRIMARY KEY, Cliente INTEGER, Nombre TEXT, Status TEXT, Fecha DATETIME);
CREATE TABLE Pedido_archivo (Numero_pedido INTEGER, Archivo TEXT);
