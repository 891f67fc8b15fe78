-- CapImageDoc.mdb: where each report's images are archived.
CREATE TABLE IMGTBL (
    Satsuei_ID TEXT PRIMARY KEY,
    PATID TEXT,
    EXDATE TEXT,
    EXNAME TEXT,
    STUDY TEXT,
    SUBDIR TEXT,
    HOSTCODE INTEGER,
    PATNAME_A TEXT
);
CREATE TABLE HOST (
    ID INTEGER PRIMARY KEY,
    HOSTNAME TEXT,
    PATH TEXT
);
-- HOSTCODE 20, which the archive writes: drive C:, folder of the image save path in ParamDocRoot.dat.
INSERT INTO HOST (ID, HOSTNAME, PATH) VALUES (20, 'C:', 'NoudockImage');
