-- Schema and seed data of PostCard.mdb, the program's database (SQLite in place of Jet).
CREATE TABLE MstState (StateID INTEGER PRIMARY KEY, StateName TEXT, sStateName TEXT, StateURL TEXT);
CREATE TABLE MstLocation (LocationID INTEGER PRIMARY KEY, Location TEXT, StateID INTEGER, LocationURL TEXT);
CREATE TABLE MstMainCategory (MainCategoryID INTEGER PRIMARY KEY, MainCategory TEXT);
CREATE TABLE MstCategory (CateID INTEGER PRIMARY KEY, MainCate INTEGER, SubCate TEXT, CateURL TEXT);
CREATE TABLE MainScrapping (BName TEXT, Street TEXT, PhNo TEXT, Websites TEXT, City TEXT, Zip TEXT, Category TEXT, Location TEXT, State TEXT);

INSERT INTO MstState VALUES (1, 'Illinois', 'IL', ''), (2, 'Texas', 'TX', '');
INSERT INTO MstLocation VALUES (1, 'Springfield', 1, ''), (2, 'Chicago', 1, ''), (3, 'Peoria', 1, ''),
    (4, 'Austin', 2, ''), (5, 'Dallas', 2, ''), (6, 'Waco', 2, '');
INSERT INTO MstMainCategory VALUES (1, 'Food'), (2, 'Home Services'), (3, 'Health');
INSERT INTO MstCategory VALUES (1, 1, 'Pizza', ''), (2, 1, 'Bakeries', ''), (3, 2, 'Plumbers', ''),
    (4, 2, 'Electricians', ''), (5, 3, 'Dentists', '');
