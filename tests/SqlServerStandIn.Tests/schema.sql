-- Test schema for the SQL Server stand-in tests: the shapes that 002, 006 and 009 use, as PostgreSQL.
DROP SCHEMA IF EXISTS public CASCADE;
DROP SCHEMA IF EXISTS utility CASCADE;
CREATE SCHEMA public;
CREATE SCHEMA Utility;

CREATE TABLE Items (ItemID serial PRIMARY KEY, Label text NOT NULL, Amount float, Created timestamp, Notes text,
  Flag int NOT NULL DEFAULT 0, Deleted int NOT NULL DEFAULT 0, Modified timestamp);

CREATE FUNCTION spSaveItem("Label" text, "Amount" float DEFAULT NULL, "Created" timestamp DEFAULT NULL, "Notes" text DEFAULT NULL)
RETURNS int LANGUAGE sql AS $$
  INSERT INTO Items (Label, Amount, Created, Notes) VALUES ("Label", "Amount", "Created", "Notes") RETURNING ItemID $$;

CREATE FUNCTION spGetItems("Filter" text, "Flag" int DEFAULT 0)
RETURNS TABLE (ItemID int, Label text, Amount float, Created timestamp, Notes text, Flag int) LANGUAGE sql AS $$
  SELECT i.ItemID, i.Label, i.Amount, i.Created, i.Notes, i.Flag FROM Items i
  WHERE i.Label LIKE replace("Filter", '*', '%') AND i.Flag = "Flag" AND i.Deleted = 0 ORDER BY i.ItemID $$;

CREATE FUNCTION spGetItemSets("Filter" text) RETURNS SETOF refcursor LANGUAGE plpgsql AS $$
DECLARE a refcursor; b refcursor;
BEGIN
  OPEN a FOR SELECT i.ItemID, i.Label FROM Items i WHERE i.Label LIKE "Filter" ORDER BY i.ItemID; RETURN NEXT a;
  OPEN b FOR SELECT count(*) AS Items FROM Items i WHERE i.Label LIKE "Filter"; RETURN NEXT b;
END $$;

CREATE TYPE ttItemFlag AS (ItemID int, Flag int);
CREATE FUNCTION spSetFlags("T" ttItemFlag[]) RETURNS void LANGUAGE sql AS $$
  UPDATE Items i SET Flag = coalesce(t.Flag, -1) FROM unnest("T") t WHERE i.ItemID = t.ItemID $$;

CREATE FUNCTION Utility.spCountItems("Label" text) RETURNS bigint LANGUAGE sql AS $$
  SELECT count(*) FROM Items WHERE Label = "Label" $$;
