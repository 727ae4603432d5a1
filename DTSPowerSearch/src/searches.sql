-- Schema of searches.mdb, the saved searches database (an SQLite file here; the build makes an
-- empty one beside the program from this script when there is none).
-- Values are stored as SaveSearch writes them: the dates as the text of Now(), the counts and the
-- option column as the text shown in the source list, checked as True/False (1/0).

-- One row per saved search. Names compare without regard to case, as Jet compares text.
create table search (
    SearchID integer primary key autoincrement,
    SearchName varchar(255) not null collate nocase,
    SearchText varchar(255),
    SearchType varchar(50),
    DateCreated varchar(50),
    DateModified varchar(50)
);

-- The source list of a search, in display order (sortorder). tag1..tag3 are elements 1..3 of the
-- list item's Tag; icon is its image index.
create table server (
    searchid integer not null,
    checked bit not null,
    servername varchar(255),
    totalpackages varchar(50),
    matchingpackages varchar(50),
    [option] varchar(255),
    tag1 varchar(255),
    tag2 varchar(255),
    tag3 varchar(255),
    sortorder integer not null,
    icon integer
);

-- The result rows of a search, in display order (sortorder).
create table searchresult (
    searchid integer not null,
    servername varchar(255),
    dtspackage varchar(255),
    objecttype varchar(255),
    objectname varchar(255),
    propertyname varchar(255),
    propertyvalue text,
    sortorder integer not null,
    icon integer
);
