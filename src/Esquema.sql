-- The local database of the promotions screens (SQLite), made from this file when it is missing.
-- The delivery-note lines: the promotions lists show the current customer's lines of one type.
CREATE TABLE LineasAlbaran (
    txtCodigoCliente INTEGER, intCodigoArticulo INTEGER, txtCodigoLabel TEXT, txtCodigoArticulo TEXT,
    CantidadUnidades REAL, tipoPromocion INTEGER, txtNombre TEXT, dblPrecio REAL, dblDescuento REAL,
    dblPrecioDescuento REAL, dtDesde TEXT, dtHasta TEXT, txtCodigoRegalo TEXT, txtNombreRegalo TEXT,
    intDias INTEGER);
-- Configuration parameters: 163 shows the list and scales the services' screen, 166 shows its buttons.
CREATE TABLE Parametros (id INTEGER PRIMARY KEY, valor TEXT);
INSERT INTO Parametros (id, valor) VALUES (163, '1'), (166, '1');
-- The colour of each screen, by its key (#RRGGBB or a colour name).
CREATE TABLE Colores (clave TEXT PRIMARY KEY, color TEXT);
-- The translation of each text into the current language.
CREATE TABLE Traducciones (texto TEXT PRIMARY KEY, traduccion TEXT);
