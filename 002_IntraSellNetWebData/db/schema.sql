-- Database of the program (MariaDB): the tables that its SQL, its table adapters and its order
-- import use. Loaded by tools/services.sh into the database intrasell_daten_2.

CREATE TABLE IF NOT EXISTS ofvars (
  Name VARCHAR(100) NOT NULL PRIMARY KEY,
  Wert TEXT
);

CREATE TABLE IF NOT EXISTS grartikel_kategorien (
  Nummer INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Name VARCHAR(100) NOT NULL UNIQUE
);

CREATE TABLE IF NOT EXISTS grartikel (
  ArtNr INT NOT NULL PRIMARY KEY,
  Bezeichnung VARCHAR(200),
  Beschreibung TEXT,
  ArtKatNr INT,
  EKPreis DECIMAL(12,4) DEFAULT 0,
  PreisATS DECIMAL(12,4) DEFAULT 0,
  PreisATS_Brutto DECIMAL(12,4) DEFAULT 0,
  MWST DECIMAL(5,2) DEFAULT 0,
  EAN VARCHAR(50),
  Bild VARCHAR(255),
  ProduktAktiv TINYINT(1) DEFAULT 1,
  ProduktAktivOnline TINYINT(1) DEFAULT 0,
  Lagerartikel TINYINT(1) DEFAULT 0,
  Quelle VARCHAR(50)
);

-- Prices of an article in a named price list, such as "Zustellung".
CREATE TABLE IF NOT EXISTS grartikel_preise (
  ArtNr INT NOT NULL,
  Preisliste VARCHAR(50) NOT NULL,
  Preis DECIMAL(12,4) NOT NULL,
  PRIMARY KEY (ArtNr, Preisliste)
);

CREATE TABLE IF NOT EXISTS grstrassen (
  IDNR INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Strasse VARCHAR(100),
  PLZ VARCHAR(10),
  Ort VARCHAR(100)
);

CREATE TABLE IF NOT EXISTS grzahlungsmethode (
  Nummer INT NOT NULL PRIMARY KEY,
  Methode VARCHAR(100)
);

CREATE TABLE IF NOT EXISTS ofmitarbeiter (
  Nummer INT NOT NULL PRIMARY KEY,
  Name VARCHAR(100)
);

-- Addresses of every kind: customers, and the tables of the restaurant (Art 'Tisch').
CREATE TABLE IF NOT EXISTS ofadressen (
  IDNR INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Art VARCHAR(50),
  Name VARCHAR(100)
);

-- Orders. KundNr is the customer's or the table's IDNR in ofadressen.
CREATE TABLE IF NOT EXISTS buchVorgang (
  Typ VARCHAR(10) NOT NULL,
  Nummer INT NOT NULL,
  Datum DATETIME,
  KundNr INT,
  Woher VARCHAR(255),
  TransportMethode VARCHAR(50),
  Zustellzeit VARCHAR(50),
  Mitarbeiter INT,
  Summe DECIMAL(12,2),
  Notiz TEXT,
  PRIMARY KEY (Typ, Nummer)
);

CREATE TABLE IF NOT EXISTS buchVorgang_artikel (
  Typ VARCHAR(10) NOT NULL,
  Nummer INT NOT NULL,
  Zeile INT NOT NULL,
  ArtNr INT,
  Bezeichnung VARCHAR(200),
  Stk DECIMAL(12,3),
  Preis DECIMAL(12,4),
  PRIMARY KEY (Typ, Nummer, Zeile)
);
