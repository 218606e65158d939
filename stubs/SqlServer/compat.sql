-- Stands in for SQL Server's built-in functions, catalogue views and comparison rules on PostgreSQL:
-- schema compat, run by the stand-in at start (idempotent).
create schema if not exists compat;
do $$ begin
  if not exists (select 1 from pg_collation where collname = 'ci' and collnamespace = 'compat'::regnamespace) then
    create collation compat.ci (provider = icu, locale = 'und-u-ks-level2-ka-shifted-kv-space', deterministic = false);
  end if;
  if not exists (select 1 from pg_type where typname = 'civarchar' and typnamespace = 'compat'::regnamespace) then
    create domain compat.civarchar as varchar collate compat.ci;
  end if;
end $$;

-- '+' on strings, LIKE without case (as ~~~)
create or replace function compat._cat(a text, b text) returns text language sql immutable as $$ select a || b $$;
create or replace function compat._like(a text, b text) returns boolean language sql immutable as
$$ select lower(a) collate "C" like lower(b) collate "C" escape '' $$;
do $$ begin
  if not exists (select 1 from pg_operator where oprname = '+' and oprnamespace = 'compat'::regnamespace) then
    create operator compat.+ (leftarg = text, rightarg = text, function = compat._cat);
  end if;
  if not exists (select 1 from pg_operator where oprname = '~~~' and oprnamespace = 'compat'::regnamespace) then
    create operator compat.~~~ (leftarg = text, rightarg = text, function = compat._like);
  end if;
end $$;

create or replace function compat.getdate() returns timestamp(3) language sql volatile as $$ select clock_timestamp()::timestamp(3) $$;

-- values as SQL Server converts them: '' is 1900-01-01 as a date and 0 as a number
create or replace function compat._dt(x text) returns timestamp language plpgsql immutable as $$
begin
  if x is null then return null; end if;
  if btrim(x collate "C") = '' then return '1900-01-01'; end if;
  return replace(replace(x collate "C", '上午', 'AM'), '下午', 'PM')::timestamp;
end $$;
create or replace function compat._dt(x timestamp) returns timestamp language sql immutable as $$ select x $$;
create or replace function compat._dt(x numeric) returns timestamp language sql immutable as $$ select '1900-01-01'::timestamp + x * interval '1 day' $$;
create or replace function compat._num(x text) returns numeric language sql immutable as
$$ select case when btrim(x collate "C") = '' then 0 else btrim(x collate "C")::numeric end $$;
create or replace function compat._num(x numeric) returns numeric language sql immutable as $$ select x $$;
create or replace function compat._num(x double precision) returns numeric language sql immutable as $$ select x::numeric $$;
create or replace function compat._cv(x anyelement, v text) returns anyelement language plpgsql immutable as $$
declare t text := pg_typeof(x)::text;
begin
  if t like 'timestamp%' or t = 'date' then return compat._dt(v); end if;
  if t in ('integer', 'smallint', 'bigint', 'numeric', 'double precision', 'real') then return compat._num(v); end if;
  return v;
end $$;

create or replace function compat._cv(x text, v text) returns text language sql immutable as $$ select v $$;

create or replace function compat._notlike(a text, b text) returns boolean language sql immutable as $$ select not compat._like(a, b) $$;
-- a string compared with a date is read as a date, with a number as a number
create or replace function compat._tlt(a text, b timestamp) returns boolean language sql immutable as $$ select compat._dt(a) < b $$;
create or replace function compat._tle(a text, b timestamp) returns boolean language sql immutable as $$ select compat._dt(a) <= b $$;
create or replace function compat._tgt(a text, b timestamp) returns boolean language sql immutable as $$ select compat._dt(a) > b $$;
create or replace function compat._tge(a text, b timestamp) returns boolean language sql immutable as $$ select compat._dt(a) >= b $$;
create or replace function compat._teq(a text, b timestamp) returns boolean language sql immutable as $$ select compat._dt(a) = b $$;
create or replace function compat._tne(a text, b timestamp) returns boolean language sql immutable as $$ select compat._dt(a) <> b $$;
create or replace function compat._trlt(a timestamp, b text) returns boolean language sql immutable as $$ select a < compat._dt(b) $$;
create or replace function compat._trle(a timestamp, b text) returns boolean language sql immutable as $$ select a <= compat._dt(b) $$;
create or replace function compat._trgt(a timestamp, b text) returns boolean language sql immutable as $$ select a > compat._dt(b) $$;
create or replace function compat._trge(a timestamp, b text) returns boolean language sql immutable as $$ select a >= compat._dt(b) $$;
create or replace function compat._treq(a timestamp, b text) returns boolean language sql immutable as $$ select a = compat._dt(b) $$;
create or replace function compat._trne(a timestamp, b text) returns boolean language sql immutable as $$ select a <> compat._dt(b) $$;
do $$ declare o text[]; begin
  if not exists (select 1 from pg_operator where oprname = '!~~~' and oprnamespace = 'compat'::regnamespace) then
    create operator compat.!~~~ (leftarg = text, rightarg = text, function = compat._notlike);
  end if;
  foreach o slice 1 in array array[['<', 'lt', '>', 'gt'], ['<=', 'le', '>=', 'ge'], ['>', 'gt', '<', 'lt'], ['>=', 'ge', '<=', 'le'], ['=', 'eq', '=', 'eq'], ['<>', 'ne', '<>', 'ne']] loop
    if not exists (select 1 from pg_operator where oprname = o[1] and oprnamespace = 'compat'::regnamespace and oprleft = 'text'::regtype and oprright = 'timestamp'::regtype) then
      execute format('create operator compat.%s (leftarg = text, rightarg = timestamp, function = compat._t%s)', o[1], o[2]);
      execute format('create operator compat.%s (leftarg = timestamp, rightarg = text, function = compat._tr%s)', o[3], o[4]);
    end if;
    if not exists (select 1 from pg_operator where oprname = o[1] and oprnamespace = 'compat'::regnamespace and oprleft = 'text'::regtype and oprright = 'numeric'::regtype) then
      execute format('create function compat._n%s(a text, b numeric) returns boolean language sql immutable as $f$ select compat._num(a) %s b $f$', o[2], o[1]);
      execute format('create function compat._nr%s(a numeric, b text) returns boolean language sql immutable as $f$ select a %s compat._num(b) $f$', o[4], o[3]);
      execute format('create operator compat.%s (leftarg = text, rightarg = numeric, function = compat._n%s)', o[1], o[2]);
      execute format('create operator compat.%s (leftarg = numeric, rightarg = text, function = compat._nr%s)', o[3], o[4]);
    end if;
  end loop;
end $$;

-- CONVERT(char, x, style)
create or replace function compat._str(x timestamp, style int) returns text language sql immutable as $$
  select case style
    when 120 then to_char(x, 'YYYY-MM-DD HH24:MI:SS')
    when 121 then to_char(x, 'YYYY-MM-DD HH24:MI:SS.MS')
    when 23 then to_char(x, 'YYYY-MM-DD')
    when 112 then to_char(x, 'YYYYMMDD')
    when 111 then to_char(x, 'YYYY/MM/DD')
    when 102 then to_char(x, 'YYYY.MM.DD')
    when 108 then to_char(x, 'HH24:MI:SS')
    when 8 then to_char(x, 'HH24:MI:SS')
    else to_char(x, 'Mon DD YYYY HH12:MIAM') end $$;
create or replace function compat._str(x numeric, style int) returns text language sql immutable as $$ select x::text $$;
create or replace function compat._str(x double precision, style int) returns text language sql immutable as $$ select x::text $$;
create or replace function compat._str(x text, style int) returns text language sql immutable as $$ select x $$;

-- string functions that take any type, as SQL Server's do
create or replace function compat.len(x text) returns int language sql immutable as $$ select length(rtrim(x)) $$;
create or replace function compat.len(x numeric) returns int language sql immutable as $$ select length(x::text) $$;
create or replace function compat.len(x timestamp) returns int language sql immutable as $$ select length(compat._str(x, 0)) $$;
create or replace function compat.rtrim(x numeric) returns text language sql immutable as $$ select x::text $$;
create or replace function compat.ltrim(x numeric) returns text language sql immutable as $$ select x::text $$;
create or replace function compat.space(n int) returns text language sql immutable as $$ select repeat(' ', n) $$;
create or replace function compat.charindex(needle text, hay text) returns int language sql immutable as
$$ select strpos(lower(hay) collate "C", lower(needle) collate "C") $$;
create or replace function compat.charindex(needle text, hay text, start int) returns int language sql immutable as
$$ select case when strpos(lower(substr(hay, greatest(start, 1))) collate "C", lower(needle) collate "C") = 0 then 0
  else strpos(lower(substr(hay, greatest(start, 1))) collate "C", lower(needle) collate "C") + greatest(start, 1) - 1 end $$;
create or replace function compat.str(x numeric, width int default 10, digits int default 0) returns text language sql immutable as
$$ select case when length(round(x, digits)::text) > width then repeat('*', width) else lpad(round(x, digits)::text, width) end $$;

-- date functions with SQL Server's rules (DATEDIFF counts boundaries, weeks start on Sunday)
create or replace function compat._part(p text) returns text language sql immutable as $$
  select case lower(p) when 'yy' then 'year' when 'yyyy' then 'year' when 'qq' then 'quarter' when 'q' then 'quarter'
    when 'mm' then 'month' when 'm' then 'month' when 'dy' then 'dayofyear' when 'y' then 'dayofyear'
    when 'dd' then 'day' when 'd' then 'day' when 'wk' then 'week' when 'ww' then 'week' when 'dw' then 'weekday'
    when 'w' then 'weekday' when 'hh' then 'hour' when 'mi' then 'minute' when 'n' then 'minute'
    when 'ss' then 'second' when 's' then 'second' when 'ms' then 'millisecond' else lower(p) end $$;
create or replace function compat._dateadd(p text, n double precision, d timestamp) returns timestamp language sql immutable as $$
  select case compat._part(p)
    when 'year' then d + make_interval(years => trunc(n)::int)
    when 'quarter' then d + make_interval(months => 3 * trunc(n)::int)
    when 'month' then d + make_interval(months => trunc(n)::int)
    when 'week' then d + make_interval(weeks => trunc(n)::int)
    when 'hour' then d + make_interval(hours => trunc(n)::int)
    when 'minute' then d + make_interval(mins => trunc(n)::int)
    when 'second' then d + make_interval(secs => trunc(n))
    when 'millisecond' then d + trunc(n) * interval '1 millisecond'
    else d + make_interval(days => trunc(n)::int) end $$;
create or replace function compat._datediff(p text, a timestamp, b timestamp) returns int language sql immutable as $$
  select (case compat._part(p)
    when 'year' then extract(year from b) - extract(year from a)
    when 'quarter' then (extract(year from b) - extract(year from a)) * 4 + extract(quarter from b) - extract(quarter from a)
    when 'month' then (extract(year from b) - extract(year from a)) * 12 + extract(month from b) - extract(month from a)
    when 'week' then ((b::date - extract(dow from b)::int) - (a::date - extract(dow from a)::int)) / 7
    when 'hour' then extract(epoch from date_trunc('hour', b) - date_trunc('hour', a)) / 3600
    when 'minute' then extract(epoch from date_trunc('minute', b) - date_trunc('minute', a)) / 60
    when 'second' then extract(epoch from date_trunc('second', b) - date_trunc('second', a))
    when 'millisecond' then extract(epoch from b - a) * 1000
    else b::date - a::date end)::int $$;
create or replace function compat._datepart(p text, d timestamp) returns int language sql immutable as $$
  select (case compat._part(p)
    when 'year' then extract(year from d) when 'quarter' then extract(quarter from d)
    when 'month' then extract(month from d) when 'dayofyear' then extract(doy from d)
    when 'week' then floor((extract(doy from d) - 1 + extract(dow from date_trunc('year', d))) / 7) + 1
    when 'weekday' then extract(dow from d) + 1 when 'hour' then extract(hour from d)
    when 'minute' then extract(minute from d) when 'second' then floor(extract(second from d))
    when 'millisecond' then floor(extract(milliseconds from d))::int % 1000
    else extract(day from d) end)::int $$;

-- catalogue: sysobjects, syscolumns, systypes, sysdatabases, object_id, object_name, OBJECTPROPERTY
create or replace view compat._sysobjects as
  select c.oid::int as id, c.relname::compat.civarchar as name, 'U'::char(2) as xtype, 'U'::char(2) as type, 0 as parent_obj,
         case when n.nspname like 'pg_temp%' then 'tempdb' else n.nspname::text end as sch
    from pg_class c join pg_namespace n on n.oid = c.relnamespace
   where c.relkind in ('r', 'p') and n.nspname not in ('pg_catalog', 'information_schema', 'compat') and n.nspname not like 'pg_toast%'
  union all
  select k.oid::int, k.conname::compat.civarchar, 'PK', 'K', k.conrelid::int, n.nspname::text
    from pg_constraint k join pg_namespace n on n.oid = k.connamespace where k.contype = 'p';
create or replace view compat._systypes as
  select * from (values ('varchar'::compat.civarchar, 167, 167), ('char', 175, 175), ('int', 56, 56), ('numeric', 108, 108),
    ('datetime', 61, 61), ('smalldatetime', 58, 58), ('text', 35, 35), ('float', 62, 62), ('smallint', 52, 52),
    ('bigint', 127, 127), ('varbinary', 165, 165)) v(name, xusertype, xtype);
create or replace view compat._syscolumns as
  select a.attrelid::int as id, a.attname::compat.civarchar as name, a.attnum::int as colid, t.xusertype, t.xusertype as xtype,
         (case t.name when 'varchar' then a.atttypmod - 4 when 'char' then a.atttypmod - 4 when 'int' then 4
            when 'numeric' then 9 when 'datetime' then 8 when 'smalldatetime' then 4 when 'text' then 16 when 'float' then 8
            when 'smallint' then 2 when 'bigint' then 8 else -1 end)::smallint as length,
         (not a.attnotnull)::int as isnullable, s.sch
    from pg_attribute a join compat._sysobjects s on s.id = a.attrelid::int and s.xtype = 'U'
    join compat._systypes t on t.name = case a.atttypid when 'varchar'::regtype then 'varchar' when 'bpchar'::regtype then 'char'
        when 'int4'::regtype then 'int' when 'numeric'::regtype then 'numeric' when 'text'::regtype then 'text'
        when 'timestamp'::regtype then case when a.atttypmod = 0 then 'smalldatetime' else 'datetime' end
        when 'float8'::regtype then 'float' when 'int2'::regtype then 'smallint' when 'int8'::regtype then 'bigint' else 'varbinary' end
   where a.attnum > 0 and not a.attisdropped;
create or replace view compat._sysdatabases as
  select nspname::compat.civarchar as name, oid::int as dbid, ('\tmp\mc-pgdata\' || nspname || '.mdf')::varchar(260) as filename
    from pg_namespace where nspname not in ('pg_catalog', 'information_schema', 'compat', 'public') and nspname not like 'pg_%';

create or replace function compat._ensure_schema(s text) returns void language plpgsql as $$
begin
  if to_regclass(quote_ident(s) || '.sysdatabases') is not null then return; end if;
  perform pg_advisory_xact_lock(hashtext(s));
  execute format('create schema if not exists %I', s);
  execute format('create or replace view %I.sysobjects as select id, name, xtype, type, parent_obj from compat._sysobjects where sch = %L', s, s);
  execute format('create or replace view %I.syscolumns as select id, name, colid, xusertype, xtype, length, isnullable from compat._syscolumns where sch = %L', s, s);
  execute format('create or replace view %I.systypes as select name, xusertype, xtype from compat._systypes', s);
  execute format('create or replace view %I.sysdatabases as select name, dbid, filename from compat._sysdatabases', s);
end $$;

-- 'name', '[dbo].[name]', 'db.dbo.name', 'db..name', '#name' -> the table's id
create or replace function compat._relid(s text, t text) returns oid language plpgsql stable as $$
begin
  if t like '#%' then return to_regclass('pg_temp.' || quote_ident(lower(t))); end if;
  if s is null or s = '' then return to_regclass(quote_ident(lower(t))); end if;
  return to_regclass(quote_ident(lower(s)) || '.' || quote_ident(lower(t)));
end $$;
create or replace function compat.object_id(name text) returns int language plpgsql stable as $$
declare p text[] := string_to_array(replace(replace(name, '[', ''), ']', ''), '.');
begin
  if p[1] ilike 'tempdb' then return compat._relid(null, p[array_length(p, 1)])::int; end if;
  if array_length(p, 1) >= 3 then return compat._relid(p[array_length(p, 1) - 2], p[array_length(p, 1)])::int; end if;
  return coalesce(compat._relid(null, p[array_length(p, 1)])::int,
    (select k.oid::int from pg_constraint k where k.conname = lower(p[array_length(p, 1)]) and k.connamespace = current_schema()::regnamespace limit 1));
end $$;
create or replace function compat.object_name(id int) returns compat.civarchar language sql stable as
$$ select coalesce((select relname::text from pg_class where oid = id::oid), (select conname::text from pg_constraint where oid = id::oid)) $$;
create or replace function compat.objectproperty(id int, prop text) returns int language sql stable as
$$ select case when lower(prop) = 'isusertable' then (select case when relkind in ('r', 'p') then 1 else 0 end from pg_class where oid = id::oid)
  when lower(prop) = 'isprimarykey' then (select 1 from pg_constraint where oid = id::oid and contype = 'p') else null end $$;
