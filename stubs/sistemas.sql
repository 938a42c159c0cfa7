-- Stand-in for the databases of three other systems (Almox: stock; Imob: fixed assets; Vida:
-- work orders), named by the config keys integracao.bd.almox / .imob / .vida: just the tables
-- and columns the Contabilização, Conciliação Contábil and Relatório de Saldos forms read.
CREATE DATABASE IF NOT EXISTS almox CHARACTER SET utf8mb4;
CREATE TABLE IF NOT EXISTS almox.plano_contas (
  id int NOT NULL PRIMARY KEY, conta varchar(30), descricao varchar(200),
  almox varchar(10), regional int, balancete tinyint NOT NULL DEFAULT 1
);
CREATE TABLE IF NOT EXISTS almox.almox (id varchar(10) NOT NULL PRIMARY KEY, estocado tinyint NOT NULL DEFAULT 1);
CREATE TABLE IF NOT EXISTS almox.material_detalhe (almox varchar(10), regional int, saldo_financeiro decimal(18,2));
CREATE TABLE IF NOT EXISTS almox.material_transito (almox varchar(10), regional int, saldo_financeiro decimal(18,2), data_saida date);
CREATE TABLE IF NOT EXISTS almox.fechamento_diario (regional int, data_ativa date);

CREATE DATABASE IF NOT EXISTS imob CHARACTER SET utf8mb4;
CREATE TABLE IF NOT EXISTS imob.plano_contas (id bigint NOT NULL PRIMARY KEY, descricao varchar(200));
CREATE TABLE IF NOT EXISTS imob.imob (
  odi int NOT NULL AUTO_INCREMENT PRIMARY KEY, conta varchar(30),
  valor_imob decimal(18,2), quantidade decimal(18,4), quantb decimal(18,4),
  depreciacao decimal(18,2), valor_reav decimal(18,2), depre_reav decimal(18,2)
);

CREATE DATABASE IF NOT EXISTS vida CHARACTER SET utf8mb4;
CREATE TABLE IF NOT EXISTS vida.cad_conta (cod_conta varchar(30) NOT NULL, descricao varchar(200), modelo_ordem varchar(3));
CREATE TABLE IF NOT EXISTS vida.cad_ordem (cod_ordem varchar(10), sub_ordem varchar(20), descricao varchar(255), modelo_ordem varchar(3));
CREATE TABLE IF NOT EXISTS vida.cad_tipo_ordem (cod_conta varchar(30), cod_tipo_ordem varchar(10), modelo_ordem varchar(3), descricao varchar(255));
CREATE TABLE IF NOT EXISTS vida.cad_tipo_custo (cod_tipo_custo int, modelo_ordem varchar(3), tipo char(1) COMMENT 'D or C');
CREATE TABLE IF NOT EXISTS vida.lan_custo (
  cod_ordem varchar(10), sub_ordem varchar(20), conta varchar(30), modelo_ordem varchar(3),
  valor decimal(18,2), data date, cod_tipo_custo int
);
