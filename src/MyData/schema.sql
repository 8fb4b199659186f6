-- The Demo account set's schema and seed rows (SQLite SQL).
-- The build turns this script into MyData/Demo/DB/DB.mdb (`sqlite3 DB.mdb < schema.sql`);
-- tests build a fresh copy from it. The program opens that file through the Jet stand-in.
-- Conventions (see shared/reference/schema.md):
--   * keys and IDs are text; text columns are TEXT COLLATE NOCASE, because Jet compares
--     text case-insensitively (form_active='y' must match a stored 'Y').
--   * tree tables keep '' (not NULL) in the parent column of root rows.
--   * date columns: DATETIME (read by Mono.Data.Sqlite as System.DateTime) where every writer
--     in the code stores 'yyyy-MM-dd' or 'yyyy-MM-dd HH:mm:ss'; TEXT where the code writes
--     Now.ToString in the current culture (FORM_LAST_DATETIME, TASK_STARTTIME) or tests
--     for '' (TASK_LAST_DATETIME), since a DATETIME column holding such text cannot be read.

BEGIN TRANSACTION;

-- ---------------------------------------------------------------------------
-- Users, roles, posts (login path)
-- ---------------------------------------------------------------------------
CREATE TABLE TUSER (
    USER_ID             TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    USER_CODE           TEXT COLLATE NOCASE,
    USER_NAME           TEXT COLLATE NOCASE,
    USER_PWD            TEXT COLLATE NOCASE,   -- MD5, 32 upper-case hex digits
    USER_ACTIVE         TEXT COLLATE NOCASE,
    USER_SITE           TEXT COLLATE NOCASE,
    USER_DEPARTMENT     TEXT COLLATE NOCASE,   -- TDEPARTMENT.DEPARTMENT_ID
    USER_ISADMIN        TEXT COLLATE NOCASE,
    USER_HS_SYSTEM      TEXT COLLATE NOCASE,
    USER_PROJECT        TEXT COLLATE NOCASE,
    USER_SIGN_HEADSHIP  TEXT COLLATE NOCASE,
    USER_EX_STR001      TEXT COLLATE NOCASE,
    USER_EX_STR002      TEXT COLLATE NOCASE,
    USER_EX_STR003      TEXT COLLATE NOCASE
);

CREATE TABLE TROLE (
    ROLE_ID         TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    ROLE_CODE       TEXT COLLATE NOCASE,
    ROLE_NAME       TEXT COLLATE NOCASE,
    ROLE_DESC       TEXT COLLATE NOCASE,
    ROLE_ACTIVE     TEXT COLLATE NOCASE,
    ROLE_HS_SYSTEM  TEXT COLLATE NOCASE,
    ROLE_MODEL      TEXT COLLATE NOCASE       -- module keys joined by '▓'
);

CREATE TABLE TROLE_USER (
    ROLEU_USER  TEXT COLLATE NOCASE,
    ROLEU_ROLE  TEXT COLLATE NOCASE,
    ROLEU_SITE  TEXT COLLATE NOCASE
);

CREATE TABLE TROLE_OBJ (
    ROLEO_ROLE            TEXT COLLATE NOCASE,
    ROLEO_SITE            TEXT COLLATE NOCASE,
    ROLEO_OBJECT          TEXT COLLATE NOCASE,
    ROLEO_OBJECT_CATALOG  TEXT COLLATE NOCASE,
    ROLEO_OBJECT_MUL      TEXT COLLATE NOCASE
);

CREATE TABLE TROLE_FIELD (
    ROLEF_ROLE      TEXT COLLATE NOCASE,
    ROLEF_FIELD     TEXT COLLATE NOCASE,
    ROLEF_TEMPLATE  TEXT COLLATE NOCASE,
    ROLEU_SITE      TEXT COLLATE NOCASE       -- written by frmTreeviewCheck.vb:1148
);

CREATE TABLE THEADSHIP (
    HEADSHIP_ID               TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    HEADSHIP_CODE             TEXT COLLATE NOCASE,
    HEADSHIP_NAME             TEXT COLLATE NOCASE,
    HEADSHIP_PARENT_HEADSHIP  TEXT COLLATE NOCASE NOT NULL DEFAULT '',
    HEADSHIP_HS_SYSTEM        TEXT COLLATE NOCASE,
    HEADSHIP_ACTIVE           TEXT COLLATE NOCASE
);

CREATE TABLE TUSER_HEADSHIP (
    USERH_USER      TEXT COLLATE NOCASE,
    USERH_HEADSHIP  TEXT COLLATE NOCASE,
    USERH_SITE      TEXT COLLATE NOCASE
);

CREATE TABLE TUSER_ONLINE (
    UO_ID         TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    UO_USER       TEXT COLLATE NOCASE,
    UO_USER_NAME  TEXT COLLATE NOCASE
);

CREATE TABLE TUSER_LOGIN (
    UL_ID        TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,   -- read back as text (frmMain.vb:533)
    UL_USER      TEXT COLLATE NOCASE,
    UL_LOGIN_PC  TEXT COLLATE NOCASE
);

-- ---------------------------------------------------------------------------
-- Organisation / master data (trees: parent '' for roots)
-- ---------------------------------------------------------------------------
CREATE TABLE TDEPARTMENT (
    DEPARTMENT_ID           TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    DEPARTMENT_CODE         TEXT COLLATE NOCASE,
    DEPARTMENT_NAME         TEXT COLLATE NOCASE,
    DEPARTMENT_PARENT_DEPT  TEXT COLLATE NOCASE NOT NULL DEFAULT '',
    DEPARTMENT_HS_SYSTEM    TEXT COLLATE NOCASE,
    DEPARTMENT_ACTIVE       TEXT COLLATE NOCASE
);

CREATE TABLE TPROJECT (
    PROJECT_ID          TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    PROJECT_CODE        TEXT COLLATE NOCASE,
    PROJECT_NAME        TEXT COLLATE NOCASE,
    PROJECT_PARENT_PRJ  TEXT COLLATE NOCASE NOT NULL DEFAULT '',
    PROJECT_HS_SYSTEM   TEXT COLLATE NOCASE,
    PROJECT_ACTIVE      TEXT COLLATE NOCASE
);

CREATE TABLE THS_SYSTEM (
    HSS_ID    TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    HSS_CODE  TEXT COLLATE NOCASE,
    HSS_NAME  TEXT COLLATE NOCASE
);

CREATE TABLE TSUBJECT_FEE (
    SUBJECTF_ID              TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    SUBJECTF_CODE            TEXT COLLATE NOCASE,
    SUBJECTF_NAME            TEXT COLLATE NOCASE,
    SUBJECTF_PARENT_SUBJECT  TEXT COLLATE NOCASE NOT NULL DEFAULT '',
    SUBJECTF_HS_SYSTEM       TEXT COLLATE NOCASE,
    SUBJECTF_ACTIVE          TEXT COLLATE NOCASE,
    SUBJECTF_REMARK          TEXT COLLATE NOCASE,
    SUBJECTF_SUB_ACC         TEXT COLLATE NOCASE,
    SUBJECTF_SUB_BUDGET      TEXT COLLATE NOCASE   -- TSUBJECT_BUDGET.SUBJECTB_ID
);

CREATE TABLE TSUBJECT_BUDGET (
    SUBJECTB_ID              TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    SUBJECTB_CODE            TEXT COLLATE NOCASE,
    SUBJECTB_NAME            TEXT COLLATE NOCASE,
    SUBJECTB_PARENT_SUBJECT  TEXT COLLATE NOCASE NOT NULL DEFAULT '',
    SUBJECTB_HS_SYSTEM       TEXT COLLATE NOCASE,
    SUBJECTB_ACTIVE          TEXT COLLATE NOCASE
);

-- Account subjects (UI 1.2.6.1). The code names only the SUBJECTA_ columns; the table name
-- lives in TB_SQL, so this name is this script's choice.
CREATE TABLE TSUBJECT_ACC (
    SUBJECTA_ID              TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    SUBJECTA_CODE            TEXT COLLATE NOCASE,
    SUBJECTA_NAME            TEXT COLLATE NOCASE,
    SUBJECTA_PARENT_SUBJECT  TEXT COLLATE NOCASE NOT NULL DEFAULT '',
    SUBJECTA_ACTIVE          TEXT COLLATE NOCASE
);

CREATE TABLE TTEMPLATE_FEE (
    TEMPLATE_FEE_TEMPLATE  TEXT COLLATE NOCASE,
    TEMPLATE_FEE_FEE       TEXT COLLATE NOCASE
);

-- Only deleted by the code (frmMainBasicData.ToolbarAndFocus.vb:51); its other columns cannot be seen.
CREATE TABLE TTEMPLATE_AUDIT_TYPE (
    TEMPLATEA_TEMPLATE  TEXT COLLATE NOCASE
);

CREATE TABLE TKD_ITEM_TYPE (
    KD_ITEMT_CODE  TEXT COLLATE NOCASE,
    KD_ITEMT_NAME  TEXT COLLATE NOCASE
);

CREATE TABLE TKDITEM_SUBACC (
    KSA_KDITEM  TEXT COLLATE NOCASE,
    KSA_SUBACC  TEXT COLLATE NOCASE
);

-- Travel subsidies (UI 1.2.1.10): the four key columns are all the code shows.
CREATE TABLE TEVECTION_SUBSIDY (
    EVECTION_SUBSIDY_TYPE   TEXT COLLATE NOCASE NOT NULL,
    EVECTION_SUBSIDY_AREA   TEXT COLLATE NOCASE NOT NULL,
    EVECTION_SUBSIDY_GRADE  TEXT COLLATE NOCASE NOT NULL,
    EVECTION_SUBSIDY_SITE   TEXT COLLATE NOCASE NOT NULL,
    PRIMARY KEY (EVECTION_SUBSIDY_TYPE, EVECTION_SUBSIDY_AREA, EVECTION_SUBSIDY_GRADE, EVECTION_SUBSIDY_SITE)
);

CREATE TABLE TCREDIT_ADJUST (
    CREDIT_ADJUST_USER   TEXT COLLATE NOCASE,
    CREDIT_ADJUST_SCORE  NUMERIC
);

-- ---------------------------------------------------------------------------
-- UI metadata
-- ---------------------------------------------------------------------------
-- UI_NAME is the caption shown for an entry (the code that shows it, UserApply, is not in
-- the source). UI_APPLY 'Y' marks an entry of the "我的应用" list, which counts its rows
-- through TDATA_SQL; UI_ACTIVE 'Y' marks a menu entry. UI_RIGHT lists role ids as "▓R1▓▓R2▓".
CREATE TABLE TUI (
    UI_MID     TEXT COLLATE NOCASE NOT NULL,
    UI_SID     TEXT COLLATE NOCASE NOT NULL,   -- the UIID / DS_ID
    UI_NAME    TEXT COLLATE NOCASE,
    UI_TYPE    TEXT COLLATE NOCASE,            -- 'M','P','I','C'
    UI_ACTIVE  TEXT COLLATE NOCASE,
    UI_APPLY   TEXT COLLATE NOCASE,
    UI_SEQ_NO  INTEGER,
    UI_RIGHT   TEXT COLLATE NOCASE,
    PRIMARY KEY (UI_MID, UI_SID)
);

CREATE TABLE TDATA_SQL (
    DS_ID   TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    DS_SQL  TEXT COLLATE NOCASE
);

CREATE TABLE TB_SQL (
    BS_ID             TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    BS_UID            TEXT COLLATE NOCASE,   -- the UIID
    BS_SQL            TEXT COLLATE NOCASE,
    BS_ROlE_ACTIVE    TEXT COLLATE NOCASE,   -- "ROlE" with a lower-case l, as the code spells it
    BS_ROlE_DEPT      TEXT COLLATE NOCASE,
    BS_ROlE_PROJ      TEXT COLLATE NOCASE,
    BS_ROlE_HSS       TEXT COLLATE NOCASE,
    BS_ROlE_TEMPLATE  TEXT COLLATE NOCASE
);

CREATE TABLE TB_FIELD (
    BF_ID         TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    BF_UIID       TEXT COLLATE NOCASE,
    BF_NAME       TEXT COLLATE NOCASE,
    BF_TYPE       TEXT COLLATE NOCASE,   -- Text|Number|Date|Other
    BF_VISUAL     TEXT COLLATE NOCASE,   -- 'Y','N','排除'
    BF_WIDTH      INTEGER,               -- divisor of the grid width, 0 hides
    BF_BACKCOLOR  TEXT COLLATE NOCASE,
    BF_FORECOLOR  TEXT COLLATE NOCASE,
    BF_BOLD       TEXT COLLATE NOCASE,
    BF_ALIGN      TEXT COLLATE NOCASE,
    BF_FORMAT     TEXT COLLATE NOCASE,
    BF_INDEX      INTEGER,
    BF_LANG_GB    TEXT COLLATE NOCASE    -- column alias: a bare identifier
);

CREATE TABLE TUI_LANG_CS (
    UIL_LANG  TEXT COLLATE NOCASE,
    UIL_SITE  TEXT COLLATE NOCASE,
    UIL_SID   TEXT COLLATE NOCASE,
    UIL_DESC  TEXT COLLATE NOCASE,
    UIL_HELP  TEXT COLLATE NOCASE,
    UIL_UIID  TEXT COLLATE NOCASE
);

CREATE TABLE TB_NEW (
    BN_ID            TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    BN_UIID          TEXT COLLATE NOCASE,
    BN_FIELD         TEXT COLLATE NOCASE,
    BN_FIELD_NAME    TEXT COLLATE NOCASE,
    BN_FIELD_TYPE    TEXT COLLATE NOCASE,
    BN_CONTROL_TYPE  TEXT COLLATE NOCASE,
    BN_DATA_TYPE     TEXT COLLATE NOCASE,
    BN_DATA_TYPEID   TEXT COLLATE NOCASE,   -- TB_ASS_DATA.BD_ID
    BN_EMPTY         TEXT COLLATE NOCASE,
    BN_DUPLICATE     TEXT COLLATE NOCASE,
    BN_FORMAT        TEXT COLLATE NOCASE,
    BN_TABLE         TEXT COLLATE NOCASE,
    BN_VALUE         TEXT COLLATE NOCASE,
    BN_NAME          TEXT COLLATE NOCASE,
    BN_QUERY         TEXT COLLATE NOCASE,
    BN_DEFAULT       TEXT COLLATE NOCASE,
    BN_INDEX         INTEGER,
    BN_OBJECT_TABLE  TEXT COLLATE NOCASE,
    BN_OBJECT_KEY    TEXT COLLATE NOCASE,
    BN_MODIFY_KEY    TEXT COLLATE NOCASE,
    BN_MODIFY        TEXT COLLATE NOCASE,
    BN_LANG_GB       TEXT COLLATE NOCASE
);

CREATE TABLE TB_QUERY (
    BQ_ID            TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    BQ_UIID          TEXT COLLATE NOCASE,
    BQ_FIELD         TEXT COLLATE NOCASE,
    BQ_FIELD_TYPE    TEXT COLLATE NOCASE,
    BQ_COMPARE       TEXT COLLATE NOCASE,
    BQ_CONTROL_TYPE  TEXT COLLATE NOCASE,
    BQ_DATA_TYPE     TEXT COLLATE NOCASE,
    BQ_DATA_TYPEID   TEXT COLLATE NOCASE,   -- TB_ASS_DATA.BD_ID
    BQ_TABLE         TEXT COLLATE NOCASE,
    BQ_VALUE         TEXT COLLATE NOCASE,
    BQ_NAME          TEXT COLLATE NOCASE,
    BQ_QUERY         TEXT COLLATE NOCASE,
    BQ_DEFAULT       TEXT COLLATE NOCASE,
    BQ_INDEX         INTEGER,
    BQ_LANG_GB       TEXT COLLATE NOCASE
);

CREATE TABLE TB_DEL (
    BD_ID     TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    BD_UIID   TEXT COLLATE NOCASE,
    BD_SQL    TEXT COLLATE NOCASE,   -- delete statements using $G_DEL_VALUE
    BD_TABLE  TEXT COLLATE NOCASE,
    BD_FIELD  TEXT COLLATE NOCASE,
    BD_INDEX  INTEGER
);

CREATE TABLE TB_CHART (
    BC_ID         TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    BC_UIID       TEXT COLLATE NOCASE,
    BC_NAME       TEXT COLLATE NOCASE,
    BC_TYPE       TEXT COLLATE NOCASE,
    BC_GROUP      TEXT COLLATE NOCASE,
    BC_DISPLAY    TEXT COLLATE NOCASE,
    BC_DATA_TYPE  TEXT COLLATE NOCASE,
    BC_VALUE      TEXT COLLATE NOCASE,
    BC_INDEX      INTEGER
);

CREATE TABLE TB_ASS_DATA (
    BD_ID       TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    BD_NAME     TEXT COLLATE NOCASE,
    BD_TYPE     TEXT COLLATE NOCASE,   -- CombBox|SupperCombBox|ComboTree
    BD_TABLE    TEXT COLLATE NOCASE,
    BD_FVALUE   TEXT COLLATE NOCASE,
    BD_FNAME    TEXT COLLATE NOCASE,
    BD_FPARENT  TEXT COLLATE NOCASE,
    BD_SQL      TEXT COLLATE NOCASE,
    BD_QUERY    TEXT COLLATE NOCASE,   -- a " and ..." suffix
    BD_DEFAULT  TEXT COLLATE NOCASE
);

CREATE TABLE TB_LOAD_DATA (
    BLD_UIID  TEXT COLLATE NOCASE,
    BLD_XML   TEXT COLLATE NOCASE
);

CREATE TABLE TUI_NEW (
    UIN_ID      TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    UIN_NAME    TEXT COLLATE NOCASE,
    UIN_PARENT  TEXT COLLATE NOCASE NOT NULL DEFAULT '',
    UIN_ROLE    TEXT COLLATE NOCASE,
    UIN_TYPE    TEXT COLLATE NOCASE,
    UIN_CLASS   TEXT COLLATE NOCASE,
    UIN_ACTIVE  TEXT COLLATE NOCASE,
    UIN_VALUE   TEXT COLLATE NOCASE
);

-- ---------------------------------------------------------------------------
-- Templates, bills, workflow, notes
-- ---------------------------------------------------------------------------
CREATE TABLE TFORM (
    FORM_ID               TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    FORM_CODE             TEXT COLLATE NOCASE,
    FORM_NAME             TEXT COLLATE NOCASE,
    FORM_REMARK           TEXT COLLATE NOCASE,
    FORM_HS               TEXT COLLATE NOCASE,
    FORM_SITE             TEXT COLLATE NOCASE,
    FORM_ACTIVE           TEXT COLLATE NOCASE,
    FORM_TYPE             TEXT COLLATE NOCASE,
    FORM_EXPENSE_TYPE     TEXT COLLATE NOCASE,
    FORM_CREATE_USER      TEXT COLLATE NOCASE,
    FORM_CREATE_DATETIME  DATETIME,
    FORM_LAST_USER        TEXT COLLATE NOCASE,
    FORM_LAST_DATETIME    TEXT COLLATE NOCASE,   -- frmFormExcel.vb:96 writes Now().ToString
    FORM_DATA_TYPE        TEXT COLLATE NOCASE,
    FORM_UNION            TEXT COLLATE NOCASE,
    FORM_UNION_TYPE       TEXT COLLATE NOCASE,
    FORM_UNION_ACTIVE     TEXT COLLATE NOCASE
);

CREATE TABLE TFORM_VERSION (
    FORMV_ID               TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    FORMV_FORM_ID          TEXT COLLATE NOCASE,
    FORMV_CODE             TEXT COLLATE NOCASE,
    FORMV_CREATE_USER      TEXT COLLATE NOCASE,
    FORMV_CREATE_DATETIME  DATETIME,
    FORMV_LAST_USER        TEXT COLLATE NOCASE,
    FORMV_LAST_DATETIME    DATETIME,
    FORMV_XML              TEXT COLLATE NOCASE,
    FORMV_XSL              TEXT COLLATE NOCASE,
    FORMV_PRINT            TEXT COLLATE NOCASE,
    FORMV_ACTIVE           TEXT COLLATE NOCASE,
    FORMV_DATA_TYPE        TEXT COLLATE NOCASE
);

CREATE TABLE TBILL (
    BILL_ID                    TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,   -- a GUID
    BILL_NO                    TEXT COLLATE NOCASE,
    BILL_HEADSHIP              TEXT COLLATE NOCASE,
    BILL_SITE                  TEXT COLLATE NOCASE,
    BILL_HS_SYSTEM             TEXT COLLATE NOCASE,
    BILL_BARCODE               TEXT COLLATE NOCASE,
    BILL_AUDIT_TYPE            TEXT COLLATE NOCASE,
    BILL_KD_ITEM               TEXT COLLATE NOCASE,
    BILL_TEMPLATE              TEXT COLLATE NOCASE,   -- TFORM_VERSION.FORMV_ID
    BILL_TEMPLATE_TYPE         TEXT COLLATE NOCASE,   -- 'T-EX','T-L'
    BILL_USER                  TEXT COLLATE NOCASE,
    BILL_SUBMIT_USER           TEXT COLLATE NOCASE,
    BILL_AMOUNT                NUMERIC,
    BILL_STRICK_AMOUNT         NUMERIC,
    BILL_ACC_AMOUNT            NUMERIC,
    BILL_CONTRACT              TEXT COLLATE NOCASE,
    BILL_AC_TEMPLATE_XSL_PATH  TEXT COLLATE NOCASE,
    BILL_AC_TEMPLATE_XML_PATH  TEXT COLLATE NOCASE,
    BILL_TEMPLATE_PATH         TEXT COLLATE NOCASE,
    BILL_OVER_BUDGET           TEXT COLLATE NOCASE,
    BILL_FLAG                  TEXT COLLATE NOCASE,   -- DFT/APP/CASH/ADT/JZ/CLOSE/NO
    BILL_IMAGE                 TEXT COLLATE NOCASE,
    BILL_BUDGET_POSSESS        NUMERIC,
    BILL_BUDGET_DEDUCT         NUMERIC,
    BILL_BUDGET_POINT          NUMERIC,
    BILL_SUBMIT_DATETIME       DATETIME,
    BILL_BUDGET_DATE           DATETIME,
    BILL_IS_APPLY              TEXT COLLATE NOCASE,
    BILL_IS_LOAN               TEXT COLLATE NOCASE,
    BILL_OK                    TEXT COLLATE NOCASE,
    BILL_CREATE_USER           TEXT COLLATE NOCASE,
    BILL_CREATE_DATE           DATETIME,
    BILL_APPLY                 TEXT COLLATE NOCASE,
    BILL_CURRENT_HEADSHIP      TEXT COLLATE NOCASE,
    BILL_IVC_HEADSHIP          TEXT COLLATE NOCASE,
    BILL_IVC_FLAG              TEXT COLLATE NOCASE,
    BILL_IVC_IMAGE             TEXT COLLATE NOCASE,
    BILL_IF_PAY                TEXT COLLATE NOCASE,
    BILL_IF_OUTPUT             TEXT COLLATE NOCASE,
    BILL_IF_CONFIRM            TEXT COLLATE NOCASE,
    BILL_IF_INCOME             TEXT COLLATE NOCASE,
    BILL_IF_INCOME_CONFIRM     TEXT COLLATE NOCASE,
    BILL_JF_FLAG               TEXT COLLATE NOCASE,
    BILL_XML_CONTENT           TEXT COLLATE NOCASE,
    BILL_LAST_USER             TEXT COLLATE NOCASE,
    BILL_LAST_DATETIME         DATETIME   -- set through a typed DataRow (busFunction.vb:154)
);

-- BILLD_ORDER is never written: SQLite numbers it on insert (max + 1), so it orders the
-- revisions of a bill by insert time.
CREATE TABLE TBILL_DATA (
    BILLD_ORDER           INTEGER PRIMARY KEY,   -- rowid: numbered on insert
    BILLD_ID              TEXT COLLATE NOCASE NOT NULL UNIQUE,
    BILLD_BILL_ID         TEXT COLLATE NOCASE,
    BILLD_XML             TEXT COLLATE NOCASE,
    BILLD_FORMV_ID        TEXT COLLATE NOCASE,
    BILLD_CREATE_USER     TEXT COLLATE NOCASE,
    BILLD_CREATE_DATE     DATETIME,
    BILLD_LAST_USER       TEXT COLLATE NOCASE,
    BILLDL_LAST_DATETIME  DATETIME,   -- spelled BILLDL_ in the code
    BILLD_TASK_ID         TEXT COLLATE NOCASE,
    BILLD_FILE            TEXT COLLATE NOCASE
);

CREATE TABLE TBILL_ATTACHMENT (
    BILLATT_ATTACHMENT_ID  TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    BILLATT_BILL_ID        TEXT COLLATE NOCASE,
    BILLATT_SRC_NAME       TEXT COLLATE NOCASE,
    BILLATT_FILE_SIZE      INTEGER,
    BILLATT_DIR            TEXT COLLATE NOCASE,
    BILLATT_CREATE_USER    TEXT COLLATE NOCASE,
    BILLATT_CREATE_DATE    DATETIME,
    BILLATT_LAST_USER      TEXT COLLATE NOCASE,
    BILLATT_LAST_DATETIME  DATETIME
);

-- Only BILLC_BILL_ID is visible; other BILLC_* columns come from the templates' messages.
CREATE TABLE TBILL_CONTENT (
    BILLC_BILL_ID  TEXT COLLATE NOCASE
);

CREATE TABLE TWFE_TASK (
    TASK_ID              TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    TASK_CODE            TEXT COLLATE NOCASE,   -- yyyyMMddHHmmss
    TASK_PROCESS_ID      TEXT COLLATE NOCASE,
    TASK_PROCESS_TYPE    TEXT COLLATE NOCASE,
    TASK_CONDTION_G_ID   TEXT COLLATE NOCASE,
    TASK_CONDTION_R_ID   TEXT COLLATE NOCASE,
    TASK_FORM_ID         TEXT COLLATE NOCASE,   -- TBILL.BILL_ID
    TASK_TYPE            TEXT COLLATE NOCASE,
    TASK_KIND            TEXT COLLATE NOCASE,
    TASK_STATUS          TEXT COLLATE NOCASE,
    TASK_PRI             TEXT COLLATE NOCASE,
    TASK_APPOINT         TEXT COLLATE NOCASE,
    TASK_OPERATER        TEXT COLLATE NOCASE,
    TASK_USER            TEXT COLLATE NOCASE,   -- "▓uid▓"
    TASK_HEADSHIP        TEXT COLLATE NOCASE,   -- "▓hid▓▓hid▓"
    TASK_USER_HEADSHIP   TEXT COLLATE NOCASE,
    TASK_STARTTIME       TEXT COLLATE NOCASE,   -- culture text (frmBillExcell.BillRecords.vb:72)
    TASK_USETIME         TEXT COLLATE NOCASE,
    TASK_ACTION          TEXT COLLATE NOCASE,
    TASK_REMARK          TEXT COLLATE NOCASE,
    TASK_SVG             TEXT COLLATE NOCASE,
    TASK_SITE            TEXT COLLATE NOCASE,
    TASK_HSS             TEXT COLLATE NOCASE,
    TASK_DOWITH          TEXT COLLATE NOCASE,
    TASK_USER_NAME       TEXT COLLATE NOCASE,
    TASK_HEADSHIP_NAME   TEXT COLLATE NOCASE,
    TASK_FLAG            INTEGER,
    TASK_LAST_USER       TEXT COLLATE NOCASE,
    TASK_LAST_DATETIME   TEXT COLLATE NOCASE,   -- '' or NULL marks a step still waiting
    TASK_RESULT          TEXT COLLATE NOCASE
);

CREATE TABLE TCHAT (
    CHAT_ID        TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    CHAT_CONTENT   TEXT COLLATE NOCASE,
    CHAT_GROUP     TEXT COLLATE NOCASE,
    CHAT_TIME      TEXT COLLATE NOCASE,
    CHAT_REMARK    TEXT COLLATE NOCASE,
    CHAT_NAME      TEXT COLLATE NOCASE,
    CHAT_RESEIVER  TEXT COLLATE NOCASE,
    CHAT_USERS     TEXT COLLATE NOCASE,
    CHAT_ICON      INTEGER,               -- 1-based image index
    CHAT_SENDER    TEXT COLLATE NOCASE,
    CHAT_BILLS     TEXT COLLATE NOCASE,
    CHAT_DATE      DATETIME,
    CHAT_FONT      TEXT COLLATE NOCASE,   -- a string the Font converter parses
    CHAT_COLOR     TEXT COLLATE NOCASE,
    CHAT_TYPE      TEXT COLLATE NOCASE    -- 'mynote','mynews'
);

-- ---------------------------------------------------------------------------
-- Views
-- ---------------------------------------------------------------------------
CREATE VIEW VUSER AS
SELECT TUSER.USER_ID, TUSER.USER_CODE, TUSER.USER_NAME, TUSER.USER_PWD, TUSER.USER_ACTIVE,
       TUSER.USER_SITE, TUSER.USER_DEPARTMENT, TDEPARTMENT.DEPARTMENT_CODE,
       TDEPARTMENT.DEPARTMENT_NAME, TUSER.USER_ISADMIN, TUSER.USER_HS_SYSTEM,
       TUSER.USER_PROJECT, TUSER.USER_SIGN_HEADSHIP,
       TUSER.USER_EX_STR001, TUSER.USER_EX_STR002, TUSER.USER_EX_STR003
FROM TUSER LEFT JOIN TDEPARTMENT ON TUSER.USER_DEPARTMENT = TDEPARTMENT.DEPARTMENT_ID;

CREATE VIEW VROLES AS
SELECT TUSER.USER_NAME, TUSER.USER_CODE,
       TROLE_USER.ROLEU_ROLE, TROLE_USER.ROLEU_USER, TROLE_USER.ROLEU_SITE,
       TROLE.ROLE_ID, TROLE.ROLE_CODE, TROLE.ROLE_MODEL, TROLE.ROLE_NAME, TROLE.ROLE_DESC,
       TROLE.ROLE_HS_SYSTEM, TROLE.ROLE_ACTIVE
FROM TROLE_USER
     INNER JOIN TROLE ON TROLE_USER.ROLEU_ROLE = TROLE.ROLE_ID
     LEFT JOIN TUSER ON TROLE_USER.ROLEU_USER = TUSER.USER_ID;

CREATE VIEW VUSER_HEADSHIP AS
SELECT TUSER_HEADSHIP.USERH_USER, TUSER_HEADSHIP.USERH_HEADSHIP, TUSER_HEADSHIP.USERH_SITE,
       THEADSHIP.HEADSHIP_ID, THEADSHIP.HEADSHIP_CODE, THEADSHIP.HEADSHIP_NAME,
       THEADSHIP.HEADSHIP_ACTIVE
FROM TUSER_HEADSHIP INNER JOIN THEADSHIP ON TUSER_HEADSHIP.USERH_HEADSHIP = THEADSHIP.HEADSHIP_ID;

CREATE VIEW VSUBJECT_FEE_LEAF AS
SELECT F.SUBJECTF_REMARK, F.SUBJECTF_NAME, F.SUBJECTF_ID, F.SUBJECTF_CODE,
       F.SUBJECTF_SUB_BUDGET, F.SUBJECTF_ACTIVE, F.SUBJECTF_HS_SYSTEM,
       F.SUBJECTF_PARENT_SUBJECT, F.SUBJECTF_SUB_ACC
FROM TSUBJECT_FEE F
WHERE NOT EXISTS (SELECT 1 FROM TSUBJECT_FEE C WHERE C.SUBJECTF_PARENT_SUBJECT = F.SUBJECTF_ID);

CREATE VIEW VTEMPLATE_DEPARTMENT_TREE AS
SELECT DEPARTMENT_PARENT_DEPT, DEPARTMENT_NAME, DEPARTMENT_ID, DEPARTMENT_CODE
FROM TDEPARTMENT WHERE DEPARTMENT_ACTIVE = 'Y';

CREATE VIEW VTEMPLATE_PROJECT_TREE AS
SELECT PROJECT_PARENT_PRJ, PROJECT_NAME, PROJECT_ID, PROJECT_CODE
FROM TPROJECT WHERE PROJECT_ACTIVE = 'Y';

CREATE VIEW VBNEW_ASS AS
SELECT TB_NEW.*, TB_ASS_DATA.BD_TABLE, TB_ASS_DATA.BD_FVALUE, TB_ASS_DATA.BD_FNAME,
       TB_ASS_DATA.BD_QUERY, TB_ASS_DATA.BD_DEFAULT, TB_ASS_DATA.BD_FPARENT
FROM TB_NEW LEFT JOIN TB_ASS_DATA ON TB_NEW.BN_DATA_TYPEID = TB_ASS_DATA.BD_ID
ORDER BY TB_NEW.BN_INDEX;

CREATE VIEW VBQUERY_ASS AS
SELECT TB_QUERY.*, TB_ASS_DATA.BD_TABLE, TB_ASS_DATA.BD_FVALUE, TB_ASS_DATA.BD_FNAME,
       TB_ASS_DATA.BD_QUERY, TB_ASS_DATA.BD_DEFAULT, TB_ASS_DATA.BD_FPARENT
FROM TB_QUERY LEFT JOIN TB_ASS_DATA ON TB_QUERY.BQ_DATA_TYPEID = TB_ASS_DATA.BD_ID;

-- One row per task of a bill. A task stands for its post (TASK_HEADSHIP) and its user (TASK_USER)
-- only until it is handled (TASK_FLAG 1): the to-do counts and lists select on those two alone,
-- 已处理 on TASK_LAST_USER. TASK_LAST is 1 on the latest task of a bill, the step that the bill
-- stands at or ended on.
CREATE VIEW VBILL_TASK AS
SELECT TBILL.*, TASK_ID, TASK_CODE, TASK_PROCESS_ID, TASK_PROCESS_TYPE, TASK_CONDTION_G_ID,
       TASK_CONDTION_R_ID, TASK_FORM_ID, TASK_TYPE, TASK_KIND, TASK_STATUS, TASK_PRI, TASK_APPOINT,
       TASK_OPERATER,
       CASE WHEN TASK_FLAG = 1 THEN '' ELSE TASK_USER END AS TASK_USER,
       CASE WHEN TASK_FLAG = 1 THEN '' ELSE TASK_HEADSHIP END AS TASK_HEADSHIP,
       TASK_USER_HEADSHIP, TASK_STARTTIME, TASK_USETIME, TASK_ACTION, TASK_REMARK, TASK_SVG,
       TASK_SITE, TASK_HSS, TASK_DOWITH, TASK_USER_NAME, TASK_HEADSHIP_NAME, TASK_FLAG,
       TASK_LAST_USER, TASK_LAST_DATETIME, TASK_RESULT,
       TWFE_TASK.rowid = (SELECT MAX(rowid) FROM TWFE_TASK N WHERE N.TASK_FORM_ID = TWFE_TASK.TASK_FORM_ID) AS TASK_LAST
FROM TBILL INNER JOIN TWFE_TASK ON TWFE_TASK.TASK_FORM_ID = TBILL.BILL_ID;

CREATE VIEW VTASK_RESULT_LIST AS
SELECT TWFE_TASK.*, TBILL.BILL_ID, TBILL.BILL_NO, TBILL.BILL_FLAG, TUSER.USER_NAME
FROM TWFE_TASK
     INNER JOIN TBILL ON TWFE_TASK.TASK_FORM_ID = TBILL.BILL_ID
     LEFT JOIN TUSER ON TWFE_TASK.TASK_LAST_USER = TUSER.USER_ID;

-- ---------------------------------------------------------------------------
-- Seed rows
-- ---------------------------------------------------------------------------
INSERT INTO THS_SYSTEM (HSS_ID, HSS_CODE, HSS_NAME) VALUES ('HS_PUBLIC', 'HS_PUBLIC', '公共');

INSERT INTO TDEPARTMENT (DEPARTMENT_ID, DEPARTMENT_CODE, DEPARTMENT_NAME, DEPARTMENT_PARENT_DEPT, DEPARTMENT_HS_SYSTEM, DEPARTMENT_ACTIVE) VALUES
    ('D0001', 'D0001', '总部', '', 'HS_PUBLIC', 'Y'),
    ('D0002', 'D0002', '财务部', 'D0001', 'HS_PUBLIC', 'Y');

-- Passwords: MD5 of the UTF-8 text, 32 upper-case hex digits (frmLG.vb:113).
-- admin / admin, zhang / 123456.
INSERT INTO TUSER (USER_ID, USER_CODE, USER_NAME, USER_PWD, USER_ACTIVE, USER_SITE, USER_DEPARTMENT, USER_ISADMIN, USER_HS_SYSTEM, USER_PROJECT, USER_SIGN_HEADSHIP, USER_EX_STR001, USER_EX_STR002, USER_EX_STR003) VALUES
    ('admin', 'admin', 'admin', '21232F297A57A5A743894A0E4A801FC3', 'Y', 'S0001', 'D0001', 'Y', 'HS_PUBLIC', '', '', '', '', ''),
    ('u001', 'zhang', '张三', 'E10ADC3949BA59ABBE56E057F20F883E', 'Y', 'S0001', 'D0002', 'N', 'HS_PUBLIC', '', '', '', '', '');

INSERT INTO TROLE (ROLE_ID, ROLE_CODE, ROLE_NAME, ROLE_DESC, ROLE_ACTIVE, ROLE_HS_SYSTEM, ROLE_MODEL) VALUES
    ('ADMIN', 'ADMIN', '系统管理员', '', 'Y', 'HS_PUBLIC', 'myself▓netbank▓budget▓report▓basicdata▓exdata▓formwf▓customer▓'),
    ('BASEUSER', 'BASEUSER', '普通用户', '', 'Y', 'HS_PUBLIC', 'myself▓formwf▓');

INSERT INTO TROLE_USER (ROLEU_USER, ROLEU_ROLE, ROLEU_SITE) VALUES
    ('admin', 'ADMIN', 'S0001'),
    ('u001', 'BASEUSER', 'S0001');

INSERT INTO THEADSHIP (HEADSHIP_ID, HEADSHIP_CODE, HEADSHIP_NAME, HEADSHIP_PARENT_HEADSHIP, HEADSHIP_HS_SYSTEM, HEADSHIP_ACTIVE) VALUES
    ('H0001', 'H0001', '管理员', '', 'HS_PUBLIC', 'Y');

INSERT INTO TUSER_HEADSHIP (USERH_USER, USERH_HEADSHIP, USERH_SITE) VALUES ('admin', 'H0001', 'S0001');

-- Entries: UI_MID|UI_SID is the item Tag "x|DS_ID" (frmMain.vb:268). The bill task lists are
-- "我的应用" entries (UI_APPLY 'Y', counted through TDATA_SQL); the basic-data screens are
-- entries for administrators only (no TDATA_SQL row), listed in "我的应用" too.
INSERT INTO TUI (UI_MID, UI_SID, UI_NAME, UI_TYPE, UI_ACTIVE, UI_APPLY, UI_SEQ_NO, UI_RIGHT) VALUES
    ('1.12.3', '1.12.3.5', '待办', 'M', 'Y', 'Y', 1, '▓ADMIN▓▓BASEUSER▓'),
    ('1.12.3', '1.12.3.3', '已处理', 'M', 'Y', 'Y', 2, '▓ADMIN▓▓BASEUSER▓'),
    ('1.12.3', '1.12.3.2', '我发布的单据', 'M', 'Y', 'Y', 3, '▓ADMIN▓▓BASEUSER▓'),
    ('1.2.1', '1.2.1.1', '部门管理', 'M', 'Y', 'Y', 11, '▓ADMIN▓'),
    ('1.2.1', '1.2.1.6', '职位管理', 'M', 'Y', 'Y', 12, '▓ADMIN▓'),
    ('1.1.1', '1.1.1.3', '角色管理', 'M', 'Y', 'Y', 13, '▓ADMIN▓'),
    ('1.12.1', '1.12.1.1', '用户管理', 'M', 'Y', 'Y', 14, '▓ADMIN▓');

-- Count queries of the "我的应用" entries: one row, the count in column 0. They count the same
-- bills as getUserApplyCount (frmMain.vb:279-310); $G_USER is replaced by getGdimValue.
INSERT INTO TDATA_SQL (DS_ID, DS_SQL) VALUES
    ('1.12.3.5', 'select count(*) as DS_COUNT from (select bill_no from VBILL_TASK where task_user like ''%▓$G_USER▓%'' or exists (select 1 from TUSER_HEADSHIP where USERH_USER = ''$G_USER'' and TASK_HEADSHIP like ''%▓'' || USERH_HEADSHIP || ''▓%'') group by bill_no) T'),
    ('1.12.3.3', 'select count(*) as DS_COUNT from (select bill_no from VBILL_TASK where task_last_user = ''$G_USER'' group by bill_no) T'),
    ('1.12.3.2', 'select count(*) as DS_COUNT from (select bill_no from VBILL_TASK where (BILL_USER = ''$G_USER'' or BILL_SUBMIT_USER = ''$G_USER'') group by bill_no) T');

-- Base selects (lower-case "from " and "order "; "where 1=1" takes the appended " and ..."
-- filters of frmMainBasicData.Loading.vb:185-211). The basic-data selects carry the names
-- their lookups show (PARENT_NAME, HSS_NAME, DEPARTMENT_NAME): the edit panel reads a combo's
-- shown text from the row (frmMainBasicData.DataListAndChecks.vb:150-154).
INSERT INTO TB_SQL (BS_ID, BS_UID, BS_SQL, BS_ROlE_ACTIVE, BS_ROlE_DEPT, BS_ROlE_PROJ, BS_ROlE_HSS, BS_ROlE_TEMPLATE) VALUES
    ('BS0001', '1.2.1.1', 'select * from (select d.*, p.DEPARTMENT_NAME as PARENT_NAME, h.HSS_NAME from TDEPARTMENT d left join TDEPARTMENT p on d.DEPARTMENT_PARENT_DEPT = p.DEPARTMENT_ID left join THS_SYSTEM h on d.DEPARTMENT_HS_SYSTEM = h.HSS_ID) T where 1=1 order by department_code', 'N', '', '', '', ''),
    ('BS0002', '1.2.1.6', 'select * from (select s.*, p.HEADSHIP_NAME as PARENT_NAME, h.HSS_NAME from THEADSHIP s left join THEADSHIP p on s.HEADSHIP_PARENT_HEADSHIP = p.HEADSHIP_ID left join THS_SYSTEM h on s.HEADSHIP_HS_SYSTEM = h.HSS_ID) T where 1=1 order by headship_code', 'N', '', '', '', ''),
    ('BS0003', '1.1.1.3', 'select * from (select r.*, h.HSS_NAME from TROLE r left join THS_SYSTEM h on r.ROLE_HS_SYSTEM = h.HSS_ID) T where 1=1 order by role_code', 'N', '', '', '', ''),
    ('BS0004', '1.12.1.1', 'select * from (select u.*, d.DEPARTMENT_NAME, h.HSS_NAME from TUSER u left join TDEPARTMENT d on u.USER_DEPARTMENT = d.DEPARTMENT_ID left join THS_SYSTEM h on u.USER_HS_SYSTEM = h.HSS_ID) T where 1=1 order by user_code', 'N', '', '', '', ''),
    ('BS0005', '1.12.3.5', 'select * from vbill_task where (TASK_HEADSHIP<>'''' or TASK_USER<>'''') order by bill_no', 'N', '', '', '', ''),
    ('BS0006', '1.12.3.3', 'select * from vbill_task where task_last_user=''$G_USER'' order by bill_no', 'N', '', '', '', ''),
    ('BS0007', '1.12.3.2', 'select * from vbill_task where TASK_LAST=1 and (bill_user=''$G_USER'' or bill_submit_user=''$G_USER'') order by bill_no', 'N', '', '', '', '');

-- The users screen: its grid needs a 用户名 column (frmMainBasicData.LinksAndExport.vb:180,198).
INSERT INTO TB_FIELD (BF_ID, BF_UIID, BF_NAME, BF_TYPE, BF_VISUAL, BF_WIDTH, BF_BACKCOLOR, BF_FORECOLOR, BF_BOLD, BF_ALIGN, BF_FORMAT, BF_INDEX, BF_LANG_GB) VALUES
    ('BF0001', '1.12.1.1', 'USER_ID', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 1, '用户ID'),
    ('BF0002', '1.12.1.1', 'USER_CODE', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 2, '用户编码'),
    ('BF0003', '1.12.1.1', 'USER_NAME', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 3, '用户名'),
    ('BF0004', '1.12.1.1', 'USER_DEPARTMENT', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 4, '部门'),
    ('BF0005', '1.12.1.1', 'USER_SITE', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 5, '站点'),
    ('BF0006', '1.12.1.1', 'USER_ACTIVE', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 6, '启用');

INSERT INTO TCHAT (CHAT_ID, CHAT_CONTENT, CHAT_GROUP, CHAT_TIME, CHAT_REMARK, CHAT_NAME, CHAT_RESEIVER, CHAT_USERS, CHAT_ICON, CHAT_SENDER, CHAT_BILLS, CHAT_DATE, CHAT_FONT, CHAT_COLOR, CHAT_TYPE) VALUES
    ('C0001', '欢迎使用 iExcel' || char(13) || char(10) || '这是演示帐套 Demo：管理员 admin（密码 admin），普通用户 zhang（密码 123456）。',
     '', '', '', 'admin', '', '', 1, 'admin', '', '2024-01-01 09:00:00', '宋体, 9pt', 'Black', 'mynews');

-- The main window's jobs: a bill that zhang submitted, waiting for admin, so that admin's
-- "待办" counts 1 (and pops the task reminder), zhang's "我发布的单据" counts 1 and zhang's start
-- page lists it among the focused bills.
INSERT INTO TBILL (BILL_ID, BILL_NO, BILL_SITE, BILL_HS_SYSTEM, BILL_USER, BILL_SUBMIT_USER, BILL_FLAG, BILL_SUBMIT_DATETIME, BILL_CREATE_USER, BILL_CREATE_DATE) VALUES
    ('B0001', '202401020001', 'S0001', 'HS_PUBLIC', 'u001', 'u001', 'APP', '2024-01-02 10:00:00', 'u001', '2024-01-02 10:00:00');
INSERT INTO TWFE_TASK (TASK_ID, TASK_FORM_ID, TASK_USER, TASK_HEADSHIP, TASK_SITE, TASK_HSS, TASK_FLAG, TASK_LAST_USER, TASK_LAST_DATETIME) VALUES
    ('T0001', 'B0001', '▓admin▓', '', 'S0001', 'HS_PUBLIC', 0, '', '');

-- ---------------------------------------------------------------------------
-- The basic-data screens (frmMainBasicData) for departments 1.2.1.1 and posts 1.2.1.6
-- (trees), roles 1.1.1.3 and users 1.12.1.1 (grids), whose entries and selects are above: their
-- columns, captions, add/edit panels (TB_NEW with their lookups in TB_ASS_DATA), query panels
-- and delete statements, and sample data.
-- ---------------------------------------------------------------------------
-- Columns. The trees' captions are left blank and come from TUI_LANG_CS (UI.vb:62).
INSERT INTO TB_FIELD (BF_ID, BF_UIID, BF_NAME, BF_TYPE, BF_VISUAL, BF_WIDTH, BF_BACKCOLOR, BF_FORECOLOR, BF_BOLD, BF_ALIGN, BF_FORMAT, BF_INDEX, BF_LANG_GB) VALUES
    ('BF0101', '1.2.1.1', 'DEPARTMENT_ID', 'Text', 'N', 0, 'White', 'Black', 'N', '', '', 1, ''),
    ('BF0102', '1.2.1.1', 'DEPARTMENT_CODE', 'Text', 'Y', 5, 'White', 'Black', 'N', '', '', 2, ''),
    ('BF0103', '1.2.1.1', 'DEPARTMENT_NAME', 'Text', 'Y', 5, 'White', 'Black', 'N', '', '', 3, ''),
    ('BF0104', '1.2.1.1', 'DEPARTMENT_PARENT_DEPT', 'Text', 'N', 0, 'White', 'Black', 'N', '', '', 4, ''),
    ('BF0105', '1.2.1.1', 'PARENT_NAME', 'Text', 'Y', 5, 'White', 'Black', 'N', '', '', 5, ''),
    ('BF0106', '1.2.1.1', 'DEPARTMENT_HS_SYSTEM', 'Text', 'N', 0, 'White', 'Black', 'N', '', '', 6, ''),
    ('BF0107', '1.2.1.1', 'HSS_NAME', 'Text', 'Y', 5, 'White', 'Black', 'N', '', '', 7, ''),
    ('BF0108', '1.2.1.1', 'DEPARTMENT_ACTIVE', 'Text', 'Y', 5, 'White', 'Black', 'N', '', '', 8, ''),
    ('BF0201', '1.2.1.6', 'HEADSHIP_ID', 'Text', 'N', 0, 'White', 'Black', 'N', '', '', 1, ''),
    ('BF0202', '1.2.1.6', 'HEADSHIP_CODE', 'Text', 'Y', 5, 'White', 'Black', 'N', '', '', 2, ''),
    ('BF0203', '1.2.1.6', 'HEADSHIP_NAME', 'Text', 'Y', 5, 'White', 'Black', 'N', '', '', 3, ''),
    ('BF0204', '1.2.1.6', 'HEADSHIP_PARENT_HEADSHIP', 'Text', 'N', 0, 'White', 'Black', 'N', '', '', 4, ''),
    ('BF0205', '1.2.1.6', 'PARENT_NAME', 'Text', 'Y', 5, 'White', 'Black', 'N', '', '', 5, ''),
    ('BF0206', '1.2.1.6', 'HEADSHIP_HS_SYSTEM', 'Text', 'N', 0, 'White', 'Black', 'N', '', '', 6, ''),
    ('BF0207', '1.2.1.6', 'HSS_NAME', 'Text', 'Y', 5, 'White', 'Black', 'N', '', '', 7, ''),
    ('BF0208', '1.2.1.6', 'HEADSHIP_ACTIVE', 'Text', 'Y', 5, 'White', 'Black', 'N', '', '', 8, ''),
    ('BF0301', '1.1.1.3', 'ROLE_ID', 'Text', 'N', 0, 'White', 'Black', 'N', '', '', 1, '角色ID'),
    ('BF0302', '1.1.1.3', 'ROLE_CODE', 'Text', 'Y', 5, 'White', 'Black', 'Y', '', '', 2, '角色编码'),
    ('BF0303', '1.1.1.3', 'ROLE_NAME', 'Text', 'Y', 5, 'White', 'Black', 'N', '', '', 3, '角色名称'),
    ('BF0304', '1.1.1.3', 'ROLE_DESC', 'Text', 'Y', 3, 'White', 'Black', 'N', '', '', 4, '说明'),
    ('BF0305', '1.1.1.3', 'ROLE_HS_SYSTEM', 'Text', 'N', 0, 'White', 'Black', 'N', '', '', 5, '核算体系ID'),
    ('BF0306', '1.1.1.3', 'HSS_NAME', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 6, '核算体系'),
    ('BF0307', '1.1.1.3', 'ROLE_ACTIVE', 'Text', 'Y', 8, 'White', 'Black', 'N', '', '', 7, '启用'),
    ('BF0007', '1.12.1.1', 'DEPARTMENT_NAME', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 7, '部门名称'),
    ('BF0008', '1.12.1.1', 'USER_HS_SYSTEM', 'Text', 'N', 0, 'White', 'Black', 'N', '', '', 8, '核算体系ID'),
    ('BF0009', '1.12.1.1', 'HSS_NAME', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 9, '核算体系');

INSERT INTO TUI_LANG_CS (UIL_LANG, UIL_SITE, UIL_SID, UIL_DESC, UIL_HELP, UIL_UIID) VALUES
    ('GB', 'S0001', 'DEPARTMENT_ID', '部门ID', '', '1.2.1.1'),
    ('GB', 'S0001', 'DEPARTMENT_CODE', '部门编码', '', '1.2.1.1'),
    ('GB', 'S0001', 'DEPARTMENT_NAME', '部门名称', '', '1.2.1.1'),
    ('GB', 'S0001', 'DEPARTMENT_PARENT_DEPT', '上级部门ID', '', '1.2.1.1'),
    ('GB', 'S0001', 'DEPARTMENT_HS_SYSTEM', '核算体系ID', '', '1.2.1.1'),
    ('GB', 'S0001', 'DEPARTMENT_ACTIVE', '启用', '', '1.2.1.1'),
    ('GB', 'S0001', 'HEADSHIP_ID', '职位ID', '', '1.2.1.6'),
    ('GB', 'S0001', 'HEADSHIP_CODE', '职位编码', '', '1.2.1.6'),
    ('GB', 'S0001', 'HEADSHIP_NAME', '职位名称', '', '1.2.1.6'),
    ('GB', 'S0001', 'HEADSHIP_PARENT_HEADSHIP', '上级职位ID', '', '1.2.1.6'),
    ('GB', 'S0001', 'HEADSHIP_HS_SYSTEM', '核算体系ID', '', '1.2.1.6'),
    ('GB', 'S0001', 'HEADSHIP_ACTIVE', '启用', '', '1.2.1.6'),
    ('GB', 'S0001', 'PARENT_NAME', '上级', '', ''),
    ('GB', 'S0001', 'HSS_NAME', '核算体系', '', '');

-- Lookups of the panels: BD_QUERY is a " and ..." suffix.
INSERT INTO TB_ASS_DATA (BD_ID, BD_NAME, BD_TYPE, BD_TABLE, BD_FVALUE, BD_FNAME, BD_FPARENT, BD_SQL, BD_QUERY, BD_DEFAULT) VALUES
    ('BD0001', '部门', 'ComboTree', 'TDEPARTMENT', 'DEPARTMENT_ID', 'DEPARTMENT_NAME', 'DEPARTMENT_PARENT_DEPT', '', ' and DEPARTMENT_ACTIVE=''Y''', ''),
    ('BD0002', '职位', 'ComboTree', 'THEADSHIP', 'HEADSHIP_ID', 'HEADSHIP_NAME', 'HEADSHIP_PARENT_HEADSHIP', '', ' and HEADSHIP_ACTIVE=''Y''', ''),
    ('BD0003', '核算体系', 'CombBox', 'THS_SYSTEM', 'HSS_ID', 'HSS_NAME', '', '', '', ''),
    ('BD0004', '核算体系(多选)', 'SupperCombBox', 'THS_SYSTEM', 'HSS_ID', 'HSS_NAME', '', '', '', '');

-- Add/edit panels. BN_EMPTY 'N': required; BN_DUPLICATE 'N': no repeated value; BN_MODIFY 'N':
-- read-only when editing; BN_FIELD_NAME: the column that shows a lookup's text.
INSERT INTO TB_NEW (BN_ID, BN_UIID, BN_FIELD, BN_FIELD_NAME, BN_FIELD_TYPE, BN_CONTROL_TYPE, BN_DATA_TYPE, BN_DATA_TYPEID, BN_EMPTY, BN_DUPLICATE, BN_FORMAT, BN_TABLE, BN_VALUE, BN_NAME, BN_QUERY, BN_DEFAULT, BN_INDEX, BN_OBJECT_TABLE, BN_OBJECT_KEY, BN_MODIFY_KEY, BN_MODIFY, BN_LANG_GB) VALUES
    ('BN0101', '1.2.1.1', 'DEPARTMENT_CODE', 'DEPARTMENT_CODE', 'Text', 'TextBox', '', '', 'N', 'N', '', '', '', '', '', '', 1, 'TDEPARTMENT', 'DEPARTMENT_ID', '', 'Y', '部门编码'),
    ('BN0102', '1.2.1.1', 'DEPARTMENT_NAME', 'DEPARTMENT_NAME', 'Text', 'TextBox', '', '', 'N', 'Y', '', '', '', '', '', '', 2, 'TDEPARTMENT', 'DEPARTMENT_ID', '', 'Y', '部门名称'),
    ('BN0103', '1.2.1.1', 'DEPARTMENT_PARENT_DEPT', 'PARENT_NAME', 'Text', 'ComboTree', '', 'BD0001', 'Y', 'Y', '', '', '', '', '', '', 3, 'TDEPARTMENT', 'DEPARTMENT_ID', '', 'Y', '上级部门'),
    ('BN0104', '1.2.1.1', 'DEPARTMENT_HS_SYSTEM', 'HSS_NAME', 'Text', 'CombBox', '', 'BD0003', 'N', 'Y', '', '', '', '', '', '', 4, 'TDEPARTMENT', 'DEPARTMENT_ID', '', 'Y', '核算体系'),
    ('BN0105', '1.2.1.1', 'DEPARTMENT_ACTIVE', 'DEPARTMENT_ACTIVE', 'Text', 'CheckBox', '', '', 'Y', 'Y', '', '', '', '', '', '', 5, 'TDEPARTMENT', 'DEPARTMENT_ID', '', 'Y', '启用'),
    ('BN0201', '1.2.1.6', 'HEADSHIP_CODE', 'HEADSHIP_CODE', 'Text', 'TextBox', '', '', 'N', 'N', '', '', '', '', '', '', 1, 'THEADSHIP', 'HEADSHIP_ID', '', 'Y', '职位编码'),
    ('BN0202', '1.2.1.6', 'HEADSHIP_NAME', 'HEADSHIP_NAME', 'Text', 'TextBox', '', '', 'N', 'Y', '', '', '', '', '', '', 2, 'THEADSHIP', 'HEADSHIP_ID', '', 'Y', '职位名称'),
    ('BN0203', '1.2.1.6', 'HEADSHIP_PARENT_HEADSHIP', 'PARENT_NAME', 'Text', 'ComboTree', '', 'BD0002', 'Y', 'Y', '', '', '', '', '', '', 3, 'THEADSHIP', 'HEADSHIP_ID', '', 'Y', '上级职位'),
    ('BN0204', '1.2.1.6', 'HEADSHIP_HS_SYSTEM', 'HSS_NAME', 'Text', 'CombBox', '', 'BD0003', 'N', 'Y', '', '', '', '', '', '', 4, 'THEADSHIP', 'HEADSHIP_ID', '', 'Y', '核算体系'),
    ('BN0205', '1.2.1.6', 'HEADSHIP_ACTIVE', 'HEADSHIP_ACTIVE', 'Text', 'CheckBox', '', '', 'Y', 'Y', '', '', '', '', '', '', 5, 'THEADSHIP', 'HEADSHIP_ID', '', 'Y', '启用'),
    ('BN0301', '1.1.1.3', 'ROLE_CODE', 'ROLE_CODE', 'Text', 'TextBox', '', '', 'N', 'N', '', '', '', '', '', '', 1, 'TROLE', 'ROLE_ID', '', 'Y', '角色编码'),
    ('BN0302', '1.1.1.3', 'ROLE_NAME', 'ROLE_NAME', 'Text', 'TextBox', '', '', 'N', 'N', '', '', '', '', '', '', 2, 'TROLE', 'ROLE_ID', '', 'Y', '角色名称'),
    ('BN0303', '1.1.1.3', 'ROLE_DESC', 'ROLE_DESC', 'Text', 'TextBox', '', '', 'Y', 'Y', '', '', '', '', '', '', 3, 'TROLE', 'ROLE_ID', '', 'Y', '说明'),
    ('BN0304', '1.1.1.3', 'ROLE_HS_SYSTEM', 'HSS_NAME', 'Text', 'CombBox', '', 'BD0003', 'N', 'Y', '', '', '', '', '', '', 4, 'TROLE', 'ROLE_ID', '', 'Y', '核算体系'),
    ('BN0305', '1.1.1.3', 'ROLE_ACTIVE', 'ROLE_ACTIVE', 'Text', 'CheckBox', '', '', 'Y', 'Y', '', '', '', '', '', '', 5, 'TROLE', 'ROLE_ID', '', 'Y', '启用'),
    ('BN0401', '1.12.1.1', 'USER_ID', 'USER_ID', 'Text', 'TextBox', '', '', 'N', 'N', '', '', '', '', '', '', 1, 'TUSER', 'USER_ID', '', 'N', '用户ID'),
    ('BN0402', '1.12.1.1', 'USER_CODE', 'USER_CODE', 'Text', 'TextBox', '', '', 'N', 'N', '', '', '', '', '', '', 2, 'TUSER', 'USER_ID', '', 'Y', '用户编码'),
    ('BN0403', '1.12.1.1', 'USER_NAME', 'USER_NAME', 'Text', 'TextBox', '', '', 'N', 'N', '', '', '', '', '', '', 3, 'TUSER', 'USER_ID', '', 'Y', '用户名'),
    ('BN0404', '1.12.1.1', 'USER_DEPARTMENT', 'DEPARTMENT_NAME', 'Text', 'ComboTree', '', 'BD0001', 'N', 'Y', '', '', '', '', '', '', 4, 'TUSER', 'USER_ID', '', 'Y', '部门'),
    ('BN0405', '1.12.1.1', 'USER_HS_SYSTEM', 'HSS_NAME', 'Text', 'CombBox', '', 'BD0003', 'N', 'Y', '', '', '', '', '', '', 5, 'TUSER', 'USER_ID', '', 'Y', '核算体系'),
    ('BN0406', '1.12.1.1', 'USER_SITE', 'USER_SITE', 'Text', 'TextBox', '', '', 'N', 'Y', '', '', '', '', '', '', 6, 'TUSER', 'USER_ID', '', 'Y', '站点'),
    ('BN0407', '1.12.1.1', 'USER_ACTIVE', 'USER_ACTIVE', 'Text', 'CheckBox', '', '', 'Y', 'Y', '', '', '', '', '', '', 7, 'TUSER', 'USER_ID', '', 'Y', '启用');

-- Query panels (the trees are rebuilt from the narrowed list).
INSERT INTO TB_QUERY (BQ_ID, BQ_UIID, BQ_FIELD, BQ_FIELD_TYPE, BQ_COMPARE, BQ_CONTROL_TYPE, BQ_DATA_TYPE, BQ_DATA_TYPEID, BQ_TABLE, BQ_VALUE, BQ_NAME, BQ_QUERY, BQ_DEFAULT, BQ_INDEX, BQ_LANG_GB) VALUES
    ('BQ0101', '1.2.1.1', 'DEPARTMENT_NAME', 'Text', 'like', 'TextBox', '', '', '', '', '', '', '', 1, '部门名称'),
    ('BQ0102', '1.2.1.1', 'DEPARTMENT_HS_SYSTEM', 'Text', 'in', 'SupperCombBox', '', 'BD0004', '', '', '', '', '', 2, '核算体系'),
    ('BQ0201', '1.2.1.6', 'HEADSHIP_NAME', 'Text', 'like', 'TextBox', '', '', '', '', '', '', '', 1, '职位名称'),
    ('BQ0202', '1.2.1.6', 'HEADSHIP_HS_SYSTEM', 'Text', 'in', 'SupperCombBox', '', 'BD0004', '', '', '', '', '', 2, '核算体系'),
    ('BQ0301', '1.1.1.3', 'ROLE_CODE', 'Text', 'like', 'TextBox', '', '', '', '', '', '', '', 1, '角色编码'),
    ('BQ0302', '1.1.1.3', 'ROLE_NAME', 'Text', 'like', 'TextBox', '', '', '', '', '', '', '', 2, '角色名称'),
    ('BQ0303', '1.1.1.3', 'ROLE_HS_SYSTEM', 'Text', 'in', 'SupperCombBox', '', 'BD0004', '', '', '', '', '', 3, '核算体系'),
    ('BQ0401', '1.12.1.1', 'USER_CODE', 'Text', 'like', 'TextBox', '', '', '', '', '', '', '', 1, '用户编码'),
    ('BQ0402', '1.12.1.1', 'USER_NAME', 'Text', 'like', 'TextBox', '', '', '', '', '', '', '', 2, '用户名'),
    ('BQ0403', '1.12.1.1', 'USER_DEPARTMENT', 'Text', '=', 'ComboTree', '', 'BD0001', '', '', '', '', '', 3, '部门');

-- Delete statements; $G_DEL_VALUE is the key of the row or node. A tree runs one statement
-- (frmMainBasicData.ToolbarAndFocus.vb:94 joins them without a separator).
INSERT INTO TB_DEL (BD_ID, BD_UIID, BD_SQL, BD_TABLE, BD_FIELD, BD_INDEX) VALUES
    ('BDL101', '1.2.1.1', 'delete from TDEPARTMENT where DEPARTMENT_ID=''$G_DEL_VALUE''', 'TDEPARTMENT', 'DEPARTMENT_ID', 1),
    ('BDL201', '1.2.1.6', 'delete from THEADSHIP where HEADSHIP_ID=''$G_DEL_VALUE''', 'THEADSHIP', 'HEADSHIP_ID', 1),
    ('BDL301', '1.1.1.3', 'delete from TROLE where ROLE_ID=''$G_DEL_VALUE''', 'TROLE', 'ROLE_ID', 1),
    ('BDL302', '1.1.1.3', 'delete from TROLE_USER where ROLEU_ROLE=''$G_DEL_VALUE''', 'TROLE', 'ROLE_ID', 2),
    ('BDL303', '1.1.1.3', 'delete from TROLE_OBJ where ROLEO_ROLE=''$G_DEL_VALUE''', 'TROLE', 'ROLE_ID', 3),
    ('BDL401', '1.12.1.1', 'delete from TUSER where USER_ID=''$G_DEL_VALUE''', 'TUSER', 'USER_ID', 1),
    ('BDL402', '1.12.1.1', 'delete from TROLE_USER where ROLEU_USER=''$G_DEL_VALUE''', 'TUSER', 'USER_ID', 2),
    ('BDL403', '1.12.1.1', 'delete from TUSER_HEADSHIP where USERH_USER=''$G_DEL_VALUE''', 'TUSER', 'USER_ID', 3);

-- Sample data. lisi and wangwu log in with 123456.
INSERT INTO TDEPARTMENT (DEPARTMENT_ID, DEPARTMENT_CODE, DEPARTMENT_NAME, DEPARTMENT_PARENT_DEPT, DEPARTMENT_HS_SYSTEM, DEPARTMENT_ACTIVE) VALUES
    ('D0003', 'D0003', '人事部', 'D0001', 'HS_PUBLIC', 'Y'),
    ('D0004', 'D0004', '销售部', 'D0001', 'HS_PUBLIC', 'Y'),
    ('D0005', 'D0005', '华东销售部', 'D0004', 'HS_PUBLIC', 'Y'),
    ('D0006', 'D0006', '市场部', 'D0001', 'HS_PUBLIC', 'N');

INSERT INTO THEADSHIP (HEADSHIP_ID, HEADSHIP_CODE, HEADSHIP_NAME, HEADSHIP_PARENT_HEADSHIP, HEADSHIP_HS_SYSTEM, HEADSHIP_ACTIVE) VALUES
    ('H0007', 'H0007', '总经理', '', 'HS_PUBLIC', 'Y'),
    ('H0003', 'H0003', '财务经理', 'H0007', 'HS_PUBLIC', 'Y'),
    ('H0004', 'H0004', '会计', 'H0003', 'HS_PUBLIC', 'Y'),
    ('H0005', 'H0005', '销售经理', 'H0007', 'HS_PUBLIC', 'Y'),
    ('H0006', 'H0006', '出纳', 'H0003', 'HS_PUBLIC', 'N');

INSERT INTO TROLE (ROLE_ID, ROLE_CODE, ROLE_NAME, ROLE_DESC, ROLE_ACTIVE, ROLE_HS_SYSTEM, ROLE_MODEL) VALUES
    ('R0001', 'FINANCE', '财务人员', '报销审核与付款', 'Y', 'HS_PUBLIC', 'myself▓formwf▓budget▓'),
    ('R0002', 'APPROVER', '审批人', '单据审批', 'Y', 'HS_PUBLIC', 'myself▓formwf▓');

INSERT INTO TUSER (USER_ID, USER_CODE, USER_NAME, USER_PWD, USER_ACTIVE, USER_SITE, USER_DEPARTMENT, USER_ISADMIN, USER_HS_SYSTEM, USER_PROJECT, USER_SIGN_HEADSHIP, USER_EX_STR001, USER_EX_STR002, USER_EX_STR003) VALUES
    ('u002', 'lisi', '李四', 'E10ADC3949BA59ABBE56E057F20F883E', 'Y', 'S0001', 'D0003', 'N', 'HS_PUBLIC', '', '', '', '', ''),
    ('u003', 'wangwu', '王五', 'E10ADC3949BA59ABBE56E057F20F883E', 'Y', 'S0001', 'D0005', 'N', 'HS_PUBLIC', '', '', '', '', '');

INSERT INTO TROLE_USER (ROLEU_USER, ROLEU_ROLE, ROLEU_SITE) VALUES
    ('u002', 'BASEUSER', 'S0001'),
    ('u003', 'BASEUSER', 'S0001'),
    ('u003', 'R0001', 'S0001');

INSERT INTO TUSER_HEADSHIP (USERH_USER, USERH_HEADSHIP, USERH_SITE) VALUES ('u003', 'H0005', 'S0001');
-- The "我的应用" entry that designs a new bill template. UI_TYPE 'C' opens frmBillExcell
-- with mType "newdesign" (Tag = UI_SID, Show in the main DockPanel); no count query.
INSERT INTO TUI (UI_MID, UI_SID, UI_NAME, UI_TYPE, UI_ACTIVE, UI_APPLY, UI_SEQ_NO, UI_RIGHT) VALUES
    ('1.4', '1.4.5', '新建模板', 'C', 'Y', 'Y', 4, '▓ADMIN▓');
-- The bill life cycle: the second approving user, 李四 (lisi / 123456), in the post 部门经理,
-- and the captions of the bill task lists; a double-click on a row opens the bill of its 单号
-- (frmMainBasicData.GridAndQueryPanel.vb:318).
INSERT INTO THEADSHIP (HEADSHIP_ID, HEADSHIP_CODE, HEADSHIP_NAME, HEADSHIP_PARENT_HEADSHIP, HEADSHIP_HS_SYSTEM, HEADSHIP_ACTIVE) VALUES
    ('H0002', 'H0002', '部门经理', '', 'HS_PUBLIC', 'Y');
INSERT INTO TUSER_HEADSHIP (USERH_USER, USERH_HEADSHIP, USERH_SITE) VALUES ('u002', 'H0002', 'S0001');
INSERT INTO TB_FIELD (BF_ID, BF_UIID, BF_NAME, BF_TYPE, BF_VISUAL, BF_WIDTH, BF_BACKCOLOR, BF_FORECOLOR, BF_BOLD, BF_ALIGN, BF_FORMAT, BF_INDEX, BF_LANG_GB) VALUES
    ('BF0701', '1.12.3.5', 'BILL_NO', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 1, '单号'),
    ('BF0702', '1.12.3.5', 'TASK_HEADSHIP_NAME', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 2, '审批岗位'),
    ('BF0703', '1.12.3.5', 'TASK_USER_NAME', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 3, '发送人'),
    ('BF0704', '1.12.3.5', 'TASK_STARTTIME', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 4, '发送时间'),
    ('BF0705', '1.12.3.5', 'TASK_RESULT', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 5, '审批结果'),
    ('BF0706', '1.12.3.5', 'BILL_FLAG', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 6, '单据状态'),
    ('BF0711', '1.12.3.3', 'BILL_NO', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 1, '单号'),
    ('BF0712', '1.12.3.3', 'TASK_HEADSHIP_NAME', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 2, '审批岗位'),
    ('BF0713', '1.12.3.3', 'TASK_RESULT', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 3, '审批结果'),
    ('BF0714', '1.12.3.3', 'TASK_LAST_DATETIME', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 4, '审批时间'),
    ('BF0715', '1.12.3.3', 'BILL_FLAG', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 5, '单据状态'),
    ('BF0721', '1.12.3.2', 'BILL_NO', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 1, '单号'),
    ('BF0722', '1.12.3.2', 'TASK_HEADSHIP_NAME', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 2, '审批岗位'),
    ('BF0723', '1.12.3.2', 'TASK_RESULT', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 3, '审批结果'),
    ('BF0724', '1.12.3.2', 'BILL_SUBMIT_DATETIME', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 4, '提单日期'),
    ('BF0725', '1.12.3.2', 'BILL_FLAG', 'Text', 'Y', 6, 'White', 'Black', 'N', '', '', 5, '单据状态');

COMMIT;
