-- Schema of the e-claim page's database (PostgreSQL). Loaded once, into a new database.

-- Oracle functions that the page's own SQL uses.
Create Function nvl(anycompatible, anycompatible) Returns anycompatible
    As 'Select Coalesce($1, $2)' Language sql Immutable;
Create Function decode(anycompatible, anycompatible, anycompatible, anycompatible) Returns anycompatible
    As 'Select Case When $1 = $2 Then $3 Else $4 End' Language sql Immutable;

-- One row: the hospital's settings.
Create Table Hospitalsettings (
    Hos_Decimal Integer Not Null Default 2,   -- decimal places of every amount on the page
    Hos_Multihosp Char(1) Not Null Default 'N', -- Y: bills of several hospitals in one database
    Hos_Splitpharmacy Char(1) Not Null Default 'Y', -- N: pharmacy bills are not claimed apart
    Hos_FtpImagePath Varchar(200),
    Hos_FtpUserName Varchar(50),
    Hos_FtpPassword Varchar(50),
    Hos_WebImagePath Varchar(200)
);
Insert Into Hospitalsettings (Hos_Decimal, Hos_Multihosp, Hos_Splitpharmacy, Hos_FtpImagePath, Hos_FtpUserName, Hos_FtpPassword, Hos_WebImagePath)
Values (2, 'N', 'Y', 'ftp://127.0.0.1:2121', 'eclaim', 'eclaim', '/Docs');

-- What each user group may do in each menu of each module.
Create Table Grouprights (
    Grp_Id Varchar(10) Not Null,
    Cmodule Varchar(20) Not Null,
    Nsubmenu_Id Varchar(10) Not Null,
    Nadd Integer Not Null Default 0,
    Nedit Integer Not Null Default 0,
    Ndelete Integer Not Null Default 0,
    Npdf Integer Not Null Default 0,
    Primary Key (Grp_Id, Cmodule, Nsubmenu_Id)
);
