-- DbStandIn: what SQL Server has and PostgreSQL lacks, for the T-SQL the parts send (schemas tds and sys).
CREATE SCHEMA IF NOT EXISTS tds;
CREATE SCHEMA IF NOT EXISTS sys;
CREATE EXTENSION IF NOT EXISTS citext SCHEMA tds;
GRANT USAGE ON SCHEMA tds, sys TO PUBLIC;
-- bit stlpce su boolean: porovnanie s 0/1 a zapis 0/1 ako v SQL Serveri
CREATE OR REPLACE FUNCTION tds.booleq(boolean, integer) RETURNS boolean IMMUTABLE LANGUAGE sql AS 'SELECT $1 = ($2 <> 0)';
CREATE OR REPLACE FUNCTION tds.boolne(boolean, integer) RETURNS boolean IMMUTABLE LANGUAGE sql AS 'SELECT $1 <> ($2 <> 0)';
CREATE OR REPLACE FUNCTION tds.inteqbool(integer, boolean) RETURNS boolean IMMUTABLE LANGUAGE sql AS 'SELECT ($1 <> 0) = $2';
CREATE OR REPLACE FUNCTION tds.intnebool(integer, boolean) RETURNS boolean IMMUTABLE LANGUAGE sql AS 'SELECT ($1 <> 0) <> $2';
DO $$ BEGIN
  CREATE OPERATOR tds.= (LEFTARG = boolean, RIGHTARG = integer, FUNCTION = tds.booleq);
  CREATE OPERATOR tds.<> (LEFTARG = boolean, RIGHTARG = integer, FUNCTION = tds.boolne);
  CREATE OPERATOR tds.= (LEFTARG = integer, RIGHTARG = boolean, FUNCTION = tds.inteqbool);
  CREATE OPERATOR tds.<> (LEFTARG = integer, RIGHTARG = boolean, FUNCTION = tds.intnebool);
  CREATE OPERATOR tds.+ (LEFTARG = text, RIGHTARG = text, FUNCTION = pg_catalog.textcat);
EXCEPTION WHEN duplicate_function OR duplicate_object THEN NULL; END $$;
UPDATE pg_cast SET castcontext = 'a' WHERE castsource = 'integer'::regtype AND casttarget = 'boolean'::regtype;
-- login bez hesla (start-db: svydo): stand-in ho pusti len s prazdnym heslom
CREATE OR REPLACE FUNCTION tds.bez_hesla() RETURNS boolean STABLE SECURITY DEFINER LANGUAGE sql AS
  'SELECT rolpassword IS NULL FROM pg_catalog.pg_authid WHERE rolname = session_user';
CREATE OR REPLACE FUNCTION tds.getdate() RETURNS timestamp(3) VOLATILE LANGUAGE sql AS 'SELECT localtimestamp(3)';
CREATE OR REPLACE FUNCTION tds.sqlname(name) RETURNS tds.citext IMMUTABLE LANGUAGE sql AS $$SELECT CASE $1 WHEN 'postgres' THEN 'master' ELSE $1::text END::tds.citext$$;
CREATE OR REPLACE FUNCTION tds.datepart_unit(text) RETURNS text IMMUTABLE LANGUAGE sql AS $$
  SELECT CASE lower($1) WHEN 'yy' THEN 'year' WHEN 'yyyy' THEN 'year' WHEN 'mm' THEN 'month' WHEN 'm' THEN 'month'
    WHEN 'dd' THEN 'day' WHEN 'd' THEN 'day' WHEN 'hh' THEN 'hour' WHEN 'mi' THEN 'minute' WHEN 'n' THEN 'minute'
    WHEN 'ss' THEN 'second' WHEN 's' THEN 'second' WHEN 'ms' THEN 'milliseconds' WHEN 'millisecond' THEN 'milliseconds'
    WHEN 'dy' THEN 'doy' WHEN 'dayofyear' THEN 'doy' WHEN 'wk' THEN 'week' WHEN 'ww' THEN 'week' WHEN 'qq' THEN 'quarter'
    WHEN 'q' THEN 'quarter' ELSE lower($1) END $$;
CREATE OR REPLACE FUNCTION tds.datepart(text, timestamp) RETURNS integer IMMUTABLE LANGUAGE sql AS $$
  SELECT CASE WHEN lower($1) IN ('dw', 'weekday') THEN extract(dow FROM $2)::int + 1
    ELSE floor(date_part(tds.datepart_unit($1), $2))::int END $$;
CREATE OR REPLACE FUNCTION tds.dateadd(text, double precision, timestamp) RETURNS timestamp IMMUTABLE LANGUAGE sql AS $$
  SELECT $3 + trunc($2) * ('1 ' || CASE tds.datepart_unit($1) WHEN 'quarter' THEN 'month' ELSE tds.datepart_unit($1) END)::interval
    * CASE tds.datepart_unit($1) WHEN 'quarter' THEN 3 ELSE 1 END $$;
CREATE OR REPLACE FUNCTION tds.datediff(text, timestamp, timestamp) RETURNS integer IMMUTABLE LANGUAGE sql AS $$
  SELECT CASE tds.datepart_unit($1) WHEN 'year' THEN extract(year FROM $3)::int - extract(year FROM $2)::int
    WHEN 'month' THEN (extract(year FROM $3)::int - extract(year FROM $2)::int) * 12 + extract(month FROM $3)::int - extract(month FROM $2)::int
    WHEN 'day' THEN $3::date - $2::date
    WHEN 'hour' THEN floor(extract(epoch FROM date_trunc('hour', $3) - date_trunc('hour', $2)) / 3600)::int
    WHEN 'minute' THEN floor(extract(epoch FROM date_trunc('minute', $3) - date_trunc('minute', $2)) / 60)::int
    ELSE floor(extract(epoch FROM date_trunc('second', $3) - date_trunc('second', $2)))::int END $$;
CREATE OR REPLACE FUNCTION tds.year(timestamp) RETURNS integer IMMUTABLE LANGUAGE sql AS 'SELECT extract(year FROM $1)::int';
CREATE OR REPLACE FUNCTION tds.month(timestamp) RETURNS integer IMMUTABLE LANGUAGE sql AS 'SELECT extract(month FROM $1)::int';
CREATE OR REPLACE FUNCTION tds.day(timestamp) RETURNS integer IMMUTABLE LANGUAGE sql AS 'SELECT extract(day FROM $1)::int';
CREATE OR REPLACE FUNCTION tds.charindex(text, text) RETURNS integer IMMUTABLE LANGUAGE sql AS 'SELECT strpos(lower($2), lower($1))';
CREATE OR REPLACE FUNCTION tds.charindex(text, text, integer) RETURNS integer IMMUTABLE LANGUAGE sql AS $$
  SELECT CASE WHEN strpos(lower(substr($2, greatest($3, 1))), lower($1)) = 0 THEN 0
    ELSE strpos(lower(substr($2, greatest($3, 1))), lower($1)) + greatest($3, 1) - 1 END $$;
CREATE OR REPLACE FUNCTION tds.len(text) RETURNS integer IMMUTABLE LANGUAGE sql AS $$SELECT length(rtrim($1, ' '))$$;
CREATE OR REPLACE FUNCTION tds.scope_identity() RETURNS numeric LANGUAGE plpgsql AS $$
  BEGIN RETURN lastval(); EXCEPTION WHEN others THEN RETURN NULL; END $$;
CREATE OR REPLACE FUNCTION tds.serverproperty(text) RETURNS text STABLE LANGUAGE sql AS $$
  SELECT CASE lower($1) WHEN 'machinename' THEN 'localhost' WHEN 'servername' THEN 'localhost'
    WHEN 'edition' THEN 'Express Edition (PostgreSQL ' || current_setting('server_version') || ')'
    WHEN 'productversion' THEN '11.0.7001.0' WHEN 'productlevel' THEN 'SP4' ELSE NULL END $$;
DROP FUNCTION IF EXISTS tds.db_name(), tds.db_name(integer);
CREATE OR REPLACE FUNCTION tds.db_name() RETURNS tds.citext STABLE LANGUAGE sql AS 'SELECT tds.sqlname(current_database())';
CREATE OR REPLACE FUNCTION tds.db_name(integer) RETURNS tds.citext STABLE LANGUAGE sql AS 'SELECT tds.sqlname(datname) FROM pg_database WHERE oid = $1';
CREATE OR REPLACE FUNCTION tds.user_id(text) RETURNS integer STABLE LANGUAGE sql AS 'SELECT oid::int FROM pg_roles WHERE lower(rolname) = lower($1)';
CREATE OR REPLACE FUNCTION tds.tds_version() RETURNS text STABLE LANGUAGE sql AS $$
  SELECT 'Microsoft SQL Server 2012 (SP4) - 11.0.7001.0 (stand-in over ' || version() || ')'$$;
-- systemove pohlady, ktore citaju DBBR a NorleRo
CREATE OR REPLACE VIEW sys.sysdatabases AS SELECT tds.sqlname(datname) AS name, oid::int AS dbid,
  current_setting('data_directory') || '/base/' || datname || '.mdf' AS filename FROM pg_database WHERE NOT datistemplate;
CREATE OR REPLACE VIEW sys.sysprocesses AS SELECT pid AS spid, coalesce(datid::int, 0) AS dbid,
  coalesce(host(client_addr), 'localhost')::text AS hostname, coalesce(application_name, '')::text AS program_name,
  coalesce(usename::text, '')::tds.citext AS loginame, coalesce(state, '')::text AS status, ''::text AS nt_domain, ''::text AS nt_username
  FROM pg_stat_activity WHERE backend_type = 'client backend';
CREATE OR REPLACE VIEW sys.syslogins AS SELECT oid::int AS sid, rolname::tds.citext AS name, rolname::text AS loginname FROM pg_roles WHERE rolcanlogin;
CREATE OR REPLACE VIEW sys.server_principals AS SELECT rolname::tds.citext AS name, oid::int AS principal_id, 'S'::text AS type FROM pg_roles;
CREATE OR REPLACE VIEW sys.sysusers AS SELECT oid::int AS uid, rolname::tds.citext AS name FROM pg_roles
  WHERE has_database_privilege(oid, current_database(), 'CONNECT') AND rolname NOT LIKE 'pg\_%';
CREATE OR REPLACE VIEW sys.database_principals AS SELECT name, uid AS principal_id, 'S'::text AS type FROM sys.sysusers;
CREATE OR REPLACE VIEW sys.schemas AS SELECT nspname::tds.citext AS name, oid::int AS schema_id, nspowner::int AS principal_id FROM pg_namespace;
GRANT SELECT ON ALL TABLES IN SCHEMA sys TO PUBLIC;
-- SUM a AVG celych cisel su v SQL Serveri int (AVG delenim celych cisel)
CREATE OR REPLACE FUNCTION tds.sum_krok(integer, smallint) RETURNS integer IMMUTABLE LANGUAGE sql AS 'SELECT CASE WHEN $2 IS NULL THEN $1 ELSE coalesce($1, 0) + $2 END';
CREATE OR REPLACE FUNCTION tds.avg_krok(bigint[], integer) RETURNS bigint[] IMMUTABLE LANGUAGE sql AS 'SELECT CASE WHEN $2 IS NULL THEN $1 ELSE ARRAY[$1[1] + $2, $1[2] + 1] END';
CREATE OR REPLACE FUNCTION tds.avg_int(bigint[]) RETURNS integer IMMUTABLE LANGUAGE sql AS 'SELECT CASE WHEN $1[2] = 0 THEN NULL ELSE ($1[1] / $1[2])::int END';
DO $$ BEGIN
  CREATE AGGREGATE tds.sum(integer) (SFUNC = int4pl, STYPE = integer);
  CREATE AGGREGATE tds.sum(smallint) (SFUNC = tds.sum_krok, STYPE = integer);
  CREATE AGGREGATE tds.sum(bigint) (SFUNC = int8pl, STYPE = bigint);
  CREATE AGGREGATE tds.sum(numeric) (SFUNC = numeric_add, STYPE = numeric);
  CREATE AGGREGATE tds.sum(double precision) (SFUNC = float8pl, STYPE = double precision);
  CREATE AGGREGATE tds.sum(real) (SFUNC = float4pl, STYPE = real);
  CREATE AGGREGATE tds.avg(integer) (SFUNC = tds.avg_krok, STYPE = bigint[], INITCOND = '{0,0}', FINALFUNC = tds.avg_int);
  CREATE AGGREGATE tds.avg(numeric) (SFUNC = numeric_avg_accum, STYPE = internal, FINALFUNC = numeric_avg);
  CREATE AGGREGATE tds.avg(double precision) (SFUNC = float8_accum, STYPE = double precision[], INITCOND = '{0,0,0}', FINALFUNC = float8_avg);
EXCEPTION WHEN duplicate_function OR duplicate_object THEN NULL; END $$;
