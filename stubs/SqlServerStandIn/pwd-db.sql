-- Data of the SQL Server stand-in: the sign-in's "PWD" database as an SQLite file.
-- T_Param points at the LDAP directory stand-in (stubs/ldap, slapd on 127.0.0.1:13890).
-- Sample user for tries: 1234 (password in stubs/ldap/directory.ldif), active for FIT.
-- 5678 is active, but not for FIT (the tests' user who is not active for the application).
CREATE TABLE T_Param (Server TEXT, AlternateServer TEXT, Port INTEGER, o TEXT, ou TEXT);
INSERT INTO T_Param VALUES ('127.0.0.1', '127.0.0.1', 13890, 'Quadaren', 'Users');

CREATE TABLE T_Users ([User] TEXT PRIMARY KEY, NovellUser TEXT, Actief INTEGER);
INSERT INTO T_Users VALUES ('1234', 'demo', 1);
INSERT INTO T_Users VALUES ('5678', 'other', 1);

CREATE TABLE T_UserApplic ([User] TEXT, ApplicID TEXT, Actief INTEGER);
INSERT INTO T_UserApplic VALUES ('1234', 'FIT', 1);
INSERT INTO T_UserApplic VALUES ('5678', 'FIT', 0);
INSERT INTO T_UserApplic VALUES ('5678', 'PWD', 1);
