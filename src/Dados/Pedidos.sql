-- Main database (Pedidos.mdb): orders, products, clients and their tables.
-- Created with sqlite3 when the database file is missing (see README). Numbers are
-- NUMBER DEFAULT 0 (numeric affinity, values kept as stored, a value left out reads 0), text and dates TEXT; dates as yyyy/MM/dd.

CREATE TABLE pedidos (
    número NUMBER DEFAULT 0,
    lançamento NUMBER DEFAULT 0,
    cliente NUMBER DEFAULT 0,
    vendedor NUMBER DEFAULT 0,
    produto TEXT,
    qte NUMBER DEFAULT 0,
    valor NUMBER DEFAULT 0,
    desconto NUMBER DEFAULT 0,
    acrescimo NUMBER DEFAULT 0,
    custo NUMBER DEFAULT 0,
    data TEXT,
    Pagto NUMBER DEFAULT 0,
    Operação NUMBER DEFAULT 0,
    status TEXT,
    hora TEXT,
    nome TEXT,
    Transporte NUMBER DEFAULT 0,
    Condição NUMBER DEFAULT 0,
    obs TEXT,
    SeuPedido TEXT,
    flag TEXT,
    cupom NUMBER DEFAULT 0,
    PerIcms NUMBER DEFAULT 0,
    ValIcms NUMBER DEFAULT 0,
    PerIpi NUMBER DEFAULT 0,
    ValIpi NUMBER DEFAULT 0,
    DatadeEntrega TEXT,
    comissao NUMBER DEFAULT 0,
    referência TEXT,
    tabela TEXT,
    ComissRepres NUMBER DEFAULT 0,
    TipoPedido TEXT,
    StatusPedido TEXT,
    NumNota TEXT,
    Representante NUMBER DEFAULT 0,
    Volume TEXT,
    Descrição TEXT,
    Descrição2 TEXT,
    Faturar NUMBER DEFAULT 0,
    Faturado NUMBER DEFAULT 0,
    Pendente NUMBER DEFAULT 0,
    faltas NUMBER DEFAULT 0,
    itemcompra NUMBER DEFAULT 0,
    localização TEXT,
    PesoBruto NUMBER DEFAULT 0,
    DadosEntrega TEXT,
    PesoProduto NUMBER DEFAULT 0,
    VolumeAltura NUMBER DEFAULT 0,
    VolumeLargura NUMBER DEFAULT 0,
    VolumeProfundidade NUMBER DEFAULT 0,
    PesoEmbalagem NUMBER DEFAULT 0,
    VolumeTotal NUMBER DEFAULT 0,
    DataRecebida TEXT,
    DataRecebidaPor TEXT,
    DataRecebidaDoc TEXT,
    NotaFiscal TEXT,
    Emissão TEXT,
    Orçamento TEXT,
    Cancelado NUMBER DEFAULT 0,
    DataCancelado TEXT,
    CanceladoObs TEXT,
    CustoPedido NUMBER DEFAULT 0,
    FormaPagto NUMBER DEFAULT 0
);

CREATE TABLE produtos (
    estoque_codigo TEXT,
    estoque_referência TEXT,
    estoque_descrição TEXT,
    estoque_descrição2 TEXT,
    estoque_DescrReduzida TEXT,
    estoque_CodBarras TEXT,
    Estoque_Anterior NUMBER DEFAULT 0,
    entradas NUMBER DEFAULT 0,
    Saídas NUMBER DEFAULT 0,
    estoque_reserva NUMBER DEFAULT 0,
    estoque_minimo NUMBER DEFAULT 0,
    estoque_pedido NUMBER DEFAULT 0,
    estoque_custoMédio NUMBER DEFAULT 0,
    estoque_CustoReposição NUMBER DEFAULT 0,
    estoque_avista NUMBER DEFAULT 0,
    estoque_tabela NUMBER DEFAULT 0,
    estoque_promocao NUMBER DEFAULT 0,
    estoque_desconto NUMBER DEFAULT 0,
    estoque_clafiscal TEXT,
    estoque_pesoliq NUMBER DEFAULT 0,
    estoque_pesobru NUMBER DEFAULT 0,
    estoque_unidade TEXT,
    estoque_codfor TEXT,
    estoque_ultdata TEXT,
    estoque_ultqte TEXT,
    estoque_ultcusto NUMBER DEFAULT 0,
    estoque_ultprazo TEXT,
    estoque_linha TEXT,
    estoque_setor TEXT,
    estoque_figura TEXT,
    estoque_memo TEXT,
    estoque_icms NUMBER DEFAULT 0,
    estoque_Cadastro TEXT,
    estoque_UltVenda TEXT,
    estoque_margem NUMBER DEFAULT 0,
    estoque_margem2 NUMBER DEFAULT 0,
    estoque_margem3 NUMBER DEFAULT 0,
    estoque_marca TEXT,
    estoque_grade NUMBER DEFAULT 0,
    estoque_ativo NUMBER DEFAULT 0,
    Moeda NUMBER DEFAULT 0,
    estoque_local TEXT,
    TipoProduto TEXT,
    SitTributária TEXT,
    decimais TEXT,
    comissionar NUMBER DEFAULT 0,
    BaixaEstoque NUMBER DEFAULT 0,
    IcmsBaseCalc NUMBER DEFAULT 0,
    SubstTributária TEXT,
    CodSubstTributária TEXT,
    SubstMargem TEXT,
    SitTribIpi TEXT,
    CodEnquadIPi TEXT,
    ModalBCIcms TEXT,
    ModalBCIcmsSubst TEXT,
    IcmsSubsTTrib NUMBER DEFAULT 0,
    cfop TEXT,
    NCM TEXT,
    PerComissao NUMBER DEFAULT 0,
    Tributo NUMBER DEFAULT 0,
    TributoST NUMBER DEFAULT 0,
    Cubagem NUMBER DEFAULT 0,
    codbarrascaixa TEXT,
    codbarrascaixaQtde NUMBER DEFAULT 0
);

CREATE TABLE clientes (
    CodigoCliente NUMBER DEFAULT 0,
    RazaoSocial TEXT,
    Pessoa TEXT,
    CgcCpf TEXT,
    Rg_inscr TEXT,
    classificação TEXT,
    sexo TEXT,
    nascto TEXT,
    anotações TEXT,
    Cadastro TEXT,
    Alteração TEXT,
    seguimento TEXT,
    Situação TEXT,
    Representante NUMBER DEFAULT 0,
    Sobrenome TEXT,
    profissão TEXT,
    UltCompra TEXT,
    Email TEXT,
    Regiao NUMBER DEFAULT 0,
    LimiteCredito NUMBER DEFAULT 0,
    correspondência TEXT,
    emailNfe TEXT,
    suframa TEXT,
    ipisuspenso NUMBER DEFAULT 0
);

CREATE TABLE enderecos (
    CodCli NUMBER DEFAULT 0,
    Codigo NUMBER DEFAULT 0,
    Descricao TEXT,
    Rua TEXT,
    Numero TEXT,
    Complemento TEXT,
    Bairro TEXT,
    Cidade TEXT,
    CEP TEXT,
    Estado TEXT,
    CodMunicípio TEXT
);

CREATE TABLE telefones (
    CodCli NUMBER DEFAULT 0,
    Codigo NUMBER DEFAULT 0,
    Descricao TEXT,
    Telefone TEXT,
    c TEXT,
    Contato TEXT,
    Ramal TEXT
);

-- The seller's code is text: the Operador combo is selected by the code as text.
CREATE TABLE vendedores (
    código TEXT,
    nome TEXT
);

CREATE TABLE empresa (
    código NUMBER DEFAULT 0,
    Empresa TEXT,
    cgc TEXT,
    IEstadual TEXT,
    Endereço TEXT,
    Numero TEXT,
    Bairro TEXT,
    Cidade TEXT,
    Estado TEXT,
    Cep TEXT,
    Contato TEXT,
    Fone TEXT,
    Fax TEXT,
    EndCobrança TEXT,
    EndEntrega TEXT,
    Atualiza_Pedido TEXT,
    Ibge TEXT,
    Fantasia TEXT,
    CodMunicipio TEXT,
    Regime TEXT,
    BancoDeDados TEXT,
    NomeDoUsuario TEXT,
    Servidor TEXT,
    NomeDoBanco TEXT,
    Usuario TEXT,
    Senha TEXT,
    TipoDataSQL TEXT,
    TipoBcoDados TEXT,
    Porta TEXT
);

CREATE TABLE estados (
    Sigla TEXT,
    Estado TEXT,
    SitTributária TEXT,
    Icms NUMBER DEFAULT 0,
    AliqInterna NUMBER DEFAULT 0,
    FCP NUMBER DEFAULT 0,
    Margem NUMBER DEFAULT 0,
    atualização TEXT,
    Transporte NUMBER DEFAULT 0,
    IEST TEXT
);

CREATE TABLE regiao (
    codigo NUMBER DEFAULT 0,
    descricao TEXT
);

CREATE TABLE statuspedido (
    codigo TEXT,
    Status TEXT
);

CREATE TABLE PedidosStatus (
    Codigo TEXT,
    Status TEXT,
    dataStatus TEXT,
    dataRecebida TEXT,
    RecebidoPor TEXT,
    Documento TEXT,
    Obs TEXT,
    número NUMBER DEFAULT 0
);

CREATE TABLE pedidosvolume (
    número NUMBER DEFAULT 0,
    volumes NUMBER DEFAULT 0,
    VolumeInicio TEXT,
    VolumeFim TEXT,
    Altura NUMBER DEFAULT 0,
    largura NUMBER DEFAULT 0,
    Profundidade NUMBER DEFAULT 0,
    PesoProduto NUMBER DEFAULT 0,
    PesoEmbalagem NUMBER DEFAULT 0,
    PesoTotal NUMBER DEFAULT 0,
    ValorFrete NUMBER DEFAULT 0,
    Status TEXT,
    NotaFiscal TEXT,
    ValorNfe NUMBER DEFAULT 0
);

CREATE TABLE orçamentos (
    número NUMBER DEFAULT 0,
    cliente NUMBER DEFAULT 0,
    Data TEXT,
    objeto TEXT,
    marca TEXT,
    modêlo TEXT,
    côr TEXT,
    série TEXT,
    ano TEXT,
    obs TEXT,
    vendedor TEXT,
    flag TEXT,
    prazo TEXT,
    condições TEXT,
    Anotação1 TEXT,
    Anotação2 TEXT,
    Anotação3 TEXT,
    Anotação4 TEXT,
    Anotação5 TEXT,
    Anotação6 TEXT,
    Label14 TEXT,
    Label15 TEXT,
    Label22 TEXT,
    Valor1 TEXT,
    valor2 NUMBER DEFAULT 0,
    Valor3 NUMBER DEFAULT 0,
    Valor4 NUMBER DEFAULT 0,
    Valor5 NUMBER DEFAULT 0,
    Valor6 NUMBER DEFAULT 0,
    Frete NUMBER DEFAULT 0
);

CREATE TABLE orça_itens (
    número NUMBER DEFAULT 0,
    Lançamento NUMBER DEFAULT 0,
    NumPedido NUMBER DEFAULT 0,
    produto TEXT,
    qte NUMBER DEFAULT 0,
    descricao TEXT,
    pedido TEXT,
    referência TEXT,
    original TEXT,
    valor NUMBER DEFAULT 0,
    descto NUMBER DEFAULT 0,
    BaseIcmsST NUMBER DEFAULT 0,
    ValIcmsST NUMBER DEFAULT 0,
    dataentrega TEXT
);

CREATE TABLE tipopedido (
    codigo TEXT,
    tipo TEXT
);

CREATE TABLE transportadora (
    código NUMBER DEFAULT 0,
    empresa TEXT,
    fone1 TEXT
);

CREATE TABLE localização (
    código NUMBER DEFAULT 0,
    descrição TEXT
);

CREATE TABLE condições (
    código NUMBER DEFAULT 0,
    descrição TEXT
);

CREATE TABLE operação (
    códigooperação NUMBER DEFAULT 0,
    descroperação TEXT
);

CREATE TABLE situação (
    sit_codigo NUMBER DEFAULT 0,
    sit_descrição TEXT
);

CREATE TABLE classificação (
    class_codigo NUMBER DEFAULT 0,
    class_descrição TEXT
);

CREATE TABLE usuarios (
    idUsuario NUMBER DEFAULT 0,
    Usuario TEXT,
    Senha TEXT,
    Ativo TEXT,
    Tipo TEXT,
    Bloqueado TEXT,
    Data TEXT
);
