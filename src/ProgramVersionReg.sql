-- The table on the database server (database SiteInfo) where each program's current version is registered.
CREATE TABLE ProgramVersionReg (
    Programnamn varchar(50) NOT NULL,
    aktuellversion varchar(20) NOT NULL
);
