-- A few logs: Ana and Rui accessed the data of Maria and João; Ana's oldest log has no data subject.
INSERT INTO rgpd_entidade (nome, bi) VALUES ('Maria Exemplo Costa', '00000000'), ('Ana Utilizadora', '11111111'), ('João Titular', '22222222'), ('Rui Operador', '33333333');
INSERT INTO rgpd_log (data, ip, modulo, vista, utilizador_id) VALUES
 ('2026-01-02 10:00:00', '10.0.0.2', 'Secretaria', 'Dados pessoais', 2),
 ('2026-01-03 11:30:15', '10.0.0.4', 'Tesouraria', 'Dados bancários', 4),
 ('2026-01-01 09:05:00', '10.0.0.2', 'Secretaria', 'Morada', 2),
 ('2025-12-31 08:00:00', '10.0.0.2', 'Secretaria', 'Listagem', 2);
INSERT INTO rgpd_log_titular (log_id, entidade_id) VALUES (1, 1), (1, 3), (2, 1), (3, 3);
