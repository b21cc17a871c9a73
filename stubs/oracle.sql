-- Stand-in for the Oracle server that the page's SQL is written for, which cannot be had here:
-- PostgreSQL runs it once it has Oracle's trunc of a date-time (the date part, as a date).
-- Loaded after src/schema.sql.
CREATE OR REPLACE FUNCTION trunc(timestamp) RETURNS date AS 'SELECT $1::date' LANGUAGE sql IMMUTABLE;
