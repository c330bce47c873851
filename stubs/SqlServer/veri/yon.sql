-- Sample second ERP database (yon) for the SQL Server stand-in: returns of payments.
create table tbodeme (nAlisVerisID int, nIadeAlisverisID int);
