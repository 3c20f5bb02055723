-- Bandat\wcBDF2.dat of a sample shop installation: operation-code descriptions (SQLite for the Jet stand-in).
CREATE TABLE Descrizioni (GROUP1 TEXT, GROUP2 TEXT, GROUP3 TEXT, GROUP4 TEXT, GROUP5 TEXT, DESCRI TEXT);
INSERT INTO Descrizioni VALUES ('AB', '12', 'C', '34', '#', 'Smontaggio e rimontaggio paraurti'),
                               ('55', '10', 'A', '20', 'B', 'Sostituzione parabrezza');
