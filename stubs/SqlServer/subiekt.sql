-- Subiekt GT database served by the SQL Server stand-in: schema and seed, run once (through the
-- stand-in's T-SQL translation) when a database file is first created. Plain SQL: statements end
-- with ";", declared types give the SQL Server types of result columns. Others add their tables
-- and columns here.

-- Entity (exactly one: DEMO), its address and country
CREATE TABLE pd__Podmiot (pd_Id int NOT NULL PRIMARY KEY, pd_licEmail varchar(255), pd_NIPUE varchar(20),
  pd_OpisDzialalnosci varchar(255), pd_TypKsiegowosci int);
CREATE TABLE sl_Panstwo (pa_Id int NOT NULL PRIMARY KEY, pa_Nazwa varchar(50), pa_KodPanstwaUE varchar(2));
-- adr_TypAdresu 8 = entity (adr_IdObiektu = pd_Id), 1 = contractor (adr_IdObiektu = kh_Id)
CREATE TABLE adr__Ewid (adr_Id int NOT NULL PRIMARY KEY, adr_IdObiektu int, adr_TypAdresu int, adr_Nazwa varchar(50),
  adr_NazwaPelna varchar(255), adr_Adres varchar(60), adr_Kod varchar(8), adr_Miejscowosc varchar(40),
  adr_IdPanstwo int, adr_NIP varchar(20));

-- Operators and warehouses
CREATE TABLE pd_Uzytkownik (uz_Id int NOT NULL PRIMARY KEY, uz_Nazwisko varchar(50), uz_Imie varchar(50),
  uz_Identyfikator varchar(20), uz_Haslo varchar(50), uz_Status bit);
CREATE TABLE sl_Magazyn (mag_Id int NOT NULL PRIMARY KEY, mag_Symbol varchar(20), mag_Nazwa varchar(50), mag_Status bit);

-- Last used id per table name
CREATE TABLE ins_ident (ido_nazwa varchar(50) NOT NULL PRIMARY KEY, ido_wartosc int, ido_minIdValue int);

-- Operators' sessions, one per program process (SetInsertGT_pd_Sesja)
CREATE TABLE pd_Sesja (ses_IdUzytkownika int, ses_Aplikacja int, ses_Komputer varchar(50), ses_IdProcesu int, ses_Start datetime);

-- Dictionaries and parameters
CREATE TABLE sl_StawkaVAT (vat_Id int NOT NULL PRIMARY KEY, vat_Nazwa varchar(50), vat_Symbol varchar(5),
  vat_Stawka money, vat_CzyWidoczna bit);
CREATE TABLE sl_FormaPlatnosci (fp_Id int NOT NULL PRIMARY KEY, fp_Nazwa varchar(50), fp_Termin int);
CREATE TABLE tw_Parametr (twp_Id int NOT NULL PRIMARY KEY,
  twp_Nazwa1 varchar(50), twp_Nazwa2 varchar(50), twp_Nazwa3 varchar(50), twp_Nazwa4 varchar(50),
  twp_Nazwa5 varchar(50), twp_Nazwa6 varchar(50), twp_Nazwa7 varchar(50), twp_Nazwa8 varchar(50),
  twp_NazwaCeny1 varchar(20), twp_NazwaCeny2 varchar(20), twp_NazwaCeny3 varchar(20), twp_NazwaCeny4 varchar(20),
  twp_NazwaCeny5 varchar(20), twp_NazwaCeny6 varchar(20), twp_NazwaCeny7 varchar(20), twp_NazwaCeny8 varchar(20),
  twp_NazwaCeny9 varchar(20), twp_NazwaCeny10 varchar(20),
  twp_StawkaVAT int, twp_MechanizmPodzielonejPlatnosci bit, twp_GrupaJpkVat int);
CREATE TABLE kh_parametrG (khp_Id int NOT NULL PRIMARY KEY,
  khp_Nazwa1 varchar(50), khp_Nazwa2 varchar(50), khp_Nazwa3 varchar(50), khp_Nazwa4 varchar(50),
  khp_Nazwa5 varchar(50), khp_Nazwa6 varchar(50), khp_Nazwa7 varchar(50), khp_Nazwa8 varchar(50));
CREATE TABLE dok_Parametr (dkp_Id int NOT NULL PRIMARY KEY, dkp_Typ int, dkp_Podtyp int,
  dkp_InsxTwSortuj bit, dkp_InsxTwWarunekAnd bit, dkp_InsxLiczbaPozTw int, dkp_InsxTwBezZerowych bit,
  dkp_InsxTwRezerwacje bit);

-- Contractors (kh_Rodzaj 0 = customer, 1 = supplier)
CREATE TABLE kh__Kontrahent (kh_Id int NOT NULL PRIMARY KEY, kh_Symbol varchar(20), kh_Rodzaj int, kh_IdFormaP int);

-- Goods (tw_Rodzaj 1 = goods, 2 = service), stock per warehouse, prices, extra barcodes
CREATE TABLE tw__Towar (tw_Id int NOT NULL PRIMARY KEY, tw_Rodzaj int, tw_Symbol varchar(20), tw_Nazwa varchar(50),
  tw_Opis varchar(255), tw_DostSymbol varchar(20), tw_PodstKodKresk varchar(20), tw_JednMiary varchar(10),
  tw_IdVatSp int, tw_IdVatZak int,
  tw_Pole1 varchar(50), tw_Pole2 varchar(50), tw_Pole3 varchar(50), tw_Pole4 varchar(50),
  tw_Pole5 varchar(50), tw_Pole6 varchar(50), tw_Pole7 varchar(50), tw_Pole8 varchar(50),
  tw_MechanizmPodzielonejPlatnosci bit, tw_GrupaJpkVat int);
CREATE TABLE tw_Stan (st_TowId int NOT NULL, st_MagId int NOT NULL, st_Stan money, st_StanRez money,
  PRIMARY KEY (st_TowId, st_MagId));
-- tc_CenaNetto0 = purchase price, 1..3 = the price levels named in twp_NazwaCeny1..3
CREATE TABLE tw_Cena (tc_Id int NOT NULL PRIMARY KEY, tc_IdTowar int, tc_CenaNetto0 money,
  tc_CenaNetto1 money, tc_CenaNetto2 money, tc_CenaNetto3 money,
  tc_CenaBrutto1 money, tc_CenaBrutto2 money, tc_CenaBrutto3 money);
CREATE TABLE tw_KodKreskowy (kk_Id int NOT NULL PRIMARY KEY, kk_IdTowar int, kk_Kod varchar(20));

-- Documents written by the Sfera stand-in (dok_Typ 1 = FZ purchase invoice) and their items
CREATE TABLE dok__Dokument (dok_Id int NOT NULL PRIMARY KEY, dok_Typ int, dok_Podtyp int, dok_MagId int, dok_Nr int,
  dok_NrPelny varchar(30), dok_NrPelnyOryg varchar(30), dok_OdbiorcaId int, dok_PlatnikId int, dok_DataWyst datetime,
  dok_DataMag datetime, dok_DataOtrzym datetime, dok_DataZakonczenia datetime, dok_WartNetto money, dok_WartVat money,
  dok_WartBrutto money, dok_KwGotowka money, dok_KwKredyt money, dok_PlatTermin datetime,
  dok_TransakcjaRodzajOperacjiVat int, dok_Wystawil varchar(40));
CREATE TABLE dok_Pozycja (ob_Id int NOT NULL PRIMARY KEY, ob_DokHanId int, ob_DokHanLp int, ob_TowId int, ob_TowRodzaj int,
  ob_Ilosc money, ob_Jm varchar(10), ob_CenaNetto money, ob_CenaBrutto money, ob_WartNetto money, ob_WartVat money,
  ob_WartBrutto money, ob_VatId int, ob_VatProc money, ob_MagId int, ob_Znak int);


INSERT INTO sl_Panstwo VALUES (1, 'Polska', 'PL');
INSERT INTO pd__Podmiot VALUES (1, 'demo@example.com', '', '', 0);
INSERT INTO adr__Ewid VALUES (1, 1, 8, 'DEMO', 'Firma DEMO', 'ul. Przykładowa 1', '00-001', 'Warszawa', 1, '111-11-11-111');

INSERT INTO pd_Uzytkownik VALUES (1, 'Szef', '', 'SZEF', 'szef', 1);
INSERT INTO pd_Uzytkownik VALUES (2, 'Kowalski', 'Jan', 'JAN', 'jan', 1);
INSERT INTO sl_Magazyn VALUES (1, 'MAG', 'Magazyn główny', 1);
INSERT INTO sl_Magazyn VALUES (2, 'MAG2', 'Magazyn pomocniczy', 1);

INSERT INTO sl_StawkaVAT VALUES (1, '23%', '23', 23, 1);
INSERT INTO sl_StawkaVAT VALUES (2, '8%', '8', 8, 1);
INSERT INTO sl_StawkaVAT VALUES (3, '5%', '5', 5, 1);
INSERT INTO sl_StawkaVAT VALUES (4, '0%', '0', 0, 1);
INSERT INTO sl_StawkaVAT VALUES (5, 'zwolniona', 'zw', 0, 1);
INSERT INTO sl_StawkaVAT VALUES (6, 'nie podlega', 'oo', 0, 1);
INSERT INTO sl_FormaPlatnosci VALUES (1, 'gotówka', 0);
INSERT INTO sl_FormaPlatnosci VALUES (2, 'przelew', 14);
INSERT INTO tw_Parametr (twp_Id, twp_Nazwa1, twp_NazwaCeny1, twp_NazwaCeny2, twp_NazwaCeny3, twp_StawkaVAT,
  twp_MechanizmPodzielonejPlatnosci, twp_GrupaJpkVat) VALUES (1, 'Gwarancja', 'Detaliczna', 'Hurtowa', 'Specjalna', 1, 0, 0);
INSERT INTO kh_parametrG (khp_Id, khp_Nazwa1) VALUES (1, 'Opiekun');
INSERT INTO dok_Parametr VALUES (1, 1, 0, 0, 1, 20, 0, 0);

INSERT INTO kh__Kontrahent VALUES (1, 'ACTION', 1, 2);
INSERT INTO kh__Kontrahent VALUES (2, 'TORSALIN', 1, 2);
INSERT INTO kh__Kontrahent VALUES (3, 'MAXCOMP', 1, 2);
INSERT INTO kh__Kontrahent VALUES (4, 'YAMO', 1, 2);
INSERT INTO kh__Kontrahent VALUES (5, 'ALSO', 1, 2);
INSERT INTO kh__Kontrahent VALUES (6, 'AB', 1, NULL);
INSERT INTO kh__Kontrahent VALUES (7, 'KLIENT', 0, 1);
INSERT INTO adr__Ewid VALUES (2, 1, 1, 'ACTION', 'Dystrybutor ACTION', 'ul. Dostawcza 1', '02-001', 'Warszawa', 1, '521-000-00-01');
INSERT INTO adr__Ewid VALUES (3, 2, 1, 'TORSALIN', 'Dystrybutor TORSALIN', 'ul. Dostawcza 2', '30-001', 'Kraków', 1, '521-000-00-02');
INSERT INTO adr__Ewid VALUES (4, 3, 1, 'MAXCOMP', 'Dystrybutor MX Solution', 'ul. Dostawcza 3', '40-001', 'Katowice', 1, '521-000-00-03');
INSERT INTO adr__Ewid VALUES (5, 4, 1, 'YAMO', 'Dystrybutor YAMO', 'ul. Dostawcza 4', '50-001', 'Wrocław', 1, '521-000-00-04');
INSERT INTO adr__Ewid VALUES (6, 5, 1, 'ALSO', 'Dystrybutor ALSO', 'ul. Dostawcza 5', '80-001', 'Gdańsk', 1, '521-000-00-05');
INSERT INTO adr__Ewid VALUES (7, 6, 1, 'AB', 'Dystrybutor AB', 'ul. Dostawcza 6', '60-001', 'Poznań', 1, '521-000-00-06');
INSERT INTO adr__Ewid VALUES (8, 7, 1, 'KLIENT', 'Klient detaliczny', 'ul. Kupiecka 7', '90-001', 'Łódź', 1, '');

INSERT INTO tw__Towar (tw_Id, tw_Rodzaj, tw_Symbol, tw_Nazwa, tw_Opis, tw_DostSymbol, tw_PodstKodKresk, tw_JednMiary,
  tw_IdVatSp, tw_IdVatZak, tw_Pole1, tw_MechanizmPodzielonejPlatnosci, tw_GrupaJpkVat) VALUES
  (1, 1, 'SSD-1TB', 'Dysk SSD 1TB SATA', 'Dysk półprzewodnikowy 2,5 cala', 'AC-SSD1T', '5901234001113', 'szt.', 1, 1, '24', 0, 6),
  (2, 1, 'SSD-500', 'Dysk SSD 500GB NVMe', 'Dysk M.2', 'AC-SSD500', '5901234002226', 'szt.', 1, 1, '36', 0, 6),
  (3, 1, 'MYSZ-BT', 'Mysz bezprzewodowa Bluetooth', '', 'TS-M01', '5901234003339', 'szt.', 1, 1, '24', 0, 0),
  (4, 1, 'KLAW-USB', 'Klawiatura USB', '', 'TS-K01', '5901234004442', 'szt.', 1, 1, '24', 0, 0),
  (5, 1, 'MON-24', 'Monitor 24 cale LED', 'Matryca IPS', 'MX-MON24', '5901234005555', 'szt.', 1, 1, '36', 1, 6),
  (6, 1, 'HDMI-2M', 'Kabel HDMI 2 m', '', 'YA-HD2', '5901234006668', 'szt.', 1, 1, '12', 0, 0),
  (7, 1, 'USB-64', 'Pamięć USB 64GB', '', 'AL-USB64', '5901234007771', 'szt.', 1, 1, '24', 0, 0),
  (8, 1, 'ZAS-650', 'Zasilacz ATX 650W', '', 'AB-PSU650', '5901234008884', 'szt.', 1, 1, '24', 0, 0),
  (9, 1, 'TUSZ-CZ', 'Tusz czarny do drukarki', '', 'AB-INK-BK', NULL, 'szt.', 2, 2, '12', 0, 0),
  (10, 2, 'USL-MONTAZ', 'Usługa montażu', '', '', NULL, 'usł.', 1, 1, '', 0, 0);
INSERT INTO tw_KodKreskowy VALUES (1, 3, '5901234011105'), (2, 9, '5901234009997');
INSERT INTO tw_Stan VALUES (1, 1, 10, 0), (2, 1, 5, 0), (3, 1, 25, 2), (4, 1, 8, 0), (5, 1, 3, 3),
  (6, 1, 40, 0), (7, 1, 15, 0), (8, 1, 0, 0), (9, 1, 12, 0), (10, 1, 0, 0),
  (1, 2, 2, 0), (2, 2, 0, 0), (3, 2, 4, 0), (4, 2, 0, 0), (5, 2, 1, 0),
  (6, 2, 6, 0), (7, 2, 0, 0), (8, 2, 2, 0), (9, 2, 0, 0), (10, 2, 0, 0);
INSERT INTO tw_Cena VALUES (1, 1, 250, 399, 349, 329, 490.77, 429.27, 404.67),
  (2, 2, 150, 249, 219, 199, 306.27, 269.37, 244.77),
  (3, 3, 40, 79, 69, 59, 97.17, 84.87, 72.57),
  (4, 4, 35, 69, 59, 49, 84.87, 72.57, 60.27),
  (5, 5, 450, 699, 629, 589, 859.77, 773.67, 724.47),
  (6, 6, 9.5, 24.99, 19.99, 17.99, 30.74, 24.59, 22.13),
  (7, 7, 22, 45, 39, 35, 55.35, 47.97, 43.05),
  (8, 8, 180, 299, 269, 249, 367.77, 330.87, 306.27),
  (9, 9, 30, 59, 52, 49, 63.72, 56.16, 52.92),
  (10, 10, 0, 100, 90, 80, 123, 110.7, 98.4);

INSERT INTO ins_ident (ido_nazwa, ido_wartosc, ido_minIdValue) VALUES ('adr__Ewid', 8, 0), ('kh__Kontrahent', 7, 0),
  ('pd_Uzytkownik', 2, 0), ('sl_Magazyn', 2, 0), ('tw__Towar', 10, 0), ('tw_Cena', 10, 0), ('tw_KodKreskowy', 2, 0);
INSERT INTO ins_ident (ido_nazwa, ido_wartosc, ido_minIdValue) VALUES ('dok__Dokument', 0, 0), ('dok_Pozycja', 0, 0);
