-- Main database (Pedidos.mdb): orders, products, clients and their tables.
-- Created with sqlite3 when the database file is missing (see README). Numbers are
-- NUMBER (numeric affinity, values kept as stored), text and dates TEXT; dates as yyyy/MM/dd.

CREATE TABLE pedidos (
    número NUMBER,
    lançamento NUMBER,
    cliente NUMBER,
    vendedor NUMBER,
    produto TEXT,
    qte NUMBER,
    valor NUMBER,
    desconto NUMBER,
    acrescimo NUMBER,
    custo NUMBER,
    data TEXT,
    Pagto NUMBER,
    Operação NUMBER,
    status TEXT,
    hora TEXT,
    nome TEXT,
    Transporte NUMBER,
    Condição NUMBER,
    obs TEXT,
    SeuPedido TEXT,
    flag TEXT,
    cupom NUMBER,
    PerIcms NUMBER,
    ValIcms NUMBER,
    PerIpi NUMBER,
    ValIpi NUMBER,
    DatadeEntrega TEXT,
    comissao NUMBER,
    referência TEXT,
    tabela TEXT,
    ComissRepres NUMBER,
    TipoPedido TEXT,
    StatusPedido TEXT,
    NumNota TEXT,
    Representante NUMBER,
    Volume TEXT,
    Descrição TEXT,
    Descrição2 TEXT,
    Faturar NUMBER,
    Faturado NUMBER,
    Pendente NUMBER,
    faltas NUMBER,
    itemcompra NUMBER,
    localização TEXT,
    PesoBruto NUMBER,
    DadosEntrega TEXT,
    PesoProduto NUMBER,
    VolumeAltura NUMBER,
    VolumeLargura NUMBER,
    VolumeProfundidade NUMBER,
    PesoEmbalagem NUMBER,
    VolumeTotal NUMBER,
    DataRecebida TEXT,
    DataRecebidaPor TEXT,
    DataRecebidaDoc TEXT,
    NotaFiscal TEXT,
    Emissão TEXT,
    Orçamento TEXT,
    Cancelado NUMBER,
    DataCancelado TEXT,
    CanceladoObs TEXT,
    CustoPedido NUMBER,
    FormaPagto NUMBER
);

CREATE TABLE produtos (
    estoque_codigo TEXT,
    estoque_referência TEXT,
    estoque_descrição TEXT,
    estoque_descrição2 TEXT,
    estoque_DescrReduzida TEXT,
    estoque_CodBarras TEXT,
    Estoque_Anterior NUMBER,
    entradas NUMBER,
    Saídas NUMBER,
    estoque_reserva NUMBER,
    estoque_minimo NUMBER,
    estoque_pedido NUMBER,
    estoque_custoMédio NUMBER,
    estoque_CustoReposição NUMBER,
    estoque_avista NUMBER,
    estoque_tabela NUMBER,
    estoque_promocao NUMBER,
    estoque_desconto NUMBER,
    estoque_clafiscal TEXT,
    estoque_pesoliq NUMBER,
    estoque_pesobru NUMBER,
    estoque_unidade TEXT,
    estoque_codfor TEXT,
    estoque_ultdata TEXT,
    estoque_ultqte TEXT,
    estoque_ultcusto NUMBER,
    estoque_ultprazo TEXT,
    estoque_linha TEXT,
    estoque_setor TEXT,
    estoque_figura TEXT,
    estoque_memo TEXT,
    estoque_icms NUMBER,
    estoque_Cadastro TEXT,
    estoque_UltVenda TEXT,
    estoque_margem NUMBER,
    estoque_margem2 NUMBER,
    estoque_margem3 NUMBER,
    estoque_marca TEXT,
    estoque_grade NUMBER,
    estoque_ativo NUMBER,
    Moeda NUMBER,
    estoque_local TEXT,
    TipoProduto TEXT,
    SitTributária TEXT,
    decimais TEXT,
    comissionar NUMBER,
    BaixaEstoque NUMBER,
    IcmsBaseCalc NUMBER,
    SubstTributária TEXT,
    CodSubstTributária TEXT,
    SubstMargem TEXT,
    SitTribIpi TEXT,
    CodEnquadIPi TEXT,
    ModalBCIcms TEXT,
    ModalBCIcmsSubst TEXT,
    IcmsSubsTTrib NUMBER,
    cfop TEXT,
    NCM TEXT,
    PerComissao NUMBER,
    Tributo NUMBER,
    TributoST NUMBER,
    Cubagem NUMBER,
    codbarrascaixa TEXT,
    codbarrascaixaQtde NUMBER
);

CREATE TABLE clientes (
    CodigoCliente NUMBER,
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
    Representante NUMBER,
    Sobrenome TEXT,
    profissão TEXT,
    UltCompra TEXT,
    Email TEXT,
    Regiao NUMBER,
    LimiteCredito NUMBER,
    correspondência TEXT,
    emailNfe TEXT,
    suframa TEXT,
    ipisuspenso NUMBER
);

CREATE TABLE enderecos (
    CodCli NUMBER,
    Codigo NUMBER,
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
    CodCli NUMBER,
    Codigo NUMBER,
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
    código NUMBER,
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
    Icms NUMBER,
    AliqInterna NUMBER,
    FCP NUMBER,
    Margem NUMBER,
    atualização TEXT,
    Transporte NUMBER,
    IEST TEXT
);

CREATE TABLE regiao (
    codigo NUMBER,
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
    número NUMBER
);

CREATE TABLE pedidosvolume (
    número NUMBER,
    volumes NUMBER,
    VolumeInicio TEXT,
    VolumeFim TEXT,
    Altura NUMBER,
    largura NUMBER,
    Profundidade NUMBER,
    PesoProduto NUMBER,
    PesoEmbalagem NUMBER,
    PesoTotal NUMBER,
    ValorFrete NUMBER,
    Status TEXT,
    NotaFiscal TEXT,
    ValorNfe NUMBER
);

CREATE TABLE orçamentos (
    número NUMBER,
    cliente NUMBER,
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
    valor2 NUMBER,
    Valor3 NUMBER,
    Valor4 NUMBER,
    Valor5 NUMBER,
    Valor6 NUMBER,
    Frete NUMBER
);

CREATE TABLE orça_itens (
    número NUMBER,
    Lançamento NUMBER,
    NumPedido NUMBER,
    produto TEXT,
    qte NUMBER,
    descricao TEXT,
    pedido TEXT,
    referência TEXT,
    original TEXT,
    valor NUMBER,
    descto NUMBER,
    BaseIcmsST NUMBER,
    ValIcmsST NUMBER,
    dataentrega TEXT
);

CREATE TABLE tipopedido (
    codigo TEXT,
    tipo TEXT
);

CREATE TABLE transportadora (
    código NUMBER,
    empresa TEXT,
    fone1 TEXT
);

CREATE TABLE localização (
    código NUMBER,
    descrição TEXT
);

CREATE TABLE condições (
    código NUMBER,
    descrição TEXT
);

CREATE TABLE operação (
    códigooperação NUMBER,
    descroperação TEXT
);

CREATE TABLE situação (
    sit_codigo NUMBER,
    sit_descrição TEXT
);

CREATE TABLE classificação (
    class_codigo NUMBER,
    class_descrição TEXT
);

CREATE TABLE usuarios (
    idUsuario NUMBER,
    Usuario TEXT,
    Senha TEXT,
    Ativo TEXT,
    Tipo TEXT,
    Bloqueado TEXT,
    Data TEXT
);
