-- Schema of the IC update: the grid's elements, their tables, the tables' SQL instructions, and
-- the programmes each element is scheduled for. Loaded with psql into an empty database.
CREATE TABLE ic_element (
    id_element             serial PRIMARY KEY,
    num_ligne              smallint NOT NULL,
    num_colonne            smallint NOT NULL,
    type_panel             integer NOT NULL,
    titre                  varchar(15) NOT NULL,
    description            varchar(50) NOT NULL DEFAULT '',
    proc_globale_debut     varchar(200) NOT NULL DEFAULT '',
    proc_globale_fin       varchar(200) NOT NULL DEFAULT '',
    mode_rechargement      integer NOT NULL DEFAULT 0,
    date_maj_ok            timestamp,
    nombre_enregistrements integer NOT NULL DEFAULT 0,
    duree_execution        varchar(20) NOT NULL DEFAULT ''
);

CREATE TABLE ic_table (
    id_table               serial PRIMARY KEY,
    code_element           integer NOT NULL REFERENCES ic_element ON DELETE CASCADE,
    titre_table            varchar(30) NOT NULL,
    nom_table_locale       varchar(30) NOT NULL DEFAULT '',
    proc_debut             varchar(200) NOT NULL DEFAULT '',
    proc_chargement        varchar(200) NOT NULL DEFAULT '',
    proc_fin               varchar(200) NOT NULL DEFAULT '',
    mode_effacement        integer NOT NULL,
    sql_effacement         varchar(1000) NOT NULL DEFAULT '',
    date_maj_ok            timestamp,
    nombre_enregistrements integer NOT NULL DEFAULT 0,
    duree_execution        varchar(20) NOT NULL DEFAULT ''
);

CREATE TABLE ic_instruction (
    id_instruction         serial PRIMARY KEY,
    code_table             integer NOT NULL REFERENCES ic_table ON DELETE CASCADE,
    ordre                  integer NOT NULL,
    code_connexion         integer NOT NULL,
    requete_sql            varchar(1000) NOT NULL,
    avec_departement       boolean NOT NULL DEFAULT false,
    departement            varchar(2) NOT NULL DEFAULT '',
    time_out_seconds       integer NOT NULL,
    date_maj_ok            timestamp,
    nombre_enregistrements integer NOT NULL DEFAULT 0,
    duree_execution        varchar(20) NOT NULL DEFAULT ''
);

CREATE TABLE ic_programmation (
    code_element           integer NOT NULL REFERENCES ic_element ON DELETE CASCADE,
    code_programme         integer NOT NULL,
    PRIMARY KEY (code_element, code_programme)
);
