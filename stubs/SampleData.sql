-- Sample data of the host stand-in: a small town's buildings with their meters, entries and
-- documents, so that every job of the panel has something to show. "Today" is in 2026, the panel
-- presets last year: entries are for 2025, reports compare 2023-2025. The signed-in user is
-- ixUser 7 'Muster Max', PNR 0004711 (stubs/host.settings).

-- EBB types for the tree of FAuslesen: a type named like its group is the group; Sportstätte
-- and Kindergarten have groups without such a type (they hang under the root).
INSERT INTO T_EM_EBBTYP (typ_id, typbezeichnung, typkommentar, typgruppe) VALUES
 (10, 'Verwaltung', 'Verwaltungsgebäude', 'Verwaltung'),
 (11, 'Amtsgebäude', 'Rathaus, Amtshaus', 'Verwaltung'),
 (12, 'Bauhof', 'Betriebsgebäude', 'Verwaltung'),
 (20, 'Schule', 'Schulgebäude', 'Schule'),
 (21, 'Volksschule', NULL, 'Schule'),
 (22, 'Mittelschule', NULL, 'Schule'),
 (30, 'Sportstätte', 'Hallen und Plätze', 'Sport und Freizeit'),
 (31, 'Kindergarten', NULL, 'Kinderbetreuung');

-- Liegenschaften (100005 without street: '**ND**') and their objects
INSERT INTO T_LIEGENSCHAFT (LIEGID, WIRTSCHAFTSKOERPER, STRASSE, HAUSNR, PLZ, ORT, OBJEKTTYP) VALUES
 ('100001', 'Stadtgemeinde Musterstadt - Rathaus', 'Hauptplatz', '1', '4020', 'Musterstadt', 'Verwaltung'),
 ('100002', 'Stadtgemeinde Musterstadt - Volksschule', 'Schulgasse', '5', '4020', 'Musterstadt', 'Schule'),
 ('100003', 'Stadtgemeinde Musterstadt - Mittelschule', 'Nordstraße', '12', '4020', 'Musterstadt', 'Schule'),
 ('100004', 'Stadtgemeinde Musterstadt - Bauhof', 'Industriestraße', '40', '4021', 'Musterstadt-Süd', 'Betrieb'),
 ('100005', 'Stadtgemeinde Musterstadt - Sport', '**ND**', NULL, '4020', 'Musterstadt', 'Sport'),
 ('100006', 'Stadtgemeinde Musterstadt - Kindergarten', 'Sonnenweg', '3', '4022', 'Musterdorf', 'Kinderbetreuung'),
 ('100007', 'Stadtgemeinde Musterstadt - Lager', 'Lagerweg', '9', '4021', 'Musterstadt-Süd', 'Betrieb');

INSERT INTO T_OBJEKT (LIEGID, OBJID, BEZ) VALUES
 ('100001', '01', 'Rathaus Hauptgebäude'),
 ('100002', '01', 'Schulgebäude'),
 ('100003', '02', 'Schultrakt Nord'),
 ('100004', '01', 'Werkstätte'),
 ('100005', '01', 'Dreifachhalle'),
 ('100006', '01', 'Kindergarten'),
 ('100007', '01', 'Lagerhalle');

-- Buildings. Shown: 1, 2, 3, 4, 5, 8; 6 is hidden (ausblenden 1), 7 has no name.
-- pnr1/pnr2 0004711 = current user (1, 3); 2 has its own phone dwv1 (overrides the directory);
-- 4 lists the user ID 7 in externeUserID; 8 has a responsible person without PNR.
INSERT INTO T_EM_EBB (ebb_id, bezeichnung, typ_id, liegid, objid, strasse, ort, plz, telefon, email,
    verantwortlich1, verantwortlich2, dwv1, dwv2, adrhg, abteilung, pnr1, pnr2,
    datenlieferant, datenlieferantpnr, teldatenlieferant, ausblenden, externeUserID) VALUES
 (1, 'Rathaus Musterstadt', 11, '100001', '01', 'Hauptplatz 1', 'Musterstadt', '4020', '0732 7070-0', 'rathaus@musterstadt.at',
    NULL, NULL, NULL, NULL, 1, 'Gebäudeverwaltung', '0004711', '0004712', 'Muster Max', '0004711', '0732 7070-1234', 0, NULL),
 (2, 'Volksschule Am Bach', 21, '100002', '01', 'Schulgasse 5', 'Musterstadt', '4020', '0732 7070-200', 'vs-bach@musterstadt.at',
    NULL, 'Weber Karl (Schulwart)', '0664 1234567', '0664 7654321', 1, 'Schulen', '0004712', NULL, NULL, NULL, NULL, 0, NULL),
 (3, 'Mittelschule Nord', 22, '100003', '02', 'Nordstraße 12', 'Musterstadt', '4020', '0732 7070-300', 'ms-nord@musterstadt.at',
    NULL, NULL, NULL, NULL, 1, 'Schulen', '0004711', '0004713', NULL, NULL, NULL, 0, NULL),
 (4, 'Bauhof', 12, '100004', '01', 'Industriestraße 40', 'Musterstadt-Süd', '4021', '0732 7070-400', 'bauhof@musterstadt.at',
    NULL, NULL, NULL, NULL, 1, 'Bauhof', '0004714', NULL, 'Lang Peter', '0004714', NULL, 0, '7;'),
 (5, 'Sporthalle', 30, '100005', '01', 'Sportplatzweg 2', 'Musterstadt', '4020', NULL, 'sport@musterstadt.at',
    NULL, NULL, NULL, NULL, 2, 'Sport', '0004713', NULL, NULL, NULL, NULL, 0, NULL),
 (6, 'Altes Lager', 12, '100007', '01', 'Lagerweg 9', 'Musterstadt-Süd', '4021', NULL, NULL,
    NULL, NULL, NULL, NULL, 1, 'Bauhof', '0004711', NULL, NULL, NULL, NULL, 1, NULL),
 (7, '', 31, NULL, NULL, NULL, NULL, NULL, NULL, NULL,
    NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 0, NULL),
 (8, 'Kindergarten Sonnenschein', 31, '100006', '01', 'Sonnenweg 3', 'Musterdorf', '4022', '0732 7070-600', 'kiga@musterstadt.at',
    'Huber Anna', NULL, '0732 7070-601', NULL, 2, 'Kinderbetreuung', NULL, NULL, NULL, NULL, NULL, 0, NULL);

-- Links to Liegenschaft/object pairs: 1, 5 and 8 have one link whose pair is unique (master
-- address shown); 2 has none; 3 has two; 4 has one whose pair 3 shares.
INSERT INTO T_EM_EBB_RKV (ebb_id, lieg_id, obj_id) VALUES
 (1, '100001', '01'),
 (3, '100003', '02'),
 (3, '100004', '01'),
 (4, '100004', '01'),
 (5, '100005', '01'),
 (8, '100006', '01');

-- Persons, their phone directory entries (Id = PNR without leading zeros) and departments;
-- 0004714 has no directory entry, department 20 no e-mail.
INSERT INTO T_FMS_Person (PNR, IDENT) VALUES
 ('0004711', 'Muster Max   '),
 ('0004712', 'Berger Eva'),
 ('0004713', 'Gruber Franz'),
 ('0004714', 'Lang Peter');

INSERT INTO T_telvz_vwMitarbeiterErw (Id, HauptNrBez, Klappe, AbteilungsID) VALUES
 (4711, '0732 7070', '1234', 10),
 (4712, '0732 7070', '2345', 20),
 (4713, '0732 7070', '3456', 10);

INSERT INTO T_telvz_vwDienststellen (abtid, email) VALUES
 (10, 'gebaeudeverwaltung@musterstadt.at'),
 (20, '');

-- User accounts (7 = current user; 0004713 has none) and one existing user link
INSERT INTO ixUser (id, name, pnr) VALUES
 (7, 'Muster Max', '0004711'),
 (8, 'Berger Eva', '0004712'),
 (9, 'Lang Peter', '0004714');

INSERT INTO ixxtab (xid, id1, id2) VALUES (1, 8, 1715);

-- Meter groups (the code maps 1, 2, 3333, 10, 20, 3, 30 to meter kinds), energy carriers,
-- energy kinds, tariffs
INSERT INTO T_EM_TARIF_GRUPPE (tgru_id, tarifgruppe) VALUES
 (1, 'Fernwärme'), (2, 'Erdgas'), (3, 'Holz/Kohle'), (10, 'Strom'), (20, 'Wasser/Kanal'), (30, 'Motor'), (3333, 'Öl/Flüssiggas');

INSERT INTO T_EM_ENERGIE (ENT_ID, NAME, EINHEIT, EN_ART) VALUES
 (1, 'Fernwärme', 'kWh', 'W'),
 (2, 'Erdgas', 'm³', 'W'),
 (3, 'Strom', 'kWh', 'E'),
 (4, 'Heizöl extra leicht', 'l', 'W'),
 (5, 'Wasser', 'm³', 'WA'),
 (6, 'Pellets', 'kg', 'W'),
 (7, 'Diesel', 'l', 'T');

INSERT INTO T_EM_LOOKUP (SHORT, LONG, TYPE) VALUES
 ('W', 'Wärme', 'en_art'),
 ('E', 'Elektrische Energie', 'en_art'),
 ('WA', 'Wasser', 'en_art'),
 ('T', 'Treibstoff', 'en_art'),
 ('W', 'Woche', 'intervall');

INSERT INTO T_EM_TARIF (TARIF_ID, ME_VERGLEICH, FO_VERGLEICH) VALUES
 (1, 'kWh', 1), (2, 'kWh', 0.1), (3, 'kWh', 1), (4, 'kWh', 0.1), (5, 'm³', 1), (6, 'kWh', 0.2), (7, 'l', 1);

-- Meters. 104 ended mid-2024 (shown in 2025 as inactive, successor 105); 106 ended 2020 (not
-- listed); 303 is a sub-meter (ZAEHL_JA 'N'); 202 has no 12-character start (left out by the
-- search); 101 is an asset with a plan (PIDX), 102's asset has no assignment.
INSERT INTO T_EM_ZAEHLER (ZAEHLER_ID, ZAEHLER_NR, ZAEHLER_NAME, EBB_ID, gruppe, energietraeger, TARIF_ID, ZAEHL_JA, konstante,
    DATUM_BEGINN, DATUM_ENDE, NachfolgeZaehler, PIDX_UID) VALUES
 (101, 'FW-1001', 'Fernwärme Übergabestation', 1, 1, 1, 1, 'J', '1', '201501010000', '', NULL, 'U-WMZ-101'),
 (102, 'ST-2001', 'Strom Hauptverteiler', 1, 10, 3, 3, 'J', '40', '201501010000', '', NULL, 'U-ST-102'),
 (103, 'WA-3001', 'Wasser Hausanschluss', 1, 20, 5, 5, 'J', '1', '201501010000', '', NULL, NULL),
 (104, 'GAS-0815', 'Gaszähler Küche (alt)', 1, 2, 2, 2, 'J', '1', '201001010000', '202406302359', 105, NULL),
 (105, 'GAS-0816', 'Gaszähler Küche', 1, 2, 2, 2, 'J', '1', '202407010000', '', NULL, NULL),
 (106, 'ST-1999', 'Strom Altbau', 1, 10, 3, 3, 'J', '40', '200501010000', '202012312359', NULL, NULL),
 (201, 'FW-2001', 'Fernwärme Schule', 2, 1, 1, 1, 'J', '1', '201601010000', '', NULL, NULL),
 (202, 'WA-2002', 'Wasser Schule', 2, 20, 5, 5, 'J', '1', '20160101', '', NULL, NULL),
 (301, 'OEL-01', 'Öltank Heizraum', 3, 3333, 4, 4, 'J', '1', '201501010000', '', NULL, NULL),
 (302, 'HZ-01', 'Pelletslager', 3, 3, 6, 6, 'J', '1', '201801010000', '', NULL, NULL),
 (303, 'ST-3003', 'Strom Turnsaal (Subzähler)', 3, 10, 3, 3, 'N', '1', '201501010000', '', NULL, NULL),
 (401, 'MOT-01', 'Fuhrpark Diesel', 4, 30, 7, 7, 'J', '1', '201501010000', '', NULL, NULL),
 (402, 'ST-4001', 'Strom Werkstätte', 4, 10, 3, 3, 'J', '1', '201501010000', '', NULL, NULL),
 (501, 'ST-5001', 'Strom Sporthalle', 5, 10, 3, 3, 'J', '1', '201501010000', '', NULL, NULL),
 (801, 'GAS-8001', 'Erdgas Kindergarten', 8, 2, 2, 2, 'J', '1', '201901010000', '', NULL, NULL);

-- Entries (readings as typed, German number format). 2025: acknowledged (abgeschlossen 1) with
-- status Offen, Bearbeitung and Abgeschlossen, and open ones (all of the Volksschule's meters are
-- acknowledged, the Rathaus has open ones); 2024: acknowledged.
INSERT INTO T_EM_ENERGIE_EXTERNE_EINGABE (zaehler_id, ebbid, jahr, gruppe, energietraeger, mengeneinheit, verbrauchsstelle, ablesedatum,
    zaehlerstand, zaehlerkonstante, tankinhaltjahresmenge, einkaufsmenge, kostennetto, lagerstand,
    einfachtarif, wintertag, winternacht, sommertag, sommernacht, winter, sommer, tag, nacht, verbrauch, preisdurchschnitt, kanalverrechnung,
    anmerkung, bemerkung, status, abgeschlossen, cruid, crdat) VALUES
 ('101', 1, '2025', '1', 'Fernwärme', 'kWh', 'Übergabestation', '2025-06-30 00:00:00', '1.842.500', NULL, NULL, NULL, NULL, NULL,
    NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 'Halbjahr', 'Werte geprüft', 'Abgeschlossen', 1, 7, '2026-01-12 09:30:00'),
 ('101', 1, '2025', '1', 'Fernwärme', 'kWh', 'Übergabestation', '2025-12-31 00:00:00', '2.247.800', NULL, NULL, NULL, NULL, NULL,
    NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 'Jahresende', 'Werte geprüft', 'Abgeschlossen', 1, 7, '2026-01-12 09:30:00'),
 ('102', 1, '2025', '10', 'Strom', 'kWh', 'Hauptverteiler', '2025-12-31 00:00:00', NULL, '40', NULL, NULL, NULL, NULL,
    NULL, '1.210,5', '640,25', '980', '512,75', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 'Bearbeitung', 0, 7, '2026-01-14 11:00:00'),
 ('103', 1, '2025', '20', NULL, 'm³', 'Hausanschluss', '2025-12-31 00:00:00', '1.520', NULL, NULL, NULL, NULL, NULL,
    NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 'Ja', NULL, NULL, 'Offen', 0, 7, '2026-01-14 11:05:00'),
 ('104', 1, '2025', '2', 'Erdgas', 'm³', 'Küche', '2025-01-02 00:00:00', '48.310', '1', NULL, NULL, NULL, NULL,
    NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 'Endstand Altzähler', NULL, 'Offen', 1, 8, '2026-01-20 08:15:00'),
 ('201', 2, '2025', '1', 'Fernwärme', 'kWh', 'Schule', '2025-12-31 00:00:00', '912.400', NULL, NULL, NULL, NULL, NULL,
    NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 'Offen', 1, 8, '2026-01-21 10:00:00'),
 ('202', 2, '2025', '20', NULL, 'm³', 'Schule', '2025-12-31 00:00:00', '3.870', NULL, NULL, NULL, NULL, NULL,
    NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 'Nein', NULL, NULL, 'Offen', 1, 8, '2026-01-21 10:05:00'),
 ('301', 3, '2025', '3333', 'Heizöl extra leicht', 'l', 'Heizraum', '2025-12-31 00:00:00', NULL, NULL, '3.500', '12.000', '11.400,00', NULL,
    NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 'Lieferungen lt. Rechnung', 'Abgeschlossen', 1, 7, '2026-01-22 13:45:00'),
 ('302', 3, '2025', '3', 'Pellets', 'kg', 'Pelletslager', '2025-12-31 00:00:00', NULL, NULL, NULL, '18.000', '5.940,00', '2.000',
    NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 'Rückfrage Lagerstand', 'Bearbeitung', 1, 7, '2026-01-22 13:50:00'),
 ('401', 4, '2025', '30', NULL, 'l', NULL, '2025-12-31 00:00:00', NULL, NULL, NULL, NULL, NULL, NULL,
    NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, '3.450', '1,45', NULL, NULL, NULL, 'Offen', 0, 9, '2026-01-25 07:40:00'),
 ('101', 1, '2024', '1', 'Fernwärme', 'kWh', 'Übergabestation', '2024-12-31 00:00:00', '1.842.500', NULL, NULL, NULL, NULL, NULL,
    NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 'Abgeschlossen', 1, 7, '2025-01-10 09:00:00'),
 ('102', 1, '2024', '10', 'Strom', 'kWh', 'Hauptverteiler', '2024-12-31 00:00:00', NULL, '40', NULL, NULL, NULL, NULL,
    NULL, '1.180', '655', '1.002', '498,5', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 'Abgeschlossen', 1, 7, '2025-01-10 09:05:00'),
 ('201', 2, '2024', '1', 'Fernwärme', 'kWh', 'Schule', '2024-12-31 00:00:00', '905.100', NULL, NULL, NULL, NULL, NULL,
    NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 'Abgeschlossen', 1, 8, '2025-01-15 10:00:00');

-- Reference sizes 2024 and 2025 (areas and heights as typed); 1's 2024 and 3's 2025 acknowledged
INSERT INTO T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN (ebbid, jahr, benennung, abk, flaechenetto, flaechebrutto,
    lichteRaumhoehe, lichteBruttoFlaeche, behBruttoVol, status, abgeschlossen, cruid, crdat) VALUES
 (1, '2024', 'Hauptgebäude', 'HG', '1.850', '2.200', '2,9', '3,2', '7.040,00', 'Abgeschlossen', 1, 7, '2025-02-03 10:00:00'),
 (1, '2024', 'Zubau', 'ZB', '380', '450', '2,7', '3', '1.350,00', 'Abgeschlossen', 1, 7, '2025-02-03 10:00:00'),
 (1, '2025', 'Hauptgebäude', 'HG', '1.850', '2.200', '2,9', '3,2', '7.040,00', '', 0, 7, '2026-02-02 09:00:00'),
 (1, '2025', 'Zubau', 'ZB', '380', '450', '2,7', '3', '1.350,00', '', 0, 7, '2026-02-02 09:00:00'),
 (2, '2025', 'Schulgebäude', 'SG', '1.240', '1.460', '3,1', '3,5', '5.110,00', '', 0, 8, '2026-02-05 14:00:00'),
 (3, '2024', 'Schulgebäude', 'SG', '2.610', '3.050', '3', '3,4', '10.370,00', 'Abgeschlossen', 1, 7, '2025-02-10 08:30:00'),
 (3, '2025', 'Schulgebäude', 'SG', '2.610', '3.050', '3', '3,4', '10.370,00', 'Offen', 1, 7, '2026-02-10 08:30:00'),
 (4, '2025', 'Werkstätte', 'WS', '640', '720', '4,5', '5', '3.600,00', '', 0, 9, '2026-02-12 07:30:00');

-- Consumption per meter and year (Rathaus: heat and electricity 2023-2025; Mittelschule: oil,
-- and a sub-meter that the EKZ report leaves out)
INSERT INTO Q_SU_VB (EBB_ID, ZAEHLER_ID, JAHR, GMEH, GMKO, GMKONETTO, Tage, T) VALUES
 (1, 101, 2023, 412000, 45320, 37767, 365, 1),
 (1, 101, 2024, 398500, 44630, 37192, 366, 1),
 (1, 101, 2025, 405300, 46610, 38842, 365, 1),
 (1, 102, 2023, 128400, 28250, 23540, 365, 1),
 (1, 102, 2024, 131200, 29520, 24600, 366, 1),
 (1, 102, 2025, 126900, 27920, 23267, 365, 1),
 (3, 301, 2024, 31500, 34650, 28875, 366, 1),
 (3, 301, 2025, 29800, 31290, 26075, 365, 1);

INSERT INTO Q_SU_VB_EKZ (EBB_ID, ZAEHLER_ID, JAHR, GMEH, GMKO, GMKONETTO, Tage, T) VALUES
 (1, 101, 2023, 412000, 45320, 37767, 365, 1),
 (1, 101, 2024, 398500, 44630, 37192, 366, 1),
 (1, 101, 2025, 405300, 46610, 38842, 365, 1),
 (1, 102, 2023, 128400, 28250, 23540, 365, 1),
 (1, 102, 2024, 131200, 29520, 24600, 366, 1),
 (1, 102, 2025, 126900, 27920, 23267, 365, 1),
 (3, 301, 2024, 31500, 34650, 28875, 366, 1),
 (3, 301, 2025, 29800, 31290, 26075, 365, 1),
 (3, 303, 2025, 8200, 1804, 1503, 365, 1);

-- Heating degree days of the stations (ADRHG), reference quantity m2 and the buildings' areas
INSERT INTO T_EM_HGT (ADRHG, ORT, HGT, HTZ, JAHR) VALUES
 (1, 'Musterstadt', 3350, 212, 2023),
 (1, 'Musterstadt', 3180, 205, 2024),
 (1, 'Musterstadt', 3420, 218, 2025),
 (2, 'Musterdorf', 3610, 224, 2025);

INSERT INTO T_EM_BEZGR (BEZGR_ID, BEZGR, BEZGRNAME) VALUES
 (1, 'm2', 'Bruttogeschoßfläche'),
 (2, 'm3', 'Bruttorauminhalt');

INSERT INTO T_EM_ZUW_BEZGR_EBB (ebb_id, bezgr_id, menge, datumvon) VALUES
 (1, 1, 2400, '2015-01-01'),
 (1, 1, 2650, '2024-07-01'),
 (1, 2, 9800, '2015-01-01'),
 (3, 1, 3050, '2015-01-01');

-- Documents (category 1745, word 10) of meters: rkv_id Liegenschaft-EBB-meter-year. 5003 names
-- Liegenschaft 100002 but EBB 3 is on 100003 (gets a new rkv_id); 5004 names an EBB that does
-- not exist (nothing to move to: "Auswahl"). T_DOC_ASSIGN adds one to meter 102.
INSERT INTO ixDoc (id, name, label, ext, path, tooltip, rkvid) VALUES
 (5001, 'Rechnung Fernwärme 2025.pdf', 'Rechnung_Fernwaerme_2025', 'pdf', 'L:\FM_VIEW\GBM\100001\ENERGIEMANAGEMENT', 'L:\FM_VIEW\GBM\100001\ENERGIEMANAGEMENT', '101'),
 (5002, 'Rechnung Fernwärme 2024.pdf', 'Rechnung_Fernwaerme_2024', 'pdf', 'L:\FM_VIEW\GBM\100001\ENERGIEMANAGEMENT', 'L:\FM_VIEW\GBM\100001\ENERGIEMANAGEMENT', '101'),
 (5003, 'Lieferschein Heizöl 2025.pdf', 'Lieferschein_Heizoel_2025', 'pdf', 'L:\FM_VIEW\GBM\100002\ENERGIEMANAGEMENT', 'L:\FM_VIEW\GBM\100002\ENERGIEMANAGEMENT', '301'),
 (5004, 'Ablesung Altbestand.pdf', 'Ablesung_Altbestand', 'pdf', 'L:\FM_VIEW\GBM\100009\ENERGIEMANAGEMENT', 'L:\FM_VIEW\GBM\100009\ENERGIEMANAGEMENT', '999'),
 (5005, 'Stromrechnung 2025.pdf', 'Stromrechnung_2025', 'pdf', 'L:\FM_VIEW\GBM\100001\ENERGIEMANAGEMENT', 'L:\FM_VIEW\GBM\100001\ENERGIEMANAGEMENT', '102');

INSERT INTO T_DOC_EXT (DocID, bezeichnung, CategoryID, WID, rkv_id, laufzeitvon) VALUES
 (5001, 'Jahresrechnung Fernwärme 2025', 1745, 10, '100001-1-101-2025', '2025-01-01 00:00:00'),
 (5002, 'Jahresrechnung Fernwärme 2024', 1745, 10, '100001-1-101-2024', '2024-01-01 00:00:00'),
 (5003, 'Lieferschein Heizöl', 1745, 10, '100002-3-301-2025', '2025-03-15 00:00:00'),
 (5004, 'Ablesung Altbestand', 1745, 10, '100009-9-999-2025', '2025-05-01 00:00:00'),
 (5005, 'Stromrechnung 2025', 1745, 10, '100001-1-102-2025', '2025-01-01 00:00:00');

INSERT INTO T_DOC_ASSIGN (id, ASSIGN_TYPE, ASSIGN_KEY_STR) VALUES (9001, 2, '102');

-- Assets: meter 101's element lies under the element assigned to an app space (XID 10);
-- meter 102's element has no assigned element above it. Plan references are in DOX_PLANREF.
INSERT INTO PIDX (UID, HID) VALUES
 ('U-ROOT-100001', '/100001/'),
 ('U-WMZ-101', '/100001/HZ/WMZ101/'),
 ('U-ST-102', '/200000/ST102/');

INSERT INTO SEC_ASSIGN (Id1, Id2, XID) VALUES ('U-ROOT-100001', 'APPSPACE-ENERGIE', 10);

INSERT INTO DOX_PLANREF (REF_TYPE, DWF_NAME, RKV_ID, HID, HANDLE) VALUES
 ('Planreferenz', 'Rathaus_EG.dwf', '', '/100001/HZ/WMZ101/', '2F1A'),
 ('Zeichnungsreferenz', 'Rathaus_KG.dwf', '100001-01-KG-012', '/100001/HZ/WMZ101/', '2F1B');
