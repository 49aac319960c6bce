-- PostgreSQL schema of the Fitclient store, with the lookup rows the program asks for by name.
-- Load it into an empty database: psql -d fitclient -f fitclient.sql

-- The DAOs compare ids as text with LIKE, which PostgreSQL does not do for integers by itself.
CREATE FUNCTION integer_like(integer, text) RETURNS boolean
    AS 'SELECT $1::text LIKE $2' LANGUAGE SQL IMMUTABLE;
CREATE OPERATOR ~~ (LEFTARG = integer, RIGHTARG = text, FUNCTION = integer_like);

CREATE TABLE employee (
    employee_id varchar(20) PRIMARY KEY,
    name varchar(200),
    department varchar(200),
    sub_department varchar(200),
    email_address varchar(200),
    active varchar(20)
);

CREATE TABLE privileges (
    id serial PRIMARY KEY,
    employee_id varchar(20) NOT NULL REFERENCES employee,
    is_admin boolean NOT NULL DEFAULT false
);

CREATE TABLE category (
    id serial PRIMARY KEY,
    description varchar(200) NOT NULL
);

CREATE TABLE sub_category (
    id serial PRIMARY KEY,
    description varchar(200) NOT NULL,
    category_id integer NOT NULL REFERENCES category ON DELETE CASCADE
);

CREATE TABLE role (
    id serial PRIMARY KEY,
    name varchar(200) NOT NULL
);

CREATE TABLE form_description (
    id serial PRIMARY KEY,
    form_name varchar(200) NOT NULL,
    description text
);

CREATE TABLE revision_status (
    id integer PRIMARY KEY,
    name varchar(50) NOT NULL
);

INSERT INTO revision_status (id, name) VALUES (1, 'Draft'), (2, 'Review'), (3, 'Rejected'), (4, 'Released');

CREATE TABLE project_proposal_name (
    id serial PRIMARY KEY,
    name varchar(200) NOT NULL
);

CREATE TABLE revision_status_line (
    id serial PRIMARY KEY,
    major_revision integer NOT NULL,
    minor_revision integer NOT NULL,
    minor_sub_revision integer NOT NULL,
    description text,
    revised_by varchar(200),
    date_modified timestamp NOT NULL,
    revision_status_id integer NOT NULL REFERENCES revision_status
);

CREATE TABLE project_proposal_revision (
    id serial PRIMARY KEY,
    project_id integer NOT NULL REFERENCES project_proposal_name,
    revision_status_line_id integer NOT NULL UNIQUE REFERENCES revision_status_line,
    sub_category_id integer NOT NULL REFERENCES sub_category,
    creator_id varchar(20) NOT NULL,
    creator_name varchar(200),
    auditor_id varchar(20) NOT NULL,
    auditor_name varchar(200),
    project_description text,
    sponsor_id varchar(20),
    sponsor_name varchar(200),
    pusher_id varchar(20),
    pusher_name varchar(200),
    coordinator_id varchar(20),
    coordinator_name varchar(200),
    budget text,
    why text,
    include text,
    exclude text,
    as_is text,
    to_be text,
    objectifs text,
    cost text,
    benefits text,
    alignation text,
    preconditions text,
    constraints text,
    dependencies text,
    risk text,
    support text,
    is_current_revision boolean NOT NULL,
    previous_revision_id integer REFERENCES project_proposal_revision
);

CREATE TABLE work_package (
    id serial PRIMARY KEY,
    revision_id integer NOT NULL REFERENCES project_proposal_revision ON DELETE CASCADE,
    name varchar(200),
    estimated_time varchar(100),
    responsible_id varchar(20),
    responsible_name varchar(200),
    due_date timestamp NOT NULL
);

CREATE TABLE milestone (
    id serial PRIMARY KEY,
    work_package_id integer NOT NULL REFERENCES work_package ON DELETE CASCADE,
    name varchar(200),
    description text,
    begin_date timestamp NOT NULL,
    end_date timestamp NOT NULL
);

CREATE TABLE team_member (
    id serial PRIMARY KEY,
    revision_id integer NOT NULL REFERENCES project_proposal_revision ON DELETE CASCADE,
    employee_id varchar(20),
    employee_name varchar(200),
    department varchar(200),
    sub_department varchar(200),
    email_address varchar(200),
    role_id integer REFERENCES role,
    report_to_id integer REFERENCES team_member
);
