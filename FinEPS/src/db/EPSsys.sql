-- EPSsys.mdb: the list of companies, beside FinEPS.exe (EpsSysConstr.ConnectEPSSysDB).
-- Plainest working form, written from the SQL the program sends. On Linux the build runs this
-- script through sqlite3 and the replacement System.Data.OleDb (stubs/OleDb) reads the file.
-- Declared types, as that replacement maps them:
--   INTEGER  Access Long/Integer, read as Int32; an ID is INTEGER PRIMARY KEY AUTOINCREMENT
--            (the autonumber: SQLite fills it and SELECT @@IDENTITY returns it)
--   DOUBLE   Access Double/Currency and numbers with decimals, read as Double
--   DATETIME dates, stored as text 'yyyy-MM-dd HH:mm:ss', read as DateTime
--   YESNO    Access Yes/No, stored 0/1, read as Boolean
--   TEXT     Access Text/Memo, read as String
-- SQLite names a result column as the table declares it; abbr and path are spelt as frmSelect's
-- grid reads them.
CREATE TABLE tblMain (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    CompanyName TEXT,
    abbr TEXT,
    path TEXT
);
