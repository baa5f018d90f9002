-- Stand-in for the host's database: what T-SQL has and PostgreSQL lacks, and the tables that
-- only the host owns.
CREATE OPERATOR + (LEFTARG = text, RIGHTARG = text, FUNCTION = textcat);
CREATE FUNCTION len(text) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT length(rtrim($1))';

CREATE TABLE t_liegenschaft (liegid varchar(6) PRIMARY KEY, wirtschaftskoerper varchar(250));
CREATE TABLE t_objekt (liegid varchar(6), objid varchar(3), bez varchar(250), PRIMARY KEY (liegid, objid));
CREATE TABLE qrr_raum (rkv_id varchar(50) PRIMARY KEY, tuersnr varchar(50), raumbuchnummer varchar(50), nutzung varchar(100));
CREATE TABLE t_kosten (id varchar(20) PRIMARY KEY, name varchar(250));
CREATE TABLE t_personal (pnr varchar(7) PRIMARY KEY, name varchar(250));

-- Stored documents, their links and categories.
CREATE TABLE t_doc (docid serial PRIMARY KEY, filename varchar(250), content bytea);
CREATE TABLE t_doc_ext (docid integer, categoryid integer, wid integer, rkv_id varchar(50));
CREATE TABLE s_category (categoryid integer PRIMARY KEY, name varchar(250), tablename varchar(250), module varchar(250));
CREATE TABLE s_category_word (categoryid integer, wid integer, name varchar(250), PRIMARY KEY (categoryid, wid));

-- Display names of report columns.
CREATE TABLE s_column_displayname (datasetname varchar(250), columnname varchar(250), displayname varchar(250));
