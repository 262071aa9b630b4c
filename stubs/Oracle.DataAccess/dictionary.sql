-- Part of the stand-in for Oracle's client library: the data-dictionary views that clsOracle reads,
-- made in the MariaDB database that stands for the Oracle schema. Run it there once.
create or replace view user_tables as
  select table_name from information_schema.tables
  where table_schema = database() and table_type = 'BASE TABLE';
create or replace view user_tab_columns as
  select table_name, column_name, data_type, if(is_nullable = 'YES', 'Y', 'N') as nullable, ordinal_position as column_id
  from information_schema.columns where table_schema = database();
