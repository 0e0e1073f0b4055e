-- RGPD access log: who (utilizador) accessed whose data (the titulares) when, from where and how.
CREATE TABLE rgpd_entidade (
    id serial PRIMARY KEY,
    nome text NOT NULL,
    bi text NOT NULL DEFAULT ''
);

CREATE TABLE rgpd_log (
    id serial PRIMARY KEY,
    data timestamp NOT NULL,
    ip text NOT NULL DEFAULT '',
    modulo text NOT NULL DEFAULT '',
    vista text NOT NULL DEFAULT '',
    utilizador_id integer NOT NULL REFERENCES rgpd_entidade
);

-- The data subjects of each log, first one first.
CREATE TABLE rgpd_log_titular (
    id serial PRIMARY KEY,
    log_id integer NOT NULL REFERENCES rgpd_log,
    entidade_id integer NOT NULL REFERENCES rgpd_entidade
);
