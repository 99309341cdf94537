-- The saved queries that dlgRecall lists for a site: App_Db is the site's number, SQLTitle the
-- title shown, SQLString the query that the main window takes.
CREATE TABLE tblSavedSQL (
    Id INTEGER PRIMARY KEY,
    App_Db INTEGER NOT NULL,
    SQLTitle VARCHAR(255) NOT NULL,
    SQLString LONGTEXT NOT NULL
);
