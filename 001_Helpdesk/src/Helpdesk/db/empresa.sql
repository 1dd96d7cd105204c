-- Tabelas do banco de uma empresa (eldarex_helpdesk_<empresa>); o script é executado com USE no banco.
CREATE TABLE IF NOT EXISTS `configuracoes` (
  `nome` VARCHAR(100) NOT NULL,
  `tipo` VARCHAR(30) NOT NULL DEFAULT 'String',
  `valor` TEXT,
  `valor_padrao` TEXT,
  `descricao` VARCHAR(255) DEFAULT NULL,
  `acesso` INT NOT NULL DEFAULT 0,
  PRIMARY KEY (`nome`)
) ENGINE=InnoDB;

CREATE TABLE IF NOT EXISTS `empresa` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `razao_social` VARCHAR(150) NOT NULL DEFAULT '',
  `nome` VARCHAR(150) NOT NULL DEFAULT '',
  `cnpj` VARCHAR(20) DEFAULT NULL,
  `endereco` VARCHAR(200) DEFAULT NULL,
  `cidade` VARCHAR(100) DEFAULT NULL,
  `uf` CHAR(2) DEFAULT NULL,
  `telefone` VARCHAR(30) DEFAULT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB;

CREATE TABLE IF NOT EXISTS `cliente` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `nome` VARCHAR(150) NOT NULL DEFAULT '',
  `sigla` VARCHAR(20) NOT NULL DEFAULT '',
  `mensalidade` TINYINT(1) NOT NULL DEFAULT 0,
  `liberado` TINYINT(1) NOT NULL DEFAULT 0,
  PRIMARY KEY (`id`),
  KEY `sigla` (`sigla`)
) ENGINE=InnoDB;

CREATE TABLE IF NOT EXISTS `solicitante` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `id_cliente` INT NOT NULL DEFAULT 0,
  `nome` VARCHAR(150) NOT NULL DEFAULT '',
  `email` VARCHAR(150) DEFAULT NULL,
  PRIMARY KEY (`id`),
  KEY `id_cliente` (`id_cliente`)
) ENGINE=InnoDB;

CREATE TABLE IF NOT EXISTS `sistema` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `descricao` VARCHAR(150) NOT NULL DEFAULT '',
  PRIMARY KEY (`id`)
) ENGINE=InnoDB;

CREATE TABLE IF NOT EXISTS `tecnico` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `id_usuario` INT NOT NULL DEFAULT 0,
  `nome` VARCHAR(150) NOT NULL DEFAULT '',
  `email` VARCHAR(150) DEFAULT NULL,
  PRIMARY KEY (`id`),
  KEY `id_usuario` (`id_usuario`)
) ENGINE=InnoDB;

CREATE TABLE IF NOT EXISTS `solicitacao` (
  `id` BIGINT NOT NULL,
  `id_cliente` INT NOT NULL DEFAULT 0,
  `sigla` VARCHAR(20) DEFAULT NULL,
  `id_sistema` INT DEFAULT NULL,
  `nome_sistema` VARCHAR(150) DEFAULT NULL,
  `data_hora` DATETIME DEFAULT NULL,
  `data_hora_abertura` DATETIME DEFAULT NULL,
  `id_usuario` INT DEFAULT NULL,
  `nome_usuario` VARCHAR(150) DEFAULT NULL,
  `id_solicitante` INT DEFAULT NULL,
  `nome_solicitante` VARCHAR(150) DEFAULT NULL,
  `email_solicitante` VARCHAR(150) DEFAULT NULL,
  `id_tecnico` INT NOT NULL DEFAULT 0,
  `nome_tecnico` VARCHAR(150) DEFAULT NULL,
  `tecnico_abertura_chamado` VARCHAR(150) DEFAULT NULL,
  `data_atribuica_tecnico` DATETIME DEFAULT NULL,
  `email` VARCHAR(150) DEFAULT NULL,
  `descricao` TEXT,
  `descricao_rtf` MEDIUMTEXT,
  `status` CHAR(1) NOT NULL DEFAULT 'I',
  `imagem_anexo` LONGBLOB,
  `manutencao_desenvolvimento` VARCHAR(2) DEFAULT NULL,
  `mensalidade` TINYINT(1) NOT NULL DEFAULT 0,
  `liberado` TINYINT(1) NOT NULL DEFAULT 0,
  `prioridade` INT NOT NULL DEFAULT 0,
  `prioridade_atualizacao` INT NOT NULL DEFAULT 0,
  `id_email` VARCHAR(255) DEFAULT NULL,
  `endereco_email_recebido` VARCHAR(255) DEFAULT NULL,
  `data_email_recebido` DATETIME DEFAULT NULL,
  `data_hora_liberacao` DATETIME DEFAULT NULL,
  `data_hora_conclusao` DATETIME DEFAULT NULL,
  `observacao_conclusao` TEXT,
  PRIMARY KEY (`id`),
  KEY `status` (`status`)
) ENGINE=InnoDB;

CREATE TABLE IF NOT EXISTS `solicitacao_det` (
  `id_det` INT NOT NULL AUTO_INCREMENT,
  `id` BIGINT NOT NULL,
  `data_hora` DATETIME DEFAULT NULL,
  `id_tecnico` INT DEFAULT NULL,
  `nome_tecnico` VARCHAR(150) DEFAULT NULL,
  `historico` TEXT,
  PRIMARY KEY (`id_det`),
  KEY `id` (`id`)
) ENGINE=InnoDB;

CREATE TABLE IF NOT EXISTS `time_sheet` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `id_usuario` INT DEFAULT NULL,
  `nome_usuario` VARCHAR(150) DEFAULT NULL,
  `protocolo` VARCHAR(14) DEFAULT NULL,
  `id_empresa` INT DEFAULT NULL,
  `sigla_empresa` VARCHAR(20) DEFAULT NULL,
  `razao_empresa` VARCHAR(150) DEFAULT NULL,
  `contrato` VARCHAR(100) DEFAULT NULL,
  `data` DATE DEFAULT NULL,
  `hora_inicio` VARCHAR(5) DEFAULT NULL,
  `hora_termino` VARCHAR(5) DEFAULT NULL,
  `hora_refeicao` VARCHAR(5) DEFAULT NULL,
  `hora_deslocamento` VARCHAR(5) DEFAULT NULL,
  `hora_total` VARCHAR(5) DEFAULT NULL,
  `descricao` TEXT,
  `id_sistema` INT DEFAULT NULL,
  `nome_sistema` VARCHAR(150) DEFAULT NULL,
  `data_hora` DATETIME DEFAULT NULL,
  `id_solicitante` INT DEFAULT NULL,
  `nome_solicitante` VARCHAR(150) DEFAULT NULL,
  `manutencao_desenvolvimento` VARCHAR(2) DEFAULT NULL,
  `imagem_anexo` LONGBLOB,
  PRIMARY KEY (`id`),
  KEY `data` (`data`)
) ENGINE=InnoDB;

CREATE TABLE IF NOT EXISTS `bug` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `importado_helpdesk` SMALLINT NOT NULL DEFAULT 0,
  `data_hora` DATETIME DEFAULT NULL,
  `codigo_empresa` INT DEFAULT NULL,
  `nome_empresa` VARCHAR(150) DEFAULT NULL,
  `descricao` TEXT,
  `sql` TEXT,
  `form` VARCHAR(100) DEFAULT NULL,
  `cod_usuario` INT DEFAULT NULL,
  `login_usuario` VARCHAR(100) DEFAULT NULL,
  `nome_computador` VARCHAR(100) DEFAULT NULL,
  `mac_address` VARCHAR(50) DEFAULT NULL,
  `nome_sistema` VARCHAR(150) DEFAULT NULL,
  `versao` VARCHAR(30) DEFAULT NULL,
  `versao_odbc` VARCHAR(30) DEFAULT NULL,
  `resolvido` SMALLINT NOT NULL DEFAULT 0,
  `resolvido_por` VARCHAR(150) DEFAULT NULL,
  `resolvido_data` DATETIME DEFAULT NULL,
  `resolvido_obs` TEXT,
  `resolvido_versao` VARCHAR(30) DEFAULT NULL,
  `id_tecnico` INT DEFAULT NULL,
  `status` CHAR(1) NOT NULL DEFAULT 'I',
  `id_sistema` INT DEFAULT NULL,
  `nome_tecnico` VARCHAR(150) DEFAULT NULL,
  `similar` INT DEFAULT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB;

CREATE TABLE IF NOT EXISTS `bug_det` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `id_bug` INT DEFAULT NULL,
  `data_hora` DATETIME DEFAULT NULL,
  `id_tecnico` INT DEFAULT NULL,
  `nome_tecnico` VARCHAR(150) DEFAULT NULL,
  `historico` TEXT,
  PRIMARY KEY (`id`),
  KEY `id_bug` (`id_bug`)
) ENGINE=InnoDB;

CREATE TABLE IF NOT EXISTS `cliente_sistema` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `id_cliente` INT NOT NULL DEFAULT 0,
  `sigla_cliente` VARCHAR(20) DEFAULT NULL,
  `nome_cliente` VARCHAR(150) DEFAULT NULL,
  `id_sistema` INT NOT NULL DEFAULT 0,
  `descricao_sistema` VARCHAR(150) DEFAULT NULL,
  PRIMARY KEY (`id`),
  KEY `id_cliente` (`id_cliente`)
) ENGINE=InnoDB;

CREATE TABLE IF NOT EXISTS `email_recebido` (
  `id_email` VARCHAR(255) NOT NULL,
  `endereco` VARCHAR(255) DEFAULT NULL,
  `assunto` VARCHAR(255) DEFAULT NULL,
  `corpo` MEDIUMTEXT,
  `data_recebimento` DATETIME DEFAULT NULL,
  `situacao` CHAR(1) NOT NULL DEFAULT '0',
  `protocolo` BIGINT DEFAULT NULL,
  PRIMARY KEY (`id_email`)
) ENGINE=InnoDB;

CREATE TABLE IF NOT EXISTS `modelo_assinatura_html` (
  `modelo` VARCHAR(50) NOT NULL,
  `html` MEDIUMTEXT,
  PRIMARY KEY (`modelo`)
) ENGINE=InnoDB;

CREATE TABLE IF NOT EXISTS `rastreamento` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `cod_usuario` INT DEFAULT NULL,
  `login_usuario` VARCHAR(100) DEFAULT NULL,
  `descricao` BLOB,
  `data` DATETIME DEFAULT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB;

CREATE TABLE IF NOT EXISTS `erro` (
  `id` DOUBLE NOT NULL AUTO_INCREMENT,
  `data` DATE NOT NULL,
  `descricao` LONGTEXT,
  `sql` LONGTEXT,
  `form` LONGTEXT,
  `cod_usuario` DOUBLE DEFAULT NULL,
  `login_usuario` VARCHAR(100) DEFAULT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB;
