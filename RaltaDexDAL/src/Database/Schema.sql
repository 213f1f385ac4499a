-- Schema of RaltaDex.db, the SQLite database shipped with the program (see BuildDatabase.py).
-- Column types follow SQL Server CE names; the System.Data.SqlServerCe stand-in reads int as
-- Int32, bit as Boolean, numeric and real as Decimal, datetime as DateTime, nvarchar/ntext as String.

create table Users (UserID integer primary key autoincrement, UserName nvarchar(50) not null, Password nvarchar(50), Role int not null, Notes ntext, CreatedBy nvarchar(50) not null, LastUpdatedBy nvarchar(50), LastUpdatedAt datetime not null);

create table Countries (CountryID integer primary key autoincrement, ISO3Code nvarchar(3) not null unique, Name nvarchar(100) not null);
create table SALBLevel1 (Level1ID integer primary key autoincrement, CountryID int not null references Countries(CountryID), Name nvarchar(100) not null);
create table SALBLevel2 (Level2ID integer primary key autoincrement, Level1ID int not null references SALBLevel1(Level1ID), Name nvarchar(100) not null);
create table States (Name nvarchar(100) not null primary key);
create table Provinces (Name nvarchar(100) not null primary key);
create table Districts (Name nvarchar(100) not null primary key);

create table Addresses (AddressID integer primary key autoincrement, StreetInfo nvarchar(200), Place nvarchar(100), ZIP nvarchar(20), District nvarchar(100), Province nvarchar(100), State nvarchar(100), Country nvarchar(100), SALBLevel1 nvarchar(100), SALBLevel2 nvarchar(100), PhoneNumber nvarchar(50), Email nvarchar(100), CreatedBy nvarchar(50) not null, LastUpdatedBy nvarchar(50), LastUpdatedAt datetime not null);
create table Fathers (FatherID integer primary key autoincrement, FirstName nvarchar(100), LastName nvarchar(100), Height numeric(5,1), Weight numeric(5,1), DateOfBirth datetime, DateOfBirthIsApprox bit not null, Notes ntext, CreatedBy nvarchar(50) not null, LastUpdatedBy nvarchar(50), LastUpdatedAt datetime not null);

create table Children (ChildID integer primary key autoincrement, DisplayID nvarchar(50), FirstName nvarchar(100), LastName nvarchar(100), Sex bit not null, DateOfBirth datetime not null, AddressID int references Addresses(AddressID), FatherID int references Fathers(FatherID), Notes ntext, CreatedBy nvarchar(50) not null, LastUpdatedBy nvarchar(50), LastUpdatedAt datetime not null);
create table Visits (VisitID integer primary key autoincrement, ChildID int not null references Children(ChildID), Date datetime not null, Weight numeric(5,2), Height numeric(5,1), IsRecumbent bit not null, HasOedema bit not null, Notes ntext, AdditionalData ntext, CreatedBy nvarchar(50) not null, LastUpdatedBy nvarchar(50), LastUpdatedAt datetime not null);

create table Surveys (SurveyID integer primary key autoincrement, Name nvarchar(100) not null, Notes ntext, Options ntext, AdditionalDataDef ntext, IsArchived bit not null, CreatedBy nvarchar(50) not null, LastUpdatedBy nvarchar(50), LastUpdatedAt datetime not null);
create table Records (RecordID integer primary key autoincrement, SurveyID int not null references Surveys(SurveyID), Date datetime, Cluster int, Team int, DisplayID int, Household int, WeightingFactor numeric(9,4) not null, FirstName nvarchar(100), LastName nvarchar(100), DateOfBirth datetime, DateOfBirthIsApprox bit not null, Age numeric(6,2), Sex bit not null, Weight numeric(5,2), Height numeric(5,1), IsRecumbent bit not null, HasOedema bit, Notes ntext, AdditionalData ntext, CreatedBy nvarchar(50) not null, LastUpdatedBy nvarchar(50), LastUpdatedAt datetime not null);

-- Growth reference tables. Sex: 1 = male, 0 = female. Standards: Age in days; reference: Age in months.
create table AnthroStd_Weight4Age (Sex bit not null, Age int not null, L real not null, M real not null, S real not null, primary key (Sex, Age));
create table AnthroStd_Height4Age (Sex bit not null, Age int not null, L real not null, M real not null, S real not null, primary key (Sex, Age));
create table AnthroStd_BMI4Age (Sex bit not null, Age int not null, L real not null, M real not null, S real not null, primary key (Sex, Age));
create table AnthroRef_Weight4Age (Sex bit not null, Age numeric(6,2) not null, L real not null, M real not null, S real not null, primary key (Sex, Age));
create table AnthroRef_Height4Age (Sex bit not null, Age numeric(6,2) not null, L real not null, M real not null, S real not null, primary key (Sex, Age));
create table AnthroRef_BMI4Age (Sex bit not null, Age numeric(6,2) not null, L real not null, M real not null, S real not null, primary key (Sex, Age));
