-- Stand-in for Oracle's NVL on PostgreSQL: the first value, or the second when the first is NULL.
CREATE OR REPLACE FUNCTION NVL(a anycompatible, b anycompatible) RETURNS anycompatible
    LANGUAGE sql IMMUTABLE AS 'SELECT COALESCE(a, b)';
