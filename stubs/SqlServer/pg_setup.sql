-- Stand-in for Microsoft SQL Server: PostgreSQL helpers (schema tsql) used by the TDS server in this folder.
-- Run by the server at every start (idempotent). T-SQL built-ins that PostgreSQL lacks, case-insensitive text
-- comparison (SQL Server's default CI_AS collation), bit = 1 / bit = 'True', and the system views the scripts ask.
SET client_min_messages = warning;
CREATE SCHEMA IF NOT EXISTS tsql;
CREATE SCHEMA IF NOT EXISTS master;
CREATE COLLATION IF NOT EXISTS tsql.ci (provider = icu, locale = 'und-u-ks-level2', deterministic = false);
DO $$ BEGIN
  IF to_regtype('tsql.tinyint') IS NULL THEN CREATE DOMAIN tsql.tinyint AS smallint CHECK (VALUE BETWEEN 0 AND 255); END IF;
END $$;
CREATE TABLE IF NOT EXISTS tsql.sysdatabases (dbid serial PRIMARY KEY, name varchar(128) COLLATE tsql.ci NOT NULL UNIQUE,
  crdate timestamp(3) NOT NULL DEFAULT localtimestamp, filename varchar(260));
INSERT INTO tsql.sysdatabases (name) SELECT 'master' WHERE NOT EXISTS (SELECT 1 FROM tsql.sysdatabases WHERE lower(name) = 'master');
CREATE TABLE IF NOT EXISTS tsql.procs (id serial, schema_name text NOT NULL, lname text NOT NULL, name text NOT NULL,
  kind text NOT NULL, definition text NOT NULL, crdate timestamp(3) NOT NULL DEFAULT localtimestamp, PRIMARY KEY (schema_name, lname));
CREATE TABLE IF NOT EXISTS tsql.names (lname text PRIMARY KEY, name text NOT NULL);
CREATE TABLE IF NOT EXISTS tsql.defaults (schema_name text NOT NULL, lname text NOT NULL, tbl text NOT NULL, col text NOT NULL,
  PRIMARY KEY (schema_name, lname));
-- an explicit value in an identity column moves the identity on, as SQL Server does
CREATE OR REPLACE FUNCTION tsql.bump_identity(tbl text, col text) RETURNS void LANGUAGE plpgsql AS $$
DECLARE s text := pg_get_serial_sequence(tbl, col); m numeric; lv numeric; called boolean;
BEGIN
  IF s IS NULL THEN RETURN; END IF;
  EXECUTE format('SELECT max(%I) FROM %s', col, tbl) INTO m;
  EXECUTE format('SELECT last_value, is_called FROM %s', s) INTO lv, called;
  IF m IS NOT NULL AND (m > lv OR (NOT called AND m >= lv)) THEN PERFORM setval(s, m::bigint); END IF;
END $$;

-- bit: 1/0 where a boolean is wanted
UPDATE pg_cast SET castcontext = 'a' WHERE castsource = 'int4'::regtype AND casttarget = 'bool'::regtype AND castcontext <> 'a';
CREATE OR REPLACE FUNCTION tsql.int2bool(smallint) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1 <> 0';
DO $$ BEGIN
  IF NOT EXISTS (SELECT 1 FROM pg_cast WHERE castsource = 'int2'::regtype AND casttarget = 'bool'::regtype) THEN
    CREATE CAST (smallint AS boolean) WITH FUNCTION tsql.int2bool(smallint) AS ASSIGNMENT; END IF;
END $$;

CREATE OR REPLACE FUNCTION tsql.bi_eq(boolean, int) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1 = ($2 <> 0)';
CREATE OR REPLACE FUNCTION tsql.bi_ne(boolean, int) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1 <> ($2 <> 0)';
CREATE OR REPLACE FUNCTION tsql.ib_eq(int, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $2 = ($1 <> 0)';
CREATE OR REPLACE FUNCTION tsql.ib_ne(int, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $2 <> ($1 <> 0)';

-- case-insensitive, trailing-space-insensitive text comparison and LIKE
CREATE OR REPLACE FUNCTION tsql.ci_cmp(a text, b text) RETURNS int LANGUAGE sql IMMUTABLE STRICT AS
$$ SELECT CASE WHEN rtrim(a) COLLATE tsql.ci OPERATOR(pg_catalog.=) rtrim(b) THEN 0
               WHEN rtrim(a) COLLATE tsql.ci OPERATOR(pg_catalog.<) rtrim(b) THEN -1 ELSE 1 END $$;
CREATE OR REPLACE FUNCTION tsql.ci_eq(a text, b text) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS
$$ SELECT rtrim(a) COLLATE tsql.ci OPERATOR(pg_catalog.=) rtrim(b) $$;
CREATE OR REPLACE FUNCTION tsql.ci_ne(a text, b text) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS
$$ SELECT NOT (rtrim(a) COLLATE tsql.ci OPERATOR(pg_catalog.=) rtrim(b)) $$;
CREATE OR REPLACE FUNCTION tsql.ci_lt(a text, b text) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT tsql.ci_cmp(a, b) < 0';
CREATE OR REPLACE FUNCTION tsql.ci_le(a text, b text) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT tsql.ci_cmp(a, b) <= 0';
CREATE OR REPLACE FUNCTION tsql.ci_gt(a text, b text) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT tsql.ci_cmp(a, b) > 0';
CREATE OR REPLACE FUNCTION tsql.ci_ge(a text, b text) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT tsql.ci_cmp(a, b) >= 0';
CREATE OR REPLACE FUNCTION tsql.ci_like(a text, b text) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS
$$ SELECT lower(a COLLATE "und-x-icu") COLLATE "C" OPERATOR(pg_catalog.~~) lower(b COLLATE "und-x-icu") COLLATE "C" $$;
CREATE OR REPLACE FUNCTION tsql.ci_notlike(a text, b text) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT NOT tsql.ci_like(a, b)';
-- text compared with a number: the text is read as a number, as SQL Server does
CREATE OR REPLACE FUNCTION tsql.tnum(text) RETURNS numeric LANGUAGE sql IMMUTABLE STRICT AS
  $$ SELECT CASE WHEN trim($1) = '' THEN 0 ELSE numeric_in(trim($1)::cstring, 0, -1) END $$;
-- dates: text is read month-first (us_english), '' is 1900-01-01, '15:20:11 PM' is read as 15:20:11
CREATE OR REPLACE FUNCTION tsql.todatetime(s text, style int DEFAULT 0) RETURNS timestamp LANGUAGE plpgsql IMMUTABLE STRICT AS $$
DECLARE t text COLLATE "C" := trim(s); m text[];
BEGIN
  IF t = '' THEN RETURN timestamp '1900-01-01'; END IF;
  m := regexp_match(t, '^(.*?)(\d{1,2})(:\d{1,2}(:\d{1,2}([.:]\d{1,3})?)?)\s*([AaPp][Mm])(.*)$');
  IF m IS NOT NULL AND m[2]::int > 12 THEN t := m[1] || m[2] || m[3] || m[7]; END IF;
  t := regexp_replace(t, '(\d{1,2}:\d{1,2}:\d{1,2}):(\d{1,3})', '\1.\2');
  IF style IN (3, 4, 5, 103, 104, 105) THEN
    m := regexp_match(t, '^(\d{1,2})[/.-](\d{1,2})[/.-](\d{2,4})(.*)$');
    IF m IS NOT NULL THEN t := m[3] || '-' || m[2] || '-' || m[1] || m[4]; END IF;
  END IF;
  IF t ~ '^\d{1,2}:\d{1,2}' THEN t := '1900-01-01 ' || t; END IF;
  RETURN timestamp_in(t::cstring, 0, 3);
END $$;
CREATE OR REPLACE FUNCTION tsql.todatetime(timestamp, style int DEFAULT 0) RETURNS timestamp LANGUAGE sql IMMUTABLE AS 'SELECT $1';
CREATE OR REPLACE FUNCTION tsql.todatetime(timestamptz, style int DEFAULT 0) RETURNS timestamp LANGUAGE sql STABLE AS 'SELECT $1::timestamp';
CREATE OR REPLACE FUNCTION tsql.todatetime(date, style int DEFAULT 0) RETURNS timestamp LANGUAGE sql IMMUTABLE AS 'SELECT $1::timestamp';
CREATE OR REPLACE FUNCTION tsql.todatetime(numeric, style int DEFAULT 0) RETURNS timestamp LANGUAGE sql IMMUTABLE AS
  $$ SELECT timestamp '1900-01-01' + $1 * interval '1 day' $$;
CREATE OR REPLACE FUNCTION tsql.ts_addn(timestamp, numeric) RETURNS timestamp LANGUAGE sql IMMUTABLE STRICT AS
  $$ SELECT $1 + $2 * interval '1 day' $$;
CREATE OR REPLACE FUNCTION tsql.ts_subn(timestamp, numeric) RETURNS timestamp LANGUAGE sql IMMUTABLE STRICT AS
  $$ SELECT $1 - $2 * interval '1 day' $$;
CREATE OR REPLACE FUNCTION tsql.mkop(op text, l text, r text, fn text) RETURNS void LANGUAGE plpgsql AS $$
BEGIN
  IF NOT EXISTS (SELECT 1 FROM pg_operator WHERE oprname = op AND oprnamespace = 'tsql'::regnamespace
                 AND oprleft = l::regtype AND oprright = r::regtype) THEN
    EXECUTE format('CREATE OPERATOR tsql.%s (LEFTARG = %s, RIGHTARG = %s, FUNCTION = %s)', op, l, r, fn);
  END IF;
END $$;
DO $$
DECLARE o text[] := ARRAY['=','<>','<','<=','>','>=']; f text[] := ARRAY['eq','ne','lt','le','gt','ge']; i int; t text;
BEGIN
  FOR i IN 1..6 LOOP
    PERFORM tsql.mkop(o[i], 'text', 'text', 'tsql.ci_' || f[i]);
    FOREACH t IN ARRAY ARRAY['int4', 'numeric', 'int8', 'int2'] LOOP
      EXECUTE format('CREATE OR REPLACE FUNCTION tsql.tn_%s(text, %s) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS ''SELECT tsql.tnum($1) OPERATOR(pg_catalog.%s) $2''', f[i] || '_' || t, t, o[i]);
      EXECUTE format('CREATE OR REPLACE FUNCTION tsql.nt_%s(%s, text) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS ''SELECT $1 OPERATOR(pg_catalog.%s) tsql.tnum($2)''', f[i] || '_' || t, t, o[i]);
      PERFORM tsql.mkop(o[i], 'text', t, 'tsql.tn_' || f[i] || '_' || t);
      PERFORM tsql.mkop(o[i], t, 'text', 'tsql.nt_' || f[i] || '_' || t);
    END LOOP;
  END LOOP;
  PERFORM tsql.mkop('=', 'boolean', 'int4', 'tsql.bi_eq');
  PERFORM tsql.mkop('<>', 'boolean', 'int4', 'tsql.bi_ne');
  PERFORM tsql.mkop('=', 'int4', 'boolean', 'tsql.ib_eq');
  PERFORM tsql.mkop('<>', 'int4', 'boolean', 'tsql.ib_ne');
  FOR i IN 1..6 LOOP
    EXECUTE format('CREATE OR REPLACE FUNCTION tsql.dt_%s(timestamp, text) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS ''SELECT $1 OPERATOR(pg_catalog.%s) tsql.todatetime($2)''', f[i], o[i]);
    EXECUTE format('CREATE OR REPLACE FUNCTION tsql.td_%s(text, timestamp) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS ''SELECT tsql.todatetime($1) OPERATOR(pg_catalog.%s) $2''', f[i], o[i]);
    PERFORM tsql.mkop(o[i], 'timestamp', 'text', 'tsql.dt_' || f[i]);
    PERFORM tsql.mkop(o[i], 'text', 'timestamp', 'tsql.td_' || f[i]);
  END LOOP;
  PERFORM tsql.mkop('~~', 'text', 'text', 'tsql.ci_like');
  PERFORM tsql.mkop('!~~', 'text', 'text', 'tsql.ci_notlike');
  -- + on strings concatenates; datetime + n adds days
  PERFORM tsql.mkop('+', 'text', 'text', 'pg_catalog.textcat');
  PERFORM tsql.mkop('+', 'timestamp', 'numeric', 'tsql.ts_addn');
  PERFORM tsql.mkop('-', 'timestamp', 'numeric', 'tsql.ts_subn');
END $$;

-- text that SQL Server converts and PostgreSQL's input functions refuse ('' is 0 or 1900-01-01, time-only strings)
CREATE OR REPLACE FUNCTION tsql.txt2int(text) RETURNS int LANGUAGE sql IMMUTABLE STRICT AS
  $$ SELECT CASE WHEN trim($1) = '' THEN 0 ELSE int4in(trim($1)::cstring) END $$;
CREATE OR REPLACE FUNCTION tsql.txt2smallint(text) RETURNS smallint LANGUAGE sql IMMUTABLE STRICT AS $$ SELECT CASE WHEN trim($1) = '' THEN 0 ELSE int2in(trim($1)::cstring) END $$;
CREATE OR REPLACE FUNCTION tsql.txt2bigint(text) RETURNS bigint LANGUAGE sql IMMUTABLE STRICT AS
  $$ SELECT CASE WHEN trim($1) = '' THEN 0 ELSE int8in(trim($1)::cstring) END $$;
CREATE OR REPLACE FUNCTION tsql.txt2numeric(text) RETURNS numeric LANGUAGE sql IMMUTABLE STRICT AS
  $$ SELECT CASE WHEN trim($1) = '' THEN 0 ELSE numeric_in(trim($1)::cstring, 0, -1) END $$;
CREATE OR REPLACE FUNCTION tsql.txt2bool(text) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS
  $$ SELECT CASE WHEN trim($1) = '' THEN false WHEN trim($1) COLLATE "C" ~ '^[-+]?[0-9.]+$' THEN numeric_in(trim($1)::cstring, 0, -1) <> 0 ELSE boolin(trim($1)::cstring) END $$;
CREATE OR REPLACE FUNCTION tsql.txt2timestamp(text) RETURNS timestamp LANGUAGE sql IMMUTABLE STRICT AS 'SELECT tsql.todatetime($1)';
CREATE OR REPLACE FUNCTION tsql.txt2date(text) RETURNS date LANGUAGE sql IMMUTABLE STRICT AS 'SELECT tsql.todatetime($1)::date';
DO $$
DECLARE src text; t text[]; i int;
  tgt text[] := ARRAY['int4', 'int2', 'int8', 'numeric', 'boolean', 'timestamp', 'date'];
  fn text[] := ARRAY['txt2int', 'txt2smallint', 'txt2bigint', 'txt2numeric', 'txt2bool', 'txt2timestamp', 'txt2date'];
BEGIN
  FOREACH src IN ARRAY ARRAY['text', 'varchar'] LOOP
    FOR i IN 1..7 LOOP
      IF NOT EXISTS (SELECT 1 FROM pg_cast WHERE castsource = src::regtype AND casttarget = tgt[i]::regtype) THEN
        EXECUTE format('CREATE CAST (%s AS %s) WITH FUNCTION tsql.%s(text) AS ASSIGNMENT', src, tgt[i], fn[i]);
      END IF;
    END LOOP;
  END LOOP;
END $$;
CREATE OR REPLACE FUNCTION tsql.bt_eq(boolean, text) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1 = tsql.txt2bool($2)';
CREATE OR REPLACE FUNCTION tsql.bt_ne(boolean, text) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1 <> tsql.txt2bool($2)';
CREATE OR REPLACE FUNCTION tsql.tb_eq(text, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT tsql.txt2bool($1) = $2';
CREATE OR REPLACE FUNCTION tsql.tb_ne(text, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT tsql.txt2bool($1) <> $2';
CREATE OR REPLACE FUNCTION tsql.tn_add(text, numeric) RETURNS numeric LANGUAGE sql IMMUTABLE STRICT AS 'SELECT tsql.txt2numeric($1) + $2';
CREATE OR REPLACE FUNCTION tsql.nt_add(numeric, text) RETURNS numeric LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1 + tsql.txt2numeric($2)';
DO $$ BEGIN
  PERFORM tsql.mkop('=', 'boolean', 'text', 'tsql.bt_eq'), tsql.mkop('<>', 'boolean', 'text', 'tsql.bt_ne'),
    tsql.mkop('=', 'text', 'boolean', 'tsql.tb_eq'), tsql.mkop('<>', 'text', 'boolean', 'tsql.tb_ne'),
    tsql.mkop('+', 'text', 'numeric', 'tsql.tn_add'), tsql.mkop('+', 'numeric', 'text', 'tsql.nt_add');
END $$;

-- ISNULL: the type of the first argument wins
CREATE OR REPLACE FUNCTION tsql.isnull(anycompatible, anycompatible) RETURNS anycompatible LANGUAGE sql IMMUTABLE AS 'SELECT coalesce($1, $2)';
CREATE OR REPLACE FUNCTION tsql.isnull(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT coalesce($1, $2 <> 0)';
CREATE OR REPLACE FUNCTION tsql.isnull(boolean, text) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT coalesce($1, tsql.txt2bool($2))';
CREATE OR REPLACE FUNCTION tsql.isnull(text, text) RETURNS text LANGUAGE sql IMMUTABLE AS 'SELECT coalesce($1, $2)';
CREATE OR REPLACE FUNCTION tsql.isnull(text, numeric) RETURNS text LANGUAGE sql IMMUTABLE AS 'SELECT coalesce($1, $2::text)';
CREATE OR REPLACE FUNCTION tsql.isnull(smallint, text) RETURNS smallint LANGUAGE sql IMMUTABLE AS
  $$ SELECT coalesce($1, tsql.txt2smallint($2)) $$;
CREATE OR REPLACE FUNCTION tsql.isnull(bigint, text) RETURNS bigint LANGUAGE sql IMMUTABLE AS
  $$ SELECT coalesce($1, tsql.txt2bigint($2)) $$;
CREATE OR REPLACE FUNCTION tsql.isnull(integer, text) RETURNS integer LANGUAGE sql IMMUTABLE AS
  $$ SELECT coalesce($1, tsql.txt2int($2)) $$;

CREATE OR REPLACE FUNCTION tsql.getdate() RETURNS timestamp LANGUAGE sql STABLE AS 'SELECT statement_timestamp()::timestamp(3)';
CREATE OR REPLACE FUNCTION tsql.getutcdate() RETURNS timestamp LANGUAGE sql STABLE AS $$ SELECT (statement_timestamp() AT TIME ZONE 'UTC')::timestamp(3) $$;
CREATE OR REPLACE FUNCTION tsql.datepart_name(p text) RETURNS text LANGUAGE sql IMMUTABLE AS $$
  SELECT CASE lower(p) WHEN 'yy' THEN 'year' WHEN 'yyyy' THEN 'year' WHEN 'qq' THEN 'quarter' WHEN 'q' THEN 'quarter'
    WHEN 'mm' THEN 'month' WHEN 'm' THEN 'month' WHEN 'dy' THEN 'dayofyear' WHEN 'y' THEN 'dayofyear' WHEN 'dd' THEN 'day'
    WHEN 'd' THEN 'day' WHEN 'wk' THEN 'week' WHEN 'ww' THEN 'week' WHEN 'dw' THEN 'weekday' WHEN 'w' THEN 'weekday'
    WHEN 'hh' THEN 'hour' WHEN 'mi' THEN 'minute' WHEN 'n' THEN 'minute' WHEN 'ss' THEN 'second' WHEN 's' THEN 'second'
    WHEN 'ms' THEN 'millisecond' ELSE lower(p) END $$;
CREATE OR REPLACE FUNCTION tsql.dateadd(p text, n numeric, d timestamp) RETURNS timestamp LANGUAGE sql IMMUTABLE AS $$
  SELECT CASE tsql.datepart_name(p)
    WHEN 'year' THEN d + trunc(n) * interval '1 year' WHEN 'quarter' THEN d + trunc(n) * interval '3 month'
    WHEN 'month' THEN d + trunc(n) * interval '1 month' WHEN 'week' THEN d + trunc(n) * interval '7 day'
    WHEN 'hour' THEN d + trunc(n) * interval '1 hour' WHEN 'minute' THEN d + trunc(n) * interval '1 minute'
    WHEN 'second' THEN d + trunc(n) * interval '1 second' WHEN 'millisecond' THEN d + trunc(n) * interval '1 millisecond'
    ELSE d + trunc(n) * interval '1 day' END $$;
CREATE OR REPLACE FUNCTION tsql.dateadd(p text, n numeric, d text) RETURNS timestamp LANGUAGE sql IMMUTABLE AS
  'SELECT tsql.dateadd(p, n, tsql.todatetime(d))';
CREATE OR REPLACE FUNCTION tsql.datediff(p text, a timestamp, b timestamp) RETURNS int LANGUAGE sql IMMUTABLE AS $$
  SELECT CASE tsql.datepart_name(p)
    WHEN 'year' THEN extract(year FROM b) - extract(year FROM a)
    WHEN 'quarter' THEN (extract(year FROM b) * 4 + extract(quarter FROM b)) - (extract(year FROM a) * 4 + extract(quarter FROM a))
    WHEN 'month' THEN (extract(year FROM b) * 12 + extract(month FROM b)) - (extract(year FROM a) * 12 + extract(month FROM a))
    WHEN 'week' THEN ((b::date - extract(dow FROM b)::int) - (a::date - extract(dow FROM a)::int)) / 7
    WHEN 'hour' THEN extract(epoch FROM date_trunc('hour', b) - date_trunc('hour', a)) / 3600
    WHEN 'minute' THEN extract(epoch FROM date_trunc('minute', b) - date_trunc('minute', a)) / 60
    WHEN 'second' THEN extract(epoch FROM date_trunc('second', b) - date_trunc('second', a))
    WHEN 'millisecond' THEN extract(epoch FROM b - a) * 1000
    ELSE b::date - a::date END::int $$;
CREATE OR REPLACE FUNCTION tsql.datediff(p text, a text, b text) RETURNS int LANGUAGE sql IMMUTABLE AS
  'SELECT tsql.datediff(p, tsql.todatetime(a), tsql.todatetime(b))';
CREATE OR REPLACE FUNCTION tsql.datediff(p text, a timestamp, b text) RETURNS int LANGUAGE sql IMMUTABLE AS
  'SELECT tsql.datediff(p, a, tsql.todatetime(b))';
CREATE OR REPLACE FUNCTION tsql.datediff(p text, a text, b timestamp) RETURNS int LANGUAGE sql IMMUTABLE AS
  'SELECT tsql.datediff(p, tsql.todatetime(a), b)';
CREATE OR REPLACE FUNCTION tsql.datepart(p text, d timestamp) RETURNS int LANGUAGE sql IMMUTABLE AS $$
  SELECT CASE tsql.datepart_name(p) WHEN 'weekday' THEN extract(dow FROM d) + 1 WHEN 'dayofyear' THEN extract(doy FROM d)
    WHEN 'week' THEN (extract(doy FROM d) + extract(dow FROM date_trunc('year', d)) - 1)::int / 7 + 1
    WHEN 'millisecond' THEN extract(milliseconds FROM d)::int % 1000
    WHEN 'second' THEN floor(extract(second FROM d)) ELSE date_part(tsql.datepart_name(p), d) END::int $$;
CREATE OR REPLACE FUNCTION tsql.datepart(p text, d text) RETURNS int LANGUAGE sql IMMUTABLE AS 'SELECT tsql.datepart(p, tsql.todatetime(d))';
CREATE OR REPLACE FUNCTION tsql.datename(p text, d timestamp) RETURNS text LANGUAGE sql IMMUTABLE AS $$
  SELECT CASE tsql.datepart_name(p) WHEN 'month' THEN to_char(d, 'FMMonth') WHEN 'weekday' THEN to_char(d, 'FMDay')
    ELSE tsql.datepart(p, d)::text END $$;
CREATE OR REPLACE FUNCTION tsql.datename(p text, d text) RETURNS text LANGUAGE sql IMMUTABLE AS 'SELECT tsql.datename(p, tsql.todatetime(d))';
CREATE OR REPLACE FUNCTION tsql.year(timestamp) RETURNS int LANGUAGE sql IMMUTABLE AS 'SELECT extract(year FROM $1)::int';
CREATE OR REPLACE FUNCTION tsql.month(timestamp) RETURNS int LANGUAGE sql IMMUTABLE AS 'SELECT extract(month FROM $1)::int';
CREATE OR REPLACE FUNCTION tsql.day(timestamp) RETURNS int LANGUAGE sql IMMUTABLE AS 'SELECT extract(day FROM $1)::int';
CREATE OR REPLACE FUNCTION tsql.year(text) RETURNS int LANGUAGE sql IMMUTABLE AS 'SELECT tsql.year(tsql.todatetime($1))';
CREATE OR REPLACE FUNCTION tsql.month(text) RETURNS int LANGUAGE sql IMMUTABLE AS 'SELECT tsql.month(tsql.todatetime($1))';
CREATE OR REPLACE FUNCTION tsql.day(text) RETURNS int LANGUAGE sql IMMUTABLE AS 'SELECT tsql.day(tsql.todatetime($1))';

-- CONVERT(varchar, datetime, style) and CAST(x AS varchar)
CREATE OR REPLACE FUNCTION tsql.fmtdate(d timestamp, style int) RETURNS text LANGUAGE sql IMMUTABLE AS $$
  SELECT CASE coalesce(style, 0)
    WHEN 1 THEN to_char(d, 'MM/DD/YY') WHEN 101 THEN to_char(d, 'MM/DD/YYYY')
    WHEN 2 THEN to_char(d, 'YY.MM.DD') WHEN 102 THEN to_char(d, 'YYYY.MM.DD')
    WHEN 3 THEN to_char(d, 'DD/MM/YY') WHEN 103 THEN to_char(d, 'DD/MM/YYYY')
    WHEN 4 THEN to_char(d, 'DD.MM.YY') WHEN 104 THEN to_char(d, 'DD.MM.YYYY')
    WHEN 5 THEN to_char(d, 'DD-MM-YY') WHEN 105 THEN to_char(d, 'DD-MM-YYYY')
    WHEN 6 THEN to_char(d, 'DD Mon YY') WHEN 106 THEN to_char(d, 'DD Mon YYYY')
    WHEN 7 THEN to_char(d, 'Mon DD, YY') WHEN 107 THEN to_char(d, 'Mon DD, YYYY')
    WHEN 8 THEN to_char(d, 'HH24:MI:SS') WHEN 108 THEN to_char(d, 'HH24:MI:SS')
    WHEN 10 THEN to_char(d, 'MM-DD-YY') WHEN 110 THEN to_char(d, 'MM-DD-YYYY')
    WHEN 11 THEN to_char(d, 'YY/MM/DD') WHEN 111 THEN to_char(d, 'YYYY/MM/DD')
    WHEN 12 THEN to_char(d, 'YYMMDD') WHEN 112 THEN to_char(d, 'YYYYMMDD')
    WHEN 13 THEN to_char(d, 'DD Mon YYYY HH24:MI:SS:MS') WHEN 113 THEN to_char(d, 'DD Mon YYYY HH24:MI:SS:MS')
    WHEN 14 THEN to_char(d, 'HH24:MI:SS:MS') WHEN 114 THEN to_char(d, 'HH24:MI:SS:MS')
    WHEN 20 THEN to_char(d, 'YYYY-MM-DD HH24:MI:SS') WHEN 120 THEN to_char(d, 'YYYY-MM-DD HH24:MI:SS')
    WHEN 21 THEN to_char(d, 'YYYY-MM-DD HH24:MI:SS.MS') WHEN 121 THEN to_char(d, 'YYYY-MM-DD HH24:MI:SS.MS')
    WHEN 126 THEN to_char(d, 'YYYY-MM-DD"T"HH24:MI:SS.MS')
    WHEN 9 THEN to_char(d, 'Mon ') || lpad(extract(day FROM d)::text, 2) || to_char(d, ' YYYY ') || lpad(to_char(d, 'FMHH12'), 2) || to_char(d, ':MI:SS:MSAM')
    WHEN 109 THEN to_char(d, 'Mon ') || lpad(extract(day FROM d)::text, 2) || to_char(d, ' YYYY ') || lpad(to_char(d, 'FMHH12'), 2) || to_char(d, ':MI:SS:MSAM')
    ELSE to_char(d, 'Mon ') || lpad(extract(day FROM d)::text, 2) || to_char(d, ' YYYY ') || lpad(to_char(d, 'FMHH12'), 2) || to_char(d, ':MIAM') END $$;
CREATE OR REPLACE FUNCTION tsql.tostr(text, style int DEFAULT 0) RETURNS text LANGUAGE sql IMMUTABLE AS 'SELECT $1';
CREATE OR REPLACE FUNCTION tsql.tostr(timestamp, style int DEFAULT 0) RETURNS text LANGUAGE sql IMMUTABLE AS 'SELECT tsql.fmtdate($1, $2)';
CREATE OR REPLACE FUNCTION tsql.tostr(date, style int DEFAULT 0) RETURNS text LANGUAGE sql IMMUTABLE AS
  $$ SELECT CASE WHEN coalesce($2, 0) = 0 THEN to_char($1, 'YYYY-MM-DD') ELSE tsql.fmtdate($1::timestamp, $2) END $$;
CREATE OR REPLACE FUNCTION tsql.tostr(boolean, style int DEFAULT 0) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT CASE WHEN $1 THEN '1' ELSE '0' END $$;
CREATE OR REPLACE FUNCTION tsql.tostr(anyelement, style int DEFAULT 0) RETURNS text LANGUAGE sql IMMUTABLE AS 'SELECT $1::text';

-- string functions
CREATE OR REPLACE FUNCTION tsql.len(text) RETURNS int LANGUAGE sql IMMUTABLE AS 'SELECT length(rtrim($1))';
CREATE OR REPLACE FUNCTION tsql.len(anyelement) RETURNS int LANGUAGE sql IMMUTABLE AS 'SELECT length(rtrim($1::text))';
CREATE OR REPLACE FUNCTION tsql.datalength(text) RETURNS int LANGUAGE sql IMMUTABLE AS 'SELECT octet_length($1)';
CREATE OR REPLACE FUNCTION tsql.datalength(bytea) RETURNS int LANGUAGE sql IMMUTABLE AS 'SELECT octet_length($1)';
CREATE OR REPLACE FUNCTION tsql.charindex(f text, s text, st int DEFAULT 1) RETURNS int LANGUAGE sql IMMUTABLE AS $$
  SELECT CASE WHEN f IS NULL OR s IS NULL THEN NULL
    WHEN coalesce(st, 1) <= 1 THEN strpos(lower(s COLLATE "und-x-icu") COLLATE "C", lower(f COLLATE "und-x-icu") COLLATE "C")
    ELSE (SELECT CASE WHEN p = 0 THEN 0 ELSE p + st - 1 END FROM (SELECT strpos(lower(substr(s, st) COLLATE "und-x-icu") COLLATE "C",
          lower(f COLLATE "und-x-icu") COLLATE "C") AS p) x) END $$;
CREATE OR REPLACE FUNCTION tsql.replace(s text, f text, r text) RETURNS text LANGUAGE sql IMMUTABLE STRICT AS $$
  SELECT CASE WHEN f = '' THEN s ELSE regexp_replace(s COLLATE "C",
    regexp_replace(f COLLATE "C", '([\\.^$|?*+()\[\]{}])', '\\\1', 'g'),
    pg_catalog.replace(pg_catalog.replace(r COLLATE "C", '\', '\\'), '&', '\&'), 'gi') END $$;
CREATE OR REPLACE FUNCTION tsql.space(int) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT repeat(' ', $1) $$;
CREATE OR REPLACE FUNCTION tsql.replicate(text, int) RETURNS text LANGUAGE sql IMMUTABLE AS 'SELECT repeat($1, $2)';
CREATE OR REPLACE FUNCTION tsql.stuff(text, int, int, text) RETURNS text LANGUAGE sql IMMUTABLE AS
  'SELECT overlay($1 placing coalesce($4, '''') from $2 for $3)';
CREATE OR REPLACE FUNCTION tsql.str(float8, len int DEFAULT 10, decs int DEFAULT 0) RETURNS text LANGUAGE sql IMMUTABLE AS
  'SELECT lpad(pg_catalog.round($1::numeric, decs)::text, len)';
CREATE OR REPLACE FUNCTION tsql.isnumeric(text) RETURNS int LANGUAGE sql IMMUTABLE AS
  $$ SELECT CASE WHEN $1 COLLATE "C" ~ '^\s*[-+]?(\d+\.?\d*|\.\d+)([eE][-+]?\d+)?\s*$' THEN 1 ELSE 0 END $$;
CREATE OR REPLACE FUNCTION tsql.isnumeric(numeric) RETURNS int LANGUAGE sql IMMUTABLE AS 'SELECT 1';
CREATE OR REPLACE FUNCTION tsql.isdate(text) RETURNS int LANGUAGE plpgsql IMMUTABLE AS
  $$ BEGIN PERFORM tsql.todatetime($1); RETURN 1; EXCEPTION WHEN others THEN RETURN 0; END $$;
CREATE OR REPLACE FUNCTION tsql.round(numeric, int, int DEFAULT 0) RETURNS numeric LANGUAGE sql IMMUTABLE AS
  'SELECT CASE WHEN $3 = 0 THEN pg_catalog.round($1, $2) ELSE pg_catalog.trunc($1, $2) END';
CREATE OR REPLACE FUNCTION tsql.round(float8, int, int DEFAULT 0) RETURNS float8 LANGUAGE sql IMMUTABLE AS
  'SELECT CASE WHEN $3 = 0 THEN pg_catalog.round($1::numeric, $2) ELSE pg_catalog.trunc($1::numeric, $2) END::float8';
CREATE OR REPLACE FUNCTION tsql.square(float8) RETURNS float8 LANGUAGE sql IMMUTABLE AS 'SELECT $1 * $1';

-- catalog
CREATE OR REPLACE FUNCTION tsql.dispname(text) RETURNS text LANGUAGE sql STABLE AS
  'SELECT coalesce((SELECT name FROM tsql.names WHERE lname = $1), $1)';
CREATE OR REPLACE FUNCTION tsql.splitname(n text) RETURNS text[] LANGUAGE sql IMMUTABLE AS $$
  SELECT array_remove(string_to_array(lower(regexp_replace(pg_catalog.replace(n, ']', ''), '\[|"', '', 'g')), '.'), '') $$;
CREATE OR REPLACE FUNCTION tsql.object_id(n text, t text DEFAULT NULL) RETURNS int LANGUAGE plpgsql STABLE AS $$
DECLARE p text[] := tsql.splitname(n); obj text; sch text := current_schema(); r int; k text := upper(trim(coalesce(t, '')));
BEGIN
  obj := p[array_length(p, 1)];
  IF array_length(p, 1) >= 2 AND p[1] NOT IN ('dbo', 'tempdb') THEN sch := p[1]; END IF;
  IF obj LIKE '#%' THEN RETURN (SELECT c.oid::int FROM pg_class c WHERE c.relname = obj AND c.relnamespace = pg_my_temp_schema()); END IF;
  IF k IN ('', 'U', 'V') THEN
    SELECT c.oid::int INTO r FROM pg_class c JOIN pg_namespace s ON s.oid = c.relnamespace
      WHERE s.nspname = sch AND c.relname = obj AND ((k = '' AND c.relkind IN ('r', 'v')) OR (k = 'U' AND c.relkind = 'r') OR (k = 'V' AND c.relkind = 'v'));
    IF r IS NOT NULL THEN RETURN r; END IF;
  END IF;
  IF k IN ('', 'P', 'FN', 'IF', 'TF') THEN
    SELECT 1000000000 + id INTO r FROM tsql.procs WHERE schema_name = sch AND lname = obj AND (k = '' OR (k = 'P') = (kind = 'P'));
    IF r IS NOT NULL THEN RETURN r; END IF;
  END IF;
  IF k IN ('', 'PK', 'F', 'UQ', 'C', 'D') THEN
    SELECT c.oid::int INTO r FROM pg_constraint c JOIN pg_namespace s ON s.oid = c.connamespace WHERE s.nspname = sch AND c.conname = obj;
    IF r IS NOT NULL THEN RETURN r; END IF;
  END IF;
  RETURN NULL;
END $$;
CREATE OR REPLACE FUNCTION tsql.col_length(tb text, col text) RETURNS int LANGUAGE sql STABLE AS $$
  SELECT CASE WHEN a.atttypmod > 4 THEN a.atttypmod - 4 WHEN a.attlen > 0 THEN a.attlen ELSE -1 END
  FROM pg_attribute a WHERE a.attrelid = tsql.object_id(tb) AND a.attnum > 0 AND NOT a.attisdropped
    AND a.attname = lower(regexp_replace(col, '[\[\]"]', '', 'g')) $$;
CREATE OR REPLACE FUNCTION tsql.db_name(id int DEFAULT NULL) RETURNS text LANGUAGE sql STABLE AS $$
  SELECT name FROM tsql.sysdatabases WHERE CASE WHEN id IS NULL THEN lower(name) = current_schema()::text ELSE dbid = id END $$;
CREATE OR REPLACE FUNCTION tsql.db_id(n text DEFAULT NULL) RETURNS int LANGUAGE sql STABLE AS $$
  SELECT dbid FROM tsql.sysdatabases WHERE lower(name) = lower(coalesce(n, current_schema()::text)) $$;
CREATE OR REPLACE FUNCTION tsql.user_name() RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT 'dbo'::text $$;
CREATE OR REPLACE FUNCTION tsql.suser_sname() RETURNS text LANGUAGE sql STABLE AS $$ SELECT current_setting('tds.login', true) $$;
CREATE OR REPLACE FUNCTION tsql.host_name() RETURNS text LANGUAGE sql STABLE AS $$ SELECT current_setting('tds.host', true) $$;
CREATE OR REPLACE FUNCTION tsql.app_name() RETURNS text LANGUAGE sql STABLE AS $$ SELECT current_setting('tds.app', true) $$;
CREATE OR REPLACE VIEW tsql.sysobjects AS
  SELECT tsql.dispname(c.relname)::varchar(128) COLLATE tsql.ci AS name, c.oid::int AS id,
    (CASE c.relkind WHEN 'r' THEN 'U' ELSE 'V' END)::varchar(2) COLLATE tsql.ci AS xtype,
    (CASE c.relkind WHEN 'r' THEN 'U' ELSE 'V' END)::varchar(2) COLLATE tsql.ci AS type, 1 AS uid, localtimestamp(3) AS crdate
  FROM pg_class c JOIN pg_namespace s ON s.oid = c.relnamespace WHERE s.nspname = current_schema() AND c.relkind IN ('r', 'v')
  UNION ALL
  SELECT p.name::varchar(128), 1000000000 + p.id, (CASE p.kind WHEN 'P' THEN 'P' ELSE 'FN' END)::varchar(2),
    (CASE p.kind WHEN 'P' THEN 'P' ELSE 'FN' END)::varchar(2), 1, p.crdate FROM tsql.procs p WHERE p.schema_name = current_schema();
CREATE OR REPLACE VIEW tsql.sys_objects AS SELECT name, id AS object_id, type, 1 AS schema_id, crdate AS create_date,
  (CASE type WHEN 'U' THEN 'USER_TABLE' WHEN 'V' THEN 'VIEW' WHEN 'P' THEN 'SQL_STORED_PROCEDURE' ELSE 'SQL_SCALAR_FUNCTION' END)::varchar(60) AS type_desc
  FROM tsql.sysobjects;
CREATE OR REPLACE VIEW tsql.sys_tables AS SELECT * FROM tsql.sys_objects WHERE type = 'U';
CREATE OR REPLACE VIEW tsql.sys_views AS SELECT * FROM tsql.sys_objects WHERE type = 'V';
CREATE OR REPLACE VIEW tsql.sys_procedures AS SELECT * FROM tsql.sys_objects WHERE type = 'P';
CREATE OR REPLACE VIEW tsql.syscolumns AS
  SELECT tsql.dispname(a.attname)::varchar(128) COLLATE tsql.ci AS name, a.attrelid::int AS id, a.attnum::int AS colid,
    a.attrelid::int AS object_id, a.attnum::int AS column_id, NOT a.attnotnull AS is_nullable
  FROM pg_attribute a JOIN pg_class c ON c.oid = a.attrelid JOIN pg_namespace s ON s.oid = c.relnamespace
  WHERE s.nspname = current_schema() AND c.relkind IN ('r', 'v') AND a.attnum > 0 AND NOT a.attisdropped;
CREATE OR REPLACE VIEW tsql.sys_columns AS SELECT * FROM tsql.syscolumns;
CREATE OR REPLACE VIEW tsql.sys_databases AS SELECT name, dbid AS database_id, crdate AS create_date FROM tsql.sysdatabases;
CREATE OR REPLACE VIEW tsql.is_tables AS
  SELECT tsql.db_name()::varchar(128) COLLATE tsql.ci AS table_catalog, 'dbo'::varchar(128) COLLATE tsql.ci AS table_schema, name AS table_name,
    (CASE xtype WHEN 'U' THEN 'BASE TABLE' ELSE 'VIEW' END)::varchar(10) COLLATE tsql.ci AS table_type
  FROM tsql.sysobjects WHERE xtype IN ('U', 'V');
CREATE OR REPLACE VIEW tsql.is_columns AS
  SELECT tsql.db_name()::varchar(128) COLLATE tsql.ci AS table_catalog, 'dbo'::varchar(128) COLLATE tsql.ci AS table_schema,
    tsql.dispname(c.relname)::varchar(128) COLLATE tsql.ci AS table_name, tsql.dispname(a.attname)::varchar(128) COLLATE tsql.ci AS column_name,
    a.attnum::int AS ordinal_position, (CASE WHEN a.attnotnull THEN 'NO' ELSE 'YES' END)::varchar(3) AS is_nullable,
    format_type(a.atttypid, NULL)::varchar(128) AS data_type, (CASE WHEN a.atttypmod > 4 THEN a.atttypmod - 4 END) AS character_maximum_length
  FROM pg_attribute a JOIN pg_class c ON c.oid = a.attrelid JOIN pg_namespace s ON s.oid = c.relnamespace
  WHERE s.nspname = current_schema() AND c.relkind IN ('r', 'v') AND a.attnum > 0 AND NOT a.attisdropped;
CREATE OR REPLACE VIEW tsql.is_routines AS
  SELECT tsql.db_name()::varchar(128) COLLATE tsql.ci AS routine_catalog, 'dbo'::varchar(128) COLLATE tsql.ci AS routine_schema,
    name::varchar(128) COLLATE tsql.ci AS routine_name, (CASE kind WHEN 'P' THEN 'PROCEDURE' ELSE 'FUNCTION' END)::varchar(20) AS routine_type
  FROM tsql.procs WHERE schema_name = current_schema();
