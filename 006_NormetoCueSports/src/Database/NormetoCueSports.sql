-- NormetoCueSports database (PostgreSQL, reached through the SQL Server stand-in in stubs/SqlServer).
-- Tables, and one function per stored procedure with the parameters and result columns the program uses.
-- Load: stubs/SqlServer/load-schema.sh NormetoCueSports 006_NormetoCueSports/src/Database/NormetoCueSports.sql
-- Safe to load again: nothing is dropped.
SET client_min_messages = warning;

CREATE TABLE IF NOT EXISTS GameType (GameTypeID int PRIMARY KEY, Name text NOT NULL);
INSERT INTO GameType VALUES (1, '8 Ball'), (2, '9 Ball'), (3, 'Cribbage'), (4, 'Snooker'), (5, 'Bowlliards'),
  (6, 'Fourteen.1 Straight'), (7, '10 Ball'), (8, 'One Pocket') ON CONFLICT DO NOTHING;
CREATE TABLE IF NOT EXISTS Award (AwardID int PRIMARY KEY, Name text NOT NULL);
INSERT INTO Award VALUES (1, 'Game Ball On Break'), (2, 'Break And Run'), (3, 'Shut Out'), (4, 'One Shot'),
  (5, 'Scratch On Game Ball'), (6, 'Game Ball Early') ON CONFLICT DO NOTHING;
-- A deleted player keeps its row, so the games it played keep their names.
CREATE TABLE IF NOT EXISTS Player (PlayerID serial PRIMARY KEY, Name text NOT NULL DEFAULT '', EMail text NOT NULL DEFAULT '',
  Phone text NOT NULL DEFAULT '', ImagePath text NOT NULL DEFAULT '', Deleted int NOT NULL DEFAULT 0,
  Created timestamp NOT NULL DEFAULT now());
CREATE TABLE IF NOT EXISTS Session (SessionID serial PRIMARY KEY, Label text NOT NULL DEFAULT '', Time int NOT NULL DEFAULT 0,
  Created timestamp NOT NULL DEFAULT now());
CREATE TABLE IF NOT EXISTS Game (GameID serial PRIMARY KEY, SessionID int REFERENCES Session, GameTypeID int NOT NULL REFERENCES GameType,
  Time int NOT NULL DEFAULT 0, Created timestamp NOT NULL DEFAULT now());
-- One row per seat: seats 1 and 3 are team 1, seats 2 and 4 team 2. AwardID 0 is no award.
CREATE TABLE IF NOT EXISTS GamePlayer (GameID int NOT NULL REFERENCES Game ON DELETE CASCADE, Seat int NOT NULL,
  PlayerID int NOT NULL REFERENCES Player, Win int NOT NULL DEFAULT 0, Score int NOT NULL DEFAULT 0, AwardID int NOT NULL DEFAULT 0,
  PRIMARY KEY (GameID, Seat));
CREATE TABLE IF NOT EXISTS Version (VersionID serial PRIMARY KEY, Version text NOT NULL);
INSERT INTO Version (Version) SELECT '1.0' WHERE NOT EXISTS (SELECT 1 FROM Version);

-- Players: the filter is '*' for all, or a name pattern with * as wildcard.
CREATE OR REPLACE FUNCTION spGetPlayers("Filter" text DEFAULT '*')
RETURNS TABLE (PlayerID int, Name text, EMail text, Phone text, ImagePath text) LANGUAGE sql AS $$
  SELECT p.PlayerID, p.Name, p.EMail, p.Phone, p.ImagePath FROM Player p
  WHERE p.Deleted = 0 AND ("Filter" = '*' OR p.Name ILIKE replace("Filter", '*', '%')) ORDER BY p.PlayerID $$;

CREATE OR REPLACE FUNCTION spGetPlayer("PlayerID" int)
RETURNS TABLE (PlayerID int, Name text, EMail text, Phone text, ImagePath text) LANGUAGE sql AS $$
  SELECT p.PlayerID, p.Name, p.EMail, p.Phone, p.ImagePath FROM Player p WHERE p.PlayerID = "PlayerID" $$;

-- Insert without @PlayerID (returns the new ID), update with it.
CREATE OR REPLACE FUNCTION spSavePlayer("Name" text, "EMail" text, "Phone" text, "ImagePath" text, "PlayerID" int DEFAULT NULL)
RETURNS int LANGUAGE plpgsql AS $$
DECLARE iNewID int;
BEGIN
  IF "PlayerID" IS NULL THEN
    INSERT INTO Player (Name, EMail, Phone, ImagePath) VALUES ("Name", "EMail", "Phone", "ImagePath") RETURNING Player.PlayerID INTO iNewID;
    RETURN iNewID;
  END IF;
  UPDATE Player SET Name = "Name", EMail = "EMail", Phone = "Phone", ImagePath = "ImagePath" WHERE Player.PlayerID = "PlayerID";
  RETURN "PlayerID";
END $$;

CREATE OR REPLACE FUNCTION spDeletePlayer("PlayerID" int) RETURNS void LANGUAGE sql AS $$
  UPDATE Player SET Deleted = 1 WHERE PlayerID = "PlayerID" $$;

-- Insert without @SessionID (returns the new ID), update with it.
CREATE OR REPLACE FUNCTION spSaveSession("Label" text, "Time" int, "Created" timestamp, "SessionID" int DEFAULT NULL)
RETURNS int LANGUAGE plpgsql AS $$
DECLARE iNewID int;
BEGIN
  IF "SessionID" IS NULL THEN
    INSERT INTO Session (Label, Time, Created) VALUES ("Label", "Time", "Created") RETURNING Session.SessionID INTO iNewID;
    RETURN iNewID;
  END IF;
  UPDATE Session SET Label = "Label", Time = "Time", Created = "Created" WHERE Session.SessionID = "SessionID";
  RETURN "SessionID";
END $$;

-- Seats 3 and 4 only for doubles; without @GameID a new game (returns the new ID), with it the game and its seats are replaced.
CREATE OR REPLACE FUNCTION spSaveGame("TypeID" int, "SessionID" int, "Created" timestamp, "Time" int,
  "Player1ID" int, "Player1Win" int, "Player1Score" int, "Player1Award" int,
  "Player2ID" int, "Player2Win" int, "Player2Score" int, "Player2Award" int,
  "Player3ID" int DEFAULT NULL, "Player3Win" int DEFAULT 0, "Player3Score" int DEFAULT 0, "Player3Award" int DEFAULT 0,
  "Player4ID" int DEFAULT NULL, "Player4Win" int DEFAULT 0, "Player4Score" int DEFAULT 0, "Player4Award" int DEFAULT 0,
  "GameID" int DEFAULT NULL)
RETURNS int LANGUAGE plpgsql AS $$
DECLARE iGameID int;
BEGIN
  IF "GameID" IS NULL THEN
    INSERT INTO Game (SessionID, GameTypeID, Time, Created) VALUES ("SessionID", "TypeID", "Time", "Created") RETURNING Game.GameID INTO iGameID;
  ELSE
    iGameID := "GameID";
    UPDATE Game SET SessionID = "SessionID", GameTypeID = "TypeID", Time = "Time", Created = "Created" WHERE Game.GameID = iGameID;
    DELETE FROM GamePlayer WHERE GamePlayer.GameID = iGameID;
  END IF;
  INSERT INTO GamePlayer (GameID, Seat, PlayerID, Win, Score, AwardID) VALUES
    (iGameID, 1, "Player1ID", "Player1Win", "Player1Score", "Player1Award"),
    (iGameID, 2, "Player2ID", "Player2Win", "Player2Score", "Player2Award");
  IF "Player3ID" IS NOT NULL THEN
    INSERT INTO GamePlayer (GameID, Seat, PlayerID, Win, Score, AwardID) VALUES
      (iGameID, 3, "Player3ID", "Player3Win", "Player3Score", "Player3Award"),
      (iGameID, 4, "Player4ID", "Player4Win", "Player4Score", "Player4Award");
  END IF;
  RETURN iGameID;
END $$;

-- The rows of the given games, one per seat: a game's rows together, in play order, the winners' rows first.
CREATE OR REPLACE FUNCTION spGamesRows("GameIDs" int[])
RETURNS TABLE (GameID int, SessionID int, GameTypeID int, GameType text, "time" int, Created timestamp,
  PlayerID int, Name text, Win int, Score int, AwardID int) LANGUAGE sql AS $$
  SELECT g.GameID, g.SessionID, g.GameTypeID, t.Name, g.Time, g.Created, gp.PlayerID, p.Name, gp.Win, gp.Score, gp.AwardID
  FROM Game g JOIN GameType t ON t.GameTypeID = g.GameTypeID JOIN GamePlayer gp ON gp.GameID = g.GameID
    JOIN Player p ON p.PlayerID = gp.PlayerID
  WHERE g.GameID = ANY ("GameIDs") ORDER BY g.Created, g.GameID, gp.Win DESC, gp.Seat $$;

-- @Games: <spGetGames><P><ID>player</ID></P></spGetGames>, <S> for a session or <G> for a game (quoted or not).
-- A <G> without a number takes @SessionID as the game's ID.
CREATE OR REPLACE FUNCTION spGetGames("Games" text, "SessionID" int DEFAULT NULL)
RETURNS TABLE (GameID int, SessionID int, GameTypeID int, GameType text, "time" int, Created timestamp,
  PlayerID int, Name text, Win int, Score int, AwardID int) LANGUAGE sql AS $$
  SELECT * FROM spGamesRows(ARRAY(
    SELECT gp.GameID FROM GamePlayer gp WHERE gp.PlayerID = substring("Games" from '<P><ID>([0-9]+)</ID>')::int
    UNION SELECT g.GameID FROM Game g WHERE g.SessionID = substring("Games" from '<S><ID>([0-9]+)</ID>')::int
    UNION SELECT g.GameID FROM Game g
      WHERE "Games" LIKE '%<G>%' AND g.GameID = coalesce(substring("Games" from '<G><ID>([0-9]+)</ID>')::int, "SessionID"))) $$;

CREATE OR REPLACE FUNCTION spGetSessionList()
RETURNS TABLE (SessionID int, Created timestamp, "time" int) LANGUAGE sql AS $$
  SELECT s.SessionID, s.Created, s.Time FROM Session s ORDER BY s.Created, s.SessionID $$;

-- One row per game type the player played, with the awards on the player's own seats.
CREATE OR REPLACE FUNCTION spGetPlayerSummary("PlayerID" int)
RETURNS TABLE (GameTypeID int, Games int, Wins int, Losses int, Score int, GameBallOnBreak int, BreakAndRun int,
  ShutOut int, OneShot int, ScratchOnGameBall int, GameBallEarly int) LANGUAGE sql AS $$
  SELECT g.GameTypeID, count(*)::int, sum(gp.Win)::int, sum(1 - gp.Win)::int, sum(gp.Score)::int,
    count(*) FILTER (WHERE gp.AwardID = 1)::int, count(*) FILTER (WHERE gp.AwardID = 2)::int,
    count(*) FILTER (WHERE gp.AwardID = 3)::int, count(*) FILTER (WHERE gp.AwardID = 4)::int,
    count(*) FILTER (WHERE gp.AwardID = 5)::int, count(*) FILTER (WHERE gp.AwardID = 6)::int
  FROM GamePlayer gp JOIN Game g ON g.GameID = gp.GameID WHERE gp.PlayerID = "PlayerID"
  GROUP BY g.GameTypeID ORDER BY g.GameTypeID $$;

CREATE OR REPLACE FUNCTION spGetAwardsSummaryCount("PlayerID" int)
RETURNS TABLE (AwardID int, Awards int) LANGUAGE sql AS $$
  SELECT gp.AwardID, count(*)::int FROM GamePlayer gp WHERE gp.PlayerID = "PlayerID" AND gp.AwardID > 0
  GROUP BY gp.AwardID ORDER BY gp.AwardID $$;

-- The games in which the player got an award (or this award), each row carrying the game's award.
CREATE OR REPLACE FUNCTION spGetAwardsSummary_PlayerIDAwardID("PlayerID" int, "AwardID" int DEFAULT NULL)
RETURNS TABLE (GameID int, SessionID int, GameTypeID int, GameType text, "time" int, Created timestamp,
  PlayerID int, Name text, Win int, Score int, AwardID int) LANGUAGE sql AS $$
  SELECT r.GameID, r.SessionID, r.GameTypeID, r.GameType, r.time, r.Created, r.PlayerID, r.Name, r.Win, r.Score,
    max(r.AwardID) OVER (PARTITION BY r.GameID)
  FROM spGamesRows(ARRAY(SELECT gp.GameID FROM GamePlayer gp WHERE gp.PlayerID = "PlayerID" AND gp.AwardID > 0
    AND ("AwardID" IS NULL OR gp.AwardID = "AwardID"))) r
  ORDER BY r.Created, r.GameID, r.Win DESC $$;

CREATE OR REPLACE FUNCTION spGetAwardsSummary_PlayerID("PlayerID" int)
RETURNS TABLE (GameID int, SessionID int, GameTypeID int, GameType text, "time" int, Created timestamp,
  PlayerID int, Name text, Win int, Score int, AwardID int) LANGUAGE sql AS $$
  SELECT * FROM spGetAwardsSummary_PlayerIDAwardID("PlayerID") $$;
