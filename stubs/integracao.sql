-- Stand-in for the FCONT integration database (another program's, named by the config key
-- integracao.bd.ContabNSS): just the tables and columns the ECD/FCONT export reads.
CREATE DATABASE IF NOT EXISTS integracao CHARACTER SET utf8mb4;
CREATE TABLE IF NOT EXISTS integracao.ctb_diario_header (
  id_header int NOT NULL PRIMARY KEY,
  data_lcto date NOT NULL,
  lcto_societario char(1)
);
CREATE TABLE IF NOT EXISTS integracao.ctb_diario_details (
  id int NOT NULL AUTO_INCREMENT PRIMARY KEY,
  id_header int NOT NULL,
  nr_conta varchar(30) NOT NULL,
  tipo_lcto char(1) NOT NULL COMMENT 'D or C',
  valor decimal(18,2) NOT NULL,
  desc_hp varchar(255),
  KEY (id_header)
);
CREATE TABLE IF NOT EXISTS integracao.ctb_apuracao (
  conta varchar(30) NOT NULL,
  tipo char(1) NOT NULL
);
CREATE TABLE IF NOT EXISTS integracao.ctb_plano_contas (
  conta varchar(30) NOT NULL,
  grau int,
  conta_receita_fcont varchar(30),
  conta_receita_ecd varchar(30)
);
CREATE TABLE IF NOT EXISTS integracao.ctb_saldos_societario (
  periodo date NOT NULL,
  conta varchar(30) NOT NULL,
  saldoanterior decimal(18,2) DEFAULT 0,
  debito decimal(18,2) DEFAULT 0,
  credito decimal(18,2) DEFAULT 0,
  saldoatual decimal(18,2) DEFAULT 0
);
