-- The tables of the commission screen. With a year tag set (YearTag in App.config), glaccts and
-- glspercomm are read under their tagged names, e.g. glaccts2026 and glspercomm2026:
-- create those as "create table glspercomm2026 (like glspercomm);".
create table glbranches (
    brancode integer primary key,
    brandesc varchar(60)
);

create table glaccts (
    brancode integer not null,
    acctcode varchar(15) not null,
    acctdesc varchar(60),
    primary key (brancode, acctcode)
);

create table icitembrands (
    brandcode integer primary key,
    branddesc varchar(60),
    iscancel integer
);

create table glspercomm (
    brancode integer not null,
    spercode varchar(15) not null,
    brandcode integer not null,
    commpct numeric(15,4),
    iscancel integer
);
