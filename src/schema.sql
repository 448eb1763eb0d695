CREATE TABLE users (userid INTEGER, username TEXT, password TEXT, ownerid INTEGER, balance DOUBLE, consumed DOUBLE,
  adduser INTEGER, addcontacts INTEGER, editmsg INTEGER, entrydate TEXT, fullname TEXT, city TEXT, state TEXT,
  mobile TEXT, email TEXT, campaignid INTEGER, campaignname TEXT, groupid INTEGER, groupname TEXT);
CREATE TABLE campaign (campaignid INTEGER, campaignname TEXT, msg TEXT, a1 TEXT, a2 TEXT, a3 TEXT);
CREATE TABLE groups (groupid INTEGER, groupname TEXT);
CREATE TABLE wa (wanumber TEXT, N1 INTEGER, N2 INTEGER, N3 INTEGER, N4 INTEGER, T1 TEXT);
CREATE TABLE Printing (M1 TEXT, M2 TEXT, m3 TEXT, M8 TEXT, m9 TEXT, M10 TEXT, m11 TEXT, N3 INTEGER, N4 INTEGER);
CREATE TABLE sentnumbers (userid INTEGER, campaignid INTEGER, groupid INTEGER, ownerid INTEGER, senton DATETIME,
  contactnos TEXT, status INTEGER);
CREATE TABLE Recharge (userid INTEGER, username TEXT, ownerid INTEGER, rechargeby INTEGER, balance DOUBLE, EntryDate TEXT);
