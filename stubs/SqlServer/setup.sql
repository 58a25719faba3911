-- Setup of the SQL Server stand-in, run by start-sqlserver.sh on each of its PostgreSQL databases:
-- what T-SQL has and PostgreSQL lacks.
SET client_min_messages = warning;

-- T-SQL's string concatenation with +.
DO $$ BEGIN
    CREATE OPERATOR + (LEFTARG = text, RIGHTARG = text, FUNCTION = textcat);
EXCEPTION WHEN duplicate_function THEN NULL;
END $$;

-- SQL Server's catalogs, built on PostgreSQL's own, names compared and LIKEd without regard to
-- case (citext) as under SQL Server's default collation.
CREATE EXTENSION IF NOT EXISTS citext;

-- PostgreSQL's own two views stay, renamed, for the views that depend on them.
DO $$ BEGIN
    IF to_regclass('information_schema.pg_tables') IS NULL THEN
        ALTER VIEW information_schema.tables RENAME TO pg_tables;
        ALTER VIEW information_schema.columns RENAME TO pg_columns;
    END IF;
END $$;

CREATE OR REPLACE VIEW information_schema.tables AS
SELECT current_database()::citext AS table_catalog, n.nspname::citext AS table_schema, c.relname::citext AS table_name,
       (CASE c.relkind WHEN 'v' THEN 'VIEW' ELSE 'BASE TABLE' END)::citext AS table_type
FROM pg_class c JOIN pg_namespace n ON n.oid = c.relnamespace
WHERE c.relkind IN ('r', 'p', 'v') AND n.nspname NOT IN ('pg_catalog', 'information_schema', 'sys') AND n.nspname NOT LIKE 'pg_toast%';

CREATE OR REPLACE VIEW information_schema.columns AS
SELECT current_database()::citext AS table_catalog, n.nspname::citext AS table_schema, c.relname::citext AS table_name,
       a.attname::citext AS column_name, a.attnum::int AS ordinal_position,
       (CASE WHEN a.attnotnull THEN 'NO' ELSE 'YES' END)::citext AS is_nullable,
       (CASE t.typname WHEN 'int2' THEN 'smallint' WHEN 'int4' THEN 'int' WHEN 'int8' THEN 'bigint' WHEN 'bool' THEN 'bit'
            WHEN 'float4' THEN 'real' WHEN 'float8' THEN 'float' WHEN 'bpchar' THEN 'char' WHEN 'timestamp' THEN 'datetime'
            WHEN 'bytea' THEN 'varbinary' ELSE t.typname END)::citext AS data_type,
       (CASE WHEN t.typname IN ('varchar', 'bpchar') AND a.atttypmod > 0 THEN a.atttypmod - 4
            WHEN t.typname IN ('varchar', 'text', 'citext', 'bytea') THEN -1 END) AS character_maximum_length
FROM pg_attribute a JOIN pg_class c ON c.oid = a.attrelid JOIN pg_namespace n ON n.oid = c.relnamespace
     JOIN pg_type t ON t.oid = a.atttypid
WHERE a.attnum > 0 AND NOT a.attisdropped AND c.relkind IN ('r', 'p', 'v')
      AND n.nspname NOT IN ('pg_catalog', 'information_schema', 'sys') AND n.nspname NOT LIKE 'pg_toast%';

CREATE SCHEMA IF NOT EXISTS sys;

CREATE OR REPLACE VIEW sys.objects AS
SELECT c.oid::int AS object_id, c.relname::citext AS name, c.relnamespace::int AS schema_id, 0 AS parent_object_id,
       (CASE c.relkind WHEN 'v' THEN 'V' ELSE 'U' END)::citext AS type,
       (CASE c.relkind WHEN 'v' THEN 'VIEW' ELSE 'USER_TABLE' END)::citext AS type_desc
FROM pg_class c JOIN pg_namespace n ON n.oid = c.relnamespace
WHERE c.relkind IN ('r', 'p', 'v') AND n.nspname NOT IN ('pg_catalog', 'information_schema', 'sys') AND n.nspname NOT LIKE 'pg_toast%'
UNION ALL
SELECT p.oid::int, p.proname::citext, p.pronamespace::int, 0, 'P'::citext, 'SQL_STORED_PROCEDURE'::citext
FROM pg_proc p WHERE p.prokind = 'p'
UNION ALL
SELECT k.oid::int, k.conname::citext, k.connamespace::int, k.conrelid::int, 'PK'::citext, 'PRIMARY_KEY_CONSTRAINT'::citext
FROM pg_constraint k WHERE k.contype = 'p';

CREATE OR REPLACE VIEW sys.views AS
SELECT object_id, name, schema_id FROM sys.objects WHERE type = 'V';

CREATE OR REPLACE VIEW sys.sql_modules AS
SELECT c.oid::int AS object_id, 'CREATE VIEW ' || c.relname || ' AS' || chr(10) || pg_get_viewdef(c.oid) AS definition
FROM pg_class c WHERE c.relkind = 'v'
UNION ALL
SELECT p.oid::int, pg_get_functiondef(p.oid) FROM pg_proc p WHERE p.prokind = 'p';

CREATE OR REPLACE VIEW sys.indexes AS
SELECT i.indrelid::int AS object_id, i.indexrelid::int AS index_id, c.relname::citext AS name,
       (CASE WHEN i.indisprimary THEN 1 ELSE 0 END) AS is_primary_key, (CASE WHEN i.indisunique THEN 1 ELSE 0 END) AS is_unique
FROM pg_index i JOIN pg_class c ON c.oid = i.indexrelid;

CREATE OR REPLACE VIEW sys.index_columns AS
SELECT i.indrelid::int AS object_id, i.indexrelid::int AS index_id, k.attnum::int AS column_id, k.ordem::int AS key_ordinal,
       (i.indoption[k.ordem - 1] & 1) = 1 AS is_descending_key
FROM pg_index i, unnest(i.indkey) WITH ORDINALITY AS k(attnum, ordem);

CREATE OR REPLACE VIEW sys.columns AS
SELECT a.attrelid::int AS object_id, a.attnum::int AS column_id, a.attname::citext AS name, a.atttypid::int AS user_type_id,
       a.atttypid::int AS system_type_id, NOT a.attnotnull AS is_nullable
FROM pg_attribute a WHERE a.attnum > 0 AND NOT a.attisdropped;

CREATE OR REPLACE VIEW sys.types AS
SELECT t.oid::int AS user_type_id, t.oid::int AS system_type_id, t.typname::citext AS name FROM pg_type t;

CREATE OR REPLACE VIEW sys.databases AS
SELECT d.datname::citext AS name, d.oid::int AS database_id FROM pg_database d
WHERE NOT d.datistemplate AND d.datname <> 'postgres';

CREATE OR REPLACE FUNCTION object_name(id int) RETURNS citext LANGUAGE sql STABLE AS
$$ SELECT name FROM sys.objects WHERE object_id = id $$;
CREATE OR REPLACE FUNCTION object_schema_name(id int) RETURNS citext LANGUAGE sql STABLE AS
$$ SELECT n.nspname::citext FROM sys.objects o JOIN pg_namespace n ON n.oid = o.schema_id WHERE o.object_id = id $$;
CREATE OR REPLACE FUNCTION object_id(nome text) RETURNS int LANGUAGE sql STABLE AS
$$ SELECT to_regclass(nome)::oid::int $$;
CREATE OR REPLACE FUNCTION col_name(id int, coluna int) RETURNS citext LANGUAGE sql STABLE AS
$$ SELECT attname::citext FROM pg_attribute WHERE attrelid = id AND attnum = coluna $$;
