-- The template database NoClone.mdb, which the build makes from this file beside NoClone.exe
-- (an SQLite file that the Jet stand-in in stubs/Jet opens). SearchDB copies it to the user's
-- application data folder. Yes/no columns hold -1 and 0 as in Jet; a NULL written to them
-- becomes 0. Text compares without regard to case, as in Jet.

CREATE TABLE version (VersionNumber TEXT COLLATE NOCASE);
INSERT INTO version VALUES ('3.2.0');

CREATE TABLE Folders (
    FolderID INTEGER PRIMARY KEY,
    FolderPath TEXT COLLATE NOCASE,
    SourceType INT DEFAULT 0,
    MachineID INT DEFAULT 0,
    FileType TEXT COLLATE NOCASE,
    IsTarget BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0);

CREATE TABLE Files (
    FileID INTEGER PRIMARY KEY,
    FileName TEXT COLLATE NOCASE,
    FolderID INTEGER,
    FileSize BIGINT DEFAULT 0,
    ModDate DATETIME,
    ExtPos INT DEFAULT 0,
    Marked BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    IsTarget BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    NTFSIndexHigh INT DEFAULT 0,
    NTFSIndexLow INT DEFAULT 0,
    NTFSNumOfLinks INT DEFAULT 0,
    NTFSDriveSN INT DEFAULT 0);
CREATE INDEX FilesFolderID ON Files (FolderID);
CREATE INDEX FilesFileSize ON Files (FileSize);

CREATE TABLE DupeGroups (FileID INTEGER, DupeGroupID INT);
CREATE INDEX DupeGroupsFileID ON DupeGroups (FileID);
CREATE INDEX DupeGroupsDupeGroupID ON DupeGroups (DupeGroupID);

CREATE TABLE FoldersToMark (FolderID INTEGER PRIMARY KEY);

CREATE TABLE MP3Item (
    FileID INTEGER,
    SongName TEXT COLLATE NOCASE,
    Artist TEXT COLLATE NOCASE,
    Album TEXT COLLATE NOCASE,
    Year TEXT COLLATE NOCASE,
    TrackNo INT DEFAULT 0,
    Genre INT DEFAULT 255,
    Comment TEXT COLLATE NOCASE);
CREATE INDEX MP3ItemFileID ON MP3Item (FileID);

CREATE TABLE Hashes (FileID INTEGER, HashValue TEXT COLLATE NOCASE);

CREATE TABLE MailFolders (
    EntryID TEXT COLLATE NOCASE PRIMARY KEY,
    FolderID TEXT COLLATE NOCASE,
    MailFolder TEXT COLLATE NOCASE,
    IsTarget BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0);

CREATE TABLE MailItems (
    EntryID TEXT COLLATE NOCASE PRIMARY KEY,
    FolderID TEXT COLLATE NOCASE,
    FileID INTEGER,
    Title TEXT COLLATE NOCASE,
    ReceivedDate DATETIME,
    FromAddr TEXT COLLATE NOCASE,
    ToAddr TEXT COLLATE NOCASE,
    BodySize INT DEFAULT 0,
    IsTarget BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    Marked BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0);

CREATE TABLE DupeMails (DupeMailID INT, EntryID TEXT COLLATE NOCASE);

CREATE TABLE SearchCriteria (
    CriteriaID INTEGER PRIMARY KEY,
    SameFileSize BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    SameFileExt BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    SameFileName BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    SameFileContent BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    SameModDate BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    SimilarContent BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    UniqueFiles BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    Similarity INT DEFAULT 80,
    DateChoice INT DEFAULT 0,
    StartDate DATETIME,
    EndDate DATETIME,
    MaxSize BIGINT DEFAULT -1,
    MinSize BIGINT DEFAULT -1);
INSERT INTO SearchCriteria (CriteriaID, SameFileSize, SameFileExt, SameFileContent) VALUES (1, -1, -1, -1);

CREATE TABLE MP3Arg (
    ArgID INTEGER PRIMARY KEY,
    SameSongName BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    SameArtist BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    SameAlbum BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    SameYear BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    SameComment BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    SameGenre BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    SameTrack BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    Valid BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0);
INSERT INTO MP3Arg (ArgID) VALUES (1);

CREATE TABLE EmailArg (
    ArgID INTEGER PRIMARY KEY,
    SameTitle BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    SameReceivedDate BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    SameMailBody BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    SameAttachment BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    SimilarBody BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    SameFrom BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    SameTo BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    SameBodySize BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    Valid BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0);
INSERT INTO EmailArg (ArgID) VALUES (1);

CREATE TABLE PathList (
    PathID INTEGER PRIMARY KEY,
    Path TEXT COLLATE NOCASE,
    IsTarget BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    IsExcluded BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    SubFolder BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0);

CREATE TABLE MailPathList (
    MailFolder TEXT COLLATE NOCASE,
    IsTarget BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    EntryID TEXT COLLATE NOCASE,
    SubFolder BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0);

-- Saved queries. Each lists the FileID of the group members that are newer (older, longer
-- named, ...) than another member of their duplicate group: the files Smart Marker marks.
CREATE VIEW NewerFiles AS SELECT DISTINCT g1.FileID FROM DupeGroups g1 JOIN Files f1 ON f1.FileID = g1.FileID
    JOIN DupeGroups g2 ON g2.DupeGroupID = g1.DupeGroupID JOIN Files f2 ON f2.FileID = g2.FileID WHERE f1.ModDate > f2.ModDate;
CREATE VIEW OlderFiles AS SELECT DISTINCT g1.FileID FROM DupeGroups g1 JOIN Files f1 ON f1.FileID = g1.FileID
    JOIN DupeGroups g2 ON g2.DupeGroupID = g1.DupeGroupID JOIN Files f2 ON f2.FileID = g2.FileID WHERE f1.ModDate < f2.ModDate;
CREATE VIEW LongerFiles AS SELECT DISTINCT g1.FileID FROM DupeGroups g1 JOIN Files f1 ON f1.FileID = g1.FileID
    JOIN DupeGroups g2 ON g2.DupeGroupID = g1.DupeGroupID JOIN Files f2 ON f2.FileID = g2.FileID WHERE length(f1.FileName) > length(f2.FileName);
CREATE VIEW ShorterFiles AS SELECT DISTINCT g1.FileID FROM DupeGroups g1 JOIN Files f1 ON f1.FileID = g1.FileID
    JOIN DupeGroups g2 ON g2.DupeGroupID = g1.DupeGroupID JOIN Files f2 ON f2.FileID = g2.FileID WHERE length(f1.FileName) < length(f2.FileName);
CREATE VIEW LargerFiles AS SELECT DISTINCT g1.FileID FROM DupeGroups g1 JOIN Files f1 ON f1.FileID = g1.FileID
    JOIN DupeGroups g2 ON g2.DupeGroupID = g1.DupeGroupID JOIN Files f2 ON f2.FileID = g2.FileID WHERE f1.FileSize > f2.FileSize;
CREATE VIEW SmallerFiles AS SELECT DISTINCT g1.FileID FROM DupeGroups g1 JOIN Files f1 ON f1.FileID = g1.FileID
    JOIN DupeGroups g2 ON g2.DupeGroupID = g1.DupeGroupID JOIN Files f2 ON f2.FileID = g2.FileID WHERE f1.FileSize < f2.FileSize;

-- The members a rule keeps: those it would not mark.
CREATE VIEW RescueNewer AS SELECT FileID FROM DupeGroups WHERE FileID NOT IN (SELECT FileID FROM NewerFiles);
CREATE VIEW RescueOlder AS SELECT FileID FROM DupeGroups WHERE FileID NOT IN (SELECT FileID FROM OlderFiles);
CREATE VIEW RescueLonger AS SELECT FileID FROM DupeGroups WHERE FileID NOT IN (SELECT FileID FROM LongerFiles);
CREATE VIEW RescueShorter AS SELECT FileID FROM DupeGroups WHERE FileID NOT IN (SELECT FileID FROM ShorterFiles);
CREATE VIEW RescueLarger AS SELECT FileID FROM DupeGroups WHERE FileID NOT IN (SELECT FileID FROM LargerFiles);
CREATE VIEW RescueSmaller AS SELECT FileID FROM DupeGroups WHERE FileID NOT IN (SELECT FileID FROM SmallerFiles);

-- Mails received later (earlier) than another mail of their group.
CREATE VIEW NewerMail AS SELECT DISTINCT d1.EntryID FROM DupeMails d1 JOIN MailItems m1 ON m1.EntryID = d1.EntryID
    JOIN DupeMails d2 ON d2.DupeMailID = d1.DupeMailID JOIN MailItems m2 ON m2.EntryID = d2.EntryID WHERE m1.ReceivedDate > m2.ReceivedDate;
CREATE VIEW OlderMail AS SELECT DISTINCT d1.EntryID FROM DupeMails d1 JOIN MailItems m1 ON m1.EntryID = d1.EntryID
    JOIN DupeMails d2 ON d2.DupeMailID = d1.DupeMailID JOIN MailItems m2 ON m2.EntryID = d2.EntryID WHERE m1.ReceivedDate < m2.ReceivedDate;

-- Saved action queries, run by name with CommandType.StoredProcedure.
CREATE TABLE JetActionQueries (Name TEXT COLLATE NOCASE PRIMARY KEY, Body TEXT);
-- Paging numbers the result rows from 1 in the order they are inserted.
INSERT INTO JetActionQueries VALUES ('CreatePaging', 'CREATE TABLE Paging (PageNum INTEGER PRIMARY KEY, FileId INTEGER)');
