-- Stand-in for SQL Server's built-in functions and operators: what PostgreSQL can do itself
-- for the T-SQL that the web sites send (the rest is rewritten in TSqlRewriter.cs).
-- Loaded by stubs/WebHost/start-site.sh into each site database before its schema.
create extension if not exists citext;

create or replace function getdate() returns timestamp language sql stable as $$ select localtimestamp(3)::timestamp $$;
create or replace function getutcdate() returns timestamp language sql stable as $$ select (now() at time zone 'utc')::timestamp(3) $$;
-- @@IDENTITY / SCOPE_IDENTITY(): the id the last insert of this session drew, null before any
create or replace function scope_identity() returns integer language plpgsql volatile as $$
begin
  return lastval()::integer;
exception when object_not_in_prerequisite_state then
  return null;
end $$;
create or replace function newid() returns uuid language sql volatile as $$ select gen_random_uuid() $$;
create or replace function len(text) returns integer language sql immutable as $$ select length(rtrim($1)) $$;
create or replace function charindex(text, text) returns integer language sql immutable as $$ select strpos($2, $1) $$;
create or replace function charindex(text, text, integer) returns integer language sql immutable as $$
  select case when strpos(substr($2, greatest($3, 1)), $1) = 0 then 0 else strpos(substr($2, greatest($3, 1)), $1) + greatest($3, 1) - 1 end $$;
create or replace function year(timestamp) returns integer language sql immutable as $$ select extract(year from $1)::integer $$;
create or replace function month(timestamp) returns integer language sql immutable as $$ select extract(month from $1)::integer $$;
create or replace function day(timestamp) returns integer language sql immutable as $$ select extract(day from $1)::integer $$;
create or replace function space(integer) returns text language sql immutable as $$ select repeat(' ', $1) $$;
create or replace function replicate(text, integer) returns text language sql immutable as $$ select repeat($1, $2) $$;

-- date units as T-SQL spells them (the rewrite turns the unit keyword into a string)
create or replace function tsql_unit(text) returns text language sql immutable as $$
  select case lower($1)
    when 'yy' then 'year' when 'yyyy' then 'year' when 'year' then 'year'
    when 'qq' then 'quarter' when 'q' then 'quarter' when 'quarter' then 'quarter'
    when 'mm' then 'month' when 'm' then 'month' when 'month' then 'month'
    when 'dd' then 'day' when 'd' then 'day' when 'day' then 'day' when 'dy' then 'doy' when 'y' then 'doy' when 'dayofyear' then 'doy'
    when 'wk' then 'week' when 'ww' then 'week' when 'week' then 'week'
    when 'dw' then 'dow' when 'weekday' then 'dow'
    when 'hh' then 'hour' when 'hour' then 'hour'
    when 'mi' then 'minute' when 'n' then 'minute' when 'minute' then 'minute'
    when 'ss' then 'second' when 's' then 'second' when 'second' then 'second'
    when 'ms' then 'millisecond' when 'millisecond' then 'millisecond'
    else lower($1) end $$;

create or replace function datepart(text, timestamp) returns integer language sql immutable as $$
  select case tsql_unit($1)
    when 'dow' then extract(dow from $2)::integer + 1
    when 'millisecond' then (extract(milliseconds from $2)::integer % 1000)
    else date_part(tsql_unit($1), $2)::integer end $$;

create or replace function dateadd(text, numeric, timestamp) returns timestamp language sql immutable as $$
  select case tsql_unit($1)
    when 'year' then $3 + make_interval(years => $2::integer)
    when 'quarter' then $3 + make_interval(months => 3 * $2::integer)
    when 'month' then $3 + make_interval(months => $2::integer)
    when 'week' then $3 + make_interval(days => 7 * $2::integer)
    when 'day' then $3 + make_interval(days => $2::integer)
    when 'doy' then $3 + make_interval(days => $2::integer)
    when 'dow' then $3 + make_interval(days => $2::integer)
    when 'hour' then $3 + $2 * interval '1 hour'
    when 'minute' then $3 + $2 * interval '1 minute'
    when 'second' then $3 + $2 * interval '1 second'
    when 'millisecond' then $3 + $2 * interval '1 millisecond'
    end $$;

-- DATEDIFF counts the unit boundaries crossed between the two dates, as T-SQL does
create or replace function datediff(text, timestamp, timestamp) returns integer language sql immutable as $$
  select case tsql_unit($1)
    when 'year' then extract(year from $3)::integer - extract(year from $2)::integer
    when 'quarter' then (extract(year from $3)::integer * 4 + extract(quarter from $3)::integer) - (extract(year from $2)::integer * 4 + extract(quarter from $2)::integer)
    when 'month' then (extract(year from $3)::integer * 12 + extract(month from $3)::integer) - (extract(year from $2)::integer * 12 + extract(month from $2)::integer)
    when 'week' then ((date_trunc('day', $3)::date - extract(dow from $3)::integer) - (date_trunc('day', $2)::date - extract(dow from $2)::integer)) / 7
    when 'hour' then floor(extract(epoch from date_trunc('hour', $3) - date_trunc('hour', $2)) / 3600)::integer
    when 'minute' then floor(extract(epoch from date_trunc('minute', $3) - date_trunc('minute', $2)) / 60)::integer
    when 'second' then floor(extract(epoch from date_trunc('second', $3) - date_trunc('second', $2)))::integer
    when 'millisecond' then floor(extract(epoch from $3 - $2) * 1000)::integer
    else ($3::date - $2::date) end $$;

-- CONVERT(char type, value[, style]) as text
create or replace function tsql_text(timestamp, integer) returns text language sql immutable as $$
  select case $2
    when 101 then to_char($1, 'MM/DD/YYYY') when 1 then to_char($1, 'MM/DD/YY')
    when 102 then to_char($1, 'YYYY.MM.DD') when 2 then to_char($1, 'YY.MM.DD')
    when 103 then to_char($1, 'DD/MM/YYYY') when 3 then to_char($1, 'DD/MM/YY')
    when 104 then to_char($1, 'DD.MM.YYYY') when 4 then to_char($1, 'DD.MM.YY')
    when 105 then to_char($1, 'DD-MM-YYYY') when 5 then to_char($1, 'DD-MM-YY')
    when 108 then to_char($1, 'HH24:MI:SS') when 8 then to_char($1, 'HH24:MI:SS')
    when 111 then to_char($1, 'YYYY/MM/DD') when 11 then to_char($1, 'YY/MM/DD')
    when 112 then to_char($1, 'YYYYMMDD') when 12 then to_char($1, 'YYMMDD')
    when 120 then to_char($1, 'YYYY-MM-DD HH24:MI:SS') when 20 then to_char($1, 'YYYY-MM-DD HH24:MI:SS')
    when 121 then to_char($1, 'YYYY-MM-DD HH24:MI:SS.MS') when 21 then to_char($1, 'YYYY-MM-DD HH24:MI:SS.MS')
    when 23 then to_char($1, 'YYYY-MM-DD')
    when 126 then to_char($1, 'YYYY-MM-DD"T"HH24:MI:SS.MS')
    else to_char($1, 'Mon DD YYYY HH12:MIAM') end $$;
create or replace function tsql_text(numeric, integer) returns text language sql immutable as $$ select $1::text $$;
create or replace function tsql_text(text, integer) returns text language sql immutable as $$ select $1 $$;
create or replace function tsql_text(bytea, integer) returns text language sql immutable as $$ select convert_from($1, 'UTF8') $$;

-- '+' joining strings, and date arithmetic with day numbers
create or replace function tsql_concat(text, text) returns text language sql immutable as $$ select $1 || $2 $$;
do $$ begin
  if not exists (select 1 from pg_operator where oprname = '+' and oprleft = 'text'::regtype and oprright = 'text'::regtype) then
    create operator + (leftarg = text, rightarg = text, function = tsql_concat);
  end if;
  if not exists (select 1 from pg_operator where oprname = '+' and oprleft = 'timestamp'::regtype and oprright = 'integer'::regtype) then
    create function tsql_add_days(timestamp, integer) returns timestamp language sql immutable as 'select $1 + make_interval(days => $2)';
    create function tsql_sub_days(timestamp, integer) returns timestamp language sql immutable as 'select $1 - make_interval(days => $2)';
    create operator + (leftarg = timestamp, rightarg = integer, function = tsql_add_days);
    create operator - (leftarg = timestamp, rightarg = integer, function = tsql_sub_days);
  end if;
end $$;

-- OBJECT_ID('tempdb..#t') / OBJECT_ID('dbo.name'): the table's oid, or null (temp tables are tmp_<name>)
create or replace function object_id(text) returns integer language sql stable as $$
  select to_regclass(regexp_replace(regexp_replace($1, '^.*\.', ''), '^#', 'tmp_'))::oid::integer $$;
create or replace function object_id(text, text) returns integer language sql stable as $$ select object_id($1) $$;

-- INFORMATION_SCHEMA.COLUMNS as SQL Server answers it: names compared without regard to case, column names as created
-- (upper case), datetime for timestamps. The rewrite sends INFORMATION_SCHEMA.x here.
create schema if not exists tsql_information_schema;
create or replace view tsql_information_schema.columns as
  select table_schema::citext as table_schema, table_name::citext as table_name, upper(column_name) as column_name,
         ordinal_position,
         case when data_type like 'timestamp%' then 'datetime' else data_type end as data_type
  from information_schema.columns where table_schema = any (current_schemas(false));
