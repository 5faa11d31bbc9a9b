-- Tables of the Cash Close page, with one default currency and the shift-check setting.
CREATE TABLE IF NOT EXISTS currency (
    cr_code     varchar(10) PRIMARY KEY,
    cr_name     varchar(50) NOT NULL,
    defcurrency char(1) NOT NULL DEFAULT 'N'
);

-- cdc_denotype: 'C' note, 'P' coin.
CREATE TABLE IF NOT EXISTS denomination (
    cdn_slno         serial PRIMARY KEY,
    cr_code          varchar(10) NOT NULL REFERENCES currency,
    cdc_denotype     char(1) NOT NULL,
    cdn_denomination numeric(12,2) NOT NULL,
    cdc_desc         varchar(50) NOT NULL
);

CREATE TABLE IF NOT EXISTS cash_close (
    cmc_slno      serial PRIMARY KEY,
    usercode      varchar(20) NOT NULL,
    hocode        varchar(20),
    cmd_startdate timestamp NOT NULL,
    cmd_date      timestamp NOT NULL
);

CREATE TABLE IF NOT EXISTS cash_close_denomination (
    ccd_slno  serial PRIMARY KEY,
    cmc_slno  integer NOT NULL REFERENCES cash_close,
    cdn_slno  integer NOT NULL REFERENCES denomination,
    ncurrency integer NOT NULL,
    ncoin     integer NOT NULL,
    value     numeric(14,2) NOT NULL
);

CREATE TABLE IF NOT EXISTS setting (
    name  varchar(50) PRIMARY KEY,
    value varchar(50)
);

-- A user's cash counter shifts; ucc_status is 'Open' while the shift is open.
CREATE TABLE IF NOT EXISTS user_cash_counter (
    ucc_slno   serial PRIMARY KEY,
    usercode   varchar(20) NOT NULL,
    stdate     timestamp,
    ucc_status varchar(10)
);

CREATE TABLE IF NOT EXISTS user_menu (
    usercode       varchar(20) NOT NULL,
    module         varchar(10) NOT NULL,
    cmenu_uniqueid varchar(50) NOT NULL,
    PRIMARY KEY (usercode, module, cmenu_uniqueid)
);

INSERT INTO currency VALUES ('INR', 'Rupee', 'Y') ON CONFLICT DO NOTHING;
INSERT INTO denomination (cr_code, cdc_denotype, cdn_denomination, cdc_desc)
SELECT 'INR', t, v, d FROM (VALUES ('C', 500, '500'), ('C', 100, '100'), ('C', 10, '10'), ('P', 5, '5'), ('P', 1, '1'))
    AS s(t, v, d)
WHERE NOT EXISTS (SELECT 1 FROM denomination WHERE cr_code = 'INR');
INSERT INTO setting VALUES ('SHIFT_CHECK', 'N') ON CONFLICT DO NOTHING;
