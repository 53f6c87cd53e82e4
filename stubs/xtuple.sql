-- Stand-in for the xTuple ERP 4.x database: only the tables and columns that the add-in reads and
-- writes, with xTuple's own names. Load it into an empty database, e.g.
--   psql -h 127.0.0.1 -U admin -d xtuple -f stubs/xtuple.sql

CREATE TABLE crmacct (
  crmacct_id serial PRIMARY KEY,
  crmacct_number text NOT NULL UNIQUE,
  crmacct_name text
);

CREATE TABLE cntct (
  cntct_id serial PRIMARY KEY,
  cntct_crmacct_id integer REFERENCES crmacct (crmacct_id),
  cntct_number text NOT NULL UNIQUE,
  cntct_active boolean DEFAULT true,
  cntct_first_name text,
  cntct_last_name text,
  cntct_title text,
  cntct_phone text,
  cntct_email text,
  cntct_owner_username text
);

CREATE TABLE incdt (
  incdt_id serial PRIMARY KEY,
  incdt_number integer NOT NULL UNIQUE,
  incdt_summary text,
  incdt_status character(1) NOT NULL DEFAULT 'N',
  incdt_assigned_username text
);

-- N new, P pending input, D deferred, I in process, C completed
CREATE TABLE todoitem (
  todoitem_id serial PRIMARY KEY,
  todoitem_name text NOT NULL,
  todoitem_description text,
  todoitem_incdt_id integer REFERENCES incdt (incdt_id),
  todoitem_ophead_id integer,
  todoitem_crmacct_id integer REFERENCES crmacct (crmacct_id),
  todoitem_status character(1),
  todoitem_active boolean NOT NULL DEFAULT true,
  todoitem_start_date date,
  todoitem_due_date date,
  todoitem_completed_date date,
  todoitem_notes text,
  todoitem_username text,
  todoitem_owner_username text
);

-- P concept, O in process, C closed
CREATE TABLE prjtask (
  prjtask_id serial PRIMARY KEY,
  prjtask_number text NOT NULL,
  prjtask_name text NOT NULL,
  prjtask_descrip text,
  prjtask_prj_id integer NOT NULL,
  prjtask_status character(1) NOT NULL,
  prjtask_start_date date,
  prjtask_due_date date,
  prjtask_completed_date date,
  prjtask_username text,
  prjtask_owner_username text
);

-- alarm_source: 'TODO' to-do, 'INCDT' incident, 'J' project task
CREATE TABLE alarm (
  alarm_id serial PRIMARY KEY,
  alarm_number text NOT NULL,
  alarm_time timestamp with time zone,
  alarm_trigger timestamp with time zone,
  alarm_event_recipient text,
  alarm_sysmsg_recipient text,
  alarm_source text,
  alarm_source_id integer
);

CREATE TABLE cmnttype (
  cmnttype_id serial PRIMARY KEY,
  cmnttype_name text NOT NULL UNIQUE,
  cmnttype_descrip text NOT NULL
);

-- comment_source: 'T' contact, 'TA' project task
CREATE TABLE comment (
  comment_id serial PRIMARY KEY,
  comment_source text,
  comment_source_id integer,
  comment_date timestamp with time zone DEFAULT now(),
  comment_user text,
  comment_text text,
  comment_cmnttype_id integer REFERENCES cmnttype (cmnttype_id),
  comment_public boolean DEFAULT true
);
