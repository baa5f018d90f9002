-- The art inventory module's own tables.
CREATE TABLE t_ku_inventar (
    id serial PRIMARY KEY,
    inventarnr varchar(50),
    anlage varchar(50),
    unr varchar(50),
    bezeichnung varchar(250),
    kuenstler varchar(250),
    hersteller varchar(250),
    lieferant varchar(250),
    art varchar(100),
    kategorie varchar(100),
    sujet varchar(100),
    zustand varchar(100),
    abmessung varchar(100),
    papierformat varchar(100),
    gerahmt varchar(100),
    publikation varchar(250),
    kommentarprofa varchar(500),
    textdatierung varchar(100),
    datumdatierung varchar(10),
    datumaktivierung varchar(10),
    kostenstelle varchar(20),
    saport varchar(20),
    raumnr varchar(50),
    rkv_id varchar(50),
    raum_id varchar(50),
    pnr varchar(20),
    bemerkung varchar(500),
    wert_ansch double precision,
    wert_kumulafa double precision,
    wert_buchwert double precision,
    wert_verkehrswert double precision,
    datum_verkehrswert varchar(10),
    bewertung_versicherung_2020 double precision,
    vergleichsobjekt varchar(250),
    vergleich_angebot double precision,
    vergleich_schaetzwert double precision,
    vergleich_zuschlag double precision,
    datum_vergleich varchar(10)
);

-- The SAP inventory that the import reads.
CREATE TABLE t_um_inventar_kunst (
    invnr varchar(50),
    anlkl varchar(50),
    aktiv varchar(8),
    ord42 varchar(20),
    liefe varchar(250),
    typbz varchar(100),
    txt50 varchar(250),
    kostl varchar(20),
    stort varchar(20),
    raumn varchar(50),
    kansw01 numeric(14,3),
    rkvid varchar(50),
    bemerkungen varchar(500),
    herst varchar(250),
    ipa_pnr varchar(20)
);

CREATE TABLE t_um_kunst_ord42 (
    ord42 varchar(20) PRIMARY KEY,
    ord42_bezeichnung varchar(100)
);

CREATE TABLE t_um_standorte (
    standort varchar(20) PRIMARY KEY,
    bezeichnung varchar(250)
);
