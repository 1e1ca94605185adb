-- Part of the SQL Server stand-in: run by the TDS server on every PostgreSQL database it uses.
-- Gives PostgreSQL the SQL Server built-ins, casts and catalog views that the product's T-SQL calls.
CREATE EXTENSION IF NOT EXISTS citext;
CREATE SCHEMA IF NOT EXISTS sys;
-- names as the product declared them (PostgreSQL keeps them lower case)
CREATE TABLE IF NOT EXISTS sys.tds_names (lname text PRIMARY KEY, name text NOT NULL);
-- stored procedures: kept as their T-SQL, run by the stand-in
CREATE TABLE IF NOT EXISTS sys.tds_procedures (lname text PRIMARY KEY, definition text NOT NULL);
-- file groups, files and where tables and indexes are stored (see sys.data_spaces below)
CREATE TABLE IF NOT EXISTS sys.tds_filegroups (data_space_id integer PRIMARY KEY, name citext UNIQUE NOT NULL, is_default boolean NOT NULL DEFAULT false);
INSERT INTO sys.tds_filegroups VALUES (1, 'PRIMARY', true) ON CONFLICT DO NOTHING;
CREATE TABLE IF NOT EXISTS sys.tds_files (file_id integer PRIMARY KEY, data_space_id integer NOT NULL, name citext UNIQUE NOT NULL,
  physical_name citext NOT NULL, size integer NOT NULL, growth integer NOT NULL, is_percent_growth boolean NOT NULL);
CREATE TABLE IF NOT EXISTS sys.tds_spaces (lname text PRIMARY KEY, data_space_id integer NOT NULL);
ALTER TABLE sys.tds_spaces ADD COLUMN IF NOT EXISTS is_clustered boolean NOT NULL DEFAULT false;
-- bit columns take 0/1 as on SQL Server: stored (assignment), compared (= and <>)
UPDATE pg_cast SET castcontext = 'a' WHERE castsource = 'int4'::regtype AND casttarget = 'bool'::regtype AND castcontext <> 'a';
CREATE OR REPLACE FUNCTION sys.tds_bit_eq(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1 = ($2 <> 0)';
CREATE OR REPLACE FUNCTION sys.tds_bit_ne(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1 <> ($2 <> 0)';
CREATE OR REPLACE FUNCTION sys.tds_bit_eq(integer, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $2 = ($1 <> 0)';
CREATE OR REPLACE FUNCTION sys.tds_bit_ne(integer, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $2 <> ($1 <> 0)';
DO $$ BEGIN
  IF NOT EXISTS (SELECT 1 FROM pg_operator WHERE oprname = '=' AND oprleft = 'boolean'::regtype AND oprright = 'integer'::regtype) THEN
    CREATE OPERATOR = (LEFTARG = boolean, RIGHTARG = integer, FUNCTION = sys.tds_bit_eq);
    CREATE OPERATOR <> (LEFTARG = boolean, RIGHTARG = integer, FUNCTION = sys.tds_bit_ne);
    CREATE OPERATOR = (LEFTARG = integer, RIGHTARG = boolean, FUNCTION = sys.tds_bit_eq);
    CREATE OPERATOR <> (LEFTARG = integer, RIGHTARG = boolean, FUNCTION = sys.tds_bit_ne);
  END IF;
END $$;
-- tinyint: a smallint from 0 to 255 that results give back as tinyint
DO $$ BEGIN
  IF to_regtype('tinyint') IS NULL THEN CREATE DOMAIN tinyint AS smallint CHECK (VALUE BETWEEN 0 AND 255); END IF;
END $$;
-- rowversion (timestamp): an 8-byte number from the database's counter (@@DBTS) that the server sets on every insert and
-- update of a row; a column added to a table with rows gets one per row (the domain's default). Results give it back as binary(8).
CREATE SEQUENCE IF NOT EXISTS sys.tds_dbts;
CREATE OR REPLACE FUNCTION sys.tds_next_rowversion() RETURNS bytea LANGUAGE sql VOLATILE AS 'SELECT int8send(nextval(''sys.tds_dbts''))';
DO $$ BEGIN
  IF to_regtype('rowversion') IS NULL THEN CREATE DOMAIN rowversion AS bytea DEFAULT sys.tds_next_rowversion(); END IF;
END $$;
CREATE OR REPLACE FUNCTION sys.tds_set_rowversion() RETURNS trigger LANGUAGE plpgsql AS $$
DECLARE c text;
BEGIN
  FOR c IN SELECT attname FROM pg_attribute WHERE attrelid = TG_RELID AND atttypid = 'rowversion'::regtype AND attnum > 0 AND NOT attisdropped LOOP
    NEW := jsonb_populate_record(NEW, jsonb_build_object(c, sys.tds_next_rowversion()));
  END LOOP;
  RETURN NEW;
END $$;
-- every table that gets a rowversion column (CREATE TABLE, ALTER TABLE ADD, SELECT INTO) gets the trigger that sets it
CREATE OR REPLACE FUNCTION sys.tds_rowversion_tables() RETURNS event_trigger LANGUAGE plpgsql AS $$
DECLARE r record;
BEGIN
  FOR r IN SELECT DISTINCT d.objid FROM pg_event_trigger_ddl_commands() d JOIN pg_class k ON k.oid = d.objid
      WHERE d.classid = 'pg_class'::regclass AND k.relkind IN ('r', 'p')
        AND EXISTS (SELECT 1 FROM pg_attribute a WHERE a.attrelid = d.objid AND a.atttypid = 'rowversion'::regtype AND a.attnum > 0 AND NOT a.attisdropped)
        AND NOT EXISTS (SELECT 1 FROM pg_trigger t WHERE t.tgrelid = d.objid AND t.tgname = 'tds_rowversion') LOOP
    EXECUTE format('CREATE TRIGGER tds_rowversion BEFORE INSERT OR UPDATE ON %s FOR EACH ROW EXECUTE FUNCTION sys.tds_set_rowversion()', r.objid::regclass);
  END LOOP;
END $$;
DO $$ BEGIN
  IF NOT EXISTS (SELECT 1 FROM pg_event_trigger WHERE evtname = 'tds_rowversion_tables') THEN
    CREATE EVENT TRIGGER tds_rowversion_tables ON ddl_command_end WHEN TAG IN ('CREATE TABLE', 'ALTER TABLE', 'CREATE TABLE AS', 'SELECT INTO')
      EXECUTE FUNCTION sys.tds_rowversion_tables();
  END IF;
END $$;
-- string concatenation with +
CREATE OR REPLACE FUNCTION sys.tds_concat(citext, citext) RETURNS citext LANGUAGE sql IMMUTABLE STRICT AS 'SELECT ($1::text || $2::text)::citext';
DO $$ BEGIN
  IF NOT EXISTS (SELECT 1 FROM pg_operator WHERE oprname = '+' AND oprleft = 'text'::regtype AND oprright = 'text'::regtype) THEN
    CREATE OPERATOR + (LEFTARG = text, RIGHTARG = text, FUNCTION = textcat);
  END IF;
  IF NOT EXISTS (SELECT 1 FROM pg_operator WHERE oprname = '+' AND oprleft = 'citext'::regtype AND oprright = 'citext'::regtype) THEN
    CREATE OPERATOR + (LEFTARG = citext, RIGHTARG = citext, FUNCTION = sys.tds_concat);
  END IF;
END $$;
-- a string compared with an int (a parameter typed int by an int column it met first): SQL Server converts the string
CREATE OR REPLACE FUNCTION sys.tds_str_int_eq(citext, integer) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1::text::integer = $2';
DO $$ BEGIN
  IF NOT EXISTS (SELECT 1 FROM pg_operator WHERE oprname = '=' AND oprleft = 'citext'::regtype AND oprright = 'integer'::regtype) THEN
    CREATE OPERATOR = (LEFTARG = citext, RIGHTARG = integer, FUNCTION = sys.tds_str_int_eq);
  END IF;
END $$;
CREATE OR REPLACE FUNCTION sys.tds_str_int_eq(text, integer) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1::integer = $2';
CREATE OR REPLACE FUNCTION sys.tds_str_int_ne(text, integer) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1::integer <> $2';
CREATE OR REPLACE FUNCTION sys.tds_str_int_ne(citext, integer) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1::text::integer <> $2';
DO $$ BEGIN
  IF NOT EXISTS (SELECT 1 FROM pg_operator WHERE oprname = '=' AND oprleft = 'text'::regtype AND oprright = 'integer'::regtype) THEN
    CREATE OPERATOR = (LEFTARG = text, RIGHTARG = integer, FUNCTION = sys.tds_str_int_eq);
    CREATE OPERATOR <> (LEFTARG = text, RIGHTARG = integer, FUNCTION = sys.tds_str_int_ne);
    CREATE OPERATOR <> (LEFTARG = citext, RIGHTARG = integer, FUNCTION = sys.tds_str_int_ne);
  END IF;
END $$;
-- a string compared with a bit: SQL Server converts the string ('true', 'false' or a number)
CREATE OR REPLACE FUNCTION sys.tds_str_bit(text) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS
  $f$ SELECT CASE lower(trim($1)) WHEN 'true' THEN true WHEN 'false' THEN false ELSE trim($1)::numeric <> 0 END $f$;
CREATE OR REPLACE FUNCTION sys.tds_str_bit_eq(text, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT sys.tds_str_bit($1) = $2';
CREATE OR REPLACE FUNCTION sys.tds_str_bit_ne(text, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT sys.tds_str_bit($1) <> $2';
CREATE OR REPLACE FUNCTION sys.tds_str_bit_eq(citext, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT sys.tds_str_bit($1::text) = $2';
CREATE OR REPLACE FUNCTION sys.tds_str_bit_ne(citext, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT sys.tds_str_bit($1::text) <> $2';
DO $$ BEGIN
  IF NOT EXISTS (SELECT 1 FROM pg_operator WHERE oprname = '=' AND oprleft = 'text'::regtype AND oprright = 'boolean'::regtype) THEN
    CREATE OPERATOR = (LEFTARG = text, RIGHTARG = boolean, FUNCTION = sys.tds_str_bit_eq);
    CREATE OPERATOR <> (LEFTARG = text, RIGHTARG = boolean, FUNCTION = sys.tds_str_bit_ne);
    CREATE OPERATOR = (LEFTARG = citext, RIGHTARG = boolean, FUNCTION = sys.tds_str_bit_eq);
    CREATE OPERATOR <> (LEFTARG = citext, RIGHTARG = boolean, FUNCTION = sys.tds_str_bit_ne);
  END IF;
END $$;
-- a uniqueidentifier compared with a string: SQL Server converts the string
DO $$ BEGIN
  IF NOT EXISTS (SELECT 1 FROM pg_cast WHERE castsource = 'citext'::regtype AND casttarget = 'uuid'::regtype) THEN
    CREATE CAST (citext AS uuid) WITH INOUT AS IMPLICIT;
  END IF;
END $$;
-- datetime + and - a number: that many days (fractions too), as SQL Server converts the number to a datetime
CREATE OR REPLACE FUNCTION sys.tds_date_add(timestamp, numeric) RETURNS timestamp LANGUAGE sql IMMUTABLE STRICT AS $f$ SELECT $1 + $2 * INTERVAL '1 day' $f$;
CREATE OR REPLACE FUNCTION sys.tds_date_sub(timestamp, numeric) RETURNS timestamp LANGUAGE sql IMMUTABLE STRICT AS $f$ SELECT $1 - $2 * INTERVAL '1 day' $f$;
DO $$ BEGIN
  IF NOT EXISTS (SELECT 1 FROM pg_operator WHERE oprname = '-' AND oprleft = 'timestamp'::regtype AND oprright = 'numeric'::regtype) THEN
    CREATE OPERATOR - (LEFTARG = timestamp, RIGHTARG = numeric, FUNCTION = sys.tds_date_sub);
    CREATE OPERATOR + (LEFTARG = timestamp, RIGHTARG = numeric, FUNCTION = sys.tds_date_add);
  END IF;
END $$;
-- datetime minus datetime is a datetime on SQL Server, so CAST(d1 - d2 AS INT) gives the days between them (rounded to
-- the nearest day, as a datetime converts to int)
CREATE OR REPLACE FUNCTION sys.tds_interval_int(interval) RETURNS integer LANGUAGE sql IMMUTABLE STRICT AS 'SELECT round(extract(epoch FROM $1) / 86400)::integer';
DO $$ BEGIN
  IF NOT EXISTS (SELECT 1 FROM pg_cast WHERE castsource = 'interval'::regtype AND casttarget = 'integer'::regtype) THEN
    CREATE CAST (interval AS integer) WITH FUNCTION sys.tds_interval_int(interval);
  END IF;
END $$;
-- '' where SQL Server converts it to the type of the value beside it (COALESCE(number, '') gives 0, a date 1900-01-01)
CREATE OR REPLACE FUNCTION sys.tds_blank(anyelement) RETURNS anyelement LANGUAGE plpgsql IMMUTABLE AS $$
DECLARE r ALIAS FOR $0;
BEGIN
  EXECUTE format('SELECT CAST(%L AS %s)', CASE
    WHEN pg_typeof($1) IN ('smallint'::regtype, 'integer'::regtype, 'bigint'::regtype, 'numeric'::regtype, 'real'::regtype, 'double precision'::regtype, 'money'::regtype) THEN '0'
    WHEN pg_typeof($1) = 'boolean'::regtype THEN 'false'
    WHEN pg_typeof($1) IN ('timestamp without time zone'::regtype, 'date'::regtype) THEN '1900-01-01'
    ELSE '' END, pg_typeof($1)) INTO r;
  RETURN r;
END $$;
-- MIN and MAX of a uniqueidentifier, which SQL Server takes
CREATE OR REPLACE FUNCTION sys.tds_uuid_smaller(uuid, uuid) RETURNS uuid LANGUAGE sql IMMUTABLE STRICT AS 'SELECT CASE WHEN $1 <= $2 THEN $1 ELSE $2 END';
CREATE OR REPLACE FUNCTION sys.tds_uuid_larger(uuid, uuid) RETURNS uuid LANGUAGE sql IMMUTABLE STRICT AS 'SELECT CASE WHEN $1 >= $2 THEN $1 ELSE $2 END';
CREATE OR REPLACE AGGREGATE min(uuid) (SFUNC = sys.tds_uuid_smaller, STYPE = uuid, COMBINEFUNC = sys.tds_uuid_smaller, SORTOP = <, PARALLEL = SAFE);
CREATE OR REPLACE AGGREGATE max(uuid) (SFUNC = sys.tds_uuid_larger, STYPE = uuid, COMBINEFUNC = sys.tds_uuid_larger, SORTOP = >, PARALLEL = SAFE);
CREATE OR REPLACE FUNCTION getdate() RETURNS timestamp(3) LANGUAGE sql AS 'SELECT clock_timestamp()::timestamp(3)';
CREATE OR REPLACE FUNCTION getutcdate() RETURNS timestamp(3) LANGUAGE sql AS 'SELECT (clock_timestamp() AT TIME ZONE ''utc'')::timestamp(3)';
CREATE OR REPLACE FUNCTION sysdatetime() RETURNS timestamp LANGUAGE sql AS 'SELECT clock_timestamp()::timestamp';
CREATE OR REPLACE FUNCTION newid() RETURNS uuid LANGUAGE sql AS 'SELECT gen_random_uuid()';
CREATE OR REPLACE FUNCTION newsequentialid() RETURNS uuid LANGUAGE sql AS 'SELECT gen_random_uuid()';
CREATE OR REPLACE FUNCTION len(text) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT length(rtrim($1))';
CREATE OR REPLACE FUNCTION datalength(text) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT octet_length(convert_to($1, ''UTF16LE''))';
CREATE OR REPLACE FUNCTION datalength(bytea) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT length($1)';
CREATE OR REPLACE FUNCTION charindex(text, text) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT strpos(lower($2), lower($1))';
CREATE OR REPLACE FUNCTION charindex(text, text, integer) RETURNS integer LANGUAGE sql IMMUTABLE
  AS 'SELECT CASE WHEN strpos(lower(substr($2, greatest($3, 1))), lower($1)) = 0 THEN 0 ELSE strpos(lower(substr($2, greatest($3, 1))), lower($1)) + greatest($3, 1) - 1 END';
-- PATINDEX: where a LIKE pattern (with its [...] sets) first matches, 1-based, else 0; the pattern becomes an anchored regular expression
CREATE OR REPLACE FUNCTION patindex(text, text) RETURNS integer LANGUAGE plpgsql IMMUTABLE STRICT AS $$
DECLARE re text := ''; c text; inset boolean := false; m text[];
BEGIN
  FOR i IN 1..length($1) LOOP
    c := substr($1, i, 1);
    IF inset THEN re := re || CASE WHEN c = '\' THEN '\\' ELSE c END; inset := c <> ']';
    ELSIF c = '[' THEN re := re || c; inset := true;
    ELSIF c = '%' THEN re := re || CASE WHEN i = 1 THEN '(.*?)' ELSE '.*' END;
    ELSIF c = '_' THEN re := re || '.';
    ELSE re := re || regexp_replace(c, '\W', '\\\&');
    END IF;
  END LOOP;
  m := regexp_match($2, '^' || CASE WHEN left($1, 1) = '%' THEN '' ELSE '()' END || re || '$', 'i');
  RETURN CASE WHEN m IS NULL THEN 0 ELSE length(m[1]) + 1 END;
END $$;
CREATE OR REPLACE FUNCTION space(integer) RETURNS text LANGUAGE sql IMMUTABLE AS 'SELECT repeat('' '', $1)';
CREATE OR REPLACE FUNCTION db_name() RETURNS citext LANGUAGE sql AS 'SELECT current_database()::citext';
CREATE OR REPLACE FUNCTION scope_identity() RETURNS numeric LANGUAGE plpgsql AS
  'BEGIN RETURN lastval(); EXCEPTION WHEN object_not_in_prerequisite_state THEN RETURN NULL; END';
CREATE OR REPLACE FUNCTION quotename(text) RETURNS text LANGUAGE sql IMMUTABLE AS 'SELECT ''['' || replace($1, '']'', '']]'') || '']''';
CREATE OR REPLACE FUNCTION dateadd(text, numeric, timestamp) RETURNS timestamp LANGUAGE sql IMMUTABLE AS $$
  SELECT CASE lower($1)
    WHEN 'year' THEN $3 + make_interval(years => $2::int) WHEN 'yy' THEN $3 + make_interval(years => $2::int) WHEN 'yyyy' THEN $3 + make_interval(years => $2::int)
    WHEN 'quarter' THEN $3 + make_interval(months => 3 * $2::int) WHEN 'qq' THEN $3 + make_interval(months => 3 * $2::int)
    WHEN 'month' THEN $3 + make_interval(months => $2::int) WHEN 'mm' THEN $3 + make_interval(months => $2::int) WHEN 'm' THEN $3 + make_interval(months => $2::int)
    WHEN 'week' THEN $3 + make_interval(weeks => $2::int) WHEN 'wk' THEN $3 + make_interval(weeks => $2::int) WHEN 'ww' THEN $3 + make_interval(weeks => $2::int)
    WHEN 'hour' THEN $3 + make_interval(hours => $2::int) WHEN 'hh' THEN $3 + make_interval(hours => $2::int)
    WHEN 'minute' THEN $3 + make_interval(mins => $2::int) WHEN 'mi' THEN $3 + make_interval(mins => $2::int) WHEN 'n' THEN $3 + make_interval(mins => $2::int)
    WHEN 'second' THEN $3 + make_interval(secs => $2::int) WHEN 'ss' THEN $3 + make_interval(secs => $2::int) WHEN 's' THEN $3 + make_interval(secs => $2::int)
    WHEN 'millisecond' THEN $3 + make_interval(secs => $2::int / 1000.0) WHEN 'ms' THEN $3 + make_interval(secs => $2::int / 1000.0)
    ELSE $3 + make_interval(days => $2::int) END $$;
CREATE OR REPLACE FUNCTION datepart(text, timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS $$
  SELECT CASE lower($1)
    WHEN 'yy' THEN extract(year FROM $2) WHEN 'yyyy' THEN extract(year FROM $2) WHEN 'qq' THEN extract(quarter FROM $2)
    WHEN 'mm' THEN extract(month FROM $2) WHEN 'm' THEN extract(month FROM $2) WHEN 'dd' THEN extract(day FROM $2) WHEN 'd' THEN extract(day FROM $2)
    WHEN 'dw' THEN extract(dow FROM $2) + 1 WHEN 'weekday' THEN extract(dow FROM $2) + 1 WHEN 'dy' THEN extract(doy FROM $2) WHEN 'dayofyear' THEN extract(doy FROM $2)
    WHEN 'wk' THEN extract(week FROM $2) WHEN 'hh' THEN extract(hour FROM $2) WHEN 'mi' THEN extract(minute FROM $2) WHEN 'n' THEN extract(minute FROM $2)
    WHEN 'ss' THEN floor(extract(second FROM $2)) WHEN 's' THEN floor(extract(second FROM $2)) WHEN 'second' THEN floor(extract(second FROM $2))
    WHEN 'ms' THEN floor(extract(milliseconds FROM $2))::int % 1000 WHEN 'millisecond' THEN floor(extract(milliseconds FROM $2))::int % 1000
    ELSE date_part(lower($1), $2) END::integer $$;
CREATE OR REPLACE FUNCTION datediff(text, timestamp, timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS $$
  SELECT CASE lower($1)
    WHEN 'year' THEN extract(year FROM $3) - extract(year FROM $2) WHEN 'yy' THEN extract(year FROM $3) - extract(year FROM $2) WHEN 'yyyy' THEN extract(year FROM $3) - extract(year FROM $2)
    WHEN 'month' THEN (extract(year FROM $3) - extract(year FROM $2)) * 12 + extract(month FROM $3) - extract(month FROM $2)
    WHEN 'mm' THEN (extract(year FROM $3) - extract(year FROM $2)) * 12 + extract(month FROM $3) - extract(month FROM $2)
    WHEN 'm' THEN (extract(year FROM $3) - extract(year FROM $2)) * 12 + extract(month FROM $3) - extract(month FROM $2)
    WHEN 'week' THEN (date_trunc('week', $3 + interval '1 day')::date - date_trunc('week', $2 + interval '1 day')::date) / 7
    WHEN 'wk' THEN (date_trunc('week', $3 + interval '1 day')::date - date_trunc('week', $2 + interval '1 day')::date) / 7
    WHEN 'hour' THEN floor(extract(epoch FROM date_trunc('hour', $3) - date_trunc('hour', $2)) / 3600) WHEN 'hh' THEN floor(extract(epoch FROM date_trunc('hour', $3) - date_trunc('hour', $2)) / 3600)
    WHEN 'minute' THEN floor(extract(epoch FROM date_trunc('minute', $3) - date_trunc('minute', $2)) / 60) WHEN 'mi' THEN floor(extract(epoch FROM date_trunc('minute', $3) - date_trunc('minute', $2)) / 60)
    WHEN 'n' THEN floor(extract(epoch FROM date_trunc('minute', $3) - date_trunc('minute', $2)) / 60)
    WHEN 'second' THEN extract(epoch FROM date_trunc('second', $3) - date_trunc('second', $2)) WHEN 'ss' THEN extract(epoch FROM date_trunc('second', $3) - date_trunc('second', $2))
    WHEN 's' THEN extract(epoch FROM date_trunc('second', $3) - date_trunc('second', $2))
    WHEN 'millisecond' THEN floor(extract(epoch FROM $3 - $2) * 1000) WHEN 'ms' THEN floor(extract(epoch FROM $3 - $2) * 1000)
    ELSE $3::date - $2::date END::integer $$;
-- a number where DATEADD/DATEDIFF take a date counts days from 1900-01-01 (DATEDIFF(dd, 0, x))
CREATE OR REPLACE FUNCTION datename(text, timestamp) RETURNS citext LANGUAGE sql IMMUTABLE AS $$
  SELECT CASE lower($1) WHEN 'month' THEN to_char($2, 'FMMonth') WHEN 'mm' THEN to_char($2, 'FMMonth') WHEN 'm' THEN to_char($2, 'FMMonth')
    WHEN 'weekday' THEN to_char($2, 'FMDay') WHEN 'dw' THEN to_char($2, 'FMDay') WHEN 'w' THEN to_char($2, 'FMDay')
    ELSE datepart($1, $2)::text END::citext $$;
CREATE OR REPLACE FUNCTION datediff(text, integer, timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT datediff($1, TIMESTAMP '1900-01-01' + $2 * INTERVAL '1 day', $3) $$;
CREATE OR REPLACE FUNCTION datediff(text, timestamp, integer) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT datediff($1, $2, TIMESTAMP '1900-01-01' + $3 * INTERVAL '1 day') $$;
CREATE OR REPLACE FUNCTION dateadd(text, numeric, integer) RETURNS timestamp LANGUAGE sql IMMUTABLE AS $$ SELECT dateadd($1, $2, TIMESTAMP '1900-01-01' + $3 * INTERVAL '1 day') $$;
-- catalog views that the product's DDL code reads (names in the case they were declared; joined, not looked up per row,
-- so that a filter on a name stays fast)
CREATE OR REPLACE FUNCTION sys.tds_name(text) RETURNS citext LANGUAGE sql STABLE AS
  'SELECT coalesce((SELECT name FROM sys.tds_names WHERE lname = $1), $1)::citext';
CREATE OR REPLACE VIEW sys.tds_tables AS
  SELECT current_database()::citext AS table_catalog, 'dbo'::citext AS table_schema, coalesce(n.name, c.relname)::citext AS table_name,
         (CASE c.relkind WHEN 'v' THEN 'VIEW' ELSE 'BASE TABLE' END)::citext AS table_type
  FROM pg_class c LEFT JOIN sys.tds_names n ON n.lname = c.relname WHERE c.relnamespace = 'public'::regnamespace AND c.relkind IN ('r', 'v', 'p');
DROP VIEW IF EXISTS sys.tds_views;
CREATE OR REPLACE VIEW sys.tds_views AS
  SELECT current_database()::citext AS table_catalog, 'dbo'::citext AS table_schema, coalesce(n.name, c.relname)::citext AS table_name,
         left(coalesce(obj_description(c.oid, 'pg_class'), pg_get_viewdef(c.oid)), 4000)::citext AS view_definition, 'NONE'::citext AS check_option, 'NO'::citext AS is_updatable
  FROM pg_class c LEFT JOIN sys.tds_names n ON n.lname = c.relname WHERE c.relnamespace = 'public'::regnamespace AND c.relkind = 'v';
-- a view's whole T-SQL text as CREATE VIEW or ALTER VIEW gave it (kept as the view's comment; INFORMATION_SCHEMA.VIEWS cuts it at 4000),
-- and a stored procedure's
CREATE OR REPLACE VIEW sys.sql_modules AS
  SELECT c.oid::integer AS object_id, coalesce(obj_description(c.oid, 'pg_class'), pg_get_viewdef(c.oid))::citext AS definition
  FROM pg_class c WHERE c.relnamespace = 'public'::regnamespace AND c.relkind = 'v'
  UNION ALL
  SELECT hashtext(p.lname), p.definition::citext FROM sys.tds_procedures p;
CREATE OR REPLACE VIEW sys.tds_columns AS
  SELECT current_database()::citext AS table_catalog, 'dbo'::citext AS table_schema, coalesce(nt.name, c.table_name)::citext AS table_name,
         coalesce(nc.name, c.column_name)::citext AS column_name, c.ordinal_position::integer AS ordinal_position, c.column_default::citext AS column_default,
         c.is_nullable::citext AS is_nullable,
         (CASE WHEN d.description IS NOT NULL THEN split_part(d.description, '(', 1) ELSE CASE c.data_type WHEN 'citext' THEN 'nvarchar' WHEN 'USER-DEFINED' THEN 'nvarchar' WHEN 'integer' THEN 'int' WHEN 'boolean' THEN 'bit' WHEN 'uuid' THEN 'uniqueidentifier'
           WHEN 'timestamp without time zone' THEN 'datetime' WHEN 'bytea' THEN 'varbinary' WHEN 'double precision' THEN 'float' WHEN 'numeric' THEN 'decimal'
           WHEN 'character varying' THEN 'nvarchar' WHEN 'text' THEN 'nvarchar' ELSE c.data_type END END)::citext AS data_type,
         (CASE WHEN d.description LIKE '%(max)' THEN -1 WHEN d.description LIKE '%(%' THEN substring(d.description FROM '\((\d+)\)')::integer
           WHEN d.description IS NOT NULL THEN NULL WHEN c.data_type IN ('citext', 'USER-DEFINED', 'text') THEN -1 ELSE c.character_maximum_length END)::integer AS character_maximum_length,
         c.numeric_precision::smallint AS numeric_precision, c.numeric_scale::integer AS numeric_scale
  FROM information_schema.columns c LEFT JOIN sys.tds_names nt ON nt.lname = c.table_name LEFT JOIN sys.tds_names nc ON nc.lname = c.column_name
    -- the type the column was declared with (a comment the stand-in writes on CREATE TABLE, ADD and ALTER COLUMN)
    LEFT JOIN pg_class k ON k.relname = c.table_name AND k.relnamespace = 'public'::regnamespace
    LEFT JOIN pg_description d ON d.objoid = k.oid AND d.classoid = 'pg_class'::regclass AND d.objsubid = c.ordinal_position
  WHERE c.table_schema = 'public';
-- (read straight from pg_constraint: PostgreSQL's information_schema views are too slow for the creator's many lookups)
DROP VIEW IF EXISTS sys.tds_referential_constraints, sys.tds_key_column_usage, sys.tds_table_constraints;
CREATE OR REPLACE VIEW sys.tds_table_constraints AS
  SELECT current_database()::citext AS constraint_catalog, 'dbo'::citext AS constraint_schema, coalesce(nk.name, k.conname)::citext AS constraint_name,
         current_database()::citext AS table_catalog, 'dbo'::citext AS table_schema, coalesce(nt.name, t.relname)::citext AS table_name,
         (CASE k.contype WHEN 'p' THEN 'PRIMARY KEY' WHEN 'u' THEN 'UNIQUE' ELSE 'FOREIGN KEY' END)::citext AS constraint_type
  FROM pg_constraint k JOIN pg_class t ON t.oid = k.conrelid LEFT JOIN sys.tds_names nk ON nk.lname = k.conname LEFT JOIN sys.tds_names nt ON nt.lname = t.relname
  WHERE t.relnamespace = 'public'::regnamespace AND k.contype IN ('p', 'u', 'f');
CREATE OR REPLACE VIEW sys.tds_key_column_usage AS
  SELECT current_database()::citext AS constraint_catalog, 'dbo'::citext AS constraint_schema, coalesce(nk.name, k.conname)::citext AS constraint_name,
         current_database()::citext AS table_catalog, 'dbo'::citext AS table_schema, coalesce(nt.name, t.relname)::citext AS table_name,
         coalesce(nc.name, a.attname)::citext AS column_name, u.n::integer AS ordinal_position
  FROM pg_constraint k JOIN pg_class t ON t.oid = k.conrelid CROSS JOIN LATERAL unnest(k.conkey) WITH ORDINALITY AS u(attnum, n)
    JOIN pg_attribute a ON a.attrelid = k.conrelid AND a.attnum = u.attnum
    LEFT JOIN sys.tds_names nk ON nk.lname = k.conname LEFT JOIN sys.tds_names nt ON nt.lname = t.relname LEFT JOIN sys.tds_names nc ON nc.lname = a.attname
  WHERE t.relnamespace = 'public'::regnamespace AND k.contype IN ('p', 'u', 'f');
CREATE OR REPLACE VIEW sys.tds_referential_constraints AS
  SELECT current_database()::citext AS constraint_catalog, 'dbo'::citext AS constraint_schema, coalesce(nk.name, k.conname)::citext AS constraint_name,
         current_database()::citext AS unique_constraint_catalog, 'dbo'::citext AS unique_constraint_schema,
         coalesce(nu.name, u.conname, ui.relname)::citext AS unique_constraint_name, 'SIMPLE'::citext AS match_option,
         (CASE k.confupdtype WHEN 'c' THEN 'CASCADE' WHEN 'n' THEN 'SET NULL' WHEN 'd' THEN 'SET DEFAULT' ELSE 'NO ACTION' END)::citext AS update_rule,
         (CASE k.confdeltype WHEN 'c' THEN 'CASCADE' WHEN 'n' THEN 'SET NULL' WHEN 'd' THEN 'SET DEFAULT' ELSE 'NO ACTION' END)::citext AS delete_rule
  FROM pg_constraint k JOIN pg_class t ON t.oid = k.conrelid
    LEFT JOIN pg_constraint u ON u.conindid = k.conindid AND u.conrelid = k.confrelid AND u.contype IN ('p', 'u') LEFT JOIN pg_class ui ON ui.oid = k.conindid
    LEFT JOIN sys.tds_names nk ON nk.lname = k.conname LEFT JOIN sys.tds_names nu ON nu.lname = coalesce(u.conname, ui.relname)
  WHERE t.relnamespace = 'public'::regnamespace AND k.contype = 'f';
CREATE OR REPLACE VIEW sys.objects AS
  SELECT c.oid::integer AS object_id, coalesce(n.name, c.relname)::citext AS name, 1 AS schema_id,
         (CASE c.relkind WHEN 'v' THEN 'V' WHEN 'i' THEN 'IX' ELSE 'U' END)::citext AS type,
         (CASE c.relkind WHEN 'v' THEN 'VIEW' ELSE 'USER_TABLE' END)::citext AS type_desc
  FROM pg_class c LEFT JOIN sys.tds_names n ON n.lname = c.relname WHERE c.relnamespace = 'public'::regnamespace AND c.relkind IN ('r', 'v', 'p')
  UNION ALL
  SELECT hashtext(p.lname), sys.tds_name(p.lname), 1, 'P'::citext, 'SQL_STORED_PROCEDURE'::citext FROM sys.tds_procedures p;
CREATE OR REPLACE VIEW sys.sysobjects AS SELECT name, object_id AS id, type AS xtype, type, 1 AS uid FROM sys.objects;
CREATE OR REPLACE FUNCTION object_id(text) RETURNS integer LANGUAGE sql STABLE AS
  'SELECT object_id FROM sys.objects WHERE name = regexp_replace(regexp_replace($1, ''^.*\.'', ''''), ''[\[\]"]'', '''', ''g'')::citext LIMIT 1';
CREATE OR REPLACE FUNCTION object_id(text, text) RETURNS integer LANGUAGE sql STABLE AS 'SELECT object_id($1)';
CREATE OR REPLACE VIEW sys.tables AS SELECT object_id, name, schema_id, type, type_desc FROM sys.objects WHERE type = 'U';
CREATE OR REPLACE VIEW sys.views AS SELECT object_id, name, schema_id, type, type_desc, false AS is_ms_shipped FROM sys.objects WHERE type = 'V';
-- OBJECTPROPERTY for the properties the product asks: no view here is schema bound
CREATE OR REPLACE FUNCTION objectproperty(integer, text) RETURNS integer LANGUAGE sql STABLE AS $$
  SELECT CASE lower($2) WHEN 'isschemabound' THEN 0
    WHEN 'isview' THEN (SELECT CASE WHEN type = 'V' THEN 1 ELSE 0 END FROM sys.objects WHERE object_id = $1)
    WHEN 'isusertable' THEN (SELECT CASE WHEN type = 'U' THEN 1 ELSE 0 END FROM sys.objects WHERE object_id = $1)
    WHEN 'istable' THEN (SELECT CASE WHEN type = 'U' THEN 1 ELSE 0 END FROM sys.objects WHERE object_id = $1)
    WHEN 'isprocedure' THEN (SELECT CASE WHEN type = 'P' THEN 1 ELSE 0 END FROM sys.objects WHERE object_id = $1) END $$;
CREATE OR REPLACE VIEW sys.procedures AS SELECT object_id, name, schema_id, type, type_desc FROM sys.objects WHERE type = 'P';
CREATE OR REPLACE VIEW sys.schemas AS SELECT 1 AS schema_id, 'dbo'::citext AS name;
CREATE OR REPLACE VIEW sys.columns AS
  SELECT a.attrelid::integer AS object_id, coalesce(n.name, a.attname)::citext AS name, a.attnum::integer AS column_id, a.atttypid::integer AS system_type_id,
         (NOT a.attnotnull) AS is_nullable, (a.attidentity <> '') AS is_identity, (a.attgenerated <> '') AS is_computed
  FROM pg_attribute a JOIN pg_class c ON c.oid = a.attrelid LEFT JOIN sys.tds_names n ON n.lname = a.attname
  WHERE c.relnamespace = 'public'::regnamespace AND a.attnum > 0 AND NOT a.attisdropped;
CREATE OR REPLACE VIEW sys.indexes AS
  SELECT i.indrelid::integer AS object_id, coalesce(n.name, c.relname)::citext AS name, i.indexrelid::integer AS index_id,
         i.indisunique AS is_unique, i.indisprimary AS is_primary_key, CASE WHEN si.is_clustered THEN 1 ELSE 2 END AS type,
         (CASE WHEN si.is_clustered THEN 'CLUSTERED' ELSE 'NONCLUSTERED' END)::citext AS type_desc,
         coalesce(si.data_space_id, st.data_space_id, (SELECT f.data_space_id FROM sys.tds_filegroups f WHERE f.is_default), 1) AS data_space_id
  FROM pg_index i JOIN pg_class c ON c.oid = i.indexrelid LEFT JOIN sys.tds_names n ON n.lname = c.relname
    JOIN pg_class t ON t.oid = i.indrelid LEFT JOIN sys.tds_spaces si ON si.lname = c.relname LEFT JOIN sys.tds_spaces st ON st.lname = t.relname
  WHERE c.relnamespace = 'public'::regnamespace;
CREATE OR REPLACE VIEW sys.index_columns AS
  SELECT i.indrelid::integer AS object_id, i.indexrelid::integer AS index_id, k.n::integer AS index_column_id, i.indkey[k.n - 1]::integer AS column_id,
         k.n::integer AS key_ordinal, false AS is_included_column
  FROM pg_index i CROSS JOIN LATERAL generate_series(1, i.indnkeyatts) AS k(n) JOIN pg_class c ON c.oid = i.indexrelid WHERE c.relnamespace = 'public'::regnamespace;
CREATE OR REPLACE VIEW sys.default_constraints AS
  SELECT d.oid::integer AS object_id, sys.tds_name('df_' || c.relname || '_' || a.attname) AS name, d.adrelid::integer AS parent_object_id,
         d.adnum::integer AS parent_column_id, pg_get_expr(d.adbin, d.adrelid)::citext AS definition
  FROM pg_attrdef d JOIN pg_class c ON c.oid = d.adrelid JOIN pg_attribute a ON a.attrelid = d.adrelid AND a.attnum = d.adnum
  WHERE c.relnamespace = 'public'::regnamespace;
CREATE OR REPLACE VIEW sys.databases AS SELECT d.oid::integer AS database_id, d.datname::citext AS name FROM pg_database d WHERE NOT d.datistemplate;
CREATE OR REPLACE FUNCTION year(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT extract(year FROM $1)::integer';
CREATE OR REPLACE FUNCTION month(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT extract(month FROM $1)::integer';
CREATE OR REPLACE FUNCTION day(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT extract(day FROM $1)::integer';
CREATE OR REPLACE FUNCTION replicate(text, integer) RETURNS text LANGUAGE sql IMMUTABLE AS 'SELECT repeat($1, $2)';
CREATE OR REPLACE FUNCTION isnumeric(text) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT CASE WHEN $1 ~ ''^\s*[-+]?(\d+\.?\d*|\.\d+)([eE][-+]?\d+)?\s*$'' THEN 1 ELSE 0 END';
-- CONVERT(<string type>, <datetime>, style)
CREATE OR REPLACE FUNCTION sys.tds_style(timestamp, integer) RETURNS citext LANGUAGE sql IMMUTABLE AS $$
  SELECT (CASE $2 WHEN 101 THEN to_char($1, 'MM/DD/YYYY') WHEN 1 THEN to_char($1, 'MM/DD/YY') WHEN 103 THEN to_char($1, 'DD/MM/YYYY') WHEN 3 THEN to_char($1, 'DD/MM/YY')
    WHEN 104 THEN to_char($1, 'DD.MM.YYYY') WHEN 110 THEN to_char($1, 'MM-DD-YYYY') WHEN 111 THEN to_char($1, 'YYYY/MM/DD') WHEN 112 THEN to_char($1, 'YYYYMMDD')
    WHEN 23 THEN to_char($1, 'YYYY-MM-DD') WHEN 108 THEN to_char($1, 'HH24:MI:SS') WHEN 8 THEN to_char($1, 'HH24:MI:SS')
    WHEN 120 THEN to_char($1, 'YYYY-MM-DD HH24:MI:SS') WHEN 20 THEN to_char($1, 'YYYY-MM-DD HH24:MI:SS')
    WHEN 121 THEN to_char($1, 'YYYY-MM-DD HH24:MI:SS.MS') WHEN 21 THEN to_char($1, 'YYYY-MM-DD HH24:MI:SS.MS') WHEN 126 THEN to_char($1, 'YYYY-MM-DD"T"HH24:MI:SS.MS')
    WHEN 106 THEN to_char($1, 'DD Mon YYYY') WHEN 107 THEN to_char($1, 'Mon DD, YYYY')
    ELSE to_char($1, 'Mon FMDD YYYY FMHH12:MIAM') END)::citext $$;
-- a datetime or a number LIKE a pattern: SQL Server converts it to a string first (a datetime in style 0, 'Dec 16 2026 1:05AM')
CREATE OR REPLACE FUNCTION sys.tds_like(timestamp, text) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT sys.tds_style($1, 0) ~~ $2::citext';
CREATE OR REPLACE FUNCTION sys.tds_notlike(timestamp, text) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT NOT sys.tds_like($1, $2)';
DO $$ DECLARE t text; BEGIN
  FOREACH t IN ARRAY ARRAY['timestamp', 'integer', 'bigint', 'numeric', 'double precision'] LOOP
    IF t <> 'timestamp' THEN
      EXECUTE format('CREATE OR REPLACE FUNCTION sys.tds_like(%s, text) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS ''SELECT $1::text::citext ~~ $2::citext''', t);
      EXECUTE format('CREATE OR REPLACE FUNCTION sys.tds_notlike(%s, text) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS ''SELECT NOT sys.tds_like($1, $2)''', t);
    END IF;
    IF NOT EXISTS (SELECT 1 FROM pg_operator WHERE oprname = '~~' AND oprleft = t::regtype AND oprright = 'text'::regtype) THEN
      EXECUTE format('CREATE OPERATOR ~~ (LEFTARG = %s, RIGHTARG = text, FUNCTION = sys.tds_like)', t);
      EXECUTE format('CREATE OPERATOR !~~ (LEFTARG = %s, RIGHTARG = text, FUNCTION = sys.tds_notlike)', t);
    END IF;
  END LOOP;
END $$;
-- after SET IDENTITY_INSERT ... OFF the identity goes on from the highest value, as on SQL Server
CREATE OR REPLACE FUNCTION sys.tds_reseed(text) RETURNS void LANGUAGE plpgsql AS $$
DECLARE col text; m bigint;
BEGIN
  SELECT a.attname INTO col FROM pg_attribute a WHERE a.attrelid = $1::regclass AND a.attidentity <> '';
  IF col IS NULL THEN RETURN; END IF;
  EXECUTE format('SELECT max(%I) FROM %s', col, $1) INTO m;
  IF m IS NOT NULL THEN PERFORM setval(pg_get_serial_sequence($1, col), m); END IF;
END $$;
-- file groups and their files (ALTER DATABASE ADD FILEGROUP / MODIFY FILEGROUP ... DEFAULT / ADD FILE / MODIFY FILE), kept as
-- the catalog shows them; no data is really placed. A table is in the file group its CREATE TABLE names (ON fg) or else the
-- default group of that time; an index or key constraint in the group it names, or else where its table is when it is made
-- (sys.tds_spaces). A clustered index holds the table's rows: the table goes to the group of its clustered index.
CREATE OR REPLACE FUNCTION sys.tds_add_filegroup(fg text) RETURNS void LANGUAGE plpgsql AS $$
BEGIN
  IF EXISTS (SELECT 1 FROM sys.tds_filegroups WHERE name = fg) THEN
    RAISE EXCEPTION 'The filegroup ''%'' already exists in this database.', fg USING ERRCODE = 'TD828';
  END IF;
  INSERT INTO sys.tds_filegroups (data_space_id, name) SELECT max(data_space_id) + 1, fg FROM sys.tds_filegroups;
END $$;
CREATE OR REPLACE FUNCTION sys.tds_filegroup_id(fg text) RETURNS integer LANGUAGE plpgsql AS $$
DECLARE id integer;
BEGIN
  IF fg IS NULL OR lower(fg) = 'default' THEN RETURN (SELECT data_space_id FROM sys.tds_filegroups WHERE is_default); END IF;
  SELECT data_space_id INTO id FROM sys.tds_filegroups WHERE name = fg;
  IF id IS NULL THEN RAISE EXCEPTION 'Invalid filegroup ''%'' specified.', fg USING ERRCODE = 'TD921'; END IF;
  RETURN id;
END $$;
CREATE OR REPLACE FUNCTION sys.tds_default_filegroup(fg text) RETURNS void LANGUAGE plpgsql AS $$
DECLARE id integer := sys.tds_filegroup_id(fg);
BEGIN
  UPDATE sys.tds_filegroups SET is_default = (data_space_id = id);
END $$;
-- size in KB; growth in KB, or in percent
DROP FUNCTION IF EXISTS sys.tds_add_file(text, text, bigint, bigint, boolean, text);
DROP FUNCTION IF EXISTS sys.tds_modify_file(text, bigint, bigint, boolean);
CREATE OR REPLACE FUNCTION sys.tds_add_file(p_name text, p_physical text, p_size_kb bigint, p_growth bigint, p_percent boolean, p_fg text) RETURNS void LANGUAGE plpgsql AS $$
BEGIN
  INSERT INTO sys.tds_files SELECT coalesce(max(f.file_id), 2) + 1, sys.tds_filegroup_id(coalesce(p_fg, 'PRIMARY')), p_name, coalesce(p_physical, p_name),
      coalesce(p_size_kb / 8, 128), coalesce(CASE WHEN p_percent THEN p_growth ELSE p_growth / 8 END, 8192), coalesce(p_percent, false)
    FROM sys.tds_files f;
END $$;
CREATE OR REPLACE FUNCTION sys.tds_modify_file(p_name text, p_size_kb bigint, p_growth bigint, p_percent boolean) RETURNS void LANGUAGE plpgsql AS $$
BEGIN
  UPDATE sys.tds_files f SET size = coalesce(p_size_kb / 8, f.size), growth = coalesce(CASE WHEN p_percent THEN p_growth ELSE p_growth / 8 END, f.growth),
      is_percent_growth = coalesce(p_percent, f.is_percent_growth)
    WHERE f.name = p_name;
END $$;
-- a table (fg NULL: the default group) or an index placed in a file group
CREATE OR REPLACE FUNCTION sys.tds_place(lname text, fg text) RETURNS void LANGUAGE sql AS
  'INSERT INTO sys.tds_spaces VALUES ($1, sys.tds_filegroup_id($2)) ON CONFLICT (lname) DO UPDATE SET data_space_id = excluded.data_space_id';
-- an index or key constraint (p_ix; NULL: one PostgreSQL named) of table p_tbl; p_clustered NULL: a primary key that names
-- neither CLUSTERED nor NONCLUSTERED, clustered unless the table has a clustered index already
CREATE OR REPLACE FUNCTION sys.tds_place_index(p_ix text, p_tbl text, p_fg text, p_clustered boolean) RETURNS void LANGUAGE plpgsql AS $$
DECLARE id integer; cl boolean := p_clustered;
BEGIN
  IF cl IS NULL THEN
    cl := NOT EXISTS (SELECT 1 FROM pg_index i JOIN pg_class c ON c.oid = i.indexrelid JOIN sys.tds_spaces s ON s.lname = c.relname
      WHERE i.indrelid = to_regclass(quote_ident(p_tbl)) AND s.is_clustered AND c.relname IS DISTINCT FROM p_ix);
  END IF;
  id := CASE WHEN p_fg IS NULL THEN coalesce((SELECT data_space_id FROM sys.tds_spaces WHERE lname = p_tbl), sys.tds_filegroup_id(NULL))
        ELSE sys.tds_filegroup_id(p_fg) END;
  IF p_ix IS NOT NULL THEN
    INSERT INTO sys.tds_spaces VALUES (p_ix, id, cl) ON CONFLICT (lname) DO UPDATE SET data_space_id = excluded.data_space_id, is_clustered = excluded.is_clustered;
  END IF;
  IF cl THEN
    INSERT INTO sys.tds_spaces VALUES (p_tbl, id) ON CONFLICT (lname) DO UPDATE SET data_space_id = excluded.data_space_id;
  END IF;
END $$;
CREATE OR REPLACE VIEW sys.data_spaces AS
  SELECT data_space_id, name, 'FG'::citext AS type, 'ROWS_FILEGROUP'::citext AS type_desc, is_default FROM sys.tds_filegroups;
CREATE OR REPLACE VIEW sys.filegroups AS SELECT * FROM sys.data_spaces;
CREATE OR REPLACE VIEW sys.database_files AS
  SELECT 1 AS file_id, 1 AS data_space_id, current_database()::citext AS name, (current_setting('data_directory') || '/base')::citext AS physical_name,
         (pg_database_size(current_database()) / 8192)::integer AS size, 0 AS type, 'ROWS'::citext AS type_desc, 128 AS growth, false AS is_percent_growth, -1 AS max_size
  UNION ALL
  SELECT file_id, data_space_id, name, physical_name, size, 0, 'ROWS'::citext, growth, is_percent_growth, -1 FROM sys.tds_files;
-- the missing-index DMVs: the stand-in's planner keeps no missing-index statistics, so they are empty
CREATE OR REPLACE VIEW sys.dm_db_missing_index_details AS
  SELECT 0 AS index_handle, 0 AS database_id, 0 AS object_id, ''::citext AS equality_columns, ''::citext AS inequality_columns,
         ''::citext AS included_columns, ''::citext AS statement WHERE false;
CREATE OR REPLACE VIEW sys.dm_db_missing_index_groups AS SELECT 0 AS index_group_handle, 0 AS index_handle WHERE false;
CREATE OR REPLACE VIEW sys.dm_db_missing_index_group_stats AS
  SELECT 0 AS group_handle, 0::bigint AS unique_compiles, 0::bigint AS user_seeks, 0::bigint AS user_scans, NULL::timestamp AS last_user_seek,
         NULL::timestamp AS last_user_scan, 0::float8 AS avg_total_user_cost, 0::float8 AS avg_user_impact WHERE false;
CREATE OR REPLACE VIEW sys.computed_columns AS
  SELECT a.attrelid::integer AS object_id, sys.tds_name(a.attname) AS name, a.attnum::integer AS column_id,
         pg_get_expr(d.adbin, d.adrelid)::citext AS definition, true AS is_persisted
  FROM pg_attribute a JOIN pg_class c ON c.oid = a.attrelid JOIN pg_attrdef d ON d.adrelid = a.attrelid AND d.adnum = a.attnum
  WHERE c.relnamespace = 'public'::regnamespace AND a.attgenerated <> '';
CREATE OR REPLACE FUNCTION stuff(text, integer, integer, text) RETURNS text LANGUAGE sql IMMUTABLE AS 'SELECT overlay($1 placing $4 from $2 for $3)';
-- ISNULL: COALESCE, and bit columns take 0/1 here too
CREATE OR REPLACE FUNCTION isnull(anycompatible, anycompatible) RETURNS anycompatible LANGUAGE sql IMMUTABLE AS 'SELECT coalesce($1, $2)';
CREATE OR REPLACE FUNCTION isnull(text, text) RETURNS text LANGUAGE sql IMMUTABLE AS 'SELECT coalesce($1, $2)';
CREATE OR REPLACE FUNCTION isnull(citext, citext) RETURNS citext LANGUAGE sql IMMUTABLE AS 'SELECT coalesce($1, $2)';
CREATE OR REPLACE FUNCTION isnull(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT coalesce($1, $2::boolean)';
CREATE OR REPLACE FUNCTION isnull(citext, integer) RETURNS citext LANGUAGE sql IMMUTABLE AS 'SELECT coalesce($1, $2::text::citext)';
CREATE OR REPLACE FUNCTION isnull(text, integer) RETURNS text LANGUAGE sql IMMUTABLE AS 'SELECT coalesce($1, $2::text)';
-- ROUND of a float (PostgreSQL rounds numeric only); a third argument other than 0 truncates
CREATE OR REPLACE FUNCTION round(double precision, integer) RETURNS double precision LANGUAGE sql IMMUTABLE AS 'SELECT round($1::numeric, $2)::double precision';
CREATE OR REPLACE FUNCTION round(double precision, integer, integer) RETURNS double precision LANGUAGE sql IMMUTABLE AS 'SELECT CASE WHEN $3 = 0 THEN round($1::numeric, $2) ELSE trunc($1::numeric, $2) END::double precision';
CREATE OR REPLACE FUNCTION round(numeric, integer, integer) RETURNS numeric LANGUAGE sql IMMUTABLE AS 'SELECT CASE WHEN $3 = 0 THEN round($1, $2) ELSE trunc($1, $2) END';
-- STR(number [, length [, decimals]]): right-aligned in length (10) characters, stars when it does not fit
CREATE OR REPLACE FUNCTION str(double precision, integer, integer) RETURNS text LANGUAGE sql IMMUTABLE AS
  'SELECT CASE WHEN length(round($1::numeric, $3)::text) > $2 THEN repeat(''*'', $2) ELSE lpad(round($1::numeric, $3)::text, $2) END';
CREATE OR REPLACE FUNCTION str(double precision, integer) RETURNS text LANGUAGE sql IMMUTABLE AS 'SELECT str($1, $2, 0)';
CREATE OR REPLACE FUNCTION str(double precision) RETURNS text LANGUAGE sql IMMUTABLE AS 'SELECT str($1, 10, 0)';
-- RTRIM/LTRIM of a number take its text, as SQL Server converts it
CREATE OR REPLACE FUNCTION rtrim(bigint) RETURNS text LANGUAGE sql IMMUTABLE AS 'SELECT $1::text';
CREATE OR REPLACE FUNCTION ltrim(bigint) RETURNS text LANGUAGE sql IMMUTABLE AS 'SELECT $1::text';
CREATE OR REPLACE FUNCTION rtrim(integer) RETURNS text LANGUAGE sql IMMUTABLE AS 'SELECT $1::text';
CREATE OR REPLACE FUNCTION ltrim(integer) RETURNS text LANGUAGE sql IMMUTABLE AS 'SELECT $1::text';
-- computed columns: a generated column of the type that the expression gives
CREATE OR REPLACE FUNCTION sys.tds_add_computed(tbl text, col text, expr text) RETURNS void LANGUAGE plpgsql AS $$
DECLARE t text;
BEGIN
  EXECUTE format('CREATE TEMP VIEW tds_computed AS SELECT (%s) AS c FROM %s', expr, tbl);
  SELECT format_type(a.atttypid, a.atttypmod) INTO t FROM pg_attribute a WHERE a.attrelid = 'pg_temp.tds_computed'::regclass AND a.attname = 'c';
  DROP VIEW pg_temp.tds_computed;
  EXECUTE format('ALTER TABLE %s ADD COLUMN %s %s GENERATED ALWAYS AS (%s) STORED', tbl, col, CASE WHEN t = 'unknown' THEN 'text' ELSE t END, expr);
END $$;
-- CREATE INDEX on a view goes on the table the view reads (its unique keys then ignore NULLs, as PostgreSQL's do)
CREATE OR REPLACE FUNCTION sys.tds_create_index(tbl text, create_sql text) RETURNS void LANGUAGE plpgsql AS $$
DECLARE r regclass := to_regclass(tbl); base regclass; n integer; msg text;
BEGIN
  BEGIN
    IF r IS NOT NULL AND (SELECT relkind FROM pg_class WHERE oid = r) = 'v' THEN
      SELECT count(DISTINCT d.refobjid), min(d.refobjid::regclass::text)::regclass INTO n, base
        FROM pg_rewrite w JOIN pg_depend d ON d.objid = w.oid AND d.classid = 'pg_rewrite'::regclass AND d.refclassid = 'pg_class'::regclass
        WHERE w.ev_class = r AND d.refobjid <> r;
      IF n = 1 THEN
        EXECUTE regexp_replace(create_sql, '\mON\s+' || regexp_replace(tbl, '([^A-Za-z0-9_])', '\\\1', 'g'), 'ON ' || base::text, 'i');
        RETURN;
      END IF;
    END IF;
    EXECUTE create_sql;
  EXCEPTION WHEN duplicate_table THEN
    -- SQL Server's message for an index name already used (error 1913)
    GET STACKED DIAGNOSTICS msg = MESSAGE_TEXT;
    RAISE EXCEPTION 'The operation failed because an index or statistics with name ''%'' already exists on table ''%''.',
      sys.tds_name(substring(msg from '"([^"]*)"')), sys.tds_name(trim(both '"' from tbl)) USING ERRCODE = 'TD913';
  END;
END $$;
-- views that a DROP VIEW or DROP TABLE took with it (PostgreSQL can't keep a view whose source is gone; SQL Server keeps it,
-- failing until the source is back): a later DROP VIEW of one of them succeeds, as it would there
CREATE TABLE IF NOT EXISTS sys.tds_dropped_views (lname text PRIMARY KEY);
CREATE OR REPLACE FUNCTION sys.tds_note_dependent_views(r regclass) RETURNS void LANGUAGE sql AS $$
  WITH RECURSIVE deps(oid) AS (
    SELECT w.ev_class FROM pg_depend d JOIN pg_rewrite w ON w.oid = d.objid
      WHERE d.classid = 'pg_rewrite'::regclass AND d.refclassid = 'pg_class'::regclass AND d.refobjid = r AND w.ev_class <> r
    UNION
    SELECT w.ev_class FROM deps JOIN pg_depend d ON d.refobjid = deps.oid AND d.classid = 'pg_rewrite'::regclass AND d.refclassid = 'pg_class'::regclass
      JOIN pg_rewrite w ON w.oid = d.objid WHERE w.ev_class <> deps.oid)
  INSERT INTO sys.tds_dropped_views SELECT DISTINCT c.relname FROM pg_class c WHERE c.oid IN (SELECT oid FROM deps) ON CONFLICT DO NOTHING $$;
CREATE OR REPLACE FUNCTION sys.tds_drop_view(vw text, if_exists boolean) RETURNS void LANGUAGE plpgsql AS $$
DECLARE r regclass := to_regclass(vw); l text := trim(both '"' from vw);
BEGIN
  IF r IS NULL THEN
    IF EXISTS (SELECT 1 FROM sys.tds_dropped_views WHERE lname = l) THEN DELETE FROM sys.tds_dropped_views WHERE lname = l; RETURN; END IF;
    IF if_exists THEN RETURN; END IF;
    RAISE EXCEPTION 'Cannot drop the view ''%'', because it does not exist or you do not have permission.', sys.tds_name(l) USING ERRCODE = 'TD701';
  END IF;
  PERFORM sys.tds_note_dependent_views(r);
  DELETE FROM sys.tds_dropped_views WHERE lname = l;
  EXECUTE format('DROP VIEW %s CASCADE', r);
END $$;
-- DROP TABLE as SQL Server does it: views that read the table go, a table that foreign keys reference stays
CREATE OR REPLACE FUNCTION sys.tds_drop_table(tbl text, if_exists boolean) RETURNS void LANGUAGE plpgsql AS $$
DECLARE r regclass := to_regclass(tbl);
BEGIN
  IF r IS NULL THEN
    IF if_exists THEN RETURN; END IF;
    RAISE EXCEPTION 'Cannot drop the table ''%'', because it does not exist or you do not have permission.', trim(both '"' from tbl) USING ERRCODE = 'TD701';
  END IF;
  IF EXISTS (SELECT 1 FROM pg_constraint WHERE contype = 'f' AND confrelid = r AND conrelid <> r) THEN
    RAISE EXCEPTION 'Could not drop object ''%'' because it is referenced by a FOREIGN KEY constraint.', trim(both '"' from tbl) USING ERRCODE = 'TD726';
  END IF;
  PERFORM sys.tds_note_dependent_views(r);
  EXECUTE format('DROP TABLE %s CASCADE', r);
END $$;
-- ALTER VIEW: replaced in place, or made again where its columns changed (views that read it go, as they would fail)
CREATE OR REPLACE FUNCTION sys.tds_alter_view(name text, create_sql text) RETURNS void LANGUAGE plpgsql AS $$
BEGIN
  BEGIN
    EXECUTE 'CREATE OR REPLACE ' || substr(ltrim(create_sql), 7);
  EXCEPTION WHEN invalid_table_definition OR feature_not_supported OR datatype_mismatch OR wrong_object_type THEN
    EXECUTE format('DROP VIEW IF EXISTS %s CASCADE', name);
    EXECUTE create_sql;
  END;
END $$;
