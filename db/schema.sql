-- MEWS chart: master data (vital types, score ranges, score bands) and the readings of each admission.

CREATE TABLE vital_type (
    vt_id integer PRIMARY KEY,
    vt_name varchar(100) NOT NULL,
    vt_order integer NOT NULL
);

-- The score that a value of a vital earns, bounds inclusive; a vital with ranges is one that MEWS scores.
CREATE TABLE mews_vital_range (
    mvr_id serial PRIMARY KEY,
    vt_id integer NOT NULL REFERENCES vital_type,
    mvr_from numeric NOT NULL,
    mvr_to numeric NOT NULL,
    mvr_score integer NOT NULL
);

-- The bands that a column's total falls in, bounds inclusive.
CREATE TABLE mews_score (
    msc_id serial PRIMARY KEY,
    msc_score varchar(20) NOT NULL,
    msc_from integer NOT NULL,
    msc_to integer NOT NULL,
    msc_scorebgcolor varchar(20) NOT NULL,
    msc_scoreforecolor varchar(20) NOT NULL,
    msc_action text NOT NULL,
    msc_active boolean NOT NULL DEFAULT true
);

CREATE TABLE vital_reading (
    vr_id serial PRIMARY KEY,
    ip_no varchar(30) NOT NULL,
    vt_id integer NOT NULL REFERENCES vital_type,
    vr_datetime timestamp NOT NULL,
    vr_value numeric NOT NULL
);
