-- DOCTRANS.mdb: the saved reports.
CREATE TABLE T_DocRpt (
    Satsuei_ID TEXT PRIMARY KEY,
    Satsuei_No TEXT,
    Satsuei_Ymd TEXT,
    Kanja_ID TEXT,
    Kanja_NameK TEXT,
    Kanja_NameA TEXT,
    Kanja_Birth TEXT,
    Kanja_Gend TEXT,
    InputDoc TEXT,
    USShindan TEXT,
    RinsyouShndn TEXT,
    Shoken TEXT,
    Follow TEXT,
    FileName0 TEXT,
    FileName1 TEXT,
    FileName2 TEXT,
    FileName3 TEXT,
    FileName4 TEXT,
    Dokueibi TEXT,
    DocCourse TEXT,
    EchoShindan TEXT
);
