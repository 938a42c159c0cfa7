-- Schema of the program's databases (see README): nss is the company's accounting database (the
-- connection's default), ctb the plan of accounts (strBD_PlanoContas), selteza the users.
-- Tables that the code creates itself (backup, contabilizacao, temp_balancete_vida,
-- rel_concialiacao, the TEMPORARY ones) stay with the code.
CREATE DATABASE IF NOT EXISTS nss CHARACTER SET utf8mb4;
CREATE DATABASE IF NOT EXISTS ctb CHARACTER SET utf8mb4;
CREATE DATABASE IF NOT EXISTS selteza CHARACTER SET utf8mb4;

-- ---------------------------------------------------------------- selteza
CREATE TABLE IF NOT EXISTS selteza.usuarios (
  id int NOT NULL PRIMARY KEY,
  nome varchar(100) NOT NULL,
  login varchar(30) NOT NULL UNIQUE,
  senha char(64) NOT NULL COMMENT 'SHA2(senha, 256)',
  perfil_menus int NOT NULL DEFAULT 0,
  ativo char(1) NOT NULL DEFAULT 'S'
);
-- GetConfigPrincipal / SetConfigPrincipal: settings shared by every company database.
CREATE TABLE IF NOT EXISTS selteza.config (
  chave varchar(150) NOT NULL PRIMARY KEY,
  valor text,
  descricao varchar(255)
);

-- ---------------------------------------------------------------- nss
-- GetConfig / SetConfig
CREATE TABLE IF NOT EXISTS nss.config (
  chave varchar(150) NOT NULL PRIMARY KEY,
  tipo varchar(20) NOT NULL DEFAULT 'String',
  valor text,
  descricao varchar(255)
);
-- The regionals offered by frmSelecionarRegional.
CREATE TABLE IF NOT EXISTS nss.regional (
  id int NOT NULL PRIMARY KEY,
  nome varchar(100) NOT NULL,
  id_empresa int NOT NULL,
  id_negocio int NOT NULL DEFAULT 0,
  bd_plano_contas varchar(64) NOT NULL
);
CREATE TABLE IF NOT EXISTS nss.empresa (
  id int NOT NULL AUTO_INCREMENT PRIMARY KEY,
  razao_social varchar(200), cnpj varchar(20), uf char(2), inscricao_estadual varchar(20),
  inscricao_municipal varchar(20), cod_cidade varchar(10), cidade varchar(100), nire varchar(20),
  fone varchar(20)
);
-- The menu permissions: the systems, the menu tree GravaMenusSistema stores, and per profile
-- (permissao) whether each item is enabled.
CREATE TABLE IF NOT EXISTS nss.sistema (
  id int NOT NULL PRIMARY KEY,
  prefixo varchar(20) NOT NULL,
  nome varchar(100)
);
CREATE TABLE IF NOT EXISTS nss.sistema_menu (
  id_sistema int NOT NULL,
  id_detalhe int NOT NULL,
  name varchar(150) NOT NULL,
  texto varchar(200),
  name_pai varchar(150),
  PRIMARY KEY (id_sistema, name)
);
CREATE TABLE IF NOT EXISTS nss.permissao_menu (
  id int NOT NULL PRIMARY KEY,
  descricao varchar(100) NOT NULL
);
CREATE TABLE IF NOT EXISTS nss.permissao_menu_det (
  id_sistema int NOT NULL,
  id_permissao int NOT NULL,
  id_detalhe int NOT NULL,
  name varchar(150) NOT NULL,
  habilitado tinyint NOT NULL DEFAULT 1,
  PRIMARY KEY (id_sistema, id_permissao, name)
);
-- Audit trail (GravaRastreamento).
CREATE TABLE IF NOT EXISTS nss.rastreamento (
  id int NOT NULL AUTO_INCREMENT PRIMARY KEY,
  data_hora datetime NOT NULL,
  id_usuario int, login_usuario varchar(30), id_empresa int,
  descricao varchar(500)
);
-- Journal: entries and their lines.
CREATE TABLE IF NOT EXISTS nss.diario (
  id int NOT NULL AUTO_INCREMENT PRIMARY KEY,
  data date NOT NULL,
  anomes int,
  tipo char(1) NOT NULL DEFAULT 'R',
  id_origem int NOT NULL DEFAULT 0,
  partida char(1),
  KEY (data)
);
CREATE TABLE IF NOT EXISTS nss.diario_det (
  id int NOT NULL AUTO_INCREMENT PRIMARY KEY,
  id_diario int NOT NULL,
  id_conta int NOT NULL,
  conta_formatada varchar(30),
  descricao_conta varchar(200),
  valor decimal(18,2) NOT NULL DEFAULT 0,
  deb_cred char(1) NOT NULL,
  descricao_historico_padrao varchar(255),
  data_bmp date,
  KEY (id_diario), KEY (id_conta)
);
-- Monthly balances per book (tipo R, S, F, 2) and the BMP tables built from them.
CREATE TABLE IF NOT EXISTS nss.saldo (
  id int NOT NULL AUTO_INCREMENT PRIMARY KEY,
  anomes int NOT NULL, id_conta int NOT NULL, conta_formatada varchar(30), conta_impressao varchar(30),
  saldo_anterior decimal(18,2) DEFAULT 0, debito decimal(18,2) DEFAULT 0, credito decimal(18,2) DEFAULT 0,
  saldo_atual decimal(18,2) DEFAULT 0, tipo char(1),
  KEY (anomes, tipo, id_conta)
);
CREATE TABLE IF NOT EXISTS nss.tmp_saldo (
  id_conta int NOT NULL, saldo_atual decimal(18,2) DEFAULT 0, tipo char(1)
);
CREATE TABLE IF NOT EXISTS nss.saldo_bmp (
  id int NOT NULL AUTO_INCREMENT PRIMARY KEY,
  anomes int NOT NULL, id_conta int NOT NULL, conta_formatada varchar(30), conta_impressao varchar(30),
  descricao_conta varchar(200), grau int, tipo char(1),
  saldo_anterior decimal(18,2) DEFAULT 0, debito decimal(18,2) DEFAULT 0, credito decimal(18,2) DEFAULT 0,
  saldo_atual decimal(18,2) DEFAULT 0, imprimir tinyint DEFAULT 1,
  KEY (anomes, tipo, id_conta)
);
CREATE TABLE IF NOT EXISTS nss.bmp_r (
  anomes int NOT NULL, id_conta int NOT NULL, conta_formatada varchar(30), conta_impressao varchar(30),
  descricao_conta varchar(200), grau int, tipo_conta char(1),
  saldo_anterior decimal(18,2) DEFAULT 0, debito decimal(18,2) DEFAULT 0, credito decimal(18,2) DEFAULT 0,
  saldo_atual decimal(18,2) DEFAULT 0,
  KEY (anomes, id_conta)
);
CREATE TABLE IF NOT EXISTS nss.bmp_s LIKE nss.bmp_r;
CREATE TABLE IF NOT EXISTS nss.bmp_f LIKE nss.bmp_r;
CREATE TABLE IF NOT EXISTS nss.bmp_2 LIKE nss.bmp_r;
CREATE TABLE IF NOT EXISTS nss.tmp_saldo_bmp (
  anomes int NOT NULL, id_conta int NOT NULL, conta_formatada varchar(30), conta_impressao varchar(30),
  descricao_conta varchar(200), grau int,
  saldo_anterior decimal(18,2) DEFAULT 0, debito decimal(18,2) DEFAULT 0, credito decimal(18,2) DEFAULT 0,
  saldo_atual decimal(18,2) DEFAULT 0, tipo char(1), imprimir tinyint DEFAULT 1,
  KEY (anomes, id_conta)
);
CREATE TABLE IF NOT EXISTS nss.tmp_bmp_saldo (
  anomes int NOT NULL, id_conta int NOT NULL, conta_formatada varchar(30), conta_impressao varchar(30),
  descricao_conta varchar(200), grau int, tipo char(1), imprimir tinyint DEFAULT 1,
  saldo_reg decimal(18,2) DEFAULT 0, saldo_soc decimal(18,2) DEFAULT 0, saldo_fisc decimal(18,2) DEFAULT 0,
  KEY (anomes, id_conta)
);
-- ECD registers kept by frmExportacaoECD, one line per register, user, year and layout version.
CREATE TABLE IF NOT EXISTS nss.arquivos_ecd (
  id int NOT NULL AUTO_INCREMENT PRIMARY KEY,
  cod_registro varchar(4) NOT NULL, anoref varchar(4) NOT NULL, versao_arq varchar(10),
  layout_arquivo text, id_usuario int, DataInclusao datetime
);
CREATE TABLE IF NOT EXISTS nss.rel_trans_atividades (
  id_usuario int, atividade varchar(50),
  valor_geracao decimal(18,2) DEFAULT 0, valor_transmissao decimal(18,2) DEFAULT 0,
  valor_distribuicao decimal(18,2) DEFAULT 0, valor_comercializacao decimal(18,2) DEFAULT 0,
  valor_total decimal(18,2) DEFAULT 0,
  percentual_geracao decimal(9,4) DEFAULT 0, percentual_transmissao decimal(9,4) DEFAULT 0,
  percentual_distribuicao decimal(9,4) DEFAULT 0, percentual_comercializacao decimal(9,4) DEFAULT 0,
  percentual_total decimal(9,4) DEFAULT 0
);

-- ---------------------------------------------------------------- ctb (strBD_PlanoContas)
CREATE TABLE IF NOT EXISTS ctb.plano_contas (
  id int NOT NULL AUTO_INCREMENT PRIMARY KEY,
  conta varchar(30) NOT NULL, conta_impressao varchar(30), conta_empresa varchar(30),
  descricao varchar(200), grau int, tipo char(1) COMMENT 'S sintética, A analítica',
  ativo tinyint NOT NULL DEFAULT 1, id_empresa int NOT NULL DEFAULT 0,
  regulatoria tinyint DEFAULT 1, societaria tinyint DEFAULT 1, fiscal tinyint DEFAULT 1, fiscal2 tinyint DEFAULT 1,
  id_pc_antigo int DEFAULT 0,
  conta_receita_fcont varchar(30), conta_receita_ecd varchar(30),
  grupo_bp varchar(10), grupo_dre varchar(10), grupo_dmpl varchar(10),
  id_usuario int, data_hora_usuario datetime,
  KEY (conta), KEY (id_pc_antigo)
);
CREATE TABLE IF NOT EXISTS ctb.plano_contas_antigo (
  id int NOT NULL AUTO_INCREMENT PRIMARY KEY,
  conta_formatada varchar(30), descricao varchar(200), id_empresa int NOT NULL DEFAULT 0
);
CREATE TABLE IF NOT EXISTS ctb.plano_contas_referencial (
  id varchar(20) NOT NULL, descricao varchar(200), somatorio char(1) DEFAULT 'N', tipo char(4),
  calculo text, id_empresa int DEFAULT 0, KEY kid (id)
);
CREATE TABLE IF NOT EXISTS ctb.transferencia_atividade (
  id int NOT NULL AUTO_INCREMENT PRIMARY KEY,
  id_conta int, conta varchar(30), conta_impressao varchar(30), descricao varchar(200), grau int,
  id_conta_debito int, conta_debito varchar(30), conta_impressao_debito varchar(30),
  id_conta_credito int, conta_credito varchar(30), conta_impressao_credito varchar(30),
  descricao_transferencia varchar(200), id_empresa int DEFAULT 0
);
CREATE TABLE IF NOT EXISTS ctb.transferencia_atv_soma (
  id_conta_adm int, conta_adm varchar(30), conta_lancto varchar(30), id_empresa int DEFAULT 0
);
