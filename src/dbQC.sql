-- dbQC database: the tables and columns that the program's SQL uses. Make a database file with
--   sqlite3 dbQC.mdb < src/dbQC.sql
-- Text compares without regard to case, as Jet does.
create table Setting (LOILong integer, averPhred integer, LOIShort integer, StartDate datetime);
create table Person (IDPerson integer primary key autoincrement, PersonName varchar(50) collate nocase, PersonPsswd varchar(15) collate nocase, PersonStatus integer, Admin bit, Operator bit);
create table Machine (IDMachine integer primary key autoincrement, MachineName varchar(50) collate nocase, CapCount integer, Status bit);
create table Plate (IDPlate integer primary key autoincrement, [Date] datetime, AverageLongScore real, AverageShortScore real, MachineID integer, PersonID integer, PlateName varchar(50) collate nocase);
create table Well (IDWell integer primary key autoincrement, AverLongPhred integer, AverShortPhred integer, PlateID integer, PersonID integer, FileName varchar(255) collate nocase, WellNumber integer, Capillary integer);
-- The long region, the average Phred cut-off and the short region.
insert into Setting (LOILong, averPhred, LOIShort) values (350, 40, 150);
-- The placeholder owner of unlinked wells; with no password nobody logs in as it.
insert into Person (PersonName, PersonPsswd, PersonStatus, Admin, Operator) values ('Not set', null, 0, 0, 0);
insert into Person (PersonName, PersonPsswd, PersonStatus, Admin, Operator) values ('admin', 'admin', 1, 1, 1);
