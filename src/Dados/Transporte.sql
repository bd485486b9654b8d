-- Freight tables (Transporte.mdb). TNT has one column per state and destination type
-- ("UF - CAPITAL" or "UF - Interior"), for weight bands and for the rows 'Tx Despacho',
-- '%Sobre Nfe' and 'Gris' in cidadeOrigem.
-- Created with sqlite3 when the database file is missing (see README). Numbers are
-- NUMBER (numeric affinity, values kept as stored), text and dates TEXT; dates as yyyy/MM/dd.

CREATE TABLE TAM (
    Pesode NUMBER,
    Pesoaté NUMBER,
    "MG-PR-RJ-SC" NUMBER,
    "DF-ES-GO-MS-RS" NUMBER,
    "BA-MT-TO" NUMBER,
    "AL-CE-PB-PE-RN-SE" NUMBER,
    "AC-AM-AP-MA-PA-PI-RO-RR" NUMBER,
    Outras NUMBER
);

CREATE TABLE Rodomax (
    cidade TEXT,
    FreteFinal NUMBER,
    icms NUMBER,
    tipo TEXT
);

CREATE TABLE TNT (
    cidadeOrigem TEXT,
    Pesode NUMBER,
    Pesoaté NUMBER,
    "SP - SÃO PAULO" NUMBER,
    "SP - Interior" NUMBER,
    "RJ - RIO DE JANEIRO" NUMBER,
    "RJ - Interior" NUMBER,
    "MG - BELO HORIZONTE" NUMBER,
    "MG - Interior" NUMBER
);

CREATE TABLE TNT_Cidades (
    uf TEXT,
    municípios TEXT,
    classificação TEXT
);
