-- Work file WPED01.mdb: Pedido1 holds the packed items, Pedido2 the copy of the order
-- being checked; Pedido3 is the third tab's table.
-- Created with sqlite3 when the database file is missing (see README). Numbers are
-- NUMBER (numeric affinity, values kept as stored), text and dates TEXT; dates as yyyy/MM/dd.

CREATE TABLE Pedido1 (
    Produto TEXT,
    lançamento NUMBER,
    descrição TEXT,
    Cliente NUMBER,
    qte NUMBER,
    valor NUMBER,
    desconto NUMBER,
    total NUMBER,
    Data TEXT,
    pagto NUMBER,
    Status TEXT,
    PerIcms NUMBER,
    PerIpi NUMBER,
    ValIcms NUMBER,
    ValIpi NUMBER,
    tabela TEXT,
    Descrição2 TEXT,
    faturar NUMBER,
    faturado NUMBER,
    faltas NUMBER
);

CREATE TABLE Pedido2 (
    Produto TEXT,
    lançamento NUMBER,
    descrição TEXT,
    Cliente NUMBER,
    qte NUMBER,
    valor NUMBER,
    desconto NUMBER,
    total NUMBER,
    Data TEXT,
    pagto NUMBER,
    Status TEXT,
    PerIcms NUMBER,
    PerIpi NUMBER,
    ValIcms NUMBER,
    ValIpi NUMBER,
    tabela TEXT,
    Descrição2 TEXT,
    faturar NUMBER,
    faturado NUMBER,
    faltas NUMBER
);

CREATE TABLE Pedido3 (
    Produto TEXT,
    lançamento NUMBER,
    descrição TEXT,
    Cliente NUMBER,
    qte NUMBER,
    valor NUMBER,
    desconto NUMBER,
    total NUMBER,
    Data TEXT,
    pagto NUMBER,
    Status TEXT,
    PerIcms NUMBER,
    PerIpi NUMBER,
    ValIcms NUMBER,
    ValIpi NUMBER,
    tabela TEXT,
    Descrição2 TEXT,
    faturar NUMBER,
    faturado NUMBER,
    faltas NUMBER
);
