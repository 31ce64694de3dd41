-- kob8xtpl.mdb: the TblAax schema plus the blank template row.
INSERT INTO TblAax ([qIdz]) VALUES ('1000000000000000');
