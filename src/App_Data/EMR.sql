-- Schema and seed rows of the EMR form designer's database (PostgreSQL).

-- The form store: one page start row per form (no control type) and one row per control.
CREATE TABLE emr_dynamic_page (
    edn_slno          serial PRIMARY KEY,
    edn_type          integer NOT NULL,
    edc_desc          text NOT NULL,
    edn_parentslno    integer REFERENCES emr_dynamic_page (edn_slno),
    edn_parentform    integer,
    edn_order         integer NOT NULL DEFAULT 0,
    edn_active        integer NOT NULL DEFAULT 0,
    edc_repkey        text,
    emc_type          text,
    edc_controltype   text,
    edc_controldata   text,
    edc_controlstyle  text,
    edc_mandatory     text NOT NULL DEFAULT '',
    edc_controlscript text,
    edn_templateslno  integer,
    edc_usercode      text
);
CREATE INDEX emr_dynamic_page_type ON emr_dynamic_page (edn_type);

-- What users enter into a form's controls (written by the data-entry page of the larger program).
CREATE TABLE emr_dynamic_page_data (
    edn_dataslno serial PRIMARY KEY,
    edn_type     integer NOT NULL,
    edn_slno     integer NOT NULL,
    edc_value    text
);

-- Text templates of EMR items; a form's free-text controls own the types EDNSLNO_<n>.
CREATE TABLE emr_item_template (
    tmc_slno serial PRIMARY KEY,
    tmc_type text NOT NULL,
    tmc_desc text
);

-- The web menu: sub-menu groups of a module in a menu tree (PM or MM), and their items.
CREATE TABLE web_submenu (
    nmain_menu   serial PRIMARY KEY,
    submenu_name text NOT NULL,
    module_code  text NOT NULL,
    tree_id      text NOT NULL
);
CREATE TABLE web_menu (
    menu_id     serial PRIMARY KEY,
    nmain_menu  integer NOT NULL REFERENCES web_submenu (nmain_menu),
    menuname    text NOT NULL,
    menuurl     text NOT NULL,
    module_code text NOT NULL,
    page_for    text
);

CREATE TABLE hospital_settings (
    setting_id     serial PRIMARY KEY,
    web_image_path text,
    ftp_image_path text,
    ftp_user_name  text,
    ftp_password   text
);

CREATE TABLE app_settings (
    setting_key   text PRIMARY KEY,
    setting_value text
);

INSERT INTO web_submenu (submenu_name, module_code, tree_id) VALUES
    ('Care Desk Forms', 'CR', 'PM'),
    ('Care Desk Assessments', 'CR', 'PM'),
    ('EMR Forms', 'WE', 'PM'),
    ('EMR IP Forms', 'WI', 'PM'),
    ('Nursing Forms', 'NS', 'PM'),
    ('Care Desk Registers', 'CR', 'MM'),
    ('Theatre Registers', 'TH', 'MM');

INSERT INTO web_menu (nmain_menu, menuname, menuurl, module_code, page_for) VALUES
    (3, 'Vital Signs', '../EMR/VitalSigns.aspx', 'WE', 'OP'),
    (4, 'Nursing Notes', '../EMR/NursingNotes.aspx', 'WI', 'IP');

-- Images: uploads go to the FTP folder, and the web address serves the same files.
INSERT INTO hospital_settings (web_image_path, ftp_image_path, ftp_user_name, ftp_password) VALUES
    ('http://127.0.0.1:8080/images', 'ftp://127.0.0.1:2121', 'emrftp', 'emrftp');

INSERT INTO app_settings (setting_key, setting_value) VALUES
    ('DocumentFileTypes', 'pdf,jpg,jpeg,png,doc,docx');
