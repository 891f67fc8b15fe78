-- KANJA.mdb: the patient master that ParamSQLDB.dat names (numeric IDs, gender as 男/女).
CREATE TABLE T_Kanja (
    Kanja_ID INTEGER PRIMARY KEY,
    Kanja_NameK TEXT,
    Kanja_NameA TEXT,
    Kanja_Gend TEXT,
    Kanja_Birth TEXT
);
