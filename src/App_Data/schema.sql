-- Tables of the cash close page, and the reference data that its jobs need. Safe to load again.
CREATE TABLE IF NOT EXISTS currency (
    cr_code varchar(10) PRIMARY KEY,
    cr_name varchar(50) NOT NULL
);

-- cdc_denotype: 'C' a note (counted as currency), 'P' a coin.
CREATE TABLE IF NOT EXISTS denomination (
    cdn_slno integer PRIMARY KEY,
    cr_code varchar(10) NOT NULL REFERENCES currency,
    cdc_desc varchar(50) NOT NULL,
    cdc_denotype varchar(1) NOT NULL CHECK (cdc_denotype IN ('C', 'P')),
    cdn_denomination numeric(10, 2) NOT NULL
);

CREATE TABLE IF NOT EXISTS users (
    us_code varchar(10) PRIMARY KEY,
    us_name varchar(50) NOT NULL
);

CREATE TABLE IF NOT EXISTS user_menu_rights (
    ho_code varchar(10) NOT NULL,
    us_code varchar(10) NOT NULL REFERENCES users,
    module_code varchar(10) NOT NULL,
    cmenu_uniqueid varchar(50) NOT NULL,
    PRIMARY KEY (ho_code, us_code, module_code, cmenu_uniqueid)
);

-- One row a cash close: the user's shift from cmd_startdate to the close at cmd_date.
CREATE TABLE IF NOT EXISTS cash_close (
    cmc_slno integer PRIMARY KEY,
    ho_code varchar(10) NOT NULL,
    us_code varchar(10) NOT NULL REFERENCES users,
    cmd_startdate timestamp NOT NULL,
    cmd_date timestamp NOT NULL
);

-- The counts of a close: us_code is the close's user, edit_us_code the user who saved them.
CREATE TABLE IF NOT EXISTS cash_close_denomination (
    cmc_slno integer NOT NULL REFERENCES cash_close ON DELETE CASCADE,
    cdn_slno integer NOT NULL REFERENCES denomination,
    ncurrency integer NOT NULL,
    ncoin integer NOT NULL,
    cdn_totalamount numeric(14, 2) NOT NULL,
    us_code varchar(10) NOT NULL,
    ho_code varchar(10) NOT NULL,
    edit_us_code varchar(10) NOT NULL,
    PRIMARY KEY (cmc_slno, cdn_slno)
);

CREATE TABLE IF NOT EXISTS app_setting (
    setting_name varchar(30) PRIMARY KEY,
    setting_value varchar(100)
);

INSERT INTO currency VALUES ('INR', 'Indian Rupee') ON CONFLICT DO NOTHING;

INSERT INTO denomination VALUES
    (1, 'INR', '500 Note', 'C', 500),
    (2, 'INR', '200 Note', 'C', 200),
    (3, 'INR', '100 Note', 'C', 100),
    (4, 'INR', '50 Note', 'C', 50),
    (5, 'INR', '20 Note', 'C', 20),
    (6, 'INR', '10 Note', 'C', 10),
    (7, 'INR', '5 Coin', 'P', 5),
    (8, 'INR', '2 Coin', 'P', 2),
    (9, 'INR', '1 Coin', 'P', 1)
ON CONFLICT DO NOTHING;

-- 'Y' lets a close be saved with no counts.
INSERT INTO app_setting VALUES ('SHIFTFLAG', 'N') ON CONFLICT DO NOTHING;
