-- Stand-in for the company database behind the GSSEO library: the tables the GSSEO stand-in,
-- the GssLibrary stand-in and the program's data layer read and write (PostgreSQL 15).
--
-- Layout: tables shared by all companies (users, settings, translations, security, GAB hooks)
-- live in schema "public". Each company's business data lives in its own schema "co<code>"
-- (company "01" -> schema co01). GSSEO.DataAccess.DB(coCode) connects with
-- search_path = co<code>, public, so SQL names tables without a schema prefix.
--
-- Load into a new, empty database:  psql -v ON_ERROR_STOP=1 -d <db> -f schema.sql -f sample.sql
-- The company tables are created for company 01 below; for another company repeat the part
-- after "company tables" with another schema name.

-- ======================================================================================
-- common tables (schema public)
-- ======================================================================================
SET search_path = public;

-- Users of the system. user_name is what the program calls the user (GS_USER), user_id is GS_USERID.
CREATE TABLE users (
    user_id         integer PRIMARY KEY,
    user_name       varchar(30) NOT NULL UNIQUE,
    is_internal     boolean     NOT NULL DEFAULT false
);

-- Per-user settings (settings managers of GssLibrary: db, form, layout, grid settings, views,
-- search modes ...). setting_value holds text (XML, JSON or a plain value).
CREATE TABLE user_settings (
    user_id         integer      NOT NULL,
    program         varchar(60)  NOT NULL,
    category        varchar(60)  NOT NULL DEFAULT '',
    setting_key     varchar(200) NOT NULL,
    setting_value   text         NOT NULL DEFAULT '',
    updated_at      timestamp    NOT NULL DEFAULT now(),
    PRIMARY KEY (user_id, program, category, setting_key)
);

-- Translated texts by id and language code (LC1/LC2).
CREATE TABLE translations (
    translation_id  integer      NOT NULL,
    language_code   varchar(10)  NOT NULL,
    translated_text text         NOT NULL,
    PRIMARY KEY (translation_id, language_code)
);

-- Function security: may the user use a function of a program. No row = allowed is decided by
-- the caller (GssLibrary stand-in).
CREATE TABLE function_security (
    user_id         integer      NOT NULL,
    program         varchar(60)  NOT NULL,
    function_code   varchar(60)  NOT NULL,
    is_allowed      boolean      NOT NULL DEFAULT true,
    PRIMARY KEY (user_id, program, function_code)
);

-- GAB hooks: a hook id (e.g. 53250) of a program, and its script sequences.
CREATE TABLE gab_hooks (
    hook_id         integer      NOT NULL,
    program         varchar(60)  NOT NULL,
    description     varchar(100) NOT NULL DEFAULT '',
    is_active       boolean      NOT NULL DEFAULT true,
    PRIMARY KEY (hook_id, program)
);

CREATE TABLE gab_hook_sequences (
    hook_id         integer      NOT NULL,
    program         varchar(60)  NOT NULL,
    sequence_number integer      NOT NULL,
    script_name     varchar(200) NOT NULL,
    description     varchar(100) NOT NULL DEFAULT '',
    is_active       boolean      NOT NULL DEFAULT true,
    PRIMARY KEY (hook_id, program, sequence_number),
    FOREIGN KEY (hook_id, program) REFERENCES gab_hooks (hook_id, program)
);

-- ======================================================================================
-- company tables (schema co01 = company "01")
-- ======================================================================================
CREATE SCHEMA co01;
SET search_path = co01, public;

-- One row: the company's options.
-- work_order_numbering: the numbering option (4 and 7 allow breaking a quantity into several WOs).
CREATE TABLE company_options (
    company_code                    varchar(3)    PRIMARY KEY,
    use_revision                    boolean       NOT NULL DEFAULT false,
    use_multiple_locations          boolean       NOT NULL DEFAULT false,
    multi_part_option               boolean       NOT NULL DEFAULT false,
    default_scheduling_priority     integer       NOT NULL DEFAULT 50,
    standard_day_length_hours       numeric  NOT NULL DEFAULT 8,
    work_order_numbering            integer       NOT NULL DEFAULT 1,
    next_work_order_number          integer       NOT NULL DEFAULT 1
);

CREATE TABLE product_lines (
    product_line_code   varchar(4)   PRIMARY KEY,
    description         varchar(60)  NOT NULL DEFAULT ''
);

CREATE TABLE part_sorts (
    sort_code           varchar(12)  PRIMARY KEY,
    description         varchar(60)  NOT NULL DEFAULT ''
);

CREATE TABLE locations (
    location_code           varchar(3)   PRIMARY KEY,
    shipping_address_name   varchar(60)  NOT NULL DEFAULT '',
    is_default              boolean      NOT NULL DEFAULT false
);

-- A part at a location. source: 'S' make-to-stock, 'J' make-to-job, 'P' purchased.
CREATE TABLE parts (
    part_number             varchar(30)   NOT NULL,
    part_revision           varchar(6)    NOT NULL DEFAULT '',
    location_code           varchar(3)    NOT NULL REFERENCES locations,
    description             varchar(60)   NOT NULL DEFAULT '',
    product_line_code       varchar(4)    REFERENCES product_lines,
    sort_code               varchar(12)   REFERENCES part_sorts,
    unit_of_measure         varchar(4)    NOT NULL DEFAULT 'EA',
    source                  char(1)       NOT NULL DEFAULT 'S' CHECK (source IN ('S','J','P')),
    is_inventory            boolean       NOT NULL DEFAULT true,
    lead_time_days          integer       NOT NULL DEFAULT 0,
    reorder_point           numeric NOT NULL DEFAULT 0,
    order_quantity          numeric NOT NULL DEFAULT 0,
    max_detail_quantity     numeric NOT NULL DEFAULT 0,
    on_hand                 numeric NOT NULL DEFAULT 0,
    PRIMARY KEY (part_number, part_revision, location_code)
);

CREATE TABLE customers (
    customer_number     varchar(10)  PRIMARY KEY,
    billing_name        varchar(60)  NOT NULL DEFAULT ''
);

-- status: 'O' open, 'C' closed.
CREATE TABLE sales_orders (
    sales_order_number  integer      PRIMARY KEY,
    customer_number     varchar(10)  NOT NULL REFERENCES customers,
    customer_po_number  varchar(30)  NOT NULL DEFAULT '',
    status              char(1)      NOT NULL DEFAULT 'O'
);

CREATE TABLE sales_order_lines (
    sales_order_number  integer       NOT NULL REFERENCES sales_orders,
    line_number         integer       NOT NULL,
    part_number         varchar(30)   NOT NULL,
    part_revision       varchar(6)    NOT NULL DEFAULT '',
    location_code       varchar(3)    NOT NULL,
    quantity_ordered    numeric NOT NULL DEFAULT 0,
    quantity_shipped    numeric NOT NULL DEFAULT 0,
    due_date            date          NOT NULL,
    status              char(1)       NOT NULL DEFAULT 'O',
    PRIMARY KEY (sales_order_number, line_number)
);

-- Ship schedules of a sales order line (zero or more). A line with schedules is due on them.
CREATE TABLE sales_order_ship_schedules (
    sales_order_number  integer       NOT NULL,
    line_number         integer       NOT NULL,
    schedule_number     integer       NOT NULL,
    ship_date           date          NOT NULL,
    quantity            numeric NOT NULL DEFAULT 0,
    quantity_shipped    numeric NOT NULL DEFAULT 0,
    PRIMARY KEY (sales_order_number, line_number, schedule_number),
    FOREIGN KEY (sales_order_number, line_number) REFERENCES sales_order_lines
);

-- Purchase order lines. status 'O' open, 'C' closed. Open quantity = ordered - received.
CREATE TABLE purchase_order_lines (
    purchase_order_number   integer       NOT NULL,
    line_number             integer       NOT NULL,
    part_number             varchar(30)   NOT NULL,
    part_revision           varchar(6)    NOT NULL DEFAULT '',
    location_code           varchar(3)    NOT NULL,
    quantity_ordered        numeric NOT NULL DEFAULT 0,
    quantity_received       numeric NOT NULL DEFAULT 0,
    due_date                date          NOT NULL,
    status                  char(1)       NOT NULL DEFAULT 'O',
    PRIMARY KEY (purchase_order_number, line_number)
);

CREATE TABLE projects (
    project_number      varchar(10)  PRIMARY KEY,
    description         varchar(60)  NOT NULL DEFAULT '',
    customer_number     varchar(10)  REFERENCES customers,
    status              char(1)      NOT NULL DEFAULT 'O'
);

CREATE TABLE project_phases (
    project_number      varchar(10)  NOT NULL REFERENCES projects,
    phase_code          varchar(10)  NOT NULL,
    description         varchar(60)  NOT NULL DEFAULT '',
    PRIMARY KEY (project_number, phase_code)
);

-- Work orders. status 'O' open, 'C' closed. Open quantity = quantity - quantity_completed.
-- A multi-part work order is one number with suffixes 001, 002, ...; a single one has suffix 000.
CREATE TABLE work_orders (
    work_order_number   varchar(10)   NOT NULL,
    work_order_suffix   varchar(3)    NOT NULL DEFAULT '000',
    part_number         varchar(30)   NOT NULL,
    part_revision       varchar(6)    NOT NULL DEFAULT '',
    location_code       varchar(3)    NOT NULL,
    quantity            numeric NOT NULL DEFAULT 0,
    quantity_completed  numeric NOT NULL DEFAULT 0,
    due_date            date          NOT NULL,
    priority            integer       NOT NULL DEFAULT 50,
    project_number      varchar(10)   NOT NULL DEFAULT '',
    project_phase_code  varchar(10)   NOT NULL DEFAULT '',
    status              char(1)       NOT NULL DEFAULT 'O',
    created_by          varchar(30)   NOT NULL DEFAULT '',
    PRIMARY KEY (work_order_number, work_order_suffix)
);

-- Router of a part (and revision).
CREATE TABLE routers (
    part_number         varchar(30)  NOT NULL,
    part_revision       varchar(6)   NOT NULL DEFAULT '',
    is_complete         boolean      NOT NULL DEFAULT true,
    is_inactive         boolean      NOT NULL DEFAULT false,
    PRIMARY KEY (part_number, part_revision)
);

-- Bill of material review flag of a part (and revision).
CREATE TABLE bom_reviews (
    part_number         varchar(30)  NOT NULL,
    part_revision       varchar(6)   NOT NULL DEFAULT '',
    is_reviewed         boolean      NOT NULL DEFAULT false,
    PRIMARY KEY (part_number, part_revision)
);

-- Proposal lines of the GSSEO.Manufacturing.AutomatedWorkOrder object, per user (user_name =
-- the program's user, uApp.User). One column per object member (see gsseo-api.md);
-- written by AutomatedWorkOrder.Insert/Update.
CREATE TABLE automated_work_orders (
    user_name                   varchar(30)   NOT NULL,
    sequence_number             integer       NOT NULL,
    -- Information
    is_selected                 boolean       NOT NULL DEFAULT false,
    created_work_order          boolean       NOT NULL DEFAULT false,
    is_printed                  boolean       NOT NULL DEFAULT false,
    is_reviewed                 boolean       NOT NULL DEFAULT false,
    short_quantity              numeric NOT NULL DEFAULT 0,
    next_supply_quantity        numeric NOT NULL DEFAULT 0,
    next_supply_date            date          NOT NULL DEFAULT '1900-01-01',
    -- Scheduling
    due_date                    date          NOT NULL DEFAULT '1900-01-01',
    priority_code               integer       NOT NULL DEFAULT 0,
    run_quantity                numeric NOT NULL DEFAULT 0,
    required_quantity           numeric NOT NULL DEFAULT 0,
    -- Part
    part_number                 varchar(30)   NOT NULL DEFAULT '',
    part_revision               varchar(6)    NOT NULL DEFAULT '',
    location_code               varchar(3)    NOT NULL DEFAULT '',
    part_description            varchar(60)   NOT NULL DEFAULT '',
    product_line_code           varchar(4)    NOT NULL DEFAULT '',
    unit_of_measure             varchar(4)    NOT NULL DEFAULT '',
    sort_code                   varchar(12)   NOT NULL DEFAULT '',
    lead_time_days              integer       NOT NULL DEFAULT 0,
    on_hand                     numeric NOT NULL DEFAULT 0,
    on_order_work_order         numeric NOT NULL DEFAULT 0,
    on_order_purchase_order     numeric NOT NULL DEFAULT 0,
    reorder_point               numeric NOT NULL DEFAULT 0,
    part_required               numeric NOT NULL DEFAULT 0,
    -- InventoryStatus
    net_quantity                numeric NOT NULL DEFAULT 0,
    -- Router
    router_is_complete          boolean       NOT NULL DEFAULT false,
    router_is_inactive          boolean       NOT NULL DEFAULT false,
    -- WorkOrder, Project, ProjectPhase
    work_order_number           varchar(10)   NOT NULL DEFAULT '',
    work_order_suffix           varchar(3)    NOT NULL DEFAULT '',
    project_number              varchar(10)   NOT NULL DEFAULT '',
    project_phase_code          varchar(10)   NOT NULL DEFAULT '',
    -- SalesOrder, SalesOrderLine, Customer
    sales_order_number          integer       NOT NULL DEFAULT 0,
    sales_order_line_number     integer       NOT NULL DEFAULT 0,
    customer_po_number          varchar(30)   NOT NULL DEFAULT '',
    customer_number             varchar(10)   NOT NULL DEFAULT '',
    customer_name               varchar(60)   NOT NULL DEFAULT '',
    PRIMARY KEY (user_name, sequence_number)
);

SET search_path = public;
