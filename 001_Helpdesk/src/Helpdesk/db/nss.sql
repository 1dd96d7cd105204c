-- Banco comum (usuários, perfis de menu, configurações gerais, rastreamento).
-- O código o chama por quatro nomes: nss, eldarex_nss, wellatia674_nss e ddsis674_nss.
-- As tabelas ficam em `nss`; os outros três nomes são bancos de visões sobre elas.
CREATE DATABASE IF NOT EXISTS `nss` DEFAULT CHARACTER SET utf8mb4;
USE `nss`;

CREATE TABLE IF NOT EXISTS `usuarios` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `nome` VARCHAR(100) NOT NULL DEFAULT '',
  `login` VARCHAR(50) NOT NULL DEFAULT '',
  `senha` VARCHAR(50) NOT NULL DEFAULT '',
  `perfil_menu` INT DEFAULT NULL,
  `administrador` TINYINT(1) NOT NULL DEFAULT 0,
  `ultimo_acesso` DATETIME DEFAULT NULL,
  PRIMARY KEY (`id`),
  UNIQUE KEY `login` (`login`)
) ENGINE=InnoDB;

CREATE TABLE IF NOT EXISTS `usuarios_empresas` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `id_usuario` INT NOT NULL,
  `empresa` VARCHAR(100) NOT NULL DEFAULT '',
  `id_sistema` VARCHAR(10) NOT NULL DEFAULT '',
  `id_permissao` TINYINT(1) NOT NULL DEFAULT 0,
  PRIMARY KEY (`id`),
  KEY `id_usuario` (`id_usuario`)
) ENGINE=InnoDB;

CREATE TABLE IF NOT EXISTS `permissao_menu` (
  `id_permissao` INT NOT NULL AUTO_INCREMENT,
  `descricao` VARCHAR(100) NOT NULL DEFAULT '',
  PRIMARY KEY (`id_permissao`)
) ENGINE=InnoDB;

CREATE TABLE IF NOT EXISTS `permissao_menu_det` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `id_permissao` INT NOT NULL,
  `id_detalhe` INT NOT NULL DEFAULT 0,
  `name` VARCHAR(100) NOT NULL DEFAULT '',
  `text` VARCHAR(200) NOT NULL DEFAULT '',
  `parent_id` INT NOT NULL DEFAULT -1,
  `habilitado` TINYINT(1) NOT NULL DEFAULT 0,
  PRIMARY KEY (`id`),
  KEY `id_permissao` (`id_permissao`)
) ENGINE=InnoDB;

CREATE TABLE IF NOT EXISTS `configuracao` (
  `parametro` VARCHAR(100) NOT NULL,
  `valor` TEXT,
  `descricao` VARCHAR(255) DEFAULT NULL,
  PRIMARY KEY (`parametro`)
) ENGINE=InnoDB;

CREATE TABLE IF NOT EXISTS `rastreamento` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `cod_usuario` INT DEFAULT NULL,
  `login_usuario` VARCHAR(100) DEFAULT NULL,
  `banco` VARCHAR(100) DEFAULT NULL,
  `tabela` VARCHAR(100) DEFAULT NULL,
  `tipo` CHAR(1) DEFAULT NULL,
  `descricao` BLOB,
  `data_hora` DATETIME DEFAULT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB;

CREATE TABLE IF NOT EXISTS `sistemas` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `nome` VARCHAR(100) NOT NULL DEFAULT '',
  `prefixo_tabelas` VARCHAR(100) NOT NULL DEFAULT '',
  PRIMARY KEY (`id`)
) ENGINE=InnoDB;

CREATE DATABASE IF NOT EXISTS `eldarex_nss` DEFAULT CHARACTER SET utf8mb4;
CREATE DATABASE IF NOT EXISTS `wellatia674_nss` DEFAULT CHARACTER SET utf8mb4;
CREATE DATABASE IF NOT EXISTS `ddsis674_nss` DEFAULT CHARACTER SET utf8mb4;

CREATE OR REPLACE VIEW `eldarex_nss`.`usuarios` AS SELECT * FROM `nss`.`usuarios`;
CREATE OR REPLACE VIEW `eldarex_nss`.`usuarios_empresas` AS SELECT * FROM `nss`.`usuarios_empresas`;
CREATE OR REPLACE VIEW `eldarex_nss`.`permissao_menu` AS SELECT * FROM `nss`.`permissao_menu`;
CREATE OR REPLACE VIEW `eldarex_nss`.`permissao_menu_det` AS SELECT * FROM `nss`.`permissao_menu_det`;
CREATE OR REPLACE VIEW `eldarex_nss`.`configuracao` AS SELECT * FROM `nss`.`configuracao`;
CREATE OR REPLACE VIEW `eldarex_nss`.`rastreamento` AS SELECT * FROM `nss`.`rastreamento`;
CREATE OR REPLACE VIEW `eldarex_nss`.`sistemas` AS SELECT * FROM `nss`.`sistemas`;

CREATE OR REPLACE VIEW `wellatia674_nss`.`usuarios` AS SELECT * FROM `nss`.`usuarios`;
CREATE OR REPLACE VIEW `wellatia674_nss`.`usuarios_empresas` AS SELECT * FROM `nss`.`usuarios_empresas`;
CREATE OR REPLACE VIEW `wellatia674_nss`.`permissao_menu` AS SELECT * FROM `nss`.`permissao_menu`;
CREATE OR REPLACE VIEW `wellatia674_nss`.`permissao_menu_det` AS SELECT * FROM `nss`.`permissao_menu_det`;
CREATE OR REPLACE VIEW `wellatia674_nss`.`configuracao` AS SELECT * FROM `nss`.`configuracao`;
CREATE OR REPLACE VIEW `wellatia674_nss`.`rastreamento` AS SELECT * FROM `nss`.`rastreamento`;
CREATE OR REPLACE VIEW `wellatia674_nss`.`sistemas` AS SELECT * FROM `nss`.`sistemas`;

CREATE OR REPLACE VIEW `ddsis674_nss`.`usuarios` AS SELECT * FROM `nss`.`usuarios`;
CREATE OR REPLACE VIEW `ddsis674_nss`.`usuarios_empresas` AS SELECT * FROM `nss`.`usuarios_empresas`;
CREATE OR REPLACE VIEW `ddsis674_nss`.`permissao_menu` AS SELECT * FROM `nss`.`permissao_menu`;
CREATE OR REPLACE VIEW `ddsis674_nss`.`permissao_menu_det` AS SELECT * FROM `nss`.`permissao_menu_det`;
CREATE OR REPLACE VIEW `ddsis674_nss`.`configuracao` AS SELECT * FROM `nss`.`configuracao`;
CREATE OR REPLACE VIEW `ddsis674_nss`.`rastreamento` AS SELECT * FROM `nss`.`rastreamento`;
CREATE OR REPLACE VIEW `ddsis674_nss`.`sistemas` AS SELECT * FROM `nss`.`sistemas`;
