-- The stand-in database server's rows of ProgramVersionReg.
DELETE FROM ProgramVersionReg;
INSERT INTO ProgramVersionReg (Programnamn, aktuellversion) VALUES
    ('DradariaOLF', '20180115'),
    ('DradariaRED', '20171204'),
    ('DradariaLON', '20180102'),
    ('DradariaMED', '20170921'),
    ('DradariaRECEPT', '20171120'),
    ('VReceptResearch', '20180105');
