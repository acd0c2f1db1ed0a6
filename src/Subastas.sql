-- Esquema de Subastas.db y datos de ejemplo.
-- CodTipo es TEXT: los combos seleccionan el valor como texto.
CREATE TABLE TTipoDocumento (CodTipo TEXT PRIMARY KEY, Tipo TEXT NOT NULL);
CREATE TABLE Subasta (Subasta TEXT);
CREATE TABLE Representante (Codtipo TEXT, Dni TEXT, Nombre TEXT);
CREATE TABLE Anexo (NumProp INTEGER PRIMARY KEY, Provincia TEXT, Municipio TEXT, Titulo TEXT,
    Garantia REAL, Subasta1 REAL, Subasta2 REAL, Subasta3 REAL, Subasta4 REAL);
CREATE TABLE Ofertas (CodOferta INTEGER PRIMARY KEY AUTOINCREMENT, Clave TEXT, NumProp INTEGER,
    NumSubasta INTEGER, Importe REAL, Garantia BLOB, Pago BLOB, Declaracion BLOB);
CREATE TABLE Licitadores (NumLicitador INTEGER PRIMARY KEY AUTOINCREMENT, CodOferta INTEGER,
    CodTipo TEXT, Dni TEXT, Nombre TEXT, Porcentaje REAL);

INSERT INTO TTipoDocumento VALUES ('1', 'NIF/CIF/NIE');
INSERT INTO TTipoDocumento VALUES ('2', 'Pasaporte');
INSERT INTO Subasta VALUES ('Subasta de inmuebles 2026/01');
INSERT INTO Anexo VALUES (101, 'Madrid', 'Alcalá de Henares', 'Vivienda calle Mayor 3', 5000, 100000, 90000, 80000, 70000);
INSERT INTO Anexo VALUES (102, 'Sevilla', 'Dos Hermanas', 'Local comercial', 2500.5, 50000, NULL, 40000, NULL);
INSERT INTO Anexo VALUES (103, 'Valencia', 'Gandía', 'Plaza de garaje', 300, 6000, 5000, NULL, NULL);
