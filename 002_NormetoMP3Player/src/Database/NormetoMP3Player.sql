-- Schema of the MP3 Player for PostgreSQL, served to the program through the SQL Server stand-in
-- (stubs/SqlServer). Each stored procedure the program calls is a function of the same name.
-- Flags are int 0/1 columns, as the program writes "=1" and reads them as numbers.
-- Load: stubs/SqlServer/load-schema.sh NormetoMP3Player 002_NormetoMP3Player/src/Database/NormetoMP3Player.sql

CREATE TABLE IF NOT EXISTS catalogs (
    catalogid serial PRIMARY KEY,
    label varchar(255) NOT NULL,
    password varchar(255) NOT NULL DEFAULT '',
    bookid int NOT NULL DEFAULT 0,
    deleted int NOT NULL DEFAULT 0,
    created timestamp NOT NULL DEFAULT now(),
    modified timestamp);

CREATE TABLE IF NOT EXISTS playlists (
    playlistid serial PRIMARY KEY,
    catalogid int NOT NULL,
    label varchar(255) NOT NULL,
    deleted int NOT NULL DEFAULT 0,
    created timestamp NOT NULL DEFAULT now());

CREATE TABLE IF NOT EXISTS playlisttracks_map (
    playlistid int NOT NULL,
    trackid int NOT NULL);

-- Artists, albums and genres are shared by all catalogs.
CREATE TABLE IF NOT EXISTS artists (artistid serial PRIMARY KEY, label varchar(255) NOT NULL);
CREATE TABLE IF NOT EXISTS albums (albumid serial PRIMARY KEY, label varchar(255) NOT NULL);
CREATE TABLE IF NOT EXISTS genres (genreid serial PRIMARY KEY, label varchar(255) NOT NULL);

CREATE TABLE IF NOT EXISTS tracks (
    trackid serial PRIMARY KEY,
    catalogid int NOT NULL,
    artistid int NOT NULL DEFAULT 0,
    albumid int NOT NULL DEFAULT 0,
    genreid int NOT NULL DEFAULT 0,
    label varchar(255) NOT NULL DEFAULT '',
    filename varchar(1024) NOT NULL,
    track int NOT NULL DEFAULT 0,
    duration int NOT NULL DEFAULT 0,
    volume int NOT NULL DEFAULT 0,
    playcount int NOT NULL DEFAULT 0,
    played int NOT NULL DEFAULT 0,
    playedon timestamp,
    bookmarked int NOT NULL DEFAULT 0,
    deleted int NOT NULL DEFAULT 0,
    excluded int NOT NULL DEFAULT 0,
    created timestamp NOT NULL DEFAULT now(),
    modified timestamp);

CREATE TABLE IF NOT EXISTS history (
    historyid serial PRIMARY KEY,
    catalogid int NOT NULL,
    trackid int NOT NULL,
    created timestamp NOT NULL DEFAULT now());

CREATE TABLE IF NOT EXISTS version (versionid serial PRIMARY KEY, version varchar(50) NOT NULL);
INSERT INTO version (version) SELECT '1.0' WHERE NOT EXISTS (SELECT 1 FROM version);

CREATE SCHEMA IF NOT EXISTS utility;
CREATE TABLE IF NOT EXISTS utility.trackmetadata (
    backedup timestamp NOT NULL DEFAULT now(),
    trackid int, catalogid int, filename varchar(1024), label varchar(255), artist varchar(255), album varchar(255),
    genre varchar(255), track int, duration int, volume int, playcount int, played int, playedon timestamp,
    bookmarked int, deleted int, excluded int);

DO $$ BEGIN
    CREATE TYPE ttDeleteTrack AS (TrackID int, Deleted int, Excluded int);
EXCEPTION WHEN duplicate_object THEN NULL;
END $$;

-- The tracks one list shows: the catalog's (list 0), a playlist's (group 0) or an artist's,
-- album's or genre's (groups 1 to 3). Deleted and excluded tracks are left out.
CREATE OR REPLACE FUNCTION listtrackids(pcatalog int, pgroup int, plist int) RETURNS SETOF int LANGUAGE sql STABLE AS $$
    SELECT t.trackid FROM tracks t
    WHERE t.catalogid = pcatalog AND t.deleted = 0 AND t.excluded = 0
      AND (coalesce(plist, 0) <= 0
           OR (pgroup = 0 AND EXISTS (SELECT 1 FROM playlisttracks_map m WHERE m.playlistid = plist AND m.trackid = t.trackid))
           OR (pgroup = 1 AND t.artistid = plist)
           OR (pgroup = 2 AND t.albumid = plist)
           OR (pgroup = 3 AND t.genreid = plist))
$$;

CREATE OR REPLACE FUNCTION spGetCatalogs("CatalogOrder" int DEFAULT 0)
RETURNS TABLE (catalogid int, label varchar, password varchar, bookid int, playlists bigint) LANGUAGE sql STABLE AS $$
    SELECT c.catalogid, c.label, c.password, c.bookid,
           (SELECT count(*) FROM playlists p WHERE p.catalogid = c.catalogid AND p.deleted = 0)
    FROM catalogs c WHERE c.deleted = 0
    ORDER BY CASE "CatalogOrder" WHEN 1 THEN c.created WHEN 2 THEN coalesce(c.modified, c.created) END, lower(c.label)
$$;

CREATE OR REPLACE FUNCTION spGetCatalog("Catalog" int)
RETURNS TABLE (label varchar, password varchar, bookid int) LANGUAGE sql STABLE AS $$
    SELECT c.label, c.password, c.bookid FROM catalogs c WHERE c.catalogid = "Catalog" AND c.deleted = 0
$$;

CREATE OR REPLACE FUNCTION spSaveCatalog("CatalogID" int DEFAULT 0, "Label" varchar DEFAULT '', "BookID" int DEFAULT 0)
RETURNS int LANGUAGE plpgsql AS $$
DECLARE iID int;
BEGIN
    IF coalesce("CatalogID", 0) > 0 THEN
        UPDATE catalogs SET label = "Label", bookid = "BookID", modified = now() WHERE catalogs.catalogid = "CatalogID";
        RETURN "CatalogID";
    END IF;
    INSERT INTO catalogs (label, bookid) VALUES ("Label", "BookID") RETURNING catalogs.catalogid INTO iID;
    RETURN iID;
END $$;

CREATE OR REPLACE FUNCTION spGetPlaylists("CatalogID" int, "GroupID" int DEFAULT 0)
RETURNS TABLE (playlistid int, artistid int, albumid int, genreid int, label varchar) LANGUAGE sql STABLE AS $$
    SELECT x.id, x.id, x.id, x.id, x.label FROM (
        SELECT p.playlistid AS id, p.label FROM playlists p WHERE coalesce("GroupID", 0) = 0 AND p.catalogid = "CatalogID" AND p.deleted = 0
        UNION SELECT a.artistid, a.label FROM artists a WHERE "GroupID" = 1
            AND EXISTS (SELECT 1 FROM tracks t WHERE t.artistid = a.artistid AND t.catalogid = "CatalogID" AND t.deleted = 0 AND t.excluded = 0)
        UNION SELECT a.albumid, a.label FROM albums a WHERE "GroupID" = 2
            AND EXISTS (SELECT 1 FROM tracks t WHERE t.albumid = a.albumid AND t.catalogid = "CatalogID" AND t.deleted = 0 AND t.excluded = 0)
        UNION SELECT g.genreid, g.label FROM genres g WHERE "GroupID" = 3
            AND EXISTS (SELECT 1 FROM tracks t WHERE t.genreid = g.genreid AND t.catalogid = "CatalogID" AND t.deleted = 0 AND t.excluded = 0)
    ) x ORDER BY lower(x.label)
$$;

CREATE OR REPLACE FUNCTION spGetTracks("CatalogID" int, "PlayGroupID" int DEFAULT 0, "PlayListID" int DEFAULT 0)
RETURNS TABLE (trackid int, filename varchar, artist varchar, artistid int, album varchar, albumid int, bookmarked int,
               volume int, duration int, playcount int, played int, playedon timestamp, title varchar, track int,
               genre varchar, genreid int) LANGUAGE sql STABLE AS $$
    SELECT t.trackid, t.filename, coalesce(a.label, ''), t.artistid, coalesce(b.label, ''), t.albumid, t.bookmarked,
           t.volume, t.duration, t.playcount, t.played, t.playedon, t.label, t.track, coalesce(g.label, ''), t.genreid
    FROM tracks t
    LEFT JOIN artists a ON a.artistid = t.artistid
    LEFT JOIN albums b ON b.albumid = t.albumid
    LEFT JOIN genres g ON g.genreid = t.genreid
    WHERE t.trackid IN (SELECT listtrackids("CatalogID", "PlayGroupID", "PlayListID"))
    ORDER BY lower(coalesce(a.label, '')), lower(coalesce(b.label, '')), t.track, lower(t.label)
$$;

CREATE OR REPLACE FUNCTION spDeletePlaylist("PlaylistID" int) RETURNS void LANGUAGE sql AS $$
    DELETE FROM playlisttracks_map WHERE playlistid = "PlaylistID";
    UPDATE playlists SET deleted = 1 WHERE playlistid = "PlaylistID";
$$;

-- "TrackID" is a comma list such as '12,15'.
CREATE OR REPLACE FUNCTION spDeleteTrack("TrackID" varchar) RETURNS void LANGUAGE sql AS $$
    UPDATE tracks SET deleted = 1, modified = now() WHERE trackid = ANY (string_to_array("TrackID", ',')::int[]);
$$;

-- Rows with Deleted 1 delete the track (and Excluded 1 keeps it from being imported again); rows
-- with Deleted 0 only take it out of playlist "PlaylistID".
CREATE OR REPLACE FUNCTION spDeleteTrackEx("T" ttDeleteTrack[], "PlaylistID" int DEFAULT 0) RETURNS void LANGUAGE sql AS $$
    UPDATE tracks t SET deleted = 1, excluded = greatest(t.excluded, coalesce(x.Excluded, 0)), modified = now()
    FROM unnest("T") x WHERE t.trackid = x.TrackID AND x.Deleted = 1;
    DELETE FROM playlisttracks_map m USING unnest("T") x
    WHERE m.trackid = x.TrackID AND m.playlistid = "PlaylistID" AND coalesce(x.Deleted, 0) = 0;
$$;

CREATE OR REPLACE FUNCTION spSaveHistory("CatalogID" int, "TrackID" int) RETURNS void LANGUAGE sql AS $$
    INSERT INTO history (catalogid, trackid) VALUES ("CatalogID", "TrackID");
$$;

CREATE OR REPLACE FUNCTION spUpdateTrackStats("TrackID" int) RETURNS void LANGUAGE sql AS $$
    UPDATE tracks SET playcount = playcount + 1, played = 1, playedon = now() WHERE trackid = "TrackID";
$$;

CREATE OR REPLACE FUNCTION spResetPlayedFlags("CatalogID" int, "PlayGroupID" int DEFAULT 0, "PlaylistID" int DEFAULT 0) RETURNS void LANGUAGE sql AS $$
    UPDATE tracks SET played = 0 WHERE trackid IN (SELECT listtrackids("CatalogID", "PlayGroupID", "PlaylistID"));
$$;

-- Four result sets: artists, albums, genres, and the catalog's tracks.
CREATE OR REPLACE FUNCTION spGetInsertTracksCache("CatalogID" int) RETURNS SETOF refcursor LANGUAGE plpgsql AS $$
DECLARE a refcursor; b refcursor; c refcursor; d refcursor;
BEGIN
    OPEN a FOR SELECT artistid, label, lower(label) AS labellow FROM artists; RETURN NEXT a;
    OPEN b FOR SELECT albumid, label, lower(label) AS labellow FROM albums; RETURN NEXT b;
    OPEN c FOR SELECT genreid, label, lower(label) AS labellow FROM genres; RETURN NEXT c;
    OPEN d FOR SELECT catalogid, artistid, albumid, genreid, trackid, label, filename, lower(filename) AS filenamelow, track, excluded
        FROM tracks WHERE catalogid = "CatalogID"; RETURN NEXT d;
END $$;

CREATE OR REPLACE FUNCTION spSaveArtist("ArtistID" int DEFAULT 0, "Label" varchar DEFAULT '') RETURNS int LANGUAGE plpgsql AS $$
DECLARE iID int;
BEGIN
    IF coalesce("ArtistID", 0) > 0 THEN
        UPDATE artists SET label = "Label" WHERE artistid = "ArtistID";
        RETURN "ArtistID";
    END IF;
    SELECT artistid INTO iID FROM artists WHERE lower(label) = lower("Label") LIMIT 1;
    IF iID IS NULL THEN INSERT INTO artists (label) VALUES ("Label") RETURNING artistid INTO iID; END IF;
    RETURN iID;
END $$;

CREATE OR REPLACE FUNCTION spSaveAlbum("AlbumID" int DEFAULT 0, "Label" varchar DEFAULT '') RETURNS int LANGUAGE plpgsql AS $$
DECLARE iID int;
BEGIN
    IF coalesce("AlbumID", 0) > 0 THEN
        UPDATE albums SET label = "Label" WHERE albumid = "AlbumID";
        RETURN "AlbumID";
    END IF;
    SELECT albumid INTO iID FROM albums WHERE lower(label) = lower("Label") LIMIT 1;
    IF iID IS NULL THEN INSERT INTO albums (label) VALUES ("Label") RETURNING albumid INTO iID; END IF;
    RETURN iID;
END $$;

CREATE OR REPLACE FUNCTION spSaveGenre("GenreID" int DEFAULT 0, "Label" varchar DEFAULT '') RETURNS int LANGUAGE plpgsql AS $$
DECLARE iID int;
BEGIN
    IF coalesce("GenreID", 0) > 0 THEN
        UPDATE genres SET label = "Label" WHERE genreid = "GenreID";
        RETURN "GenreID";
    END IF;
    SELECT genreid INTO iID FROM genres WHERE lower(label) = lower("Label") LIMIT 1;
    IF iID IS NULL THEN INSERT INTO genres (label) VALUES ("Label") RETURNING genreid INTO iID; END IF;
    RETURN iID;
END $$;

CREATE OR REPLACE FUNCTION spSaveTrack("TrackID" int DEFAULT 0, "CatalogID" int DEFAULT 0, "ArtistID" int DEFAULT 0, "AlbumID" int DEFAULT 0,
    "GenreID" int DEFAULT 0, "Label" varchar DEFAULT '', "FileName" varchar DEFAULT '', "Track" int DEFAULT 0) RETURNS int LANGUAGE plpgsql AS $$
DECLARE iID int;
BEGIN
    IF coalesce("TrackID", 0) > 0 THEN
        UPDATE tracks SET catalogid = "CatalogID", artistid = "ArtistID", albumid = "AlbumID", genreid = "GenreID", label = "Label",
               filename = "FileName", track = "Track", modified = now() WHERE trackid = "TrackID";
        RETURN "TrackID";
    END IF;
    INSERT INTO tracks (catalogid, artistid, albumid, genreid, label, filename, track)
    VALUES ("CatalogID", "ArtistID", "AlbumID", "GenreID", "Label", "FileName", "Track") RETURNING trackid INTO iID;
    RETURN iID;
END $$;

CREATE OR REPLACE FUNCTION spSavePlaylist("PlaylistID" int DEFAULT 0, "Label" varchar DEFAULT '', "CatalogID" int DEFAULT 0) RETURNS int LANGUAGE plpgsql AS $$
DECLARE iID int;
BEGIN
    IF coalesce("PlaylistID", 0) > 0 THEN
        UPDATE playlists SET label = "Label" WHERE playlistid = "PlaylistID";
        RETURN "PlaylistID";
    END IF;
    INSERT INTO playlists (catalogid, label) VALUES ("CatalogID", "Label") RETURNING playlistid INTO iID;
    RETURN iID;
END $$;

CREATE OR REPLACE FUNCTION spGetBookmarks("CatalogID" int)
RETURNS TABLE (trackid int, title varchar, album varchar, artist varchar, filename varchar) LANGUAGE sql STABLE AS $$
    SELECT t.trackid, t.label, coalesce(b.label, ''), coalesce(a.label, ''), t.filename
    FROM tracks t LEFT JOIN artists a ON a.artistid = t.artistid LEFT JOIN albums b ON b.albumid = t.albumid
    WHERE t.catalogid = "CatalogID" AND t.bookmarked = 1 AND t.deleted = 0
    ORDER BY lower(coalesce(a.label, '')), lower(coalesce(b.label, '')), t.track
$$;

-- "Method": 0 all, 1 today, 2 yesterday, 3 this week, 4 this month, 5 this year.
CREATE OR REPLACE FUNCTION spGetHistory("CatalogID" int, "Method" int DEFAULT 0)
RETURNS TABLE (trackid int, title varchar, album varchar, artist varchar, playcount int, created timestamp, filename varchar) LANGUAGE sql STABLE AS $$
    SELECT t.trackid, t.label, coalesce(b.label, ''), coalesce(a.label, ''), t.playcount, h.created, t.filename
    FROM history h JOIN tracks t ON t.trackid = h.trackid
    LEFT JOIN artists a ON a.artistid = t.artistid LEFT JOIN albums b ON b.albumid = t.albumid
    WHERE h.catalogid = "CatalogID" AND t.deleted = 0
      AND CASE "Method"
            WHEN 1 THEN h.created >= current_date
            WHEN 2 THEN h.created >= current_date - 1 AND h.created < current_date
            WHEN 3 THEN h.created >= date_trunc('week', now())
            WHEN 4 THEN h.created >= date_trunc('month', now())
            WHEN 5 THEN h.created >= date_trunc('year', now())
            ELSE true END
    ORDER BY h.created DESC
$$;

CREATE OR REPLACE FUNCTION spGetRecycleBin("CatalogID" int)
RETURNS TABLE (trackid int, title varchar, album varchar, artist varchar) LANGUAGE sql STABLE AS $$
    SELECT t.trackid, t.label, coalesce(b.label, ''), coalesce(a.label, '')
    FROM tracks t LEFT JOIN artists a ON a.artistid = t.artistid LEFT JOIN albums b ON b.albumid = t.albumid
    WHERE t.catalogid = "CatalogID" AND t.deleted = 1
    ORDER BY lower(coalesce(a.label, '')), lower(coalesce(b.label, '')), t.track
$$;

-- "TrackID" is a comma list; restoring also lifts the exclusion.
CREATE OR REPLACE FUNCTION spRestoreTrack("TrackID" varchar) RETURNS void LANGUAGE sql AS $$
    UPDATE tracks SET deleted = 0, excluded = 0, modified = now() WHERE trackid = ANY (string_to_array("TrackID", ',')::int[]);
$$;

-- Monthly maintenance: keeps a dated copy of every track's metadata and play statistics.
CREATE OR REPLACE FUNCTION utility.spTrackMetadataBackup() RETURNS void LANGUAGE sql AS $$
    INSERT INTO utility.trackmetadata (trackid, catalogid, filename, label, artist, album, genre, track, duration, volume,
                                       playcount, played, playedon, bookmarked, deleted, excluded)
    SELECT t.trackid, t.catalogid, t.filename, t.label, a.label, b.label, g.label, t.track, t.duration, t.volume,
           t.playcount, t.played, t.playedon, t.bookmarked, t.deleted, t.excluded
    FROM public.tracks t LEFT JOIN public.artists a ON a.artistid = t.artistid
    LEFT JOIN public.albums b ON b.albumid = t.albumid LEFT JOIN public.genres g ON g.genreid = t.genreid;
$$;

-- Options > Purge Database: removes the catalog's deleted tracks for good; excluded ones stay, so
-- they are still kept out of imports.
CREATE OR REPLACE FUNCTION spPurgeTracks("CatalogID" int) RETURNS void LANGUAGE sql AS $$
    DELETE FROM playlisttracks_map m USING tracks t
    WHERE m.trackid = t.trackid AND t.catalogid = "CatalogID" AND t.deleted = 1 AND t.excluded = 0;
    DELETE FROM history h USING tracks t
    WHERE h.trackid = t.trackid AND t.catalogid = "CatalogID" AND t.deleted = 1 AND t.excluded = 0;
    DELETE FROM tracks WHERE catalogid = "CatalogID" AND deleted = 1 AND excluded = 0;
$$;
