-- Primeiros dados: o sistema, o perfil de menus e o primeiro usuário (login admin, senha admin),
-- a empresa SUPORTE (banco eldarex_helpdesk_suporte) com seu técnico, as configurações de e-mail
-- (servidor SMTP local, 127.0.0.1) e os modelos de e-mail. Pode ser executado de novo: nada é duplicado.
USE `nss`;
INSERT IGNORE INTO `sistemas` (`id`, `nome`, `prefixo_tabelas`) VALUES (1, 'HelpDesk', 'eldarex_helpdesk_');
INSERT IGNORE INTO `permissao_menu` (`id_permissao`, `descricao`) VALUES (1, 'Administrador');
-- A senha fica gravada como modPrincipal.Crypt a grava: cada caractere deslocado de 128 ("admin").
INSERT IGNORE INTO `usuarios` (`id`, `nome`, `login`, `senha`, `perfil_menu`, `administrador`) VALUES (1, 'Administrador', 'admin', 'áäíéî', 1, 1);
INSERT INTO `usuarios_empresas` (`id_usuario`, `empresa`, `id_sistema`, `id_permissao`)
  SELECT 1, 'SUPORTE', '1', 1 FROM DUAL
  WHERE NOT EXISTS (SELECT 1 FROM `usuarios_empresas` WHERE `id_usuario` = 1 AND `empresa` = 'SUPORTE');

USE `eldarex_helpdesk_suporte`;
INSERT IGNORE INTO `empresa` (`id`, `razao_social`, `nome`, `cnpj`, `cidade`, `uf`) VALUES (1, 'Suporte Sistemas Ltda', 'Suporte', '11.222.333/0001-81', 'São Paulo', 'SP');
INSERT IGNORE INTO `tecnico` (`id`, `id_usuario`, `nome`, `email`) VALUES (1, 1, 'Administrador', 'admin@suporte.example');
INSERT IGNORE INTO `sistema` (`id`, `descricao`) VALUES (1, 'Almoxarifado'), (2, 'Contabilidade');
INSERT IGNORE INTO `cliente` (`id`, `nome`, `sigla`, `mensalidade`, `liberado`) VALUES (1, 'Prefeitura de Exemplo', 'PREF', 1, 1);
INSERT IGNORE INTO `solicitante` (`id`, `id_cliente`, `nome`, `email`) VALUES (1, 1, 'JOAO DA SILVA', 'joao@cliente.example');
INSERT IGNORE INTO `configuracoes` (`nome`, `tipo`, `valor`, `valor_padrao`, `descricao`) VALUES
  ('email.ServidorSMTP', 'String', '127.0.0.1', '', 'Servidor SMTP de saída'),
  ('email.Endereco', 'String', 'helpdesk@suporte.example', '', 'Endereço de e-mail da empresa'),
  ('email.autenticacao', 'String', 'N', 'N', 'S quando o servidor SMTP exige usuário e senha'),
  ('email.Usuario', 'String', '', '', 'Usuário do servidor SMTP'),
  ('email.Senha', 'String', '', '', 'Senha do servidor SMTP');
INSERT IGNORE INTO `modelo_assinatura_html` (`modelo`, `html`) VALUES
  ('abertura_chamado', '<html><body><p>Protocolo de atendimento N.º [PROTOCOLO]</p><p>Cliente: [CLIENTE]<br>Sistema: [SISTEMA]<br>Solicitante: [SOLICITANTE]</p><p>Solicitação:</p>[SOLICITACAO]<p>[BACKUP]</p><table>[TIMELINE]</table></body></html>'),
  ('encerramento_chamado', '<html><body><p>Encerramento do protocolo N.º [PROTOCOLO]</p><p>Cliente: [CLIENTE]<br>Sistema: [SISTEMA]<br>Solicitante: [SOLICITANTE]</p><p>Solicitação: [SOLICITACAO]</p><table>[TIMELINE]</table><p>[OBSERVACAO]</p><p><a href="[NOTAPROTOCOLO]">Avalie o atendimento</a></p></body></html>');
