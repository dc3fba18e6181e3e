-- BF.sql: schema and start-up data of BF.mdb (an SQLite file despite the name).
-- Build a new database with:  sqlite3 BF.mdb < BF.sql
-- Conventions: text columns are TEXT COLLATE NOCASE (text compares ignore case);
-- AutoNumber ids are INTEGER PRIMARY KEY AUTOINCREMENT; Yes/No columns are BIT;
-- DATETIME values are text 'yyyy-MM-dd HH:mm:ss' (time only: '1899-12-30 HH:mm:ss').
-- [Language].ID is case-sensitive on purpose: Out/OUT and Type/TYPE are separate keys.

BEGIN TRANSACTION;

CREATE TABLE [Language] (
    ID      TEXT NOT NULL PRIMARY KEY,
    ENGLISH TEXT COLLATE NOCASE,
    CHT     TEXT COLLATE NOCASE,
    CHS     TEXT COLLATE NOCASE
);

CREATE TABLE [Table] (
    [Table] TEXT COLLATE NOCASE NOT NULL,
    Fiel    TEXT COLLATE NOCASE NOT NULL,
    ENGLISH TEXT COLLATE NOCASE,
    CHT     TEXT COLLATE NOCASE,
    CHS     TEXT COLLATE NOCASE,
    PRIMARY KEY ([Table], Fiel)
);

CREATE TABLE SYSTEM_P (
    sp_name     TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    parameter_1 TEXT COLLATE NOCASE NOT NULL DEFAULT '0',
    parameter_2 TEXT COLLATE NOCASE NOT NULL DEFAULT '0'
);

CREATE TABLE SETTING (
    [key]   TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    [value] INTEGER NOT NULL DEFAULT 0
);

CREATE TABLE UserData (
    USER_ID        INTEGER PRIMARY KEY,
    USER_PW        TEXT COLLATE NOCASE,
    DESIGNATION_ID INTEGER,
    DEPARTMENT_ID  INTEGER,
    FIRSTNAME      TEXT COLLATE NOCASE,
    LASTNAME       TEXT COLLATE NOCASE,
    GROUP_ID       INTEGER,
    STATUS         INTEGER,
    WORK_MODE      INTEGER,
    WORK_START     TEXT COLLATE NOCASE,
    WORK_END       TEXT COLLATE NOCASE,
    EMPLOYEE_ID    TEXT COLLATE NOCASE,
    CARD_STATE     INTEGER,
    CARD_START     DATETIME,
    CARD_END       DATETIME,
    FINGER_NUM     INTEGER,
    FINGER1        BLOB,
    FINGER2        BLOB,
    REGDATE        DATETIME,
    REGUSER        TEXT COLLATE NOCASE,
    REGISTER_MODE  INTEGER,
    OVERWRITE      INTEGER NOT NULL DEFAULT 0
);

CREATE TABLE UserTerm (
    TERMINAL_ID TEXT COLLATE NOCASE,
    USER_ID     INTEGER
);

CREATE TABLE TerminalInfo (
    TERMINAL_ID       TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    TERMINAL_TITLE    TEXT COLLATE NOCASE,
    TERMINAL_NAME     TEXT COLLATE NOCASE,
    FP_VERIFICATION   INTEGER,
    DOOR_CONTROL      INTEGER,
    MASTER_SLAVE      INTEGER,
    SUPERC_IP         TEXT COLLATE NOCASE,
    ACCESSORY         INTEGER,
    EXTERNAL_READER   INTEGER,
    WG_INPUT          INTEGER,
    WG_OUTPUT         INTEGER,
    WG_OUTPUT_FORMAT  INTEGER,
    MAINTAIN_TIME     TEXT COLLATE NOCASE,
    CARD_DISPLAY      INTEGER,
    DOUBLE_CLOCK      INTEGER,
    DOUBLE_CLOCK_TIME INTEGER,
    KEYIN_CARD        INTEGER,
    RECORD_FAIL_EVENT INTEGER,
    LATE_TIME         INTEGER,
    FUNCTIONKEY_MODE  INTEGER,
    SCREEN_SAVER      INTEGER,
    SECURITY_LEVEL    INTEGER,
    DUP_FP            INTEGER,
    TYPE              TEXT COLLATE NOCASE,
    TERMINAL_IP       TEXT COLLATE NOCASE,
    TERMINAL_SUBNET   TEXT COLLATE NOCASE,
    TERMINAL_GATEWAY  TEXT COLLATE NOCASE,
    TERMINAL_DNS      TEXT COLLATE NOCASE,
    CONNECTION_PORT   INTEGER,
    TMPSIZE           INTEGER,
    KEY_SWITCH        INTEGER,
    CONN_KEY          TEXT COLLATE NOCASE,
    REG_USERS         INTEGER DEFAULT 0
);

CREATE TABLE DoorLog (
    LOGID               INTEGER PRIMARY KEY AUTOINCREMENT,
    TERMINAL_ID         TEXT COLLATE NOCASE,
    LOG_DAY             DATETIME,
    LOG_TIME            DATETIME,
    USER_ID             INTEGER,
    ACCESS_INDICATION   TEXT COLLATE NOCASE,
    VERIFICATION_SOURCE TEXT COLLATE NOCASE,
    VERIFY              TEXT COLLATE NOCASE,
    FUNCTION_KEY        INTEGER,
    SLAVE_TID           INTEGER,
    DOOR_NUMBER         INTEGER
);

CREATE TABLE Department (
    DEPARTMENT_ID   INTEGER PRIMARY KEY,
    DEPARTMENT_NAME TEXT COLLATE NOCASE
);

CREATE TABLE Designation (
    DESIGNATION_ID   INTEGER PRIMARY KEY,
    DESIGNATION_NAME TEXT COLLATE NOCASE
);

CREATE TABLE FkeyData (
    FKEY_IDX    INTEGER PRIMARY KEY,
    FUNCKEY     TEXT COLLATE NOCASE NOT NULL DEFAULT '',
    NUMBERKEY   INTEGER NOT NULL DEFAULT 0,
    FKEY_NAME   TEXT COLLATE NOCASE NOT NULL DEFAULT '',
    DESCRIPTION TEXT COLLATE NOCASE
);

CREATE TABLE Holiday (
    HOLIDAY_ID   INTEGER PRIMARY KEY,
    HOLIDAY_MON  INTEGER,
    HOLIDAY_DAY  INTEGER,
    HOLIDAY_NAME TEXT COLLATE NOCASE
);

CREATE TABLE Timeset (
    TIME_ID  INTEGER PRIMARY KEY,
    TIME_SET TEXT COLLATE NOCASE
);

CREATE TABLE Timezone (
    TIMEZONE_ID   INTEGER PRIMARY KEY,
    TIMEZONE_NAME TEXT COLLATE NOCASE,
    MON1          INTEGER,
    MON2          INTEGER,
    MON3          INTEGER,
    TUES1         INTEGER,
    TUES2         INTEGER,
    TUES3         INTEGER,
    WED1          INTEGER,
    WED2          INTEGER,
    WED3          INTEGER,
    THUR1         INTEGER,
    THUR2         INTEGER,
    THUR3         INTEGER,
    FRI1          INTEGER,
    FRI2          INTEGER,
    FRI3          INTEGER,
    SAT1          INTEGER,
    SAT2          INTEGER,
    SAT3          INTEGER,
    SUN1          INTEGER,
    SUN2          INTEGER,
    SUN3          INTEGER,
    HOL1          INTEGER,
    HOL2          INTEGER,
    HOL3          INTEGER
);

CREATE TABLE Groupt (
    GID         INTEGER PRIMARY KEY,
    GROUP_NAME  TEXT COLLATE NOCASE,
    TIMEZONE    INTEGER,
    DOOR        TEXT COLLATE NOCASE,
    TERMINAL_ID TEXT COLLATE NOCASE
);

CREATE TABLE Group_1 (
    GID        INTEGER,
    TID        TEXT COLLATE NOCASE,
    TIMEZONE   INTEGER,
    DOOR_1     INTEGER NOT NULL DEFAULT 0,
    DOOR_2     INTEGER NOT NULL DEFAULT 0,
    GROUP_NAME TEXT COLLATE NOCASE
);

CREATE TABLE FLOOR (
    FLOORID INTEGER PRIMARY KEY AUTOINCREMENT,
    GID     INTEGER
);

CREATE TABLE Door (
    UID             INTEGER PRIMARY KEY,
    TID             TEXT COLLATE NOCASE,
    DOOR_ID         TEXT COLLATE NOCASE,
    DOOR_NAME       TEXT COLLATE NOCASE,
    LOCK_TIME       INTEGER,
    OPEN_TIME       INTEGER,
    CARD_PW         INTEGER,
    NOLOCK          INTEGER,
    OPEN_BUTTON     INTEGER,
    FP_PW           INTEGER,
    ANTI_PASS_IN    INTEGER,
    ANTI_PASS_OUT   INTEGER,
    RELAY_TRIGGER   INTEGER,
    DOOR_TYPE       INTEGER,
    IN_READER_TYPE  INTEGER,
    OUT_READER_TYPE INTEGER,
    DOUBLE_BADGE    INTEGER,
    DOUBLE_APPLIED  INTEGER,
    ACCESS_LOG      INTEGER
);

CREATE TABLE Privilege (
    USER_ID    TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
    PW         TEXT COLLATE NOCASE,
    PRIV_VALUE TEXT COLLATE NOCASE
);

CREATE TABLE AutoLog (
    AutoID  INTEGER PRIMARY KEY AUTOINCREMENT,
    [Time]  DATETIME,
    Message TEXT COLLATE NOCASE
);

CREATE TABLE AutoBakRule (
    uid            INTEGER PRIMARY KEY AUTOINCREMENT,
    TERMINAL_GROUP TEXT COLLATE NOCASE,
    EVERY_MODE     TEXT COLLATE NOCASE,
    BAK_DAY        INTEGER,
    BAK_HOUR       INTEGER,
    BAK_MIN        INTEGER,
    AUTO_CONF      BIT NOT NULL DEFAULT 0,
    AUTO_DEL       BIT NOT NULL DEFAULT 0
);

-- UI texts, one row per Parameter.ini key. CHT and CHS hold the English text for now.
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('0~255M', '(0~255 minutes)', '(0~255 minutes)', '(0~255 minutes)');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('1~255', 'Sec (1~255, 10 = factory default)', 'Sec (1~255, 10 = factory default)', 'Sec (1~255, 10 = factory default)');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('24HourFormat', '(24-hour format)', '(24-hour format)', '(24-hour format)');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('ADIF', ' Add failed', ' Add failed', ' Add failed');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('ADIS', ' Added successfully', ' Added successfully', ' Added successfully');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('ATIF', 'Adding the time zone failed', 'Adding the time zone failed', 'Adding the time zone failed');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('ATIS', 'Time zone added successfully', 'Time zone added successfully', 'Time zone added successfully');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('AUTO1', 'Auto export: ', 'Auto export: ', 'Auto export: ');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('AYSTDD', 'Are you sure you want to delete the selected data?', 'Are you sure you want to delete the selected data?', 'Are you sure you want to delete the selected data?');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('AccessControl', 'Access Control', 'Access Control', 'Access Control');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Accessory', 'Accessory', 'Accessory', 'Accessory');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Add', 'Add', 'Add', 'Add');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('AddAgain', 'Please add the terminal again', 'Please add the terminal again', 'Please add the terminal again');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Add_Dep', 'Add Department', 'Add Department', 'Add Department');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Add_Des', 'Add Designation', 'Add Designation', 'Add Designation');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Add_Door', 'Add Door', 'Add Door', 'Add Door');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Add_Functionkey', 'Add Function Key', 'Add Function Key', 'Add Function Key');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Add_Group', 'Add Group', 'Add Group', 'Add Group');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Add_Hol', 'Add Holiday', 'Add Holiday', 'Add Holiday');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Add_Privilege', 'Add Privilege', 'Add Privilege', 'Add Privilege');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Add_Terminal', 'Add Terminal', 'Add Terminal', 'Add Terminal');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Add_Time', 'Add Time Zone', 'Add Time Zone', 'Add Time Zone');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Add_User', 'Add User', 'Add User', 'Add User');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Allowed', 'Allowed', 'Allowed', 'Allowed');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Anti_Pass', 'Anti-Passback Level', 'Anti-Passback Level', 'Anti-Passback Level');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Application', 'Application', 'Application', 'Application');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Att', 'Attendance', 'Attendance', 'Attendance');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Auto', 'Auto', 'Auto', 'Auto');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('AutoBak', 'Auto Backup', 'Auto Backup', 'Auto Backup');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('AutoLog', 'Auto Backup Log', 'Auto Backup Log', 'Auto Backup Log');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Auto_del', 'Delete logs in terminal after download', 'Delete logs in terminal after download', 'Delete logs in terminal after download');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('BDIF', 'Backup failed', 'Backup failed', 'Backup failed');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('BDIS', 'Backup successful', 'Backup successful', 'Backup successful');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('BF30', 'BF30', 'BF30', 'BF30');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('BF603', 'BF603', 'BF603', 'BF603');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Bak', 'Backup', 'Backup', 'Backup');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Both', 'Both', 'Both', 'Both');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('C+P', 'Card + PIN Time Zone', 'Card + PIN Time Zone', 'Card + PIN Time Zone');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('CDCNTD', 'The default data cannot be deleted', 'The default data cannot be deleted', 'The default data cannot be deleted');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('CE', 'This card number already exists', 'This card number already exists', 'This card number already exists');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('CF', 'Capture failed', 'Capture failed', 'Capture failed');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('CIDDisplay', 'Card ID Display Format', 'Card ID Display Format', 'Card ID Display Format');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('CP', 'Reader closed successfully', 'Reader closed successfully', 'Reader closed successfully');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Cancel', 'Cancel', 'Cancel', 'Cancel');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('CarParkAccess', 'Car Park Access', 'Car Park Access', 'Car Park Access');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('CardDisplaySetting', 'Card Display Setting', 'Card Display Setting', 'Card Display Setting');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('CardLimited_10', 'The card number cannot be greater than 4294967295', 'The card number cannot be greater than 4294967295', 'The card number cannot be greater than 4294967295');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('CardLimited_8', 'The card number cannot be greater than FFFFFFFF', 'The card number cannot be greater than FFFFFFFF', 'The card number cannot be greater than FFFFFFFF');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('CardLimited_Company', 'The company number cannot be greater than 65535', 'The company number cannot be greater than 65535', 'The company number cannot be greater than 65535');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('CardLimited_Id', 'The ID number cannot be greater than 65535', 'The ID number cannot be greater than 65535', 'The ID number cannot be greater than 65535');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Card_Check', 'Card Expiry', 'Card Expiry', 'Card Expiry');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Card_NO', 'Card No.', 'Card No.', 'Card No.');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Card_Start', 'Card Start', 'Card Start', 'Card Start');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Card_Status', 'Card Status', 'Card Status', 'Card Status');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Cclose', 'Close', 'Close', 'Close');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Cformat', 'Format', 'Format', 'Format');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('CheckLog', 'View Log', 'View Log', 'View Log');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Checked', 'Select All', 'Select All', 'Select All');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('ChooseTer', 'Choose Terminal', 'Choose Terminal', 'Choose Terminal');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Clear', 'Clear', 'Clear', 'Clear');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Close', 'Close', 'Close', 'Close');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Code', 'Facility Code + ID', 'Facility Code + ID', 'Facility Code + ID');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Comm', 'Communication', 'Communication', 'Communication');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('CompanyNum', 'Company and Employee Number', 'Company and Employee Number', 'Company and Employee Number');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Conf', 'Export logs after download', 'Export logs after download', 'Export logs after download');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('ConfSave', 'Save Settings', 'Save Settings', 'Save Settings');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Confirm', 'Confirm', 'Confirm', 'Confirm');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Confset', 'Export Format Settings', 'Export Format Settings', 'Export Format Settings');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Conn_Key', 'Connection Key', 'Connection Key', 'Connection Key');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Connect', 'Open', 'Open', 'Open');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Corresponding_Fiel', 'Corresponding Field', 'Corresponding Field', 'Corresponding Field');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Cread', 'Read', 'Read', 'Read');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Cwrite', 'Write', 'Write', 'Write');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('DEPIIF', 'No free department ID is left', 'No free department ID is left', 'No free department ID is left');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('DIIF', 'No free designation ID is left', 'No free designation ID is left', 'No free designation ID is left');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('DINV', 'The DNS address is not valid', 'The DNS address is not valid', 'The DNS address is not valid');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('DIT', 'Data to terminal', 'Data to terminal', 'Data to terminal');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('DU', 'Deleting user', 'Deleting user', 'Deleting user');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Daily', 'Daily', 'Daily', 'Daily');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Data', 'Data', 'Data', 'Data');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Date', 'Date', 'Date', 'Date');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Day', 'Day', 'Day', 'Day');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('DayLog', 'Daily Log', 'Daily Log', 'Daily Log');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Dbbak', 'Database Backup', 'Database Backup', 'Database Backup');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Decimal', 'Decimal', 'Decimal', 'Decimal');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Default2', '(Default: 2)', '(Default: 2)', '(Default: 2)');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Default26', '(Default: 26 bits)', '(Default: 26 bits)', '(Default: 26 bits)');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Default34', '(Default: 34 bits)', '(Default: 34 bits)', '(Default: 34 bits)');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('DefaultOut', '(Default: OUT)', '(Default: OUT)', '(Default: OUT)');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Del', 'Delete', 'Delete', 'Delete');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('DelAll', 'Delete All', 'Delete All', 'Delete All');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('DelLog', 'Delete Logs in Terminal', 'Delete Logs in Terminal', 'Delete Logs in Terminal');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('DelT', 'Delete in Terminal', 'Delete in Terminal', 'Delete in Terminal');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Del_User_Terminal', 'Delete Users in Terminal', 'Delete Users in Terminal', 'Delete Users in Terminal');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Delter', 'Delete in Terminal', 'Delete in Terminal', 'Delete in Terminal');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Department', 'Department', 'Department', 'Department');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Department_Name', 'Department Name', 'Department Name', 'Department Name');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Designation', 'Designation', 'Designation', 'Designation');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Designation_Name', 'Designation Name', 'Designation Name', 'Designation Name');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Disable', 'Disable', 'Disable', 'Disable');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Disallowed', 'Disallowed', 'Disallowed', 'Disallowed');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Disconnect', ' disconnected', ' disconnected', ' disconnected');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Door', 'Door', 'Door', 'Door');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('DoorAccess', 'Door Access', 'Door Access', 'Door Access');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Door_Name', 'Door Name', 'Door Name', 'Door Name');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Door_Number', 'Door Number', 'Door Number', 'Door Number');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Door_Open', 'Door Open Delay Time', 'Door Open Delay Time', 'Door Open Delay Time');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Door_Set', 'Door Set', 'Door Set', 'Door Set');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Door_Type', 'Door Type', 'Door Type', 'Door Type');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('DoubleClock', 'Double Clock-in Control', 'Double Clock-in Control', 'Double Clock-in Control');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Double_Badge', 'Double Badge Control Time Zone', 'Double Badge Control Time Zone', 'Double Badge Control Time Zone');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Double_Badge_Applied', 'Applied On', 'Applied On', 'Applied On');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('DownAll', 'Download All Logs', 'Download All Logs', 'Download All Logs');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('DownAllUser', 'Download All Users', 'Download All Users', 'Download All Users');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('DownNew', 'Download New Logs', 'Download New Logs', 'Download New Logs');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('DownOneUser', 'Download One User', 'Download One User', 'Download One User');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Download', 'Download to PC', 'Download to PC', 'Download to PC');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Download_PC', 'Download to PC', 'Download to PC', 'Download to PC');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('DuplicaFP', 'Duplicate FP Enrolled', 'Duplicate FP Enrolled', 'Duplicate FP Enrolled');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('EF', 'Enroll failed', 'Enroll failed', 'Enroll failed');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('EIIE', 'Please enter the user ID', 'Please enter the user ID', 'Please enter the user ID');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('EL', 'Failed', 'Failed', 'Failed');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('ERR', 'Please complete the settings', 'Please complete the settings', 'Please complete the settings');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('ES', 'Enroll successful', 'Enroll successful', 'Enroll successful');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Edit', 'Edit', 'Edit', 'Edit');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Employee_id', 'Employee ID', 'Employee ID', 'Employee ID');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Enable', 'Enable', 'Enable', 'Enable');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('End_Day', 'End Date', 'End Date', 'End Date');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Error_Conn', 'Connection error', 'Connection error', 'Connection error');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Event', 'Illegal Access Event', 'Illegal Access Event', 'Illegal Access Event');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Every_Mode', 'Every', 'Every', 'Every');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('ExReader', 'External Reader', 'External Reader', 'External Reader');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Exit', 'Exit', 'Exit', 'Exit');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Exit_Button', 'Exit Button Time Zone', 'Exit Button Time Zone', 'Exit Button Time Zone');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Expect', 'Preview', 'Preview', 'Preview');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Explore', 'Browse', 'Browse', 'Browse');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('F+P', 'Finger + PIN Time Zone', 'Finger + PIN Time Zone', 'Finger + PIN Time Zone');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('FNG', 'Please enroll a fingerprint', 'Please enroll a fingerprint', 'Please enroll a fingerprint');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('FOP', 'Finger or Password', 'Finger or Password', 'Finger or Password');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('FP', 'FP', 'FP', 'FP');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('FacilityAndId', '(Company max 5 digits, ID max 5 digits)', '(Company max 5 digits, ID max 5 digits)', '(Company max 5 digits, ID max 5 digits)');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Fail', ' failed', ' failed', ' failed');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Fiel', 'File Name', 'File Name', 'File Name');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Fiel_Limit', 'Field Limit', 'Field Limit', 'Field Limit');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Fielname', 'File Name Prefix', 'File Name Prefix', 'File Name Prefix');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('File', 'File', 'File', 'File');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Filename', 'File Name', 'File Name', 'File Name');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Find', 'Found', 'Found', 'Found');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Finger', 'Finger', 'Finger', 'Finger');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Finger1', 'Finger 1', 'Finger 1', 'Finger 1');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Finger2', 'Finger 2', 'Finger 2', 'Finger 2');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('FirstName', 'First Name', 'First Name', 'First Name');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('First_time', 'First Time', 'First Time', 'First Time');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('FormatErro', 'Format error', 'Format error', 'Format error');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Format_d', 'Card formatted successfully', 'Card formatted successfully', 'Card formatted successfully');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Format_f', 'Card format failed', 'Card format failed', 'Card format failed');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Fri', 'Friday', 'Friday', 'Friday');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Functionkey', 'Function Key', 'Function Key', 'Function Key');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('FunctionkeyMode', 'Function Key Trigger Mode', 'Function Key Trigger Mode', 'Function Key Trigger Mode');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Functionkey_Name', 'Function Key Name', 'Function Key Name', 'Function Key Name');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('GIIF', 'No free group ID is left', 'No free group ID is left', 'No free group ID is left');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('GINV', 'The gateway is not valid', 'The gateway is not valid', 'The gateway is not valid');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('GateWay', 'Gateway', 'Gateway', 'Gateway');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('GetAll', 'Show All', 'Show All', 'Show All');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Group', 'Group', 'Group', 'Group');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Group_Name', 'Group Name', 'Group Name', 'Group Name');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Hex', 'Hexadecimal', 'Hexadecimal', 'Hexadecimal');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Holiday', 'Holiday', 'Holiday', 'Holiday');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Holiday_Name', 'Holiday Name', 'Holiday Name', 'Holiday Name');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Hour', 'Hour', 'Hour', 'Hour');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('IAPIE', 'The user ID or password is wrong', 'The user ID or password is wrong', 'The user ID or password is wrong');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('ICTF', 'Do you want to overwrite it', 'Do you want to overwrite it', 'Do you want to overwrite it');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('IE', ' already exists in the terminal', ' already exists in the terminal', ' already exists in the terminal');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('IER', ' Setting error', ' Setting error', ' Setting error');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('IF', ' Failed', ' Failed', ' Failed');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('IINV', 'The IP address is not valid', 'The IP address is not valid', 'The IP address is not valid');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('IN', 'IN', 'IN', 'IN');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('INE', 'This field cannot be empty', 'This field cannot be empty', 'This field cannot be empty');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('INITT', ' is not in the terminal', ' is not in the terminal', ' is not in the terminal');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('INL', ' has no new logs', ' has no new logs', ' has no new logs');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('IP', 'IP Address', 'IP Address', 'IP Address');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('IS', ' Succeeded', ' Succeeded', ' Succeeded');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('ISF', ' failed to delete the logs', ' failed to delete the logs', ' failed to delete the logs');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('ISS', ' logs deleted successfully', ' logs deleted successfully', ' logs deleted successfully');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Ignored', 'Ignored', 'Ignored', 'Ignored');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Info', 'Info', 'Info', 'Info');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Install', 'Out Reader Type', 'Out Reader Type', 'Out Reader Type');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Ipseacher', 'IP Searcher', 'IP Searcher', 'IP Searcher');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('IsDelAll', 'Are you sure you want to delete all logs', 'Are you sure you want to delete all logs', 'Are you sure you want to delete all logs');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('KeyInID', 'Disable Key-in ID', 'Disable Key-in ID', 'Disable Key-in ID');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('LCDSleepTime', 'LCD Sleep Time', 'LCD Sleep Time', 'LCD Sleep Time');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('LIF', 'Import failed. ', 'Import failed. ', 'Import failed. ');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('LIUIS', 'User data imported successfully', 'User data imported successfully', 'User data imported successfully');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('LLFTIF', 'Loading logs from the file failed!', 'Loading logs from the file failed!', 'Loading logs from the file failed!');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('LLFTIS', 'Logs loaded from the file successfully!', 'Logs loaded from the file successfully!', 'Logs loaded from the file successfully!');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('LSTINV', 'The LCD sleep time is not valid', 'The LCD sleep time is not valid', 'The LCD sleep time is not valid');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('LTINV', 'The allowed late-in limit is not valid', 'The allowed late-in limit is not valid', 'The allowed late-in limit is not valid');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('LVSTINV', 'The time after the last verified scan is not valid', 'The time after the last verified scan is not valid', 'The time after the last verified scan is not valid');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('LabelDepartment', 'By Department', 'By Department', 'By Department');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('LastLog', 'Last Log', 'Last Log', 'Last Log');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('LastScan', 'After the Last Verified Scan', 'After the Last Verified Scan', 'After the Last Verified Scan');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Last_time', 'Last Time', 'Last Time', 'Last Time');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Late', 'Late', 'Late', 'Late');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('LateTime', 'Allowed Late-in Limit', 'Allowed Late-in Limit', 'Allowed Late-in Limit');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Lead_in', 'Import', 'Import', 'Import');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Lead_in_User', 'Import User Data', 'Import User Data', 'Import User Data');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Leave_Early', 'Leave Early', 'Leave Early', 'Leave Early');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('LiftAccess', 'Lift Access', 'Lift Access', 'Lift Access');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Loadfile', 'Load', 'Load', 'Load');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Loadlog', 'Load Logs from File', 'Load Logs from File', 'Load Logs from File');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Lock_Release', 'Lock Release Time', 'Lock Release Time', 'Lock Release Time');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Lock_Time', 'Lock Release Time Zone', 'Lock Release Time Zone', 'Lock Release Time Zone');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Log', 'Access Log', 'Access Log', 'Access Log');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Log1', ' records', ' records', ' records');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('LogCount', 'Log Count', 'Log Count', 'Log Count');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('LogDeleteFail', ' Delete failed', ' Delete failed', ' Delete failed');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('LogDeleted', ' Deleted successfully', ' Deleted successfully', ' Deleted successfully');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Log_Start_End', 'First and Last Logs', 'First and Last Logs', 'First and Last Logs');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Login', 'Login', 'Login', 'Login');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('M7C', '(Max 7 characters)', '(Max 7 characters)', '(Max 7 characters)');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('MDIF', 'Modify failed', 'Modify failed', 'Modify failed');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('MDIS', 'Modified successfully', 'Modified successfully', 'Modified successfully');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('MOHD', ' mode needs a fingerprint or a password', ' mode needs a fingerprint or a password', ' mode needs a fingerprint or a password');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('MS', 'Master/Slave', 'Master/Slave', 'Master/Slave');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('MTIF', 'Modifying the time zone failed', 'Modifying the time zone failed', 'Modifying the time zone failed');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('MTINV', 'The maintenance time is not valid', 'The maintenance time is not valid', 'The maintenance time is not valid');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('MTIS', 'Time zone modified successfully', 'Time zone modified successfully', 'Time zone modified successfully');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('MainTime', 'Maintenance Time', 'Maintenance Time', 'Maintenance Time');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_AutoBackupSetup', 'Auto Backup Setup', 'Auto Backup Setup', 'Auto Backup Setup');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_Backup', 'Backup', 'Backup', 'Backup');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_ConfSave', 'Export Format', 'Export Format', 'Export Format');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_DBBackup', 'Database Backup', 'Database Backup', 'Database Backup');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_Department', 'Department', 'Department', 'Department');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_Designation', 'Designation', 'Designation', 'Designation');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_Doorset', 'Door Set', 'Door Set', 'Door Set');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_Exit', 'Exit', 'Exit', 'Exit');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_Functionkey', 'Function Key Define', 'Function Key Define', 'Function Key Define');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_Group', 'Group', 'Group', 'Group');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_HistoryLog', 'Access Log', 'Access Log', 'Access Log');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_Holiday', 'Holiday', 'Holiday', 'Holiday');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_IPSeacher', 'IP Searcher', 'IP Searcher', 'IP Searcher');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_OtherTools', 'Other Tools', 'Other Tools', 'Other Tools');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_Privilege', 'Privilege', 'Privilege', 'Privilege');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_Restore', 'Restore', 'Restore', 'Restore');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_Shift', 'Shift Arrangement', 'Shift Arrangement', 'Shift Arrangement');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_SystemSetup', 'System Setup', 'System Setup', 'System Setup');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_TerminalInfo', 'Terminal Info', 'Terminal Info', 'Terminal Info');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_Timezone', 'Time Zone', 'Time Zone', 'Time Zone');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_UserData', 'User Data', 'User Data', 'User Data');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_User_Backup', 'User Data Backup', 'User Data Backup', 'User Data Backup');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Main_Usertransfer', 'User Data Transfer', 'User Data Transfer', 'User Data Transfer');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Maindoor', ' Main Door', ' Main Door', ' Main Door');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Manual', 'Manual', 'Manual', 'Manual');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Max10', '(Max 10 characters)', '(Max 10 characters)', '(Max 10 characters)');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Max10Card', 'The card number can have at most 10 digits', 'The card number can have at most 10 digits', 'The card number can have at most 10 digits');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Max10Card_Comp', 'The card number can have at most 10 digits', 'The card number can have at most 10 digits', 'The card number can have at most 10 digits');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Max20', '(Max 20 characters)', '(Max 20 characters)', '(Max 20 characters)');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Max255', '(Minutes, max 255)', '(Minutes, max 255)', '(Minutes, max 255)');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Max5Card_Company', 'The company number can have at most 5 digits', 'The company number can have at most 5 digits', 'The company number can have at most 5 digits');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Max5Card_Id', 'The ID number can have at most 5 digits', 'The ID number can have at most 5 digits', 'The ID number can have at most 5 digits');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Max7', '(Max 15 characters, 7 for Chinese)', '(Max 15 characters, 7 for Chinese)', '(Max 15 characters, 7 for Chinese)');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Max86400', '(Seconds, max 86400)', '(Seconds, max 86400)', '(Seconds, max 86400)');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Max8Card', 'The card number can have at most 8 hex digits', 'The card number can have at most 8 hex digits', 'The card number can have at most 8 hex digits');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Message', 'Message', 'Message', 'Message');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Minute', 'Minute', 'Minute', 'Minute');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Mod_Dep', 'Modify Department', 'Modify Department', 'Modify Department');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Mod_Des', 'Modify Designation', 'Modify Designation', 'Modify Designation');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Mod_Door', 'Modify Door', 'Modify Door', 'Modify Door');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Mod_Functionkey', 'Modify Function Key', 'Modify Function Key', 'Modify Function Key');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Mod_Group', 'Modify Group', 'Modify Group', 'Modify Group');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Mod_Hol', 'Modify Holiday', 'Modify Holiday', 'Modify Holiday');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Mod_Privilege', 'Modify Privilege', 'Modify Privilege', 'Modify Privilege');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Mod_Terminal', 'Modify Terminal', 'Modify Terminal', 'Modify Terminal');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Mod_Time', 'Modify Time Zone', 'Modify Time Zone', 'Modify Time Zone');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Mod_User', 'Modify User', 'Modify User', 'Modify User');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Modify', 'Modify', 'Modify', 'Modify');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Mon', 'Monday', 'Monday', 'Monday');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Month', 'Month', 'Month', 'Month');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Most_10', '(Max 10 digits)', '(Max 10 digits)', '(Max 10 digits)');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Most_15', '(Max 15 characters)', '(Max 15 characters)', '(Max 15 characters)');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Most_6_10', '(6~10 characters)', '(6~10 characters)', '(6~10 characters)');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Most_8', '(Max 8 hex digits)', '(Max 8 hex digits)', '(Max 8 hex digits)');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('NBDE', 'NBDE', 'NBDE', 'NBDE');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('NBDF', 'The backup database file was not found', 'The backup database file was not found', 'The backup database file was not found');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('NDIS', 'No data is selected', 'No data is selected', 'No data is selected');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('NINV', 'The name is not valid', 'The name is not valid', 'The name is not valid');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('NTIS', 'No terminal is selected', 'No terminal is selected', 'No terminal is selected');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Name', 'Name', 'Name', 'Name');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('No', 'No', 'No', 'No');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('NoData', 'No data', 'No data', 'No data');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('None', 'None', 'None', 'None');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Number', 'Number', 'Number', 'Number');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('OFST', 'Output file saved: ', 'Output file saved: ', 'Output file saved: ');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('OIF', 'Opening the reader failed', 'Opening the reader failed', 'Opening the reader failed');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('OIS', 'Reader opened successfully', 'Reader opened successfully', 'Reader opened successfully');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('ONA', ' (authentication failed, please use a new card)', ' (authentication failed, please use a new card)', ' (authentication failed, please use a new card)');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('OUT', 'OUT', 'OUT', 'OUT');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Off-line', 'Offline', 'Offline', 'Offline');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Online', 'Online', 'Online', 'Online');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Open', 'Open', 'Open', 'Open');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Other', 'Other', 'Other', 'Other');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Out', 'Out', 'Out', 'Out');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('OutFormat', 'Output Format', 'Output Format', 'Output Format');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Outport', 'Export', 'Export', 'Export');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('OutputLog', 'Export Log', 'Export Log', 'Export Log');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Overtime', 'Overtime', 'Overtime', 'Overtime');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('PIE', 'The two passwords are different', 'The two passwords are different', 'The two passwords are different');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('PIN', 'The password must have at least 6 characters', 'The password must have at least 6 characters', 'The password must have at least 6 characters');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('PINV', 'The port is not valid', 'The port is not valid', 'The port is not valid');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('PYF', 'Press your finger', 'Press your finger', 'Press your finger');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Password', 'Password', 'Password', 'Password');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Password2', 'Confirm Password', 'Confirm Password', 'Confirm Password');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Please', 'Please go ', 'Please go ', 'Please go ');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('PleaseEnter', 'Please enter the ', 'Please enter the ', 'Please enter the ');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('PleaseEnterCard', 'Please enter the card number', 'Please enter the card number', 'Please enter the card number');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Port', 'Port', 'Port', 'Port');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Privilege', 'Privilege', 'Privilege', 'Privilege');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Query', 'Query', 'Query', 'Query');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('REIS', 'Restore successful', 'Restore successful', 'Restore successful');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('RIE', 'Reading the card failed', 'Reading the card failed', 'Reading the card failed');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('RIS', 'Card read successfully', 'Card read successfully', 'Card read successfully');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('RUISS', 'Registered user counts refreshed successfully', 'Registered user counts refreshed successfully', 'Registered user counts refreshed successfully');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Raw', 'Raw Data', 'Raw Data', 'Raw Data');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Reader', 'Reader', 'Reader', 'Reader');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Reader_Type', 'In Reader Type', 'In Reader Type', 'In Reader Type');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Recorded', 'Recorded', 'Recorded', 'Recorded');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Reflesh', 'Refresh', 'Refresh', 'Refresh');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('RegDate', 'Reg. Date', 'Reg. Date', 'Reg. Date');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Restore', 'Restore', 'Restore', 'Restore');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('RestoreDB', 'Restore Database', 'Restore Database', 'Restore Database');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Road', 'Folder', 'Folder', 'Folder');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('SET', 'Set', 'Set', 'Set');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('SIF', ' Settings could not be saved', ' Settings could not be saved', ' Settings could not be saved');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('SINV', 'The subnet mask is not valid', 'The subnet mask is not valid', 'The subnet mask is not valid');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('SIS', ' Settings saved successfully', ' Settings saved successfully', ' Settings saved successfully');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('SL', ' Saved', ' Saved', ' Saved');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('SLIF', 'Saving the logs failed', 'Saving the logs failed', 'Saving the logs failed');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('SLIS', 'Logs saved successfully', 'Logs saved successfully', 'Logs saved successfully');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('SND', 'No data found', 'No data found', 'No data found');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Sat', 'Saturday', 'Saturday', 'Saturday');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Save', 'Save', 'Save', 'Save');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Score', 'Score', 'Score', 'Score');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('SecurityLevel', 'FP Security Level', 'FP Security Level', 'FP Security Level');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('SelectReader', 'Select Reader', 'Select Reader', 'Select Reader');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Send', 'Send', 'Send', 'Send');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Sets', ' to set', ' to set', ' to set');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Standalone', 'Standalone', 'Standalone', 'Standalone');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Start', 'Start', 'Start', 'Start');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Start_Day', 'Start Date', 'Start Date', 'Start Date');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Status', 'Status', 'Status', 'Status');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('SubnetMast', 'Subnet Mask', 'Subnet Mask', 'Subnet Mask');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Success', ' successful', ' successful', ' successful');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Sun', 'Sunday', 'Sunday', 'Sunday');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('SuperIP', 'IP Address of Super Master or Master', 'IP Address of Super Master or Master', 'IP Address of Super Master or Master');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Symbol', 'Symbol', 'Symbol', 'Symbol');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('System', 'System', 'System', 'System');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('TCWD', 'Writing data to the card failed', 'Writing data to the card failed', 'Writing data to the card failed');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('TDHE', 'This data already exists', 'This data already exists', 'This data already exists');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('TDINM', 'This data cannot be modified', 'This data cannot be modified', 'This data cannot be modified');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('TFHE', 'The file already exists', 'The file already exists', 'The file already exists');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('TFMHV', 'Please enter the file name', 'Please enter the file name', 'Please enter the file name');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('TFNE', 'The file does not exist', 'The file does not exist', 'The file does not exist');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('TIIF', 'No free time set ID is left', 'No free time set ID is left', 'No free time set ID is left');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('TIINV', 'The terminal ID is not valid', 'The terminal ID is not valid', 'The terminal ID is not valid');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('TNINV', 'The time zone name is not valid', 'The time zone name is not valid', 'The time zone name is not valid');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('TNNIE', 'The time zone name already exists', 'The time zone name already exists', 'The time zone name already exists');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('TPID', 'The two passwords are different', 'The two passwords are different', 'The two passwords are different');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('TTNMHV', 'Please enter the table name', 'Please enter the table name', 'Please enter the table name');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('TYPE', 'File Type', 'File Type', 'File Type');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('TZIIF', 'No free time zone ID is left', 'No free time zone ID is left', 'No free time zone ID is left');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Table', 'Table', 'Table', 'Table');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('TerInfo', ' Terminal Info', ' Terminal Info', ' Terminal Info');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('TerIsDel', 'The terminal of this group has been deleted', 'The terminal of this group has been deleted', 'The terminal of this group has been deleted');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Terminal', 'Terminal', 'Terminal', 'Terminal');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Thur', 'Thursday', 'Thursday', 'Thursday');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Tid', 'Terminal ID', 'Terminal ID', 'Terminal ID');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Time', 'Time Sync', 'Time Sync', 'Time Sync');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('TimeAttendance', 'Time Attendance', 'Time Attendance', 'Time Attendance');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Timezone', 'Time Zone', 'Time Zone', 'Time Zone');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Timezone_Name', 'Time Zone Name', 'Time Zone Name', 'Time Zone Name');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Title', 'Title', 'Title', 'Title');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Tmpsize', 'Template Size', 'Template Size', 'Template Size');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('To', 'to ', 'to ', 'to ');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Top', 'Showing', 'Showing', 'Showing');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Total', ' Total', ' Total', ' Total');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('TotalData', 'Total Records', 'Total Records', 'Total Records');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('TotalDel', 'Deleted: ', 'Deleted: ', 'Deleted: ');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('TotalPage', 'Total Pages', 'Total Pages', 'Total Pages');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Trigger', 'Relay Trigger', 'Relay Trigger', 'Relay Trigger');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Tues', 'Tuesday', 'Tuesday', 'Tuesday');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Type', 'Terminal Type', 'Terminal Type', 'Terminal Type');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('UDTIF', 'User data transfer failed', 'User data transfer failed', 'User data transfer failed');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('UDTIS', 'User data transfer successful', 'User data transfer successful', 'User data transfer successful');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('UISNV', 'The user ID is not valid', 'The user ID is not valid', 'The user ID is not valid');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('UIT', 'Users in terminal', 'Users in terminal', 'Users in terminal');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('UU', 'Uploading user', 'Uploading user', 'Uploading user');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('UnChecked', 'Clear All', 'Clear All', 'Clear All');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Up_Terminal', 'Upload to Terminal', 'Upload to Terminal', 'Upload to Terminal');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Updata', 'Upload', 'Upload', 'Upload');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('UpdataC', 'Download', 'Download', 'Download');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Upload', 'Upload to Terminal', 'Upload to Terminal', 'Upload to Terminal');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Use', 'Use', 'Use', 'Use');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('User', 'User', 'User', 'User');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('UserAll', 'All Users', 'All Users', 'All Users');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('UserData', 'User Data', 'User Data', 'User Data');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('UserOne', 'One User', 'One User', 'One User');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('User_id', 'User ID', 'User ID', 'User ID');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('VerificationMode', 'FP Verification Mode', 'FP Verification Mode', 'FP Verification Mode');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('WG26mode', 'Wiegand 26', 'Wiegand 26', 'Wiegand 26');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('WG34mode', 'Wiegand 34', 'Wiegand 34', 'Wiegand 34');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('WGInt', 'Wiegand Input', 'Wiegand Input', 'Wiegand Input');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('WGOut', 'Wiegand Output', 'Wiegand Output', 'Wiegand Output');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('WIE', 'Writing the card failed', 'Writing the card failed', 'Writing the card failed');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('WIS', 'Card written successfully', 'Card written successfully', 'Card written successfully');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Wed', 'Wednesday', 'Wednesday', 'Wednesday');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Work', 'Work', 'Work', 'Work');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Work_Mode', 'Work Mode', 'Work Mode', 'Work Mode');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Work_Time', 'Work Time', 'Work Time', 'Work Time');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Working_Time', 'Working Time', 'Working Time', 'Working Time');
INSERT INTO [Language] (ID, ENGLISH, CHT, CHS) VALUES ('Yes', 'Yes', 'Yes', 'Yes');

-- Grid column captions: [Table] = group the form asks for, Fiel = column name of its data.
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'TERMINAL_ID', 'Terminal ID', 'Terminal ID', 'Terminal ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'TERMINAL_TITLE', 'Title', 'Title', 'Title');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'TERMINAL_NAME', 'Name', 'Name', 'Name');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'FP_VERIFICATION', 'FP Verification Mode', 'FP Verification Mode', 'FP Verification Mode');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'DOOR_CONTROL', 'Access Control', 'Access Control', 'Access Control');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'MASTER_SLAVE', 'Master/Slave', 'Master/Slave', 'Master/Slave');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'SUPERC_IP', 'Master IP Address', 'Master IP Address', 'Master IP Address');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'ACCESSORY', 'Accessory', 'Accessory', 'Accessory');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'EXTERNAL_READER', 'External Reader', 'External Reader', 'External Reader');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'WG_INPUT', 'Wiegand Input', 'Wiegand Input', 'Wiegand Input');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'WG_OUTPUT', 'Wiegand Output', 'Wiegand Output', 'Wiegand Output');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'WG_OUTPUT_FORMAT', 'Wiegand Output Format', 'Wiegand Output Format', 'Wiegand Output Format');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'MAINTAIN_TIME', 'Maintenance Time', 'Maintenance Time', 'Maintenance Time');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'CARD_DISPLAY', 'Card ID Display Format', 'Card ID Display Format', 'Card ID Display Format');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'DOUBLE_CLOCK', 'Double Clock-in Control', 'Double Clock-in Control', 'Double Clock-in Control');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'DOUBLE_CLOCK_TIME', 'Double Clock-in Time (s)', 'Double Clock-in Time (s)', 'Double Clock-in Time (s)');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'KEYIN_CARD', 'Disable Key-in ID', 'Disable Key-in ID', 'Disable Key-in ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'RECORD_FAIL_EVENT', 'Illegal Access Event', 'Illegal Access Event', 'Illegal Access Event');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'LATE_TIME', 'Allowed Late-in Limit', 'Allowed Late-in Limit', 'Allowed Late-in Limit');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'FUNCTIONKEY_MODE', 'Function Key Trigger Mode', 'Function Key Trigger Mode', 'Function Key Trigger Mode');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'SCREEN_SAVER', 'LCD Sleep Time', 'LCD Sleep Time', 'LCD Sleep Time');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'SECURITY_LEVEL', 'FP Security Level', 'FP Security Level', 'FP Security Level');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'DUP_FP', 'Duplicate FP Enrolled', 'Duplicate FP Enrolled', 'Duplicate FP Enrolled');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'TYPE', 'Terminal Type', 'Terminal Type', 'Terminal Type');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'TERMINAL_IP', 'IP Address', 'IP Address', 'IP Address');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'TERMINAL_SUBNET', 'Subnet Mask', 'Subnet Mask', 'Subnet Mask');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'TERMINAL_GATEWAY', 'Gateway', 'Gateway', 'Gateway');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'TERMINAL_DNS', 'DNS', 'DNS', 'DNS');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'CONNECTION_PORT', 'Port', 'Port', 'Port');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'TMPSIZE', 'Template Size', 'Template Size', 'Template Size');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'KEY_SWITCH', 'Connection Key Enabled', 'Connection Key Enabled', 'Connection Key Enabled');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'CONN_KEY', 'Connection Key', 'Connection Key', 'Connection Key');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TERMINALDATA', 'REG_USERS', 'Registered Users', 'Registered Users', 'Registered Users');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'LOGID', 'Log ID', 'Log ID', 'Log ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'TERMINAL_ID', 'Terminal ID', 'Terminal ID', 'Terminal ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'LOG_DAY', 'Date', 'Date', 'Date');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'LOG_TIME', 'Time', 'Time', 'Time');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'USER_ID', 'User ID', 'User ID', 'User ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'ACCESS_INDICATION', 'In/Out', 'In/Out', 'In/Out');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'VERIFICATION_SOURCE', 'Verification Source', 'Verification Source', 'Verification Source');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'VERIFY', 'Verification Result', 'Verification Result', 'Verification Result');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'FUNCTION_KEY', 'Function Key Index', 'Function Key Index', 'Function Key Index');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'SLAVE_TID', 'Slave Terminal ID', 'Slave Terminal ID', 'Slave Terminal ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'DOOR_NUMBER', 'Door Number', 'Door Number', 'Door Number');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'EMPLOYEE_ID', 'Employee ID', 'Employee ID', 'Employee ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'FIRSTNAME', 'First Name', 'First Name', 'First Name');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'LASTNAME', 'Last Name', 'Last Name', 'Last Name');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'DEPARTMENT_NAME', 'Department', 'Department', 'Department');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'DESIGNATION_NAME', 'Designation', 'Designation', 'Designation');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'DESCRIPTION', 'Function Key', 'Function Key', 'Function Key');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'FKEY_NAME', 'Function Key Name', 'Function Key Name', 'Function Key Name');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'TERMINAL_NAME', 'Terminal Name', 'Terminal Name', 'Terminal Name');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'YEAR', 'Year', 'Year', 'Year');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'MONTH', 'Month', 'Month', 'Month');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'DAY', 'Day', 'Day', 'Day');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'HOUR', 'Hour', 'Hour', 'Hour');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'MINUTE', 'Minute', 'Minute', 'Minute');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'SEC', 'Second', 'Second', 'Second');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'TYEAR', 'ROC Year', 'ROC Year', 'ROC Year');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('DoorLog', 'WEEKS', 'Weekday', 'Weekday', 'Weekday');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Department', 'DEPARTMENT_ID', 'Department ID', 'Department ID', 'Department ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Department', 'DEPARTMENT_NAME', 'Department Name', 'Department Name', 'Department Name');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Designation', 'DESIGNATION_ID', 'Designation ID', 'Designation ID', 'Designation ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Designation', 'DESIGNATION_NAME', 'Designation Name', 'Designation Name', 'Designation Name');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('AUTOBAKRULE', 'uid', 'ID', 'ID', 'ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('AUTOBAKRULE', 'TERMINAL_GROUP', 'Terminals', 'Terminals', 'Terminals');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('AUTOBAKRULE', 'EVERY_MODE', 'Every', 'Every', 'Every');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('AUTOBAKRULE', 'BAK_DAY', 'Day', 'Day', 'Day');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('AUTOBAKRULE', 'BAK_HOUR', 'Hour', 'Hour', 'Hour');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('AUTOBAKRULE', 'BAK_MIN', 'Minute', 'Minute', 'Minute');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('AUTOBAKRULE', 'AUTO_CONF', 'Export', 'Export', 'Export');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('AUTOBAKRULE', 'AUTO_DEL', 'Delete in Terminal', 'Delete in Terminal', 'Delete in Terminal');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('AUTOBAKRULE', 'EVERY_MONTH', 'Every Month', 'Every Month', 'Every Month');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('AUTOBAKRULE', 'EVERY_WEEK', 'Every Week', 'Every Week', 'Every Week');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('AUTOBAKRULE', 'EVERY_DAY', 'Every Day', 'Every Day', 'Every Day');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Fkeydata', 'FKEY_IDX', 'Index', 'Index', 'Index');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Fkeydata', 'FUNCKEY', 'Function Key', 'Function Key', 'Function Key');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Fkeydata', 'NUMBERKEY', 'Number Key', 'Number Key', 'Number Key');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Fkeydata', 'FKEY_NAME', 'Function Key Name', 'Function Key Name', 'Function Key Name');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Fkeydata', 'DESCRIPTION', 'Key Combination', 'Key Combination', 'Key Combination');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Holiday', 'HOLIDAY_ID', 'Holiday ID', 'Holiday ID', 'Holiday ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Holiday', 'HOLIDAY_MON', 'Month', 'Month', 'Month');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Holiday', 'HOLIDAY_DAY', 'Day', 'Day', 'Day');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Holiday', 'HOLIDAY_NAME', 'Holiday Name', 'Holiday Name', 'Holiday Name');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'TIMEZONE_ID', 'Time Zone ID', 'Time Zone ID', 'Time Zone ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'TIMEZONE_NAME', 'Time Zone Name', 'Time Zone Name', 'Time Zone Name');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'MON_1', 'Mon 1', 'Mon 1', 'Mon 1');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'MON_2', 'Mon 2', 'Mon 2', 'Mon 2');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'MON_3', 'Mon 3', 'Mon 3', 'Mon 3');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'TUES_1', 'Tue 1', 'Tue 1', 'Tue 1');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'TUES_2', 'Tue 2', 'Tue 2', 'Tue 2');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'TUES_3', 'Tue 3', 'Tue 3', 'Tue 3');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'WED_1', 'Wed 1', 'Wed 1', 'Wed 1');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'WED_2', 'Wed 2', 'Wed 2', 'Wed 2');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'WED_3', 'Wed 3', 'Wed 3', 'Wed 3');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'THUR_1', 'Thu 1', 'Thu 1', 'Thu 1');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'THUR_2', 'Thu 2', 'Thu 2', 'Thu 2');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'THUR_3', 'Thu 3', 'Thu 3', 'Thu 3');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'FRI_1', 'Fri 1', 'Fri 1', 'Fri 1');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'FRI_2', 'Fri 2', 'Fri 2', 'Fri 2');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'FRI_3', 'Fri 3', 'Fri 3', 'Fri 3');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'SAT_1', 'Sat 1', 'Sat 1', 'Sat 1');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'SAT_2', 'Sat 2', 'Sat 2', 'Sat 2');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'SAT_3', 'Sat 3', 'Sat 3', 'Sat 3');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'SUN_1', 'Sun 1', 'Sun 1', 'Sun 1');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'SUN_2', 'Sun 2', 'Sun 2', 'Sun 2');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'SUN_3', 'Sun 3', 'Sun 3', 'Sun 3');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'HOL_1', 'Holiday 1', 'Holiday 1', 'Holiday 1');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'HOL_2', 'Holiday 2', 'Holiday 2', 'Holiday 2');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'HOL_3', 'Holiday 3', 'Holiday 3', 'Holiday 3');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'MON1', 'Mon 1 Time Set ID', 'Mon 1 Time Set ID', 'Mon 1 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'MON2', 'Mon 2 Time Set ID', 'Mon 2 Time Set ID', 'Mon 2 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'MON3', 'Mon 3 Time Set ID', 'Mon 3 Time Set ID', 'Mon 3 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'TUES1', 'Tue 1 Time Set ID', 'Tue 1 Time Set ID', 'Tue 1 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'TUES2', 'Tue 2 Time Set ID', 'Tue 2 Time Set ID', 'Tue 2 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'TUES3', 'Tue 3 Time Set ID', 'Tue 3 Time Set ID', 'Tue 3 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'WED1', 'Wed 1 Time Set ID', 'Wed 1 Time Set ID', 'Wed 1 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'WED2', 'Wed 2 Time Set ID', 'Wed 2 Time Set ID', 'Wed 2 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'WED3', 'Wed 3 Time Set ID', 'Wed 3 Time Set ID', 'Wed 3 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'THUR1', 'Thu 1 Time Set ID', 'Thu 1 Time Set ID', 'Thu 1 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'THUR2', 'Thu 2 Time Set ID', 'Thu 2 Time Set ID', 'Thu 2 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'THUR3', 'Thu 3 Time Set ID', 'Thu 3 Time Set ID', 'Thu 3 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'FRI1', 'Fri 1 Time Set ID', 'Fri 1 Time Set ID', 'Fri 1 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'FRI2', 'Fri 2 Time Set ID', 'Fri 2 Time Set ID', 'Fri 2 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'FRI3', 'Fri 3 Time Set ID', 'Fri 3 Time Set ID', 'Fri 3 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'SAT1', 'Sat 1 Time Set ID', 'Sat 1 Time Set ID', 'Sat 1 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'SAT2', 'Sat 2 Time Set ID', 'Sat 2 Time Set ID', 'Sat 2 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'SAT3', 'Sat 3 Time Set ID', 'Sat 3 Time Set ID', 'Sat 3 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'SUN1', 'Sun 1 Time Set ID', 'Sun 1 Time Set ID', 'Sun 1 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'SUN2', 'Sun 2 Time Set ID', 'Sun 2 Time Set ID', 'Sun 2 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'SUN3', 'Sun 3 Time Set ID', 'Sun 3 Time Set ID', 'Sun 3 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'HOL1', 'Holiday 1 Time Set ID', 'Holiday 1 Time Set ID', 'Holiday 1 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'HOL2', 'Holiday 2 Time Set ID', 'Holiday 2 Time Set ID', 'Holiday 2 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('TIMEZONE', 'HOL3', 'Holiday 3 Time Set ID', 'Holiday 3 Time Set ID', 'Holiday 3 Time Set ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 'USER_ID', 'User ID', 'User ID', 'User ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 'FIRSTNAME', 'First Name', 'First Name', 'First Name');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 'LASTNAME', 'Last Name', 'Last Name', 'Last Name');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 'EMPLOYEE_ID', 'Employee ID', 'Employee ID', 'Employee ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 'DEPARTMENT_NAME', 'Department', 'Department', 'Department');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 'DESIGNATION_NAME', 'Designation', 'Designation', 'Designation');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 'USER_PW', 'Password', 'Password', 'Password');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 'DESIGNATION_ID', 'Designation ID', 'Designation ID', 'Designation ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 'DEPARTMENT_ID', 'Department ID', 'Department ID', 'Department ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 'GROUP_ID', 'Group', 'Group', 'Group');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 'STATUS', 'Status', 'Status', 'Status');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 'WORK_MODE', 'Work Mode', 'Work Mode', 'Work Mode');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 'WORK_START', 'Work Start', 'Work Start', 'Work Start');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 'WORK_END', 'Work End', 'Work End', 'Work End');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 'REGISTER_MODE', 'Register Mode', 'Register Mode', 'Register Mode');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 'CARD_STATE', 'Card Status', 'Card Status', 'Card Status');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 'CARD_START', 'Card Start', 'Card Start', 'Card Start');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 'CARD_END', 'Card End', 'Card End', 'Card End');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 'FINGER_NUM', 'Fingers', 'Fingers', 'Fingers');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 'OVERWRITE', 'Overwrite', 'Overwrite', 'Overwrite');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 'REGDATE', 'Reg. Date', 'Reg. Date', 'Reg. Date');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 'REGUSER', 'Registered By', 'Registered By', 'Registered By');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('USERDATA', 're_user_id', 'Card No.', 'Card No.', 'Card No.');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('PRIVILEGE', 'USER_ID', 'User', 'User', 'User');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('PRIVILEGE', 'PW', 'Password', 'Password', 'Password');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('PRIVILEGE', 'PRIV_VALUE', 'Privileges', 'Privileges', 'Privileges');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Group', 'GID', 'Group ID', 'Group ID', 'Group ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Group', 'GROUP_NAME', 'Group Name', 'Group Name', 'Group Name');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Group', 'TIMEZONE', 'Time Zone', 'Time Zone', 'Time Zone');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Group', 'DOOR', 'Doors', 'Doors', 'Doors');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Group', 'TERMINAL_ID', 'Terminal', 'Terminal', 'Terminal');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Door', 'UID', 'UID', 'UID', 'UID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Door', 'TID', 'Terminal ID', 'Terminal ID', 'Terminal ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Door', 'DOOR_ID', 'Door', 'Door', 'Door');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Door', 'DOOR_NAME', 'Door Name', 'Door Name', 'Door Name');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Door', 'LOCK_TIME', 'Lock Release Time', 'Lock Release Time', 'Lock Release Time');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Door', 'OPEN_TIME', 'Door Open Delay Time', 'Door Open Delay Time', 'Door Open Delay Time');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Door', 'CARD_PW', 'Card + PIN Time Zone', 'Card + PIN Time Zone', 'Card + PIN Time Zone');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Door', 'NOLOCK', 'Lock Release Time Zone', 'Lock Release Time Zone', 'Lock Release Time Zone');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Door', 'OPEN_BUTTON', 'Exit Button Time Zone', 'Exit Button Time Zone', 'Exit Button Time Zone');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Door', 'FP_PW', 'Finger + PIN Time Zone', 'Finger + PIN Time Zone', 'Finger + PIN Time Zone');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Door', 'ANTI_PASS_IN', 'Anti-Passback IN', 'Anti-Passback IN', 'Anti-Passback IN');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Door', 'ANTI_PASS_OUT', 'Anti-Passback OUT', 'Anti-Passback OUT', 'Anti-Passback OUT');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Door', 'RELAY_TRIGGER', 'Relay Trigger', 'Relay Trigger', 'Relay Trigger');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Door', 'DOOR_TYPE', 'Door Type', 'Door Type', 'Door Type');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Door', 'IN_READER_TYPE', 'In Reader Type', 'In Reader Type', 'In Reader Type');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Door', 'OUT_READER_TYPE', 'Out Reader Type', 'Out Reader Type', 'Out Reader Type');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Door', 'DOUBLE_BADGE', 'Double Badge Time Zone', 'Double Badge Time Zone', 'Double Badge Time Zone');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Door', 'DOUBLE_APPLIED', 'Double Badge Applied On', 'Double Badge Applied On', 'Double Badge Applied On');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('Door', 'ACCESS_LOG', 'Access Log', 'Access Log', 'Access Log');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('AutoLog', 'AutoID', 'ID', 'ID', 'ID');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('AutoLog', 'Time', 'Time', 'Time', 'Time');
INSERT INTO [Table] ([Table], Fiel, ENGLISH, CHT, CHS) VALUES ('AutoLog', 'Message', 'Message', 'Message', 'Message');

-- Switches read at start-up: parameter_1 '3' = on, '0' = off; Time_Sync parameter_2 = hour.
INSERT INTO SYSTEM_P (sp_name, parameter_1, parameter_2) VALUES ('Time_Sync', '0', '00');
INSERT INTO SYSTEM_P (sp_name, parameter_1, parameter_2) VALUES ('Login_Switch', '0', '0');

-- Card number display: CardMode 0 decimal, 1 hex, 2 company + id; WGMode 0 34-bit, 1 26-bit.
INSERT INTO SETTING ([key], [value]) VALUES ('CardMode', 0);
INSERT INTO SETTING ([key], [value]) VALUES ('WGMode', 0);

-- Function key slots 0..42 (names are filled in by the user; an empty name = unused).
-- 0 none, 1..4 F1..F4, 5..40 F1..F4 + 1..9, 41 and 42 the IN and OUT keys.
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (0, '', 0, '', 'None');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (1, 'F1', 0, '', 'F1');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (2, 'F2', 0, '', 'F2');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (3, 'F3', 0, '', 'F3');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (4, 'F4', 0, '', 'F4');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (5, 'F1', 1, '', 'F1+1');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (6, 'F1', 2, '', 'F1+2');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (7, 'F1', 3, '', 'F1+3');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (8, 'F1', 4, '', 'F1+4');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (9, 'F1', 5, '', 'F1+5');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (10, 'F1', 6, '', 'F1+6');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (11, 'F1', 7, '', 'F1+7');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (12, 'F1', 8, '', 'F1+8');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (13, 'F1', 9, '', 'F1+9');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (14, 'F2', 1, '', 'F2+1');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (15, 'F2', 2, '', 'F2+2');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (16, 'F2', 3, '', 'F2+3');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (17, 'F2', 4, '', 'F2+4');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (18, 'F2', 5, '', 'F2+5');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (19, 'F2', 6, '', 'F2+6');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (20, 'F2', 7, '', 'F2+7');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (21, 'F2', 8, '', 'F2+8');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (22, 'F2', 9, '', 'F2+9');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (23, 'F3', 1, '', 'F3+1');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (24, 'F3', 2, '', 'F3+2');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (25, 'F3', 3, '', 'F3+3');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (26, 'F3', 4, '', 'F3+4');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (27, 'F3', 5, '', 'F3+5');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (28, 'F3', 6, '', 'F3+6');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (29, 'F3', 7, '', 'F3+7');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (30, 'F3', 8, '', 'F3+8');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (31, 'F3', 9, '', 'F3+9');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (32, 'F4', 1, '', 'F4+1');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (33, 'F4', 2, '', 'F4+2');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (34, 'F4', 3, '', 'F4+3');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (35, 'F4', 4, '', 'F4+4');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (36, 'F4', 5, '', 'F4+5');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (37, 'F4', 6, '', 'F4+6');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (38, 'F4', 7, '', 'F4+7');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (39, 'F4', 8, '', 'F4+8');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (40, 'F4', 9, '', 'F4+9');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (41, '', 1, '', 'IN');
INSERT INTO FkeyData (FKEY_IDX, FUNCKEY, NUMBERKEY, FKEY_NAME, DESCRIPTION) VALUES (42, '', 2, '', 'OUT');

-- Built-in time sets (terminal sets 0 and 1): 1 = no time, 2 = the whole day.
INSERT INTO Timeset (TIME_ID, TIME_SET) VALUES (1, '00:00~00:00');
INSERT INTO Timeset (TIME_ID, TIME_SET) VALUES (2, '00:00~23:59');

-- Built-in time zones: 0 = never, 1 = always (first window of every day is time set 2).
INSERT INTO Timezone (TIMEZONE_ID, TIMEZONE_NAME, MON1, MON2, MON3, TUES1, TUES2, TUES3, WED1, WED2, WED3, THUR1, THUR2, THUR3, FRI1, FRI2, FRI3, SAT1, SAT2, SAT3, SUN1, SUN2, SUN3, HOL1, HOL2, HOL3)
    VALUES (0, 'NEVER', 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1);
INSERT INTO Timezone (TIMEZONE_ID, TIMEZONE_NAME, MON1, MON2, MON3, TUES1, TUES2, TUES3, WED1, WED2, WED3, THUR1, THUR2, THUR3, FRI1, FRI2, FRI3, SAT1, SAT2, SAT3, SUN1, SUN2, SUN3, HOL1, HOL2, HOL3)
    VALUES (1, 'ALWAYS', 2, 1, 1, 2, 1, 1, 2, 1, 1, 2, 1, 1, 2, 1, 1, 2, 1, 1, 2, 1, 1, 2, 1, 1);

-- Built-in groups 0 and 1 (not editable). TERMINAL_ID must have the 'nnn-nnn' form the Edit
-- button parses; 000 matches no terminal.
INSERT INTO Groupt (GID, GROUP_NAME, TIMEZONE, DOOR, TERMINAL_ID) VALUES (0, 'NO ACCESS', 0, '', '000-000');
INSERT INTO Groupt (GID, GROUP_NAME, TIMEZONE, DOOR, TERMINAL_ID) VALUES (1, 'FULL ACCESS', 1, 'M,1,2,3,4,5,6,7,8', '000-000');

-- Id 0 = no department / no designation (users are reset to it when theirs is deleted).
INSERT INTO Department (DEPARTMENT_ID, DEPARTMENT_NAME) VALUES (0, 'NONE');
INSERT INTO Designation (DESIGNATION_ID, DESIGNATION_NAME) VALUES (0, 'NONE');

COMMIT;
