-- Work file WPED01.mdb: Pedido1 holds the packed items, Pedido2 the copy of the order
-- being checked; Pedido3 is the third tab's table.
-- Created with sqlite3 when the database file is missing (see README). Numbers are
-- NUMBER DEFAULT 0 (numeric affinity, values kept as stored, a value left out reads 0), text and dates TEXT; dates as yyyy/MM/dd.

CREATE TABLE Pedido1 (
    Produto TEXT,
    lançamento NUMBER DEFAULT 0,
    descrição TEXT,
    Cliente NUMBER DEFAULT 0,
    qte NUMBER DEFAULT 0,
    valor NUMBER DEFAULT 0,
    desconto NUMBER DEFAULT 0,
    total NUMBER DEFAULT 0,
    Data TEXT,
    pagto NUMBER DEFAULT 0,
    Status TEXT,
    PerIcms NUMBER DEFAULT 0,
    PerIpi NUMBER DEFAULT 0,
    ValIcms NUMBER DEFAULT 0,
    ValIpi NUMBER DEFAULT 0,
    tabela TEXT,
    Descrição2 TEXT,
    faturar NUMBER DEFAULT 0,
    faturado NUMBER DEFAULT 0,
    faltas NUMBER DEFAULT 0
);

CREATE TABLE Pedido2 (
    Produto TEXT,
    lançamento NUMBER DEFAULT 0,
    descrição TEXT,
    Cliente NUMBER DEFAULT 0,
    qte NUMBER DEFAULT 0,
    valor NUMBER DEFAULT 0,
    desconto NUMBER DEFAULT 0,
    total NUMBER DEFAULT 0,
    Data TEXT,
    pagto NUMBER DEFAULT 0,
    Status TEXT,
    PerIcms NUMBER DEFAULT 0,
    PerIpi NUMBER DEFAULT 0,
    ValIcms NUMBER DEFAULT 0,
    ValIpi NUMBER DEFAULT 0,
    tabela TEXT,
    Descrição2 TEXT,
    faturar NUMBER DEFAULT 0,
    faturado NUMBER DEFAULT 0,
    faltas NUMBER DEFAULT 0
);

CREATE TABLE Pedido3 (
    Produto TEXT,
    lançamento NUMBER DEFAULT 0,
    descrição TEXT,
    Cliente NUMBER DEFAULT 0,
    qte NUMBER DEFAULT 0,
    valor NUMBER DEFAULT 0,
    desconto NUMBER DEFAULT 0,
    total NUMBER DEFAULT 0,
    Data TEXT,
    pagto NUMBER DEFAULT 0,
    Status TEXT,
    PerIcms NUMBER DEFAULT 0,
    PerIpi NUMBER DEFAULT 0,
    ValIcms NUMBER DEFAULT 0,
    ValIpi NUMBER DEFAULT 0,
    tabela TEXT,
    Descrição2 TEXT,
    faturar NUMBER DEFAULT 0,
    faturado NUMBER DEFAULT 0,
    faltas NUMBER DEFAULT 0
);
