-- Server schema for the SQL Server stand-in (MariaDB), loaded by start.sh into database filecheck.
-- All 20 tables with every column (the program creates nothing on a server). MariaDB dialect:
-- AutoNumber keys AUTO_INCREMENT, dates DATETIME; text compares case-insensitively (utf8mb4_general_ci).
CREATE TABLE IF NOT EXISTS T_FILEINFO (
    file_id INTEGER NOT NULL, folder_id INTEGER, file_fullname_org TEXT, file_name_org TEXT,
    file_fullname_find TEXT, file_name_find TEXT, file_foldername_org TEXT, file_create_ymd DATETIME,
    file_write_ymd DATETIME, file_attributes SMALLINT, file_version TEXT, file_extend TEXT, file_size BIGINT,
    file_readonly SMALLINT, file_type INTEGER, serch_date TEXT, serch_date_prev TEXT, mk_date DATETIME,
    up_date DATETIME, mk_loginuser VARCHAR(100), up_loginuser VARCHAR(100), mk_computer VARCHAR(100),
    up_computer VARCHAR(100), invalid_flg INTEGER, DSO_タイトル TEXT, DSO_件名 TEXT, DSO_項目分類 TEXT, DSO_コメント TEXT,
    DSO_作成者 TEXT, DSO_会社名 TEXT, file_find_flg INTEGER, シングルコーテーションフラグ INTEGER, file_extend_org TEXT,
    file_extend_rename_flg INTEGER, file_duplicate_count INTEGER, ファイル_バージョン番号 TEXT, ファイル_説明 TEXT,
    ファイル_著作権 TEXT, ファイル_会社名 TEXT, ファイル_コメント TEXT, ファイル_内部名 TEXT, ファイル_言語 TEXT, ファイル_商標 TEXT, オリジナルファイル名 TEXT,
    ファイル_製品名 TEXT, ファイル_製品バージョン TEXT, ファイル_製品ビルド番号 TEXT, file_size_prev BIGINT, 状態 TEXT, 確認日 DATETIME,
    open_file_date DATETIME, 確認状態 TEXT, 差換え回数 INTEGER,
    しおり VARCHAR(50), 状態番号 INTEGER, FILE_READONLY_CHANGE INTEGER, FILE_FIND_FLG_TEMP INTEGER,
    FILE_TYPE_NO INTEGER, REF_FILE_FULL VARCHAR(250), BOOK_MARK_NM VARCHAR(50),
    PRIMARY KEY (file_id)
);
CREATE TABLE IF NOT EXISTS M_FOLDER (
    folder_id INTEGER NOT NULL AUTO_INCREMENT,
    folder_name TEXT, invalid_flg INTEGER, サブフォルダフラグ INTEGER, FILE_ID管理フラグ INTEGER, 実行拡張子制御フラグ INTEGER,
    拡張子 TEXT, フォルダ変更保存 TEXT, フォルダ差換え TEXT, 最新調査日 DATETIME, 前回調査日 DATETIME, 最新調査時間分 DOUBLE PRECISION,
    前回調査時間分 DOUBLE PRECISION, ファイル数最新 INTEGER, ファイル数前回 INTEGER, 最新追加件数 INTEGER, 最新更新件数 INTEGER, 調査回数 INTEGER,
    mk_date DATETIME, up_date DATETIME, mk_loginuser VARCHAR(100), up_loginuser VARCHAR(100),
    mk_computer VARCHAR(100), up_computer VARCHAR(100),
    コメント移行フラグ INTEGER, コメント状態設定フラグ INTEGER, 出力ファイル名 VARCHAR(50), 出力ファイル年月日付与フラグ INTEGER, 確認列削除フラグ INTEGER,
    タイトル VARCHAR(50), 参照文書保管フォルダ VARCHAR(250), テンプレート保管フォルダ VARCHAR(50), テンプレートファイル VARCHAR(50),
    セル00 VARCHAR(5), セル01 VARCHAR(5), セル02 VARCHAR(5), セル00データ VARCHAR(50), セル01データ VARCHAR(50),
    セル02データ VARCHAR(50), シート名 VARCHAR(50), MODE_READ_ONLY INTEGER, DSO_SERACH_FLG INTEGER,
    TEXT_EDITOR_FLG INTEGER,
    PRIMARY KEY (folder_id)
);
CREATE TABLE IF NOT EXISTS M_DIV (
    folder_id INTEGER NOT NULL, div01_name TEXT, div02_name TEXT, div03_name TEXT, div04_name TEXT,
    div05_name TEXT, div06_name TEXT, div07_name TEXT, div01_flg INTEGER, div02_flg INTEGER, div03_flg INTEGER,
    div04_flg INTEGER, div05_flg INTEGER, div06_flg INTEGER, div07_flg INTEGER, mk_date DATETIME,
    up_date DATETIME, mk_loginuser VARCHAR(100), up_loginuser VARCHAR(100), mk_computer VARCHAR(100),
    up_computer VARCHAR(100),
    DIV01_COLOR VARCHAR(50), DIV02_COLOR VARCHAR(50), DIV03_COLOR VARCHAR(50), DIV04_COLOR VARCHAR(50),
    DIV05_COLOR VARCHAR(50), DIV06_COLOR VARCHAR(50), DIV07_COLOR VARCHAR(50), DIV01_COLOR_FONT VARCHAR(50),
    DIV02_COLOR_FONT VARCHAR(50), DIV03_COLOR_FONT VARCHAR(50), DIV04_COLOR_FONT VARCHAR(50),
    DIV05_COLOR_FONT VARCHAR(50), DIV06_COLOR_FONT VARCHAR(50), DIV07_COLOR_FONT VARCHAR(50),
    FOLDER_ID_UMMATCH_COLOR VARCHAR(50), FOLDER_ID_UMMATCH_COLOR_FONT VARCHAR(50), FILE_DEL_COLOR VARCHAR(50),
    FILE_DEL_COLOR_FONT VARCHAR(50), TODAY_COLOR VARCHAR(50), TODAY_COLOR_FONT VARCHAR(50),
    PRIMARY KEY (folder_id)
);
CREATE TABLE IF NOT EXISTS INI_SETTING (
    KEY_ID INTEGER NOT NULL, フォルダ変更保存 TEXT, フォルダ差換え TEXT, SQLServer接続フラグ SMALLINT, IPADDRESS TEXT, データベース TEXT,
    ユーザー名 TEXT, パスワード TEXT, mk_date DATETIME, up_date DATETIME, mk_loginuser VARCHAR(100),
    up_loginuser VARCHAR(100), mk_computer VARCHAR(100), up_computer VARCHAR(100),
    FILE_SAKURA_EXE VARCHAR(250), OPEN_BAT_FILE_SAKURA_FLG INTEGER,
    PRIMARY KEY (KEY_ID)
);
CREATE TABLE IF NOT EXISTS INI_STATUS (
    ID INTEGER NOT NULL, STATUS_NO INTEGER, mk_date DATETIME, up_date DATETIME, mk_loginuser VARCHAR(100),
    up_loginuser VARCHAR(100), mk_computer VARCHAR(100), up_computer VARCHAR(100),
    PRIMARY KEY (ID)
);
CREATE TABLE IF NOT EXISTS T_FOLDER (
    folder_id INTEGER NOT NULL, file_foldername_org VARCHAR(255) NOT NULL, シングルコーテーションフラグ INTEGER, ファイル数 INTEGER,
    階層数 INTEGER,
    FILE_FOLDERNAME3 VARCHAR(250), 階層数3 INTEGER,
    PRIMARY KEY (folder_id, file_foldername_org)
);
CREATE TABLE IF NOT EXISTS T_EXTEND (
    folder_id INTEGER NOT NULL, file_extend VARCHAR(255) NOT NULL,
    INVALID_FLG INTEGER,
    PRIMARY KEY (folder_id, file_extend)
);
CREATE TABLE IF NOT EXISTS T_FILECOMMENT (
    file_id INTEGER NOT NULL, comment01 TEXT, comment02 TEXT, comment03 TEXT, comment04 TEXT, comment05 TEXT,
    comment06 TEXT, comment07 TEXT, comment08 TEXT, comment09 TEXT, comment10 TEXT,
    PRIMARY KEY (file_id)
);
CREATE TABLE IF NOT EXISTS M_COMMENT (
    comment VARCHAR(255) NOT NULL, mk_date DATETIME, up_date DATETIME, mk_loginuser VARCHAR(100),
    up_loginuser VARCHAR(100), mk_computer VARCHAR(100), up_computer VARCHAR(100),
    PRIMARY KEY (comment)
);
CREATE TABLE IF NOT EXISTS T_FOLDER_MEMO (
    memo_no INTEGER NOT NULL AUTO_INCREMENT,
    folder_id INTEGER, folder_title TEXT, folder_memo TEXT, 納期日 DATETIME, 完了フラグ INTEGER, makekey TEXT,
    mk_date DATETIME, up_date DATETIME, mk_loginuser VARCHAR(100), up_loginuser VARCHAR(100),
    mk_computer VARCHAR(100), up_computer VARCHAR(100),
    PRIMARY KEY (memo_no)
);
CREATE TABLE IF NOT EXISTS T_FILE_CHANGE (
    file_id INTEGER NOT NULL, 差換え回数 INTEGER NOT NULL, file_from TEXT, file_to TEXT, mk_date DATETIME,
    up_date DATETIME, mk_loginuser VARCHAR(100), up_loginuser VARCHAR(100), mk_computer VARCHAR(100),
    up_computer VARCHAR(100),
    PRIMARY KEY (file_id, 差換え回数)
);
CREATE TABLE IF NOT EXISTS M_BOOKMARK (
    folder_id INTEGER NOT NULL, BOOK_MARK_NM VARCHAR(50) NOT NULL, invalid_flg INTEGER, mk_date DATETIME,
    up_date DATETIME, mk_loginuser VARCHAR(100), up_loginuser VARCHAR(100), mk_computer VARCHAR(100),
    up_computer VARCHAR(100),
    PRIMARY KEY (folder_id, BOOK_MARK_NM)
);
CREATE TABLE IF NOT EXISTS M_COMMENT_STATUS (
    folder_id INTEGER NOT NULL, sort_no INTEGER NOT NULL, status_name VARCHAR(20), invalid_flg INTEGER,
    PRIMARY KEY (folder_id, sort_no)
);
CREATE TABLE IF NOT EXISTS M_FILE_TYPE (
    FILE_TYPE_NO INTEGER NOT NULL AUTO_INCREMENT,
    FILE_TYPE_NM VARCHAR(50) NOT NULL, DISP_NUM INTEGER, COLOR_BACK VARCHAR(50) NOT NULL,
    COLOR_FONT VARCHAR(50) NOT NULL, invalid_flg INTEGER, mk_date DATETIME, up_date DATETIME,
    mk_loginuser VARCHAR(100), up_loginuser VARCHAR(100), mk_computer VARCHAR(100), up_computer VARCHAR(100),
    PRIMARY KEY (FILE_TYPE_NO)
);
CREATE TABLE IF NOT EXISTS T_FILECOMMNET_EXT (
    file_id INTEGER NOT NULL,
    ren_no INTEGER NOT NULL AUTO_INCREMENT,
    comment1 VARCHAR(50), comment2 VARCHAR(80), status VARCHAR(20), invalid_flg INTEGER, mk_date DATETIME,
    up_date DATETIME, mk_loginuser VARCHAR(100), up_loginuser VARCHAR(100), mk_computer VARCHAR(100),
    up_computer VARCHAR(100),
    PRIMARY KEY (ren_no),
    UNIQUE (file_id, ren_no)
);
CREATE TABLE IF NOT EXISTS T_FOLDER3 (
    FOLDER_ID INTEGER NOT NULL, FILE_FOLDERNAME3 VARCHAR(250) NOT NULL, ファイル数 INTEGER, 階層数3 INTEGER,
    COMMENT VARCHAR(100), invalid_flg INTEGER, mk_date DATETIME, up_date DATETIME, mk_loginuser VARCHAR(100),
    up_loginuser VARCHAR(100), mk_computer VARCHAR(100), up_computer VARCHAR(100),
    状態番号 INTEGER, 開始日時 DATETIME, 完了日時 DATETIME,
    PRIMARY KEY (FOLDER_ID, FILE_FOLDERNAME3)
);
CREATE TABLE IF NOT EXISTS M_EXTEND (
    folder_id INTEGER NOT NULL, FILE_EXTEND VARCHAR(255) NOT NULL, invalid_flg INTEGER, mk_date DATETIME,
    up_date DATETIME, mk_loginuser VARCHAR(100), up_loginuser VARCHAR(100), mk_computer VARCHAR(100),
    up_computer VARCHAR(100),
    PRIMARY KEY (folder_id)
);
CREATE TABLE IF NOT EXISTS M_EXTEND_LIST (
    folder_id INTEGER NOT NULL, FILE_EXTEND VARCHAR(10) NOT NULL, invalid_flg INTEGER, mk_date DATETIME,
    up_date DATETIME, mk_loginuser VARCHAR(100), up_loginuser VARCHAR(100), mk_computer VARCHAR(100),
    up_computer VARCHAR(100),
    PRIMARY KEY (folder_id, FILE_EXTEND)
);
CREATE TABLE IF NOT EXISTS M_EXCLUSION_FOLDER (
    folder_id INTEGER NOT NULL, FOLDER_NAME VARCHAR(255) NOT NULL, invalid_flg INTEGER, mk_date DATETIME,
    up_date DATETIME, mk_loginuser VARCHAR(100), up_loginuser VARCHAR(100), mk_computer VARCHAR(100),
    up_computer VARCHAR(100),
    PRIMARY KEY (folder_id, FOLDER_NAME)
);
CREATE TABLE IF NOT EXISTS M_EXCLUSION_EXTEND (
    folder_id INTEGER NOT NULL, FILE_EXTEND VARCHAR(255) NOT NULL, invalid_flg INTEGER, mk_date DATETIME,
    up_date DATETIME, mk_loginuser VARCHAR(100), up_loginuser VARCHAR(100), mk_computer VARCHAR(100),
    up_computer VARCHAR(100),
    PRIMARY KEY (folder_id)
);
