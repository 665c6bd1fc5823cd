-- Schema and seed of the SQL Server stand-in's company database (schema CDN, SQLite syntax).
-- Only the tables and columns the program and the API stand-in read and write.
CREATE TABLE CDN.Operatorzy (Ope_OpeID INTEGER PRIMARY KEY, Ope_Kod TEXT COLLATE NOCASE, Ope_Haslo TEXT);
CREATE TABLE CDN.PodmiotyView (Pod_PodId INTEGER, Pod_PodmiotTyp INTEGER, Pod_Kod TEXT COLLATE NOCASE, Pod_Nazwa1 TEXT COLLATE NOCASE, Pod_Nazwa2 TEXT COLLATE NOCASE);
CREATE TABLE CDN.DlgNag (DLN_DlnId INTEGER PRIMARY KEY, DLN_PodmiotTyp INTEGER, DLN_PodmiotId INTEGER, DLN_Status INTEGER,
  Dln_NumerPelny TEXT COLLATE NOCASE, Dln_DataDok DATETIME, Dln_KwotaSys DECIMAL(15,2), Dln_Waluta TEXT COLLATE NOCASE, Dln_KwotaWal DECIMAL(15,2));
CREATE TABLE CDN.DlgElementy (DLE_DLEId INTEGER PRIMARY KEY, DLE_DLNId INTEGER, DLE_IloscSniadan INTEGER, DLE_IloscObiadow INTEGER,
  DLE_IloscKolacji INTEGER, DLE_NumerRejestracyjny TEXT, DLE_Opis TEXT);
CREATE TABLE CDN.DlgZaliczki (DLZ_DLZId INTEGER PRIMARY KEY, DLZ_DLEId INTEGER, Dlz_Dokument TEXT COLLATE NOCASE, Dlz_Data DATETIME,
  Dlz_KwotaSys DECIMAL(15,2), Dlz_Waluta TEXT COLLATE NOCASE, Dlz_KwotaWal DECIMAL(15,2), DLZ_FPlId INTEGER, DLZ_KursNumer INTEGER,
  DLZ_KursL DECIMAL(15,4), DLZ_KursM DECIMAL(5,0), DLZ_Zrodlo INTEGER, DLZ_BZpId INTEGER);
CREATE TABLE CDN.BnkRachunki (BRa_BRaID INTEGER PRIMARY KEY, BRa_Akronim TEXT COLLATE NOCASE, BRa_Nazwa TEXT COLLATE NOCASE);
CREATE TABLE CDN.BnkRaporty (BRp_BRpID INTEGER PRIMARY KEY, BRp_BRaID INTEGER, BRp_NumerPelny TEXT COLLATE NOCASE,
  BRp_DataOtw DATETIME, BRp_DataZam DATETIME, BRp_Zamkniety INTEGER);
CREATE TABLE CDN.DefDokumenty (DDf_DDfID INTEGER PRIMARY KEY, DDf_Symbol TEXT COLLATE NOCASE, DDf_Nazwa TEXT);
CREATE TABLE CDN.Kontrahenci (Knt_KntId INTEGER PRIMARY KEY, Knt_Kod TEXT COLLATE NOCASE, Knt_Nazwa1 TEXT, Knt_Nazwa2 TEXT, Knt_Nazwa3 TEXT, Knt_NIPE TEXT COLLATE NOCASE);
CREATE TABLE CDN.Kategorie (Kat_KatID INTEGER PRIMARY KEY, Kat_KodOgolny TEXT COLLATE NOCASE, Kat_Opis TEXT);
CREATE TABLE CDN.BnkZapisy (Bzp_BzpId INTEGER PRIMARY KEY, Bzp_BRaID INTEGER, Bzp_BRpID INTEGER, Bzp_DDfId INTEGER, BzP_PodmiotTyp INTEGER,
  Bzp_PodmiotID INTEGER, Bzp_NumerPelny TEXT COLLATE NOCASE, Bzp_NumerObcy TEXT COLLATE NOCASE, Bzp_Nazwa1 TEXT, Bzp_Nazwa2 TEXT, Bzp_Nazwa3 TEXT,
  Bzp_KatID INTEGER, Bzp_Opis TEXT, Bzp_DataDok DATETIME, BZp_KwotaSys DECIMAL(15,2), BZp_KwotaRozSys DECIMAL(15,2),
  Bzp_WalutaDok TEXT COLLATE NOCASE, Bzp_Kwota DECIMAL(15,2), Bzp_Kierunek INTEGER);

INSERT INTO CDN.Operatorzy VALUES (1, 'ADMIN', '');
INSERT INTO CDN.PodmiotyView VALUES (1, 3, 'KOWALSKI', 'Jan', 'Kowalski'), (2, 3, 'NOWAK', 'Anna', 'Nowak'),
  (3, 3, 'WIŚNIEWSKI', 'Piotr', 'Wiśniewski'), (4, 3, 'ZIELIŃSKA', 'Ewa', 'Zielińska'),
  (1, 1, '!NIEOKREŚLONY!', '!NIEOKREŚLONY!', ''), (2, 1, 'ALFA', 'Alfa Sp. z o.o.', '');
INSERT INTO CDN.DlgNag VALUES (1, 3, 1, 2, 'DEL/1/2026', '2026-11-03', 850.00, 'PLN', 850.00),
  (2, 3, 1, 3, 'DEL/2/2026', '2026-11-20', 1204.00, 'EUR', 280.00),
  (3, 3, 2, 2, 'DEL/3/2026', '2026-12-01', 430.50, 'PLN', 430.50),
  (4, 3, 3, 3, 'DEL/4/2026', '2026-12-05', 610.00, 'PLN', 610.00),
  (5, 3, 4, 4, 'DEL/5/2026', '2026-10-02', 220.00, 'PLN', 220.00);
INSERT INTO CDN.DlgElementy VALUES (1, 1, 0, 0, 0, '', '');
INSERT INTO CDN.BnkRachunki VALUES (1, 'KASA', 'Kasa główna'), (2, 'BANK', 'Rachunek bieżący');
INSERT INTO CDN.BnkRaporty VALUES (1, 1, 'RKS/2/2026', '2026-01-01', '2026-12-31', 0), (2, 1, 'RKS/1/2025', '2025-01-01', '2025-12-31', 1),
  (3, 2, 'WB/1/2026', '2026-01-01', '2026-12-31', 0);
INSERT INTO CDN.DefDokumenty VALUES (4, 'KP', 'Kasa przyjmie'), (5, 'KW', 'Kasa wyda');
INSERT INTO CDN.Kontrahenci VALUES (1, '!NIEOKREŚLONY!', '!NIEOKREŚLONY!', '', '', ''), (2, 'ALFA', 'Alfa Sp. z o.o.', '', '', '5261040828'),
  (3, 'BETA', 'Beta S.A.', '', '', '7740001454');
INSERT INTO CDN.Kategorie VALUES (1, 'DELEGACJE', 'Delegacje'), (2, 'ZAKUPY', 'Zakupy');
INSERT INTO CDN.BnkZapisy (Bzp_BzpId, Bzp_BRaID, Bzp_BRpID, Bzp_DDfId, BzP_PodmiotTyp, Bzp_PodmiotID, Bzp_NumerPelny, Bzp_DataDok,
  BZp_KwotaSys, BZp_KwotaRozSys, Bzp_WalutaDok, Bzp_Kwota, Bzp_Kierunek) VALUES
  (1, 1, 1, 5, 3, 1, 'KW/1/2026', '2026-10-30', 500.00, 0, 'PLN', 500.00, -1),
  (2, 1, 1, 5, 3, 1, 'KW/2/2026', '2026-11-18', 1204.00, 0, 'EUR', 280.00, -1),
  (3, 1, 1, 5, 3, 2, 'KW/3/2026', '2026-11-28', 400.00, 0, 'PLN', 400.00, -1),
  (4, 1, 1, 5, 3, 3, 'KW/4/2026', '2026-12-02', 600.00, 600.00, 'PLN', 600.00, -1),
  (5, 1, 1, 4, 3, 1, 'KP/1/2026', '2026-11-25', 50.00, 0, 'PLN', 50.00, 1);
INSERT INTO CDN.DlgZaliczki VALUES (1, 1, 'KW/0/2026', '2026-10-20', 100.00, 'PLN', 100.00, 1, 3, 1, 1, 0, NULL);
