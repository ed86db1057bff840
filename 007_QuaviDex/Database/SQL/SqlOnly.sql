-- The SQL mode's own columns, on top of the Access tables (Nastani.sql, NSistem.sql): in SQL mode
-- the T&A results of all months share one table each, so Raboteno, Smeni and Odsastva carry the
-- year (Godina) and month (Mesec) of their row. UsersShadow (the users shadow table) comes with
-- NSistem.sql. Run by the SQL Server stand-in as SQLite SQL.
ALTER TABLE [Raboteno] ADD COLUMN [Godina] SMALLINT NOT NULL DEFAULT 0;
ALTER TABLE [Raboteno] ADD COLUMN [Mesec] TINYINT NOT NULL DEFAULT 0;
ALTER TABLE [Smeni] ADD COLUMN [Godina] SMALLINT NOT NULL DEFAULT 0;
ALTER TABLE [Smeni] ADD COLUMN [Mesec] TINYINT NOT NULL DEFAULT 0;
ALTER TABLE [Odsastva] ADD COLUMN [Godina] SMALLINT NOT NULL DEFAULT 0;
ALTER TABLE [Odsastva] ADD COLUMN [Mesec] TINYINT NOT NULL DEFAULT 0;
CREATE INDEX [ixRabotenoMesec] ON [Raboteno] ([Godina], [Mesec], [Korisnik]);
CREATE INDEX [ixSmeniMesec] ON [Smeni] ([Godina], [Mesec], [Korisnik]);
CREATE INDEX [ixOdsastvaMesec] ON [Odsastva] ([Godina], [Mesec], [Korisnik]);
