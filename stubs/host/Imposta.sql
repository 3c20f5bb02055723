-- Archivi\Imposta.dat of a sample shop installation: the authorities (SQLite for the Jet stand-in).
CREATE TABLE Enti (F_ENT_____ID INT, F_ENT___ENTE TEXT);
INSERT INTO Enti VALUES (1, 'FCA'), (2, 'Leasys');
