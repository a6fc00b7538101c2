-- The province centre's coordinates, by province code: SQLite text that host/site turns into information.accdb.
CREATE TABLE information (code TEXT, Latitude TEXT, Longitude TEXT);
INSERT INTO information (code, Latitude, Longitude) VALUES ('6501', '16.8211', '100.2659');
