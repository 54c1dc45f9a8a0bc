-- The tables that MandatoryPageParameterSettingBLL reads and writes.

CREATE TABLE department (
    dept_code varchar(10) PRIMARY KEY,
    dept_name varchar(100) NOT NULL
);

-- module: WE Out Patient, WI In Patient, NS Nursing Station.
CREATE TABLE sub_menu (
    sub_menu_id serial PRIMARY KEY,
    module varchar(2) NOT NULL,
    sub_menu_name varchar(100) NOT NULL
);

-- A page of a sub menu; unique_id is what the mandatory rows store, and may be missing.
CREATE TABLE web_menu (
    web_menu_id serial PRIMARY KEY,
    sub_menu_id integer NOT NULL REFERENCES sub_menu,
    page_label varchar(100) NOT NULL,
    unique_id varchar(20) UNIQUE
);

CREATE TABLE check_list_page (
    ck_code varchar(10) PRIMARY KEY,
    ck_name varchar(100) NOT NULL
);

-- ddc_type: the page's unique id; ddc_dp_code: the department; ddc_ck_code: the check-list page.
CREATE TABLE mandatory_page_lock (
    ddn_slno serial PRIMARY KEY,
    ddc_type varchar(20) NOT NULL,
    ddc_dp_code varchar(10) NOT NULL,
    ddc_ck_code varchar(10) NOT NULL,
    ddc_status varchar(1) NOT NULL DEFAULT 'Y'
);
