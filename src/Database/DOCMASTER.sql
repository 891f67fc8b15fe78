-- DOCMASTER.mdb: doctors, the print layout and the finding phrases.
CREATE TABLE M_DOC (
    Doc_NameK TEXT,
    Ka_Code TEXT
);
-- Ka_Code "88" marks the report readers that Form1 offers.
INSERT INTO M_DOC (Doc_NameK, Ka_Code) VALUES ('山田 太郎', '88');
INSERT INTO M_DOC (Doc_NameK, Ka_Code) VALUES ('佐藤 花子', '88');
INSERT INTO M_DOC (Doc_NameK, Ka_Code) VALUES ('鈴木 一郎', '01');

-- Layout 101A/01, in millimetres on A4. Ctg: 01 text, 02 line (width code <= 5), frame (6, 12-15)
-- or tint (7-11), 03 field value "code,,chars per line,tick mark,first line,last line", 04 image.
-- CtgCharSize is "font size,line pitch".
CREATE TABLE T_DocForm (
    DocCtg TEXT,
    DocNo TEXT,
    Ctg TEXT,
    CtgFont TEXT,
    CtgBold TEXT,
    CtgCharSize TEXT,
    CtgLineSize TEXT,
    CtgX0 TEXT,
    CtgY0 TEXT,
    CtgX1 TEXT,
    CtgY1 TEXT,
    CtgLabel TEXT,
    CtgDataItem TEXT,
    CtgDataItemName TEXT
);
INSERT INTO T_DocForm VALUES ('101A', '01', '01', 'ＭＳ ゴシック', 'True', '18,8', '', '70', '10', '', '', '脳ドック報告書', '', '表題');
INSERT INTO T_DocForm VALUES ('101A', '01', '01', 'ＭＳ ゴシック', 'False', '9,4', '', '140', '18', '', '', 'サンプル脳神経クリニック', '', '施設名');
INSERT INTO T_DocForm VALUES ('101A', '01', '01', 'ＭＳ ゴシック', 'False', '10,5', '', '18', '29', '', '', '患者ID' || char(13, 10) || 'フリガナ' || char(13, 10) || '氏名' || char(13, 10) || '生年月日' || char(13, 10) || '検査日' || char(13, 10) || '読影医師', '', '患者欄見出し');
INSERT INTO T_DocForm VALUES ('101A', '01', '01', 'ＭＳ ゴシック', 'False', '10,5', '', '110', '29', '', '', '性別' || char(13, 10) || '年令', '', '性別・年令見出し');
INSERT INTO T_DocForm VALUES ('101A', '01', '01', 'ＭＳ ゴシック', 'False', '10,5', '', '150', '29', '', '', '男性', '', 'チェック見出し');
INSERT INTO T_DocForm VALUES ('101A', '01', '01', 'ＭＳ ゴシック', 'False', '10,5', '', '110', '49', '', '', '読影日' || char(13, 10) || 'コース', '', '読影見出し');
INSERT INTO T_DocForm VALUES ('101A', '01', '01', 'ＭＳ ゴシック', 'True', '10,5', '', '18', '62', '', '', '臨床所見', '', '');
INSERT INTO T_DocForm VALUES ('101A', '01', '01', 'ＭＳ ゴシック', 'True', '10,5', '', '18', '92', '', '', '所見', '', '');
INSERT INTO T_DocForm VALUES ('101A', '01', '01', 'ＭＳ ゴシック', 'True', '10,5', '', '18', '132', '', '', 'エコー所見', '', '');
INSERT INTO T_DocForm VALUES ('101A', '01', '01', 'ＭＳ ゴシック', 'True', '10,5', '', '18', '162', '', '', '画像診断と今後の方針', '', '');
INSERT INTO T_DocForm VALUES ('101A', '01', '01', 'ＭＳ ゴシック', 'True', '10,5', '', '18', '197', '', '', 'フォロー', '', '');
INSERT INTO T_DocForm VALUES ('101A', '01', '01', 'ＭＳ ゴシック', 'False', '9,4', '', '110', '285', '', '', '作成日', '', '');
INSERT INTO T_DocForm VALUES ('101A', '01', '02', '', '', '', '2', '15', '20', '195', '20', '', '', '表題下線');
INSERT INTO T_DocForm VALUES ('101A', '01', '02', '', '', '', '-2', '15', '60', '195', '60', '', '', '点線');
INSERT INTO T_DocForm VALUES ('101A', '01', '02', '', '', '', '6', '15', '27', '195', '59', '', '', '患者欄枠');
INSERT INTO T_DocForm VALUES ('101A', '01', '02', '', '', '', '12', '15', '61', '195', '222', '', '', '所見欄枠');
INSERT INTO T_DocForm VALUES ('101A', '01', '02', '', '', '', '7', '15', '27', '195', '34', '', '', '網掛け');
INSERT INTO T_DocForm VALUES ('101A', '01', '03', 'ＭＳ ゴシック', 'False', '10,5', '', '45', '29', '', '', '', 'A001', '患者ID');
INSERT INTO T_DocForm VALUES ('101A', '01', '03', 'ＭＳ ゴシック', 'False', '10,5', '', '45', '34', '', '', '', 'A002', '患者名カナ');
INSERT INTO T_DocForm VALUES ('101A', '01', '03', 'ＭＳ ゴシック', 'False', '10,5', '', '45', '39', '', '', '', 'A003', '患者名');
INSERT INTO T_DocForm VALUES ('101A', '01', '03', 'ＭＳ ゴシック', 'False', '10,5', '', '45', '44', '', '', '', 'A006', '生年月日');
INSERT INTO T_DocForm VALUES ('101A', '01', '03', 'ＭＳ ゴシック', 'False', '10,5', '', '75', '44', '', '', '', 'A007', '生年月日(和暦)');
INSERT INTO T_DocForm VALUES ('101A', '01', '03', 'ＭＳ ゴシック', 'False', '10,5', '', '125', '29', '', '', '', 'A005', '性別');
INSERT INTO T_DocForm VALUES ('101A', '01', '03', 'ＭＳ ゴシック', 'False', '10,5', '', '145', '29', '', '', '', 'A004,,,M', '性別チェック');
INSERT INTO T_DocForm VALUES ('101A', '01', '03', 'ＭＳ ゴシック', 'False', '10,5', '', '125', '34', '', '', '', 'A008', '年令');
INSERT INTO T_DocForm VALUES ('101A', '01', '03', 'ＭＳ ゴシック', 'False', '10,5', '', '45', '49', '', '', '', 'D001', '検査日');
INSERT INTO T_DocForm VALUES ('101A', '01', '03', 'ＭＳ ゴシック', 'False', '10,5', '', '75', '49', '', '', '', 'D002', '検査日(和暦)');
INSERT INTO T_DocForm VALUES ('101A', '01', '03', 'ＭＳ ゴシック', 'False', '10,5', '', '125', '49', '', '', '', 'D003', '読影日');
INSERT INTO T_DocForm VALUES ('101A', '01', '03', 'ＭＳ ゴシック', 'False', '10,5', '', '155', '49', '', '', '', 'D004', '読影日(和暦)');
INSERT INTO T_DocForm VALUES ('101A', '01', '03', 'ＭＳ ゴシック', 'False', '10,5', '', '45', '54', '', '', '', 'D005', '読影医師');
INSERT INTO T_DocForm VALUES ('101A', '01', '03', 'ＭＳ ゴシック', 'False', '10,5', '', '125', '54', '', '', '', 'D006', 'コース');
INSERT INTO T_DocForm VALUES ('101A', '01', '03', 'ＭＳ ゴシック', 'False', '10,5', '', '20', '67', '', '', '', 'D007,,45,,1,4', '臨床所見');
INSERT INTO T_DocForm VALUES ('101A', '01', '03', 'ＭＳ ゴシック', 'False', '10,5', '', '20', '97', '', '', '', 'D008,,45,,1,6', '所見');
INSERT INTO T_DocForm VALUES ('101A', '01', '03', 'ＭＳ ゴシック', 'False', '10,5', '', '20', '137', '', '', '', 'D010,,45,,1,4', 'エコー所見');
INSERT INTO T_DocForm VALUES ('101A', '01', '03', 'ＭＳ ゴシック', 'False', '10,5', '', '20', '167', '', '', '', 'D009,,45,,1,5', '画像診断と今後の方針');
INSERT INTO T_DocForm VALUES ('101A', '01', '03', 'ＭＳ ゴシック', 'False', '10,5', '', '20', '202', '', '', '', 'D011,,45,,1,3', 'フォロー');
INSERT INTO T_DocForm VALUES ('101A', '01', '03', 'ＭＳ ゴシック', 'False', '9,4', '', '125', '285', '', '', '', 'A009', '作成日');
INSERT INTO T_DocForm VALUES ('101A', '01', '03', 'ＭＳ ゴシック', 'False', '9,4', '', '150', '285', '', '', '', 'A010', '作成日(和暦)');
INSERT INTO T_DocForm VALUES ('101A', '01', '04', '', '', '', '', '15', '228', '49', '278', '', '画像A', 'キー画像1');
INSERT INTO T_DocForm VALUES ('101A', '01', '04', '', '', '', '', '52', '228', '86', '278', '', '画像B', 'キー画像2');
INSERT INTO T_DocForm VALUES ('101A', '01', '04', '', '', '', '', '89', '228', '123', '278', '', '画像C', 'キー画像3');
INSERT INTO T_DocForm VALUES ('101A', '01', '04', '', '', '', '', '126', '228', '160', '278', '', '画像D', 'キー画像4');
INSERT INTO T_DocForm VALUES ('101A', '01', '04', '', '', '', '', '163', '228', '197', '278', '', '画像E', 'キー画像5');

-- Finding phrases: Ctg_Code 01 MRI, 02 MRA, 03 carotid ultrasound, 04 judgment; DispOrder orders each list.
CREATE TABLE M_ShokenMST (
    Ctg_Code TEXT,
    Shoken_Code TEXT,
    ShokenWord TEXT,
    DispOrder INTEGER
);
INSERT INTO M_ShokenMST VALUES ('01', '0102', '陳旧性ラクナ梗塞を認めます。', 2);
INSERT INTO M_ShokenMST VALUES ('01', '0101', '明らかな異常所見を認めません。', 1);
INSERT INTO M_ShokenMST VALUES ('01', '0103', '軽度の慢性虚血性変化を認めます。', 3);
INSERT INTO M_ShokenMST VALUES ('02', '0201', '主幹動脈に有意な狭窄を認めません。', 1);
INSERT INTO M_ShokenMST VALUES ('02', '0202', '未破裂脳動脈瘤を疑う所見はありません。', 2);
INSERT INTO M_ShokenMST VALUES ('03', '0302', '軽度の内膜中膜複合体肥厚を認めます。', 2);
INSERT INTO M_ShokenMST VALUES ('03', '0301', '頸動脈に有意なプラークを認めません。', 1);
INSERT INTO M_ShokenMST VALUES ('04', '0401', '異常なし', 1);
INSERT INTO M_ShokenMST VALUES ('04', '0402', '要経過観察（1年後）', 2);
INSERT INTO M_ShokenMST VALUES ('04', '0403', '要精密検査', 3);
