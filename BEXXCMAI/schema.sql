-- Schema of the mail module (entity BEXXCMAI) and of the host tables its jobs read.
-- Plainest working form: run once on an empty PostgreSQL database.

-- Host ERP tables (read by the module; the host stand-in registers its operator and company)
CREATE TABLE tabditt (codditt varchar(12) PRIMARY KEY, tb_descr varchar(60) NOT NULL DEFAULT '');
CREATE TABLE operat (opnome varchar(20) PRIMARY KEY, opdescont varchar(60) NOT NULL DEFAULT '', opdescont2 varchar(60) NOT NULL DEFAULT '');
CREATE TABLE opditt (opnome varchar(20) NOT NULL, codditt varchar(12) NOT NULL, PRIMARY KEY (opnome, codditt));
CREATE TABLE settings (st_opnome varchar(20) NOT NULL, st_bus varchar(30) NOT NULL, st_sezione varchar(60) NOT NULL, st_sottosez varchar(60) NOT NULL,
  st_chiave varchar(60) NOT NULL, st_valore text NOT NULL DEFAULT '', PRIMARY KEY (st_opnome, st_bus, st_sezione, st_sottosez, st_chiave));
CREATE TABLE leads (codditt varchar(12) NOT NULL, le_codlead integer NOT NULL, le_descr1 varchar(60) NOT NULL DEFAULT '', le_email varchar(100) NOT NULL DEFAULT '',
  le_indir varchar(60) NOT NULL DEFAULT '', le_citta varchar(60) NOT NULL DEFAULT '', le_telef varchar(30) NOT NULL DEFAULT '', le_faxtlx varchar(30) NOT NULL DEFAULT '',
  le_cell varchar(30) NOT NULL DEFAULT '', PRIMARY KEY (codditt, le_codlead));
CREATE TABLE anagracf (codditt varchar(12) NOT NULL, an_conto integer NOT NULL, an_descr1 varchar(60) NOT NULL DEFAULT '', an_email varchar(100) NOT NULL DEFAULT '',
  PRIMARY KEY (codditt, an_conto));
-- org-chart contacts of a lead (og_codlead) or an account (og_conto)
CREATE TABLE organig (codditt varchar(12) NOT NULL, og_progr integer NOT NULL, og_codlead integer NOT NULL DEFAULT 0, og_conto integer NOT NULL DEFAULT 0,
  og_descont varchar(60) NOT NULL DEFAULT '', og_email varchar(100) NOT NULL DEFAULT '', PRIMARY KEY (codditt, og_progr));
CREATE TABLE tabtipa (tb_codtipa varchar(12) PRIMARY KEY, tb_destipa varchar(60) NOT NULL DEFAULT '', tb_color integer NOT NULL DEFAULT 0);
-- activities, their execution, and the CS calls linked to them
CREATE TABLE crmatt (codditt varchar(12) NOT NULL, ca_codcrac integer NOT NULL, ca_codlead integer NOT NULL DEFAULT 0, ca_tipoatt varchar(12) NOT NULL DEFAULT '',
  ca_oggetto varchar(100) NOT NULL DEFAULT '', ca_note text NOT NULL DEFAULT '', ca_luogo varchar(60) NOT NULL DEFAULT '', ca_opnomeinc varchar(20) NOT NULL DEFAULT '',
  ca_dataprev date, ca_oraprev numeric(5,2) NOT NULL DEFAULT 0, ca_temppr numeric(9,2) NOT NULL DEFAULT 0, PRIMARY KEY (codditt, ca_codcrac));
CREATE TABLE crmattp (codditt varchar(12) NOT NULL, cap_codcrac integer NOT NULL, cap_status char(1) NOT NULL DEFAULT 'D', cap_dataes date,
  cap_oraes numeric(5,2) NOT NULL DEFAULT 0, cap_tempes numeric(9,2) NOT NULL DEFAULT 0, PRIMARY KEY (codditt, cap_codcrac));
CREATE TABLE chiamate (codditt varchar(12) NOT NULL, op_codchia integer NOT NULL, op_codcrac integer NOT NULL DEFAULT 0, PRIMARY KEY (codditt, op_codchia));

-- Module tables
-- mail accounts, one per operator and company (written by the account set-up window)
CREATE TABLE emailacc (codditt varchar(12) NOT NULL, em_opnome varchar(20) NOT NULL, em_email varchar(100) NOT NULL, em_tipo varchar(4) NOT NULL DEFAULT 'POP3',
  em_server varchar(100) NOT NULL DEFAULT '', em_porta integer NOT NULL DEFAULT 110, em_ssl char(1) NOT NULL DEFAULT 'N', em_utente varchar(100) NOT NULL DEFAULT '',
  em_password varchar(100) NOT NULL DEFAULT '', em_lascia char(1) NOT NULL DEFAULT 'S', em_cestino varchar(100) NOT NULL DEFAULT '', em_firmamail text NOT NULL DEFAULT '',
  PRIMARY KEY (codditt, em_opnome));
CREATE TABLE emaildir (codditt varchar(12) NOT NULL, ed_mailserver varchar(100) NOT NULL, ed_cartella varchar(200) NOT NULL, ed_liv1 varchar(60) NOT NULL DEFAULT '',
  ed_liv2 varchar(60) NOT NULL DEFAULT '', ed_liv3 varchar(60) NOT NULL DEFAULT '', PRIMARY KEY (ed_mailserver, ed_cartella));
CREATE TABLE emaildac (codditt varchar(12) NOT NULL, eda_mailserver varchar(100) NOT NULL, eda_cartella varchar(200) NOT NULL, eda_operat varchar(20) NOT NULL,
  eda_readonly char(1) NOT NULL DEFAULT 'N', PRIMARY KEY (eda_mailserver, eda_cartella, eda_operat));
CREATE TABLE emails (em_id serial PRIMARY KEY, codditt varchar(12) NOT NULL, em_mailserver varchar(100) NOT NULL, em_cartella varchar(200) NOT NULL,
  em_idmsgserver varchar(200) NOT NULL DEFAULT '', em_letta char(1) NOT NULL DEFAULT 'N', em_prior varchar(1) NOT NULL DEFAULT '3',
  em_mitt varchar(200) NOT NULL DEFAULT '', em_nomemitt varchar(200) NOT NULL DEFAULT '', em_dest text NOT NULL DEFAULT '', em_nomedest text NOT NULL DEFAULT '',
  em_cc text NOT NULL DEFAULT '', em_oggetto text NOT NULL DEFAULT '', em_testo text NOT NULL DEFAULT '', em_dtorsent timestamp, em_dtins timestamp NOT NULL DEFAULT now(),
  em_inoltrrepl char(1) NOT NULL DEFAULT 'N', em_notifica char(1) NOT NULL DEFAULT 'N',
  em_tipork varchar(1) NOT NULL DEFAULT ' ', em_serie varchar(3) NOT NULL DEFAULT ' ', em_anno integer NOT NULL DEFAULT 0, em_numord integer NOT NULL DEFAULT 0,
  em_vers integer NOT NULL DEFAULT 0, em_numrata integer NOT NULL DEFAULT 0, em_conto integer NOT NULL DEFAULT 0, em_codcrac integer NOT NULL DEFAULT 0,
  em_codoppo integer NOT NULL DEFAULT 0, em_codchia integer NOT NULL DEFAULT 0, em_numcontr integer NOT NULL DEFAULT 0, em_codcamp integer NOT NULL DEFAULT 0,
  em_ogprogr integer NOT NULL DEFAULT 0, em_leadmitt integer NOT NULL DEFAULT 0, em_opmitt varchar(20) NOT NULL DEFAULT '');
CREATE INDEX emails_folder ON emails (em_mailserver, em_cartella);
CREATE TABLE emailall (eal_id serial PRIMARY KEY, em_id integer NOT NULL REFERENCES emails (em_id) ON DELETE CASCADE, eal_nome varchar(260) NOT NULL DEFAULT '',
  eal_file varchar(500) NOT NULL DEFAULT '');
-- ids of server messages deleted here, so a later download does not fetch them again
CREATE TABLE emailuid (em_mailserver varchar(100) NOT NULL, em_idmsgserver varchar(200) NOT NULL, PRIMARY KEY (em_mailserver, em_idmsgserver));
CREATE TABLE regole (re_id serial PRIMARY KEY, codditt varchar(12) NOT NULL DEFAULT '', re_email varchar(100) NOT NULL, re_cond varchar(3) NOT NULL,
  re_valcond varchar(200) NOT NULL DEFAULT '', re_azione varchar(3) NOT NULL DEFAULT 'SPO', re_valazione varchar(300) NOT NULL DEFAULT '');
-- who may open an operator's agenda
CREATE TABLE acccrm (codditt varchar(12) NOT NULL, opcr_opnomeprop varchar(20) NOT NULL, opcr_opnome varchar(20) NOT NULL, PRIMARY KEY (codditt, opcr_opnomeprop, opcr_opnome));
