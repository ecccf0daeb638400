-- The BIBLIO database of 001 DataBinding (an Access file there), for the SQL Server stand-in
-- (stubs/SqlServer). Tables and columns as 001's pages use them; the rows are made up.
CREATE TABLE Publishers (
    PubID int         NOT NULL PRIMARY KEY,
    Name  varchar(50) NULL,
    City  varchar(20) NULL
);
CREATE TABLE Titles (
    Title varchar(255) NOT NULL,
    Year  int          NULL,
    ISBN  varchar(20)  NOT NULL PRIMARY KEY,
    PubID int          NULL REFERENCES Publishers (PubID)
);
INSERT INTO Publishers (PubID, Name, City) VALUES
    (1, 'Ashgrove Press', 'Denver'),
    (2, 'Copperleaf Media', 'Boston'),
    (3, 'Dunmore & Sons', 'Chicago'),
    (4, 'Eastgate Learning', 'Seattle'),
    (5, 'Foxhollow Books', 'Atlanta'),
    (6, 'Granite Peak Publishing', NULL);
INSERT INTO Titles (Title, Year, ISBN, PubID) VALUES
    ('Basic Databases', 1990, '0-1000-000-0', 1),
    ('Advanced Networking', 1997, '0-1037-053-1', 2),
    ('Practical Programming', 1991, '0-1074-106-2', 3),
    ('Visual Spreadsheets', 1998, '0-1111-159-3', 4),
    ('Pocket Graphics', 1992, '0-1148-212-4', 5),
    ('Complete Web Pages', 1999, '0-1185-265-5', 6),
    ('Essential Report Writing', 1993, '0-1222-318-6', 1),
    ('Basic Algorithms', 2000, '0-1259-371-7', 2),
    ('Advanced Databases', 1994, '0-1296-424-8', 3),
    ('Practical Networking', 2001, '0-1333-477-9', 4),
    ('Visual Programming', 1995, '0-1370-530-0', 5),
    ('Pocket Spreadsheets', 2002, '0-1407-583-1', 6),
    ('Complete Graphics', 1996, '0-1444-636-2', 1),
    ('Essential Web Pages', 1990, '0-1481-689-3', 2),
    ('Basic Report Writing Vol. 2', 1997, '0-1518-742-4', 3),
    ('Advanced Algorithms Vol. 2', 1991, '0-1555-795-5', 4),
    ('Practical Databases Vol. 2', 1998, '0-1592-848-6', 5),
    ('Visual Networking Vol. 2', 1992, '0-1629-901-7', 6),
    ('Pocket Programming Vol. 2', 1999, '0-1666-954-8', 1),
    ('Complete Spreadsheets Vol. 2', 1993, '0-1703-007-9', 2),
    ('Essential Graphics Vol. 2', 2000, '0-1740-060-0', 3),
    ('Basic Web Pages Vol. 2', 1994, '0-1777-113-1', 4),
    ('Advanced Report Writing Vol. 2', 2001, '0-1814-166-2', 5),
    ('Practical Algorithms Vol. 2', 1995, '0-1851-219-3', 6),
    ('Visual Databases Vol. 2', 2002, '0-1888-272-4', 1),
    ('Pocket Networking Vol. 2', 1996, '0-1925-325-5', 2),
    ('Complete Programming Vol. 2', 1990, '0-1962-378-6', 3),
    ('Essential Spreadsheets Vol. 2', 1997, '0-1999-431-7', 4);
