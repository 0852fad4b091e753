-- The local database FB_DB.mdb (SQLite), made from this file where it is missing.
CREATE TABLE user (userid INTEGER PRIMARY KEY, username TEXT);
CREATE TABLE userdata (userid INTEGER, password TEXT, lastmodified TEXT DEFAULT (strftime('%Y-%m-%d %H:%M:%f', 'now')));
CREATE TABLE app (appmode INTEGER, appversion TEXT, macaddress TEXT);
CREATE TABLE pref (sid TEXT);
INSERT INTO app (appmode) VALUES (-1);
CREATE TABLE tblListCountry (IdCountry INTEGER PRIMARY KEY, NameCountry TEXT);
CREATE TABLE CATEGORY (IdCategory INTEGER PRIMARY KEY, NameCategory TEXT, TypeList INTEGER);
CREATE TABLE TBLKEYWORD_TYPE (KEYWORD_ID INTEGER, KEYWORD_TYPE TEXT);
