-- H0703MT (棚卸伝票入力): the PostgreSQL tables the program and the stand-ins under stubs/ read and write.
-- Load it into an empty database: psql -d h0703mt -f src/DB/schema.sql (it drops and recreates its tables).

DROP TABLE IF EXISTS syskanri, tenpo, tanto, bumon, syohn, setmf, taxrate, eoscode, tnatz, tnatm CASCADE;
DROP SEQUENCE IF EXISTS tnatz_denp_seq, tnatz_seq_seq;

-- System settings, one row a company (fncInitDB).
CREATE TABLE syskanri (
    kaisya           integer PRIMARY KEY,
    use_kei          integer NOT NULL DEFAULT 0,      -- 0: no total column, 1: cost total, 2: price total
    suryo_syosu      boolean NOT NULL DEFAULT false,  -- quantities with 2 decimals
    ukins_mode       boolean NOT NULL DEFAULT false,  -- price entered tax-included
    round_genka      integer NOT NULL DEFAULT 0,      -- rounding of cost totals: 0 down, 1 half up, 2 up
    round_baika      integer NOT NULL DEFAULT 0,      -- rounding of price totals
    hasu_syori       integer NOT NULL DEFAULT 0,      -- rounding of tax conversions and derived costs
    dkin_zero        boolean NOT NULL DEFAULT false,  -- a zero cost follows from price x department cost rate
    lock_sdate       boolean NOT NULL DEFAULT false,  -- count dates up to lock_date are refused
    lock_date        integer NOT NULL DEFAULT 0,      -- yyyymmdd
    max_gyo          integer NOT NULL DEFAULT 99,     -- most lines a slip
    syohn_tenpo_lock integer NOT NULL DEFAULT 0,      -- 1: products and sets are read under store 0
    tanto_check      integer NOT NULL DEFAULT 0       -- 1: the operator combo gets a table of its own
);

CREATE TABLE tenpo (
    kaisya integer NOT NULL,
    cd     integer NOT NULL,
    nm     varchar(40) NOT NULL DEFAULT '',
    PRIMARY KEY (kaisya, cd)
);

CREATE TABLE tanto (
    kaisya   integer NOT NULL,
    cd       bigint  NOT NULL,
    nm       varchar(40) NOT NULL DEFAULT '',
    password integer NOT NULL DEFAULT 0,              -- 0: no password
    level    integer NOT NULL DEFAULT 0,
    PRIMARY KEY (kaisya, cd)
);

CREATE TABLE bumon (
    kaisya    integer NOT NULL,
    cd        integer NOT NULL,
    nm        varchar(40) NOT NULL DEFAULT '',
    sirtax    integer NOT NULL DEFAULT 0,             -- 0/1: tax converted, 2: excluded = included
    ikubn     integer NOT NULL DEFAULT 0,
    genkaritu numeric(5,2) NOT NULL DEFAULT 0,        -- cost rate in %
    PRIMARY KEY (kaisya, cd)
);

CREATE TABLE syohn (
    kaisya  integer NOT NULL,
    tenpo   integer NOT NULL,
    cd      bigint  NOT NULL,                         -- JAN
    nm      varchar(40) NOT NULL DEFAULT '',
    deldate integer NOT NULL DEFAULT 0,               -- non-zero: deleted
    setkub  integer NOT NULL DEFAULT 0,               -- 1: set product
    sirtax  integer NOT NULL DEFAULT 0,               -- 9: the department's tax class
    bumon   integer NOT NULL DEFAULT 0,
    itak    integer NOT NULL DEFAULT 0,
    siire   integer NOT NULL DEFAULT 0,
    maker   integer NOT NULL DEFAULT 0,
    dkin    numeric(11,2) NOT NULL DEFAULT 0,
    dkins   numeric(11,2) NOT NULL DEFAULT 0,
    ukin    numeric(11,2) NOT NULL DEFAULT 0,
    ukins   numeric(11,2) NOT NULL DEFAULT 0,
    PRIMARY KEY (kaisya, tenpo, cd)
);

-- Breakdown of a set product (syohn.setkub = 1) into its components.
CREATE TABLE setmf (
    kaisya integer NOT NULL,
    tenpo  integer NOT NULL,
    cd     bigint  NOT NULL,                          -- the set's JAN
    gyo    integer NOT NULL,
    jan    bigint  NOT NULL,                          -- the component's JAN
    kosu   numeric(9,2)  NOT NULL DEFAULT 0,          -- per set
    dkin   numeric(11,2) NOT NULL DEFAULT 0,
    dkins  numeric(11,2) NOT NULL DEFAULT 0,
    ukin   numeric(11,2) NOT NULL DEFAULT 0,
    ukins  numeric(11,2) NOT NULL DEFAULT 0,
    PRIMARY KEY (kaisya, tenpo, cd, gyo)
);

-- Consumption tax rate in force from sdate on.
CREATE TABLE taxrate (
    sdate integer PRIMARY KEY,                        -- yyyymmdd
    rate  numeric(5,2) NOT NULL                       -- in %
);

CREATE TABLE eoscode (
    kaisya integer NOT NULL,
    tenpo  integer NOT NULL,
    eos    bigint  NOT NULL,
    jan    bigint  NOT NULL,
    PRIMARY KEY (kaisya, tenpo, eos, jan)
);

-- Stocktaking slips: the header names the slip, seq tells apart slips of the same number.
CREATE SEQUENCE tnatz_denp_seq MAXVALUE 99999999 CYCLE;
CREATE SEQUENCE tnatz_seq_seq;
CREATE TABLE tnatz (
    seq     integer PRIMARY KEY DEFAULT nextval('tnatz_seq_seq'),
    kaisya  integer NOT NULL,
    tenpo   integer NOT NULL,
    kubn    integer NOT NULL,
    htno    integer NOT NULL,                         -- the slip's terminal
    denp    integer NOT NULL,
    tnmtno  integer NOT NULL DEFAULT 0,               -- the workstation that wrote it
    tanto   bigint  NOT NULL DEFAULT 0,
    pgmid   varchar(10) NOT NULL DEFAULT ''
);

-- Slip lines (bara = 0) and the components of their set lines (bara = 1).
CREATE TABLE tnatm (
    seq     integer NOT NULL REFERENCES tnatz ON DELETE CASCADE,
    bara    integer NOT NULL,
    gyo     integer NOT NULL,
    line    integer NOT NULL,
    mkubn   integer NOT NULL DEFAULT 0,
    bgyo    integer NOT NULL DEFAULT 0,
    sdate   integer NOT NULL DEFAULT 0,
    stime   integer NOT NULL DEFAULT 0,
    tana    integer NOT NULL DEFAULT 0,
    tanto   bigint  NOT NULL DEFAULT 0,
    siire   integer NOT NULL DEFAULT 0,
    maker   integer NOT NULL DEFAULT 0,
    bumon   integer NOT NULL DEFAULT 0,
    itak    integer NOT NULL DEFAULT 0,
    jan     bigint  NOT NULL DEFAULT 0,
    taxkubn integer NOT NULL DEFAULT 0,
    kosu    numeric(11,2) NOT NULL DEFAULT 0,
    dkin    numeric(11,2) NOT NULL DEFAULT 0,
    dkins   numeric(11,2) NOT NULL DEFAULT 0,
    ukin    numeric(11,2) NOT NULL DEFAULT 0,
    ukins   numeric(11,2) NOT NULL DEFAULT 0,
    dkei    numeric(13,2) NOT NULL DEFAULT 0,
    dkeis   numeric(13,2) NOT NULL DEFAULT 0,
    ukei    numeric(13,2) NOT NULL DEFAULT 0,
    ukeis   numeric(13,2) NOT NULL DEFAULT 0,
    skubn   integer NOT NULL DEFAULT 0,
    tnaerr  integer NOT NULL DEFAULT 0,
    PRIMARY KEY (seq, bara, gyo)
);

-- What the program needs to start: company 1's settings, one store, one operator, the tax rate.
INSERT INTO syskanri (kaisya) VALUES (1);
INSERT INTO tenpo (kaisya, cd, nm) VALUES (1, 1, '本店');
INSERT INTO tanto (kaisya, cd, nm) VALUES (1, 1, '担当者一');
INSERT INTO taxrate (sdate, rate) VALUES (20191001, 10);
