-- Sample rows for the example host: a property with two objects, rooms, cost centres, staff,
-- SAP locations, a few inventory items and a few rows to import.
INSERT INTO t_liegenschaft VALUES ('100001', 'Schloss Garla');
INSERT INTO t_objekt VALUES ('100001', '001', 'Hauptgebäude'), ('100001', '002', 'Remise');
INSERT INTO qrr_raum VALUES
    ('100001-001-EG-0001', 'E.01', 'RB-101', 'Foyer'),
    ('100001-001-EG-0002', '', 'RB-102', 'Saal'),
    ('100001-001-OG-0001', 'O.01', 'RB-201', 'Büro'),
    ('100001-002-EG-0001', '', '', 'Lager');
INSERT INTO t_kosten VALUES ('4711', 'Verwaltung'), ('4712', 'Museum');
INSERT INTO t_personal VALUES ('1234567', 'Maria Huber'), ('7654321', 'Josef Berger');
INSERT INTO t_um_standorte VALUES ('S01', 'Depot Nord'), ('S02', 'Schloss');
INSERT INTO t_um_kunst_ord42 VALUES ('GEM', 'Gemälde'), ('SKU', 'Skulptur');
INSERT INTO s_column_displayname VALUES ('Kunst', 'inventarnr', 'Inventarnummer'), ('Kunst', 'bezeichnung', 'Titel'), ('Kunst', 'kuenstler', 'Künstler');

INSERT INTO t_ku_inventar (inventarnr, bezeichnung, kuenstler, art, kategorie, kostenstelle, rkv_id, raum_id, wert_ansch, datumaktivierung, pnr, bemerkung) VALUES
    ('7', 'Abendstimmung', 'Anna Maler', 'Gemälde', 'Öl', '4711', '100001-001', '100001-001-EG-0001', 1200.50, '01.02.2019', '1234567', 'Rahmen <restauriert> & gereinigt'),
    ('12', 'Der Wanderer', 'Bruno Bildhauer', 'Skulptur', 'Bronze', '4712', '100001-001', '100001-001-EG-0002', 8000.00, '15.03.2019', NULL, ''),
    ('103', 'Stillleben', 'Anna Maler', 'Gemälde', 'Aquarell', '4711', '100001-002', '100001-002-EG-0001', 450.00, NULL, NULL, NULL),
    ('25', 'Ohne Titel', 'Carla Druck', 'Grafik', 'Radierung', '4712', NULL, NULL, 90.00, NULL, NULL, NULL);

INSERT INTO t_um_inventar_kunst VALUES
    ('K20/1', 'KUNST', '20190315', 'GEM', 'Galerie Nord', '80x60', 'Flusslandschaft', '4711', 'S01', '0.12', 1234.565, '100001-001', 'aus SAP', 'Dora Öl', '1234567'),
    ('K20/2', 'KUNST', '2019', 'XYZ', 'Galerie Süd', '40x40', 'Kopf', '4712', 'S02', '', 99.125, '100001-002', '', 'Emil Stein', '');
