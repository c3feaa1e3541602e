-- fileCheck.mdb template (SQLite file opened through the OleDb stand-in, see stubs/OleDb.vb).
-- Holds only the 11 tables the program never creates, with the columns they had before the
-- start-up upgrade (basFileCheckDB.pChkTableField adds the other 9 tables and the appended columns).
-- Text columns compare case-insensitively (COLLATE NOCASE), as Jet does.
CREATE TABLE T_FILEINFO (
    file_id INTEGER NOT NULL, folder_id INTEGER, file_fullname_org TEXT COLLATE NOCASE, file_name_org TEXT COLLATE NOCASE,
    file_fullname_find TEXT COLLATE NOCASE, file_name_find TEXT COLLATE NOCASE, file_foldername_org TEXT COLLATE NOCASE, file_create_ymd TIMESTAMP,
    file_write_ymd TIMESTAMP, file_attributes SMALLINT, file_version TEXT COLLATE NOCASE, file_extend TEXT COLLATE NOCASE, file_size BIGINT,
    file_readonly SMALLINT, file_type INTEGER, serch_date TEXT COLLATE NOCASE, serch_date_prev TEXT COLLATE NOCASE, mk_date TIMESTAMP,
    up_date TIMESTAMP, mk_loginuser VARCHAR(100) COLLATE NOCASE, up_loginuser VARCHAR(100) COLLATE NOCASE, mk_computer VARCHAR(100) COLLATE NOCASE,
    up_computer VARCHAR(100) COLLATE NOCASE, invalid_flg INTEGER, DSO_タイトル TEXT COLLATE NOCASE, DSO_件名 TEXT COLLATE NOCASE, DSO_項目分類 TEXT COLLATE NOCASE, DSO_コメント TEXT COLLATE NOCASE,
    DSO_作成者 TEXT COLLATE NOCASE, DSO_会社名 TEXT COLLATE NOCASE, file_find_flg INTEGER, シングルコーテーションフラグ INTEGER, file_extend_org TEXT COLLATE NOCASE,
    file_extend_rename_flg INTEGER, file_duplicate_count INTEGER, ファイル_バージョン番号 TEXT COLLATE NOCASE, ファイル_説明 TEXT COLLATE NOCASE,
    ファイル_著作権 TEXT COLLATE NOCASE, ファイル_会社名 TEXT COLLATE NOCASE, ファイル_コメント TEXT COLLATE NOCASE, ファイル_内部名 TEXT COLLATE NOCASE, ファイル_言語 TEXT COLLATE NOCASE, ファイル_商標 TEXT COLLATE NOCASE, オリジナルファイル名 TEXT COLLATE NOCASE,
    ファイル_製品名 TEXT COLLATE NOCASE, ファイル_製品バージョン TEXT COLLATE NOCASE, ファイル_製品ビルド番号 TEXT COLLATE NOCASE, file_size_prev BIGINT, 状態 TEXT COLLATE NOCASE, 確認日 TIMESTAMP,
    open_file_date TIMESTAMP, 確認状態 TEXT COLLATE NOCASE, 差換え回数 INTEGER,
    PRIMARY KEY (file_id)
);
CREATE TABLE M_FOLDER (
    folder_id INTEGER NOT NULL,  -- AutoNumber (single INTEGER key = rowid)
    folder_name TEXT COLLATE NOCASE, invalid_flg INTEGER, サブフォルダフラグ INTEGER, FILE_ID管理フラグ INTEGER, 実行拡張子制御フラグ INTEGER,
    拡張子 TEXT COLLATE NOCASE, フォルダ変更保存 TEXT COLLATE NOCASE, フォルダ差換え TEXT COLLATE NOCASE, 最新調査日 TIMESTAMP, 前回調査日 TIMESTAMP, 最新調査時間分 DOUBLE PRECISION,
    前回調査時間分 DOUBLE PRECISION, ファイル数最新 INTEGER, ファイル数前回 INTEGER, 最新追加件数 INTEGER, 最新更新件数 INTEGER, 調査回数 INTEGER,
    mk_date TIMESTAMP, up_date TIMESTAMP, mk_loginuser VARCHAR(100) COLLATE NOCASE, up_loginuser VARCHAR(100) COLLATE NOCASE,
    mk_computer VARCHAR(100) COLLATE NOCASE, up_computer VARCHAR(100) COLLATE NOCASE,
    PRIMARY KEY (folder_id)
);
CREATE TABLE M_DIV (
    folder_id INTEGER NOT NULL, div01_name TEXT COLLATE NOCASE, div02_name TEXT COLLATE NOCASE, div03_name TEXT COLLATE NOCASE, div04_name TEXT COLLATE NOCASE,
    div05_name TEXT COLLATE NOCASE, div06_name TEXT COLLATE NOCASE, div07_name TEXT COLLATE NOCASE, div01_flg INTEGER, div02_flg INTEGER, div03_flg INTEGER,
    div04_flg INTEGER, div05_flg INTEGER, div06_flg INTEGER, div07_flg INTEGER, mk_date TIMESTAMP,
    up_date TIMESTAMP, mk_loginuser VARCHAR(100) COLLATE NOCASE, up_loginuser VARCHAR(100) COLLATE NOCASE, mk_computer VARCHAR(100) COLLATE NOCASE,
    up_computer VARCHAR(100) COLLATE NOCASE,
    PRIMARY KEY (folder_id)
);
CREATE TABLE INI_SETTING (
    KEY_ID INTEGER NOT NULL, フォルダ変更保存 TEXT COLLATE NOCASE, フォルダ差換え TEXT COLLATE NOCASE, SQLServer接続フラグ SMALLINT, IPADDRESS TEXT COLLATE NOCASE, データベース TEXT COLLATE NOCASE,
    ユーザー名 TEXT COLLATE NOCASE, パスワード TEXT COLLATE NOCASE, mk_date TIMESTAMP, up_date TIMESTAMP, mk_loginuser VARCHAR(100) COLLATE NOCASE,
    up_loginuser VARCHAR(100) COLLATE NOCASE, mk_computer VARCHAR(100) COLLATE NOCASE, up_computer VARCHAR(100) COLLATE NOCASE,
    PRIMARY KEY (KEY_ID)
);
CREATE TABLE INI_STATUS (
    ID INTEGER NOT NULL, STATUS_NO INTEGER, mk_date TIMESTAMP, up_date TIMESTAMP, mk_loginuser VARCHAR(100) COLLATE NOCASE,
    up_loginuser VARCHAR(100) COLLATE NOCASE, mk_computer VARCHAR(100) COLLATE NOCASE, up_computer VARCHAR(100) COLLATE NOCASE,
    PRIMARY KEY (ID)
);
CREATE TABLE T_FOLDER (
    folder_id INTEGER NOT NULL, file_foldername_org TEXT COLLATE NOCASE NOT NULL, シングルコーテーションフラグ INTEGER, ファイル数 INTEGER,
    階層数 INTEGER,
    PRIMARY KEY (folder_id, file_foldername_org)
);
CREATE TABLE T_EXTEND (
    folder_id INTEGER NOT NULL, file_extend TEXT COLLATE NOCASE NOT NULL,
    PRIMARY KEY (folder_id, file_extend)
);
CREATE TABLE T_FILECOMMENT (
    file_id INTEGER NOT NULL, comment01 TEXT COLLATE NOCASE, comment02 TEXT COLLATE NOCASE, comment03 TEXT COLLATE NOCASE, comment04 TEXT COLLATE NOCASE, comment05 TEXT COLLATE NOCASE,
    comment06 TEXT COLLATE NOCASE, comment07 TEXT COLLATE NOCASE, comment08 TEXT COLLATE NOCASE, comment09 TEXT COLLATE NOCASE, comment10 TEXT COLLATE NOCASE,
    PRIMARY KEY (file_id)
);
CREATE TABLE M_COMMENT (
    comment TEXT COLLATE NOCASE NOT NULL, mk_date TIMESTAMP, up_date TIMESTAMP, mk_loginuser VARCHAR(100) COLLATE NOCASE,
    up_loginuser VARCHAR(100) COLLATE NOCASE, mk_computer VARCHAR(100) COLLATE NOCASE, up_computer VARCHAR(100) COLLATE NOCASE,
    PRIMARY KEY (comment)
);
CREATE TABLE T_FOLDER_MEMO (
    memo_no INTEGER NOT NULL,  -- AutoNumber (single INTEGER key = rowid)
    folder_id INTEGER, folder_title TEXT COLLATE NOCASE, folder_memo TEXT COLLATE NOCASE, 納期日 TIMESTAMP, 完了フラグ INTEGER, makekey TEXT COLLATE NOCASE,
    mk_date TIMESTAMP, up_date TIMESTAMP, mk_loginuser VARCHAR(100) COLLATE NOCASE, up_loginuser VARCHAR(100) COLLATE NOCASE,
    mk_computer VARCHAR(100) COLLATE NOCASE, up_computer VARCHAR(100) COLLATE NOCASE,
    PRIMARY KEY (memo_no)
);
CREATE TABLE T_FILE_CHANGE (
    file_id INTEGER NOT NULL, 差換え回数 INTEGER NOT NULL, file_from TEXT COLLATE NOCASE, file_to TEXT COLLATE NOCASE, mk_date TIMESTAMP,
    up_date TIMESTAMP, mk_loginuser VARCHAR(100) COLLATE NOCASE, up_loginuser VARCHAR(100) COLLATE NOCASE, mk_computer VARCHAR(100) COLLATE NOCASE,
    up_computer VARCHAR(100) COLLATE NOCASE,
    PRIMARY KEY (file_id, 差換え回数)
);

