-- A small seed for the start: the admin user (login admin, password admin), one regional and
-- company, and the config keys the start reads.
INSERT IGNORE INTO selteza.usuarios (id, nome, login, senha, perfil_menus) VALUES
  (999, 'Administrador', 'admin', SHA2('admin', 256), 0);
INSERT IGNORE INTO nss.sistema (id, prefixo, nome) VALUES (1, 'ctb_', 'CTB.NET');
INSERT IGNORE INTO nss.permissao_menu (id, descricao) VALUES (1, 'Operador');
INSERT IGNORE INTO nss.regional (id, nome, id_empresa, id_negocio, bd_plano_contas) VALUES
  (1, 'Regional Centro', 1, 1, 'ctb');
INSERT IGNORE INTO nss.empresa (id, razao_social, cnpj, uf, inscricao_estadual, inscricao_municipal, cod_cidade, cidade, nire, fone) VALUES
  (1, 'Cooperativa Exemplo Ltda', '12345678000195', 'SC', '250000000', '12345', '4205407', 'Florianópolis', '42000000001', '4833330000');
INSERT IGNORE INTO nss.config (chave, tipo, valor, descricao) VALUES
  ('ano_mes', 'String', '202601', 'Mês aberto (AAAAMM)'),
  ('plano_contas.unico', 'String', 'N', 'Plano de contas único para todas as empresas'),
  ('conta.Mascara', 'String', '0000,0,00,00,00,0,000', 'Máscara das contas ("," mostra o separador de milhar, "." em pt-BR)'),
  ('integracao.bd.ContabNSS', 'String', 'integracao', 'Banco de integração contábil (FCONT)'),
  ('integracao.bd.almox', 'String', 'almox', 'Banco do sistema Almox'),
  ('integracao.bd.imob', 'String', 'imob', 'Banco do sistema Imob'),
  ('integracao.bd.vida', 'String', 'vida', 'Banco do sistema Vida'),
  ('conta.Mascara.Antigo', 'String', '0,0,0,0,0,00,0000', 'Máscara das contas do plano antigo');
