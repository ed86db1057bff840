-- The SQL mode's own columns, on top of the Access tables (Nastani.sql, NSistem.sql): in SQL mode
-- the T&A results of all months share one table each, so Raboteno, Smeni and Odsastva carry the
-- year (Godina) and month (Mesec) of their row; UsersShadow (the users shadow table, from
-- NSistem.sql) takes NULL where the server clears a column. Run by the SQL Server stand-in as
-- SQLite SQL.
ALTER TABLE [Raboteno] ADD COLUMN [Godina] SMALLINT NOT NULL DEFAULT 0;
ALTER TABLE [Raboteno] ADD COLUMN [Mesec] TINYINT NOT NULL DEFAULT 0;
ALTER TABLE [Smeni] ADD COLUMN [Godina] SMALLINT NOT NULL DEFAULT 0;
ALTER TABLE [Smeni] ADD COLUMN [Mesec] TINYINT NOT NULL DEFAULT 0;
ALTER TABLE [Odsastva] ADD COLUMN [Godina] SMALLINT NOT NULL DEFAULT 0;
ALTER TABLE [Odsastva] ADD COLUMN [Mesec] TINYINT NOT NULL DEFAULT 0;
CREATE INDEX [ixRabotenoMesec] ON [Raboteno] ([Godina], [Mesec], [Korisnik]);
CREATE INDEX [ixSmeniMesec] ON [Smeni] ([Godina], [Mesec], [Korisnik]);
CREATE INDEX [ixOdsastvaMesec] ON [Odsastva] ([Godina], [Mesec], [Korisnik]);

-- UsersShadow as the server writes it back in SQL mode: the shadow check clears FCard, LastArea and
-- EventTime of each row it takes (modUsersShadow), so those columns take NULL here.
ALTER TABLE [UsersShadow] RENAME TO [UsersShadowAccess];
CREATE TABLE [UsersShadow] (
    [UniqueRedBr] INTEGER PRIMARY KEY AUTOINCREMENT,
    [RedBr] INT NOT NULL DEFAULT 0,
    [Name] VARCHAR(40) COLLATE NOCASE,
    [AccessLevel] INT NOT NULL DEFAULT 0,
    [Start] DATETIME,
    [Stop] DATETIME,
    [APB] BIT NOT NULL DEFAULT 0,
    [Foto] BLOB,
    [FO] TEXT COLLATE NOCASE,
    [Department] INT NOT NULL DEFAULT 0,
    [Workgroup] INT NOT NULL DEFAULT 0,
    [FCard] TINYINT DEFAULT 0,
    [LastArea] INT DEFAULT 0,
    [EventTime] DATETIME DEFAULT '2000-01-01 00:00:00',
    [ID] BIGINT NOT NULL DEFAULT 0,
    [Key_Code] INT NOT NULL DEFAULT 0,
    [F0] BLOB,
    [Q0] TINYINT NOT NULL DEFAULT 0,
    [F1] BLOB,
    [Q1] TINYINT NOT NULL DEFAULT 0,
    [F2] BLOB,
    [Q2] TINYINT NOT NULL DEFAULT 0,
    [F3] BLOB,
    [Q3] TINYINT NOT NULL DEFAULT 0,
    [F4] BLOB,
    [Q4] TINYINT NOT NULL DEFAULT 0,
    [F5] BLOB,
    [Q5] TINYINT NOT NULL DEFAULT 0,
    [F6] BLOB,
    [Q6] TINYINT NOT NULL DEFAULT 0,
    [F7] BLOB,
    [Q7] TINYINT NOT NULL DEFAULT 0,
    [F8] BLOB,
    [Q8] TINYINT NOT NULL DEFAULT 0,
    [F9] BLOB,
    [Q9] TINYINT NOT NULL DEFAULT 0,
    [Detail1] VARCHAR(30) COLLATE NOCASE,
    [Detail2] VARCHAR(30) COLLATE NOCASE,
    [Detail3] VARCHAR(50) COLLATE NOCASE,
    [Detail4] VARCHAR(30) COLLATE NOCASE,
    [Detail5] VARCHAR(30) COLLATE NOCASE,
    [Detail6] VARCHAR(30) COLLATE NOCASE,
    [Detail7] VARCHAR(250) COLLATE NOCASE,
    [Detail8] VARCHAR(10) COLLATE NOCASE,
    [Detail9] VARCHAR(50) COLLATE NOCASE,
    [Detail10] VARCHAR(30) COLLATE NOCASE,
    [Detail11] VARCHAR(30) COLLATE NOCASE,
    [Detail12] VARCHAR(250) COLLATE NOCASE,
    [Detail13] VARCHAR(50) COLLATE NOCASE,
    [Detail14] VARCHAR(50) COLLATE NOCASE,
    [Detail15] VARCHAR(50) COLLATE NOCASE,
    [Detail16] VARCHAR(50) COLLATE NOCASE,
    [Detail17] VARCHAR(50) COLLATE NOCASE,
    [Detail18] VARCHAR(30) COLLATE NOCASE,
    [LastChange] DOUBLE NOT NULL DEFAULT 0,
    [ID1] BIGINT NOT NULL DEFAULT 0,
    [ID2] BIGINT NOT NULL DEFAULT 0,
    [ID3] BIGINT NOT NULL DEFAULT 0,
    [ID_type] TINYINT NOT NULL DEFAULT 0,
    [ID_type1] TINYINT NOT NULL DEFAULT 0,
    [ID_type2] TINYINT NOT NULL DEFAULT 0,
    [ID_type3] TINYINT NOT NULL DEFAULT 0
);
INSERT INTO [UsersShadow] SELECT * FROM [UsersShadowAccess];
DROP TABLE [UsersShadowAccess];

-- The SQL database's Sistem says SQL: clients take the mode from its DBType row (table 14).
UPDATE [Sistem] SET [Value1] = 'SQL' WHERE [Parameter] = 'DBType';
