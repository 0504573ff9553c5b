-- Tables that MelreTo reads. Envio_Emails adds arquivoAnexo and EmailDestino to
-- tblEmail_a_Enviar itself when they are missing.
CREATE TABLE tblDadosEmpresa (
    CodigoEmpresa int NOT NULL PRIMARY KEY,
    RasaoSocial nvarchar(200),
    CnpjEmpresa nvarchar(20)
);
CREATE TABLE tblEmail_a_Enviar (
    id int NOT NULL PRIMARY KEY,
    Tipo_Uso nvarchar(50),
    assunto_Email nvarchar(200),
    Mensagem_Email nvarchar(max),
    Selecionar_Email nvarchar(50),
    Funcao nvarchar(50),
    Cod_cliente nvarchar(50),
    Situacao nvarchar(20)
);
CREATE TABLE tblSoftwereHouse (
    Cod int NOT NULL PRIMARY KEY,
    NomeFantasia nvarchar(200),
    Email nvarchar(200)
);
CREATE TABLE tblFuncionario (
    Cod int NOT NULL PRIMARY KEY,
    NomeFuncionario nvarchar(200),
    Email nvarchar(200),
    Permissao nvarchar(50),
    Situacao nvarchar(20)
);
CREATE TABLE tblCliente (
    Cod int NOT NULL PRIMARY KEY,
    NomeCliente nvarchar(200),
    EmailCliente nvarchar(200)
);
