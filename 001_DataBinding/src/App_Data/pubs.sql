-- The pubs database of 001 DataBinding, for the SQL Server stand-in (stubs/SqlServer).
-- Tables and columns as 001's pages use them; the rows are made up.
CREATE TABLE publishers (
    pub_id   char(4)     NOT NULL PRIMARY KEY,
    pub_name varchar(40) NULL,
    city     varchar(20) NULL,
    state    char(2)     NULL
);
CREATE TABLE titles (
    title_id  varchar(6)  NOT NULL PRIMARY KEY,
    title     varchar(80) NOT NULL,
    type      char(12)    NOT NULL,
    pub_id    char(4)     NULL REFERENCES publishers (pub_id),
    price     money       NULL,
    ytd_sales int         NULL,
    pubdate   datetime    NOT NULL
);
INSERT INTO publishers (pub_id, pub_name, city, state) VALUES
    ('0101', 'Lantern Row Press', 'Portland', 'OR'),
    ('0202', 'Bluefield Books', 'Austin', 'TX'),
    ('0303', 'Harbor & Quay', 'Baltimore', 'MD'),
    ('0404', 'Northwind Folio', NULL, NULL);
INSERT INTO titles (title_id, title, type, pub_id, price, ytd_sales, pubdate) VALUES
    ('LR1001', 'Gardening for Busy People', 'home', '0101', 14.95, 3120, '2001-03-15'),
    ('LR1002', 'The Quiet Kitchen', 'cooking', '0101', 22.50, 1875, '2001-09-01'),
    ('BF2001', 'Spreadsheets Without Fear', 'business', '0202', 19.99, 4410, '2000-11-20'),
    ('BF2002', 'Modems and Men', 'computing', '0202', 27.00, 960, '2002-01-10'),
    ('BF2003', 'A Field Guide to Forms', 'computing', '0202', NULL, NULL, '2002-06-30'),
    ('HQ3001', 'Tides of the Chesapeake', 'history', '0303', 11.49, 2290, '1999-05-05'),
    ('HQ3002', 'Ledgers at Dusk', 'business', '0303', 20.00, 1500, '2000-02-14'),
    ('NF4001', 'Small Talk, Big Deals', 'business', '0404', 35.25, 780, '2002-04-01');
