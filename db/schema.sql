-- GL head codes, and FAS_SGLHEADCODELIST, which returns one unique id's rows (a set-returning
-- function stands for the SQL Server procedure). Safe to load again.
SET client_min_messages = warning;
CREATE TABLE IF NOT EXISTS FAS_GLHEADCODE (
    UNQID    varchar(50),
    HEADCODE varchar(20),
    HEADDESC varchar(200)
);

CREATE OR REPLACE FUNCTION FAS_SGLHEADCODELIST(p_UnqID text)
RETURNS SETOF FAS_GLHEADCODE AS $$
    SELECT * FROM FAS_GLHEADCODE WHERE UNQID = p_UnqID;
$$ LANGUAGE sql;
