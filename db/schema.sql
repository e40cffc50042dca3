-- The schema of Falcon_Dda, for MariaDB: `mariadb < db/schema.sql` (as root) makes it anew.
-- falcon: the system's own tables (the audit history); dda_nss: the lookup tables that
-- frm_Cadastro_Dinamico edits (each table's comment is the form's caption) and a table that
-- refers to them. The login and the schema names match src/App.config.
DROP DATABASE IF EXISTS falcon;
DROP DATABASE IF EXISTS dda_nss;
CREATE DATABASE falcon CHARACTER SET utf8mb4;
CREATE DATABASE dda_nss CHARACTER SET utf8mb4;
CREATE USER IF NOT EXISTS 'falcon'@'localhost' IDENTIFIED BY 'falcon';
GRANT ALL ON falcon.* TO 'falcon'@'localhost';
GRANT ALL ON dda_nss.* TO 'falcon'@'localhost';

CREATE TABLE falcon.auditoria (
  id INT AUTO_INCREMENT PRIMARY KEY,
  bd VARCHAR(64) NOT NULL,
  tabela VARCHAR(64) NOT NULL,
  id_registro INT NOT NULL,
  acao VARCHAR(20) NOT NULL,
  usuario VARCHAR(80),
  dt_auditoria DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
  KEY (bd, tabela, id_registro)
) COMMENT 'Histórico de alterações';

-- Called by the triggers of each lookup table.
CREATE PROCEDURE falcon.auditar(pBd VARCHAR(64), pTabela VARCHAR(64), pId INT, pAcao VARCHAR(20), pUsuario VARCHAR(80))
  INSERT INTO falcon.auditoria (bd, tabela, id_registro, acao, usuario) VALUES (pBd, pTabela, pId, pAcao, pUsuario);

USE dda_nss;

CREATE TABLE tensao (
  id INT AUTO_INCREMENT PRIMARY KEY, id_aneel VARCHAR(2) NOT NULL, descricao VARCHAR(255) NOT NULL,
  valor INT,
  ativo TINYINT(1) NOT NULL DEFAULT 1, dt_cadastro DATETIME, usuario_alteracao VARCHAR(80), dt_alteracao DATETIME
) COMMENT 'Cadastro de Tensões';

CREATE TABLE tarifa (
  id INT AUTO_INCREMENT PRIMARY KEY, id_aneel VARCHAR(4) NOT NULL, descricao VARCHAR(255) NOT NULL,
  valor DECIMAL(17,2),
  ativo TINYINT(1) NOT NULL DEFAULT 1, dt_cadastro DATETIME, usuario_alteracao VARCHAR(80), dt_alteracao DATETIME
) COMMENT 'Cadastro de Tarifas';

CREATE TABLE unidade_medida (
  id INT AUTO_INCREMENT PRIMARY KEY, id_aneel VARCHAR(3) NOT NULL, descricao VARCHAR(255) NOT NULL,
  valor VARCHAR(20),
  ativo TINYINT(1) NOT NULL DEFAULT 1, dt_cadastro DATETIME, usuario_alteracao VARCHAR(80), dt_alteracao DATETIME
) COMMENT 'Cadastro de Unidades de Medida';

CREATE TABLE subgrupo_tarifario (
  id INT AUTO_INCREMENT PRIMARY KEY, id_aneel VARCHAR(5) NOT NULL, descricao VARCHAR(255) NOT NULL,
  descricao_grupo VARCHAR(255),
  ativo TINYINT(1) NOT NULL DEFAULT 1, dt_cadastro DATETIME, usuario_alteracao VARCHAR(80), dt_alteracao DATETIME
) COMMENT 'Cadastro de Subgrupos Tarifários';

CREATE TABLE tipo_ligacao (
  id INT AUTO_INCREMENT PRIMARY KEY, id_aneel VARCHAR(6) NOT NULL, descricao VARCHAR(255) NOT NULL,
  quant_fios INT, fases INT,
  ativo TINYINT(1) NOT NULL DEFAULT 1, dt_cadastro DATETIME, usuario_alteracao VARCHAR(80), dt_alteracao DATETIME
) COMMENT 'Cadastro de Tipos de Ligação';

CREATE TABLE distribuidora (
  id INT AUTO_INCREMENT PRIMARY KEY, id_aneel VARCHAR(7) NOT NULL, descricao VARCHAR(255) NOT NULL,
  sig_r INT, sari INT,
  ativo TINYINT(1) NOT NULL DEFAULT 1, dt_cadastro DATETIME, usuario_alteracao VARCHAR(80), dt_alteracao DATETIME
) COMMENT 'Cadastro de Distribuidoras';

-- Not a lookup table: its rows put the lookup rows they refer to in use.
CREATE TABLE unidade_consumidora (
  id INT AUTO_INCREMENT PRIMARY KEY, nome VARCHAR(255) NOT NULL,
  id_tensao INT REFERENCES tensao (id),
  id_tipo_ligacao INT REFERENCES tipo_ligacao (id),
  id_distribuidora INT REFERENCES distribuidora (id)
) COMMENT 'Unidades Consumidoras';

INSERT INTO tensao (id, id_aneel, descricao, valor, dt_cadastro, usuario_alteracao, dt_alteracao) VALUES
  (1, '01', '127 V', 127, NOW(), 'falcon', NOW()), (2, '02', '220 V', 220, NOW(), 'falcon', NOW()), (5, '05', '380 V', 380, NOW(), 'falcon', NOW()), (9, '09', '13,8 kV', 13800, NOW(), 'falcon', NOW());
INSERT INTO tarifa (id, id_aneel, descricao, valor, dt_cadastro, usuario_alteracao, dt_alteracao) VALUES
  (1, 'B1', 'Residencial', 0.65, NOW(), 'falcon', NOW()), (3, 'B3', 'Comercial', 0.72, NOW(), 'falcon', NOW()), (8, 'A4', 'Industrial', 1234.56, NOW(), 'falcon', NOW());
INSERT INTO unidade_medida (id, id_aneel, descricao, valor, dt_cadastro, usuario_alteracao, dt_alteracao) VALUES
  (1, 'KWH', 'Quilowatt-hora', 'kWh', NOW(), 'falcon', NOW()), (4, 'KW', 'Quilowatt', 'kW', NOW(), 'falcon', NOW());
INSERT INTO subgrupo_tarifario (id, id_aneel, descricao, descricao_grupo, dt_cadastro, usuario_alteracao, dt_alteracao) VALUES
  (1, 'A4', 'Subgrupo A4', 'Grupo A', NOW(), 'falcon', NOW()), (6, 'B1', 'Subgrupo B1', 'Grupo B', NOW(), 'falcon', NOW());
INSERT INTO tipo_ligacao (id, id_aneel, descricao, quant_fios, fases, dt_cadastro, usuario_alteracao, dt_alteracao) VALUES
  (1, 'MONO', 'Monofásica', 2, 1, NOW(), 'falcon', NOW()), (2, 'BI', 'Bifásica', 3, 2, NOW(), 'falcon', NOW()), (7, 'TRI', 'Trifásica', 4, 3, NOW(), 'falcon', NOW());
INSERT INTO distribuidora (id, id_aneel, descricao, sig_r, sari, dt_cadastro, usuario_alteracao, dt_alteracao) VALUES
  (1, 'DIST01', 'Distribuidora Norte', 101, 5001, NOW(), 'falcon', NOW()), (3, 'DIST03', 'Distribuidora Sul', 103, 5003, NOW(), 'falcon', NOW());
INSERT INTO unidade_consumidora (nome, id_tensao, id_tipo_ligacao, id_distribuidora) VALUES ('Unidade 1', 2, 1, 1);

-- The audit history of every lookup table: what was done to a row, by the user stamped on it.
CREATE TRIGGER tensao_ai AFTER INSERT ON tensao FOR EACH ROW CALL falcon.auditar(DATABASE(), 'tensao', NEW.id, 'Inclusão', NEW.usuario_alteracao);
CREATE TRIGGER tensao_au AFTER UPDATE ON tensao FOR EACH ROW CALL falcon.auditar(DATABASE(), 'tensao', NEW.id, 'Alteração', NEW.usuario_alteracao);
CREATE TRIGGER tensao_ad AFTER DELETE ON tensao FOR EACH ROW CALL falcon.auditar(DATABASE(), 'tensao', OLD.id, 'Exclusão', OLD.usuario_alteracao);
CREATE TRIGGER tarifa_ai AFTER INSERT ON tarifa FOR EACH ROW CALL falcon.auditar(DATABASE(), 'tarifa', NEW.id, 'Inclusão', NEW.usuario_alteracao);
CREATE TRIGGER tarifa_au AFTER UPDATE ON tarifa FOR EACH ROW CALL falcon.auditar(DATABASE(), 'tarifa', NEW.id, 'Alteração', NEW.usuario_alteracao);
CREATE TRIGGER tarifa_ad AFTER DELETE ON tarifa FOR EACH ROW CALL falcon.auditar(DATABASE(), 'tarifa', OLD.id, 'Exclusão', OLD.usuario_alteracao);
CREATE TRIGGER unidade_medida_ai AFTER INSERT ON unidade_medida FOR EACH ROW CALL falcon.auditar(DATABASE(), 'unidade_medida', NEW.id, 'Inclusão', NEW.usuario_alteracao);
CREATE TRIGGER unidade_medida_au AFTER UPDATE ON unidade_medida FOR EACH ROW CALL falcon.auditar(DATABASE(), 'unidade_medida', NEW.id, 'Alteração', NEW.usuario_alteracao);
CREATE TRIGGER unidade_medida_ad AFTER DELETE ON unidade_medida FOR EACH ROW CALL falcon.auditar(DATABASE(), 'unidade_medida', OLD.id, 'Exclusão', OLD.usuario_alteracao);
CREATE TRIGGER subgrupo_tarifario_ai AFTER INSERT ON subgrupo_tarifario FOR EACH ROW CALL falcon.auditar(DATABASE(), 'subgrupo_tarifario', NEW.id, 'Inclusão', NEW.usuario_alteracao);
CREATE TRIGGER subgrupo_tarifario_au AFTER UPDATE ON subgrupo_tarifario FOR EACH ROW CALL falcon.auditar(DATABASE(), 'subgrupo_tarifario', NEW.id, 'Alteração', NEW.usuario_alteracao);
CREATE TRIGGER subgrupo_tarifario_ad AFTER DELETE ON subgrupo_tarifario FOR EACH ROW CALL falcon.auditar(DATABASE(), 'subgrupo_tarifario', OLD.id, 'Exclusão', OLD.usuario_alteracao);
CREATE TRIGGER tipo_ligacao_ai AFTER INSERT ON tipo_ligacao FOR EACH ROW CALL falcon.auditar(DATABASE(), 'tipo_ligacao', NEW.id, 'Inclusão', NEW.usuario_alteracao);
CREATE TRIGGER tipo_ligacao_au AFTER UPDATE ON tipo_ligacao FOR EACH ROW CALL falcon.auditar(DATABASE(), 'tipo_ligacao', NEW.id, 'Alteração', NEW.usuario_alteracao);
CREATE TRIGGER tipo_ligacao_ad AFTER DELETE ON tipo_ligacao FOR EACH ROW CALL falcon.auditar(DATABASE(), 'tipo_ligacao', OLD.id, 'Exclusão', OLD.usuario_alteracao);
CREATE TRIGGER distribuidora_ai AFTER INSERT ON distribuidora FOR EACH ROW CALL falcon.auditar(DATABASE(), 'distribuidora', NEW.id, 'Inclusão', NEW.usuario_alteracao);
CREATE TRIGGER distribuidora_au AFTER UPDATE ON distribuidora FOR EACH ROW CALL falcon.auditar(DATABASE(), 'distribuidora', NEW.id, 'Alteração', NEW.usuario_alteracao);
CREATE TRIGGER distribuidora_ad AFTER DELETE ON distribuidora FOR EACH ROW CALL falcon.auditar(DATABASE(), 'distribuidora', OLD.id, 'Exclusão', OLD.usuario_alteracao);
