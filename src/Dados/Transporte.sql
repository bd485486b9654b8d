-- Freight tables (Transporte.mdb). TNT has one column per state and destination type
-- ("UF - CAPITAL" or "UF - Interior"), for weight bands and for the rows 'Tx Despacho',
-- '%Sobre Nfe' and 'Gris' in cidadeOrigem.
-- Created with sqlite3 when the database file is missing (see README). Numbers are
-- NUMBER DEFAULT 0 (numeric affinity, values kept as stored, a value left out reads 0), text and dates TEXT; dates as yyyy/MM/dd.

CREATE TABLE TAM (
    Pesode NUMBER DEFAULT 0,
    Pesoaté NUMBER DEFAULT 0,
    "MG-PR-RJ-SC" NUMBER DEFAULT 0,
    "DF-ES-GO-MS-RS" NUMBER DEFAULT 0,
    "BA-MT-TO" NUMBER DEFAULT 0,
    "AL-CE-PB-PE-RN-SE" NUMBER DEFAULT 0,
    "AC-AM-AP-MA-PA-PI-RO-RR" NUMBER DEFAULT 0,
    Outras NUMBER DEFAULT 0
);

CREATE TABLE Rodomax (
    cidade TEXT,
    FreteFinal NUMBER DEFAULT 0,
    icms NUMBER DEFAULT 0,
    tipo TEXT
);

CREATE TABLE TNT (
    cidadeOrigem TEXT,
    Pesode NUMBER DEFAULT 0,
    Pesoaté NUMBER DEFAULT 0,
    "SP - SÃO PAULO" NUMBER DEFAULT 0,
    "SP - Interior" NUMBER DEFAULT 0,
    "RJ - RIO DE JANEIRO" NUMBER DEFAULT 0,
    "RJ - Interior" NUMBER DEFAULT 0,
    "MG - BELO HORIZONTE" NUMBER DEFAULT 0,
    "MG - Interior" NUMBER DEFAULT 0
);

CREATE TABLE TNT_Cidades (
    uf TEXT,
    municípios TEXT,
    classificação TEXT
);
