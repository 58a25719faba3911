-- Setup of the SQL Server stand-in, run by start-sqlserver.sh on each of its PostgreSQL databases:
-- what T-SQL has and PostgreSQL lacks.

-- T-SQL's string concatenation with +.
DO $$ BEGIN
    CREATE OPERATOR + (LEFTARG = text, RIGHTARG = text, FUNCTION = textcat);
EXCEPTION WHEN duplicate_function THEN NULL;
END $$;
