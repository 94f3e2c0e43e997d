-- NormetoMovies database, PostgreSQL form for the SQL Server stand-in (stubs/SqlServer).
-- Each stored procedure the program calls is a function of the same name; watched flags are int 0/1.
-- Loading it again keeps the data and replaces the functions.

CREATE SCHEMA IF NOT EXISTS utility;
CREATE SCHEMA IF NOT EXISTS tmdb;

CREATE TABLE IF NOT EXISTS version (versionid serial PRIMARY KEY, version text);
INSERT INTO version (version) SELECT '1.0' WHERE NOT EXISTS (SELECT 1 FROM version);

CREATE TABLE IF NOT EXISTS catalogs (catalogid serial PRIMARY KEY, label text NOT NULL, uri text NOT NULL, type int NOT NULL,
  excludesubfolders int NOT NULL DEFAULT 0, password text, zorder int NOT NULL DEFAULT 0, created timestamp NOT NULL DEFAULT now());
CREATE TABLE IF NOT EXISTS movies (movieid serial PRIMARY KEY, catalogid int NOT NULL, title text, year int, uri text NOT NULL,
  created timestamp NOT NULL DEFAULT now(), watched int NOT NULL DEFAULT 0, watchedon timestamp);
CREATE TABLE IF NOT EXISTS series (seriesid serial PRIMARY KEY, catalogid int NOT NULL, title text);
CREATE TABLE IF NOT EXISTS seasons (seasonid serial PRIMARY KEY, seriesid int NOT NULL, season text, zorder int);
CREATE TABLE IF NOT EXISTS episodes (episodeid serial PRIMARY KEY, seasonid int NOT NULL, episode text, title text, uri text NOT NULL,
  zorder int, created timestamp NOT NULL DEFAULT now(), watched int NOT NULL DEFAULT 0, watchedon timestamp);
CREATE TABLE IF NOT EXISTS seriesextras (extrasid serial PRIMARY KEY, catalogid int NOT NULL, seriesid int NOT NULL, title text, uri text NOT NULL,
  watched int NOT NULL DEFAULT 0, watchedon timestamp);
-- One backup is every watched row at one moment, sharing a yyyyMMddHHmmss key. type: 1 movie, 2 episode, 3 extra.
CREATE TABLE IF NOT EXISTS utility.metadatabackup (key text NOT NULL, type int NOT NULL, watchedon timestamp, uri text NOT NULL);
CREATE TABLE IF NOT EXISTS tmdb.movies (movieid int PRIMARY KEY, tmdbid int, title text, year int, duration int, overview text,
  posterpath text, backdroppath text, posterurl text, backdropurl text);
CREATE TABLE IF NOT EXISTS tmdb.moviecast (movieid int NOT NULL, tmdbid int, name text, "character" text, zorder int, picturepath text, pictureurl text);

-- Catalogs -----------------------------------------------------------------------------------------------------------
-- SortMode: 0 type then label, 1 type, 2 label, 3 manual (zorder); anything else by id.
CREATE OR REPLACE FUNCTION spGetCatalogs("SortMode" int DEFAULT 0)
RETURNS TABLE (CatalogID int, Label text, Type int, Password text, Created timestamp) LANGUAGE sql AS $$
  SELECT catalogid, label, type, coalesce(password, ''), created FROM catalogs
  ORDER BY CASE WHEN "SortMode" IN (0, 1) THEN type END,
           CASE WHEN "SortMode" IN (0, 2) THEN lower(label) END,
           CASE WHEN "SortMode" = 3 THEN zorder END, catalogid $$;

CREATE OR REPLACE FUNCTION spGetCatalog("CatalogID" int)
RETURNS TABLE (Label text, URI text, Type int, ExcludeSubfolders int, Password text) LANGUAGE sql AS $$
  SELECT label, uri, type, excludesubfolders, coalesce(password, '') FROM catalogs WHERE catalogid = "CatalogID" $$;

-- CatalogID 0 creates the catalog; the result is its ID.
CREATE OR REPLACE FUNCTION spSaveCatalog("CatalogID" int, "Label" text, "URI" text, "Type" int, "ExcludeSubfolders" int, "Password" text DEFAULT NULL)
RETURNS int LANGUAGE plpgsql AS $$
DECLARE id int := "CatalogID";
BEGIN
  IF id > 0 THEN
    UPDATE catalogs SET label = "Label", uri = "URI", type = "Type", excludesubfolders = "ExcludeSubfolders", password = "Password"
    WHERE catalogid = id;
  ELSE
    INSERT INTO catalogs (label, uri, type, excludesubfolders, password, zorder)
    VALUES ("Label", "URI", "Type", "ExcludeSubfolders", "Password", (SELECT coalesce(max(zorder) + 1, 0) FROM catalogs))
    RETURNING catalogid INTO id;
  END IF;
  RETURN id;
END $$;

-- PurgeOnly 1 empties the catalog's series (before a rescan); 0 deletes the catalog with everything in it.
CREATE OR REPLACE FUNCTION spDeleteCatalog("CatalogID" int, "PurgeOnly" int DEFAULT 0) RETURNS void LANGUAGE plpgsql AS $$
BEGIN
  DELETE FROM episodes WHERE seasonid IN (SELECT seasonid FROM seasons s JOIN series r USING (seriesid) WHERE r.catalogid = "CatalogID");
  DELETE FROM seasons WHERE seriesid IN (SELECT seriesid FROM series WHERE catalogid = "CatalogID");
  DELETE FROM seriesextras WHERE catalogid = "CatalogID";
  DELETE FROM series WHERE catalogid = "CatalogID";
  IF "PurgeOnly" = 0 THEN
    DELETE FROM tmdb.moviecast WHERE movieid IN (SELECT movieid FROM movies WHERE catalogid = "CatalogID");
    DELETE FROM tmdb.movies WHERE movieid IN (SELECT movieid FROM movies WHERE catalogid = "CatalogID");
    DELETE FROM movies WHERE catalogid = "CatalogID";
    DELETE FROM catalogs WHERE catalogid = "CatalogID";
  END IF;
END $$;

-- "id,position,id,position..."
CREATE OR REPLACE FUNCTION spSaveCatalogzOrder("zOrderCSV" text) RETURNS void LANGUAGE plpgsql AS $$
DECLARE a text[] := string_to_array("zOrderCSV", ',');
BEGIN
  FOR i IN 1 .. coalesce(array_length(a, 1), 0) / 2 LOOP
    UPDATE catalogs SET zorder = a[i * 2]::int WHERE catalogid = a[i * 2 - 1]::int;
  END LOOP;
END $$;

-- Movies and series ---------------------------------------------------------------------------------------------------
CREATE OR REPLACE FUNCTION spGetMovies("CatalogID" int)
RETURNS TABLE (MovieID int, Title text, Year int, URI text, Watched int, Added timestamp) LANGUAGE sql AS $$
  SELECT movieid, title, year, uri, watched, created FROM movies WHERE catalogid = "CatalogID" ORDER BY lower(title), year $$;

-- One row per episode, grouped by series.
CREATE OR REPLACE FUNCTION spGetSeries("CatalogID" int)
RETURNS TABLE (SeriesID int, EpisodeID int, Watched int, SeasonTitle text, Season text, Episode text, EpisodeTitle text,
               URI text, EpisodeOrder int, Added timestamp) LANGUAGE sql AS $$
  SELECT r.seriesid, e.episodeid, e.watched, r.title, s.season, e.episode, e.title, e.uri, e.zorder, e.created
  FROM series r JOIN seasons s ON s.seriesid = r.seriesid JOIN episodes e ON e.seasonid = s.seasonid
  WHERE r.catalogid = "CatalogID" ORDER BY lower(r.title), r.seriesid, s.zorder, e.zorder, e.episodeid $$;

CREATE OR REPLACE FUNCTION spGetExtras("SeriesID" int)
RETURNS TABLE (ExtrasID int, Title text, URI text, Watched int) LANGUAGE sql AS $$
  SELECT extrasid, title, uri, watched FROM seriesextras WHERE seriesid = "SeriesID" ORDER BY uri $$;

CREATE OR REPLACE FUNCTION spSaveSeries("SeriesID" int, "Title" text, "CatalogID" int) RETURNS int LANGUAGE plpgsql AS $$
DECLARE id int := "SeriesID";
BEGIN
  IF id > 0 THEN
    UPDATE series SET title = "Title", catalogid = "CatalogID" WHERE seriesid = id;
  ELSE
    INSERT INTO series (catalogid, title) VALUES ("CatalogID", "Title") RETURNING seriesid INTO id;
  END IF;
  RETURN id;
END $$;

CREATE OR REPLACE FUNCTION spSaveSeason("SeasonID" int, "Season" text, "zOrder" int, "SeriesID" int) RETURNS int LANGUAGE plpgsql AS $$
DECLARE id int := "SeasonID";
BEGIN
  IF id > 0 THEN
    UPDATE seasons SET season = "Season", zorder = "zOrder", seriesid = "SeriesID" WHERE seasonid = id;
  ELSE
    INSERT INTO seasons (seriesid, season, zorder) VALUES ("SeriesID", "Season", "zOrder") RETURNING seasonid INTO id;
  END IF;
  RETURN id;
END $$;

-- Watched flags -------------------------------------------------------------------------------------------------------
-- The IDs come as a comma separated list; MarkAs 0 clears the flag.
CREATE OR REPLACE FUNCTION spMarkWatched("MarkAs" int DEFAULT 1, "MovieID" text DEFAULT NULL, "EpisodeID" text DEFAULT NULL, "ExtraID" text DEFAULT NULL)
RETURNS void LANGUAGE plpgsql AS $$
DECLARE d timestamp := CASE WHEN "MarkAs" <> 0 THEN now() END;
BEGIN
  UPDATE movies SET watched = sign("MarkAs"), watchedon = d WHERE movieid::text = ANY (string_to_array("MovieID", ','));
  UPDATE episodes SET watched = sign("MarkAs"), watchedon = d WHERE episodeid::text = ANY (string_to_array("EpisodeID", ','));
  UPDATE seriesextras SET watched = sign("MarkAs"), watchedon = d WHERE extrasid::text = ANY (string_to_array("ExtraID", ','));
END $$;

-- Movies with CatalogID, or the episodes (Series) or extras (Extras) of SeriesID.
CREATE OR REPLACE FUNCTION spResetWatched("Movies" int DEFAULT 0, "Series" int DEFAULT 0, "Extras" int DEFAULT 0, "CatalogID" int DEFAULT 0, "SeriesID" int DEFAULT 0)
RETURNS void LANGUAGE plpgsql AS $$
BEGIN
  IF "Movies" = 1 THEN UPDATE movies SET watched = 0, watchedon = NULL WHERE catalogid = "CatalogID"; END IF;
  IF "Series" = 1 THEN
    UPDATE episodes SET watched = 0, watchedon = NULL WHERE seasonid IN (SELECT seasonid FROM seasons WHERE seriesid = "SeriesID");
  END IF;
  IF "Extras" = 1 THEN UPDATE seriesextras SET watched = 0, watchedon = NULL WHERE seriesid = "SeriesID"; END IF;
END $$;

-- Metadata backups ----------------------------------------------------------------------------------------------------
-- Without Restore: copies every watched row under a new key. With Restore: marks the rows of Key watched again
-- (of the latest backup when Key is NULL), matched by URI.
CREATE OR REPLACE FUNCTION utility.spMetadataBackup("Key" text DEFAULT NULL, "Restore" int DEFAULT 0) RETURNS void LANGUAGE plpgsql AS $$
DECLARE k text := "Key";
BEGIN
  IF "Restore" = 0 THEN
    k := coalesce(k, to_char(now(), 'YYYYMMDDHH24MISS'));
    INSERT INTO utility.metadatabackup (key, type, watchedon, uri)
      SELECT k, 1, watchedon, uri FROM movies WHERE watched = 1
      UNION ALL SELECT k, 2, watchedon, uri FROM episodes WHERE watched = 1
      UNION ALL SELECT k, 3, watchedon, uri FROM seriesextras WHERE watched = 1;
  ELSE
    k := coalesce(k, (SELECT max(key) FROM utility.metadatabackup));
    UPDATE movies m SET watched = 1, watchedon = b.watchedon FROM utility.metadatabackup b WHERE b.key = k AND b.type = 1 AND b.uri = m.uri;
    UPDATE episodes m SET watched = 1, watchedon = b.watchedon FROM utility.metadatabackup b WHERE b.key = k AND b.type = 2 AND b.uri = m.uri;
    UPDATE seriesextras m SET watched = 1, watchedon = b.watchedon FROM utility.metadatabackup b WHERE b.key = k AND b.type = 3 AND b.uri = m.uri;
  END IF;
END $$;

-- type, date, URI of every watched item, for the full watched-sync export.
CREATE OR REPLACE FUNCTION utility.spGetWatchedListExport() RETURNS TABLE (Type int, WatchedOn timestamp, URI text) LANGUAGE sql AS $$
  SELECT 1, coalesce(watchedon, now()), uri FROM movies WHERE watched = 1
  UNION ALL SELECT 2, coalesce(watchedon, now()), uri FROM episodes WHERE watched = 1
  UNION ALL SELECT 3, coalesce(watchedon, now()), uri FROM seriesextras WHERE watched = 1 ORDER BY 2 $$;

-- TMDB details ----------------------------------------------------------------------------------------------------------
-- Saving a movie replaces its row and drops its cast; spSaveMovieCast then adds the cast one by one.
CREATE OR REPLACE FUNCTION tmdb.spSaveMovie("MovieID" int, "TMDBID" int, "Title" text, "Year" int, "Duration" int, "Overview" text,
  "PosterPath" text, "BackdropPath" text, "PosterURL" text, "BackdropURL" text) RETURNS void LANGUAGE plpgsql AS $$
BEGIN
  DELETE FROM tmdb.moviecast WHERE movieid = "MovieID";
  DELETE FROM tmdb.movies WHERE movieid = "MovieID";
  INSERT INTO tmdb.movies VALUES ("MovieID", "TMDBID", "Title", "Year", "Duration", "Overview", "PosterPath", "BackdropPath", "PosterURL", "BackdropURL");
END $$;

CREATE OR REPLACE FUNCTION tmdb.spSaveMovieCast("MovieID" int, "TMDBID" int, "Name" text, "Character" text, "zOrder" int,
  "PicturePath" text, "PictureURL" text) RETURNS void LANGUAGE sql AS $$
  INSERT INTO tmdb.moviecast VALUES ("MovieID", "TMDBID", "Name", "Character", "zOrder", "PicturePath", "PictureURL") $$;

-- The same, for every movie row whose file is URI (records exported from another installation).
CREATE OR REPLACE FUNCTION tmdb.spSaveMovieByURI("URI" text, "TMDBID" int, "Title" text, "Year" int, "Duration" int, "Overview" text,
  "PosterPath" text, "BackdropPath" text, "PosterURL" text, "BackdropURL" text) RETURNS void LANGUAGE plpgsql AS $$
DECLARE id int;
BEGIN
  FOR id IN SELECT movieid FROM movies WHERE uri = "URI" LOOP
    PERFORM tmdb.spSaveMovie(id, "TMDBID", "Title", "Year", "Duration", "Overview", "PosterPath", "BackdropPath", "PosterURL", "BackdropURL");
  END LOOP;
END $$;

CREATE OR REPLACE FUNCTION tmdb.spSaveMovieCastByURI("URI" text, "TMDBID" int, "Name" text, "Character" text, "PicturePath" text,
  "PictureURL" text, "zOrder" int) RETURNS void LANGUAGE sql AS $$
  INSERT INTO tmdb.moviecast SELECT movieid, "TMDBID", "Name", "Character", "zOrder", "PicturePath", "PictureURL" FROM movies WHERE uri = "URI" $$;

CREATE OR REPLACE FUNCTION tmdb.spDeleteMovie("MovieID" int) RETURNS void LANGUAGE sql AS $$
  DELETE FROM tmdb.moviecast WHERE movieid = "MovieID";
  DELETE FROM tmdb.movies WHERE movieid = "MovieID" $$;

-- Two result sets: the movie row, then its cast in order.
CREATE OR REPLACE FUNCTION tmdb.spGetMovie("MovieID" int) RETURNS SETOF refcursor LANGUAGE plpgsql AS $$
DECLARE a refcursor; b refcursor;
BEGIN
  OPEN a FOR SELECT tmdbid AS TMDBID, title AS Title, year AS Year, duration AS Duration, overview AS Overview, posterpath AS PosterPath,
    backdroppath AS BackdropPath, posterurl AS PosterURL, backdropurl AS BackdropURL FROM tmdb.movies WHERE movieid = "MovieID";
  RETURN NEXT a;
  OPEN b FOR SELECT tmdbid AS TMDBID, name AS Name, "character" AS Character, zorder AS zOrder, picturepath AS PicturePath,
    pictureurl AS PictureURL FROM tmdb.moviecast WHERE movieid = "MovieID" ORDER BY zorder;
  RETURN NEXT b;
END $$;
