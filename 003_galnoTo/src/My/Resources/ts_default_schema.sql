-- Version rule: ts_updates.Ver (Extra = 0) must equal APP.GetVersion(True) = Major*100 + Minor*10 + Build of <Version> in Directory.Build.props (1.0.0 -> 100); change both together.
-- Default schema of a new database, imported statement by statement on first start (frmMain MainStartSub).
-- Written from the queries of the code: every statement is plain and ends with ";" at the end of its line.

CREATE TABLE ts_updates (
  Ver INT NOT NULL,
  Extra INT NOT NULL DEFAULT 0,
  PRIMARY KEY (Ver, Extra)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_loginstatus (
  id_pc VARCHAR(100) NOT NULL,
  profile INT NOT NULL DEFAULT 0,
  ver VARCHAR(20) NOT NULL DEFAULT '',
  logTime DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
  Action INT NOT NULL DEFAULT 0,
  KEY ix_loginstatus_pc (id_pc, Action)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_settings (
  Cod INT NOT NULL,
  Val1 VARCHAR(255) DEFAULT '',
  Val2 VARCHAR(255) DEFAULT '',
  Val3 TEXT,
  ValData LONGTEXT,
  PRIMARY KEY (Cod)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_profiles (
  pro_id INT NOT NULL AUTO_INCREMENT,
  pro_name VARCHAR(100) NOT NULL DEFAULT '',
  pro_plevel INT NOT NULL DEFAULT 0,
  pro_md5psw VARCHAR(64) NOT NULL DEFAULT '',
  pro_email VARCHAR(255) NOT NULL DEFAULT '',
  pro_dept INT NOT NULL DEFAULT 0,
  PRIMARY KEY (pro_id)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_depts (
  idDept INT NOT NULL AUTO_INCREMENT,
  deptName VARCHAR(100) NOT NULL DEFAULT '',
  idUpDept INT NOT NULL DEFAULT 0,
  PRIMARY KEY (idDept),
  KEY ix_depts_up (idUpDept)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_users (
  id INT NOT NULL AUTO_INCREMENT,
  idUser INT NOT NULL DEFAULT 0,
  Username VARCHAR(100) DEFAULT '',
  Card VARCHAR(50) DEFAULT '',
  Pwd VARCHAR(50) DEFAULT '',
  isAdmin TINYINT(1) NOT NULL DEFAULT 0,
  tzGroup INT NOT NULL DEFAULT 1,
  idDept INT NOT NULL DEFAULT 1,
  bDay DATE DEFAULT NULL,
  dAssunzione DATE DEFAULT NULL,
  Name_Last VARCHAR(100) DEFAULT '',
  Name_First VARCHAR(100) DEFAULT '',
  Sex VARCHAR(10) DEFAULT '',
  cf VARCHAR(50) DEFAULT '',
  code VARCHAR(50) DEFAULT '',
  company_code VARCHAR(50) DEFAULT '',
  tax_code VARCHAR(50) DEFAULT '',
  bank_code VARCHAR(50) DEFAULT '',
  specialty VARCHAR(100) DEFAULT '',
  Nation VARCHAR(50) DEFAULT '',
  Tel1 VARCHAR(50) DEFAULT '',
  Tel2 VARCHAR(50) DEFAULT '',
  Email VARCHAR(255) DEFAULT '',
  enabled TINYINT(1) NOT NULL DEFAULT 1,
  Pict LONGBLOB,
  PRIMARY KEY (id),
  KEY ix_users_iduser (idUser),
  KEY ix_users_dept (idDept)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_users_rules (
  rls_id INT NOT NULL AUTO_INCREMENT,
  rls_user_index INT NOT NULL,
  rls_use_dept_plan TINYINT(1) DEFAULT NULL,
  rls_use_dept_abs TINYINT(1) DEFAULT NULL,
  PRIMARY KEY (rls_id),
  KEY ix_users_rules_user (rls_user_index)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_users_bio (
  id INT NOT NULL AUTO_INCREMENT,
  idUser INT NOT NULL,
  bioType INT NOT NULL DEFAULT 0,
  bioIndex INT NOT NULL DEFAULT 0,
  sData1 LONGTEXT,
  sData2 LONGTEXT,
  nData1 INT NOT NULL DEFAULT 0,
  nData2 INT NOT NULL DEFAULT 0,
  PRIMARY KEY (id),
  KEY ix_users_bio_user (idUser, bioType, bioIndex)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_rules (
  rls_id INT NOT NULL AUTO_INCREMENT,
  rls_code INT NOT NULL DEFAULT 0,
  rls_subj_id INT NOT NULL DEFAULT 0,
  rls_subj_type INT NOT NULL DEFAULT 0,
  rls_data TEXT,
  PRIMARY KEY (rls_id),
  KEY ix_rules_subj (rls_subj_id, rls_subj_type, rls_code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_timetables (
  idTime INT NOT NULL AUTO_INCREMENT,
  timeName VARCHAR(100) NOT NULL DEFAULT '',
  shortName VARCHAR(20) NOT NULL DEFAULT '',
  hidden TINYINT(1) NOT NULL DEFAULT 0,
  flexibility INT NOT NULL DEFAULT 0,
  partialFlexAmount INT NOT NULL DEFAULT 0,
  maxOvertime_day INT NOT NULL DEFAULT 0,
  maxOvertime_week INT NOT NULL DEFAULT 0,
  segments LONGTEXT,
  PRIMARY KEY (idTime)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_schedules (
  idPlan INT NOT NULL AUTO_INCREMENT,
  idTime INT NOT NULL DEFAULT 0,
  idDeptUser INT NOT NULL DEFAULT 0,
  typeDeptUser INT NOT NULL DEFAULT 0,
  startDate DATE NOT NULL,
  endDate DATE NOT NULL,
  priority INT NOT NULL DEFAULT 0,
  color INT NOT NULL DEFAULT 0,
  altWeeks TINYINT(1) NOT NULL DEFAULT 0,
  weekYes INT NOT NULL DEFAULT 0,
  weekNo INT NOT NULL DEFAULT 0,
  PRIMARY KEY (idPlan),
  KEY ix_schedules_subj (idDeptUser, typeDeptUser),
  KEY ix_schedules_time (idTime)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_schedules_ex (
  idEx INT NOT NULL AUTO_INCREMENT,
  idDeptUser INT NOT NULL DEFAULT 0,
  typeDeptUser INT NOT NULL DEFAULT 0,
  exWhy VARCHAR(100) NOT NULL DEFAULT '',
  exCode VARCHAR(20) NOT NULL DEFAULT '',
  dayStart DATE NOT NULL,
  exLen_days INT NOT NULL DEFAULT 1,
  exLen_time INT NOT NULL DEFAULT -1,
  PRIMARY KEY (idEx),
  KEY ix_schedules_ex_subj (idDeptUser, typeDeptUser)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_schedules_ex_list (
  id INT NOT NULL AUTO_INCREMENT,
  exWhy VARCHAR(100) NOT NULL DEFAULT '',
  exCode VARCHAR(20) NOT NULL DEFAULT '',
  PRIMARY KEY (id)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_areas (
  tsa_id INT NOT NULL AUTO_INCREMENT,
  tsa_name VARCHAR(100) NOT NULL DEFAULT '',
  tsa_parent_id INT NOT NULL DEFAULT 0,
  PRIMARY KEY (tsa_id)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_areadev_associations (
  ada_id INT NOT NULL AUTO_INCREMENT,
  ada_areadev_id INT NOT NULL DEFAULT 0,
  ada_areadev_type INT NOT NULL DEFAULT 0,
  ada_target_id INT NOT NULL DEFAULT 0,
  ada_target_type INT NOT NULL DEFAULT 0,
  PRIMARY KEY (ada_id),
  KEY ix_areadev (ada_areadev_id, ada_areadev_type)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_devices (
  idDevice INT NOT NULL AUTO_INCREMENT,
  devNum INT NOT NULL DEFAULT 0,
  tsa_id INT NOT NULL DEFAULT 0,
  devName VARCHAR(100) NOT NULL DEFAULT '',
  devType INT NOT NULL DEFAULT 0,
  devKey VARCHAR(50) NOT NULL DEFAULT '',
  connType INT NOT NULL DEFAULT 0,
  addr VARCHAR(255) NOT NULL DEFAULT '',
  port INT NOT NULL DEFAULT 0,
  COM_port INT NOT NULL DEFAULT 3,
  COM_baudrate INT NOT NULL DEFAULT 9600,
  masterPC VARCHAR(100) NOT NULL DEFAULT '',
  serial VARCHAR(100) NULL DEFAULT NULL,
  enabled TINYINT(1) NOT NULL DEFAULT 1,
  workMode INT NOT NULL DEFAULT 0,
  PRIMARY KEY (idDevice),
  KEY ix_devices_num (devNum)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_devices_users (
  idDevice INT UNSIGNED NOT NULL,
  nUser INT UNSIGNED NOT NULL,
  userHash VARCHAR(255) DEFAULT '',
  userBio VARCHAR(255) DEFAULT '',
  userHash_log TEXT,
  lastUpdatePC VARCHAR(100) DEFAULT '',
  lastUpdateDate DATETIME DEFAULT CURRENT_TIMESTAMP,
  PRIMARY KEY (idDevice, nUser)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_devices_queue (
  idDevice INT NOT NULL,
  source VARCHAR(150) NOT NULL DEFAULT '',
  action VARCHAR(100) NOT NULL DEFAULT '',
  time DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
  PRIMARY KEY (idDevice)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_records (
  idLog INT NOT NULL AUTO_INCREMENT,
  idUser INT NOT NULL DEFAULT 0,
  logTime DATETIME NOT NULL,
  logAction INT NOT NULL DEFAULT 0,
  logCode INT NOT NULL DEFAULT 0,
  logMode INT NOT NULL DEFAULT 0,
  deviceNum INT DEFAULT NULL,
  valid TINYINT(1) NOT NULL DEFAULT 1,
  PRIMARY KEY (idLog),
  KEY ix_records_user_time (idUser, logTime),
  KEY ix_records_time (logTime)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_records_extra (
  id INT NOT NULL AUTO_INCREMENT,
  idLog INT NOT NULL DEFAULT 0,
  logNote TEXT,
  showNote TINYINT(1) NOT NULL DEFAULT 0,
  PRIMARY KEY (id),
  KEY ix_records_extra_log (idLog)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_records_geoloc (
  id INT NOT NULL AUTO_INCREMENT,
  idLog INT NOT NULL DEFAULT 0,
  latitude VARCHAR(50) DEFAULT '',
  longitude VARCHAR(50) DEFAULT '',
  accuracy VARCHAR(50) DEFAULT '',
  PRIMARY KEY (id),
  KEY ix_records_geoloc_log (idLog)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_records_shadow (
  id INT NOT NULL AUTO_INCREMENT,
  idLog INT NOT NULL DEFAULT 0,
  idUser INT NOT NULL DEFAULT 0,
  logTime DATETIME NOT NULL,
  PRIMARY KEY (id),
  KEY ix_records_shadow_log (idLog)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_records_pending (
  id INT NOT NULL AUTO_INCREMENT,
  idUser INT NOT NULL DEFAULT 0,
  logTime DATETIME NOT NULL,
  logAction INT NOT NULL DEFAULT 0,
  logCode INT NOT NULL DEFAULT 0,
  logNote VARCHAR(255) DEFAULT '',
  logLatitude VARCHAR(50) DEFAULT '',
  logLongitude VARCHAR(50) DEFAULT '',
  logAccuracy VARCHAR(50) DEFAULT '',
  gestito INT NOT NULL DEFAULT 0,
  PRIMARY KEY (id),
  KEY ix_records_pending_user (idUser, logTime)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_records_history (
  id INT NOT NULL AUTO_INCREMENT,
  idLog INT NOT NULL DEFAULT 0,
  idUser INT NOT NULL DEFAULT 0,
  logTime DATETIME NOT NULL,
  logAction INT NOT NULL DEFAULT 0,
  logCode INT NOT NULL DEFAULT 0,
  logMode INT NOT NULL DEFAULT 0,
  deviceNum INT DEFAULT NULL,
  valid TINYINT(1) NOT NULL DEFAULT 1,
  editBy INT NOT NULL DEFAULT 0,
  EditTime DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
  PRIMARY KEY (id),
  KEY ix_records_history_log (idLog)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_workcodes (
  id INT NOT NULL AUTO_INCREMENT,
  WorkCode_Number INT NOT NULL DEFAULT 0,
  WorkCode_Title VARCHAR(100) NOT NULL DEFAULT '',
  WorkCode_Desc VARCHAR(255) NOT NULL DEFAULT '',
  WorkCode_ValidForService TINYINT(1) NOT NULL DEFAULT 1,
  WorkCode_WriteMessages TINYINT(1) NOT NULL DEFAULT 0,
  WorkCode_NotDeletable TINYINT(1) NOT NULL DEFAULT 0,
  WorkCode_Functions TEXT,
  PRIMARY KEY (id),
  UNIQUE KEY ux_workcodes_num (WorkCode_Number)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_projects (
  prj_project_id INT NOT NULL AUTO_INCREMENT,
  prj_parent_id INT NOT NULL DEFAULT -1,
  prj_name VARCHAR(100) NOT NULL DEFAULT '',
  prj_shortname VARCHAR(20) NOT NULL DEFAULT '',
  prj_description TEXT,
  PRIMARY KEY (prj_project_id)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_projects_associations (
  pja_id INT NOT NULL AUTO_INCREMENT,
  pja_project_id INT NOT NULL DEFAULT 0,
  pja_type INT NOT NULL DEFAULT 0,
  pja_target_id INT NOT NULL DEFAULT 0,
  PRIMARY KEY (pja_id),
  KEY ix_pja_project (pja_project_id),
  KEY ix_pja_target (pja_type, pja_target_id)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_export_templates (
  tp_id INT NOT NULL AUTO_INCREMENT,
  tp_name VARCHAR(100) NOT NULL DEFAULT '',
  tp_default TINYINT(1) NOT NULL DEFAULT 0,
  tp_data LONGTEXT,
  PRIMARY KEY (tp_id)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_export_schedules (
  exs_id INT NOT NULL AUTO_INCREMENT,
  exs_name VARCHAR(100) NOT NULL DEFAULT '',
  exs_state INT NOT NULL DEFAULT 0,
  exs_tp_id INT NOT NULL DEFAULT 0,
  exs_subject_id INT NOT NULL DEFAULT 0,
  exs_subject_type INT NOT NULL DEFAULT 0,
  exs_period INT NOT NULL DEFAULT 0,
  exs_when INT NOT NULL DEFAULT 0,
  exs_when_specific DATETIME DEFAULT NULL,
  exs_when_specific_dow INT NOT NULL DEFAULT 0,
  exs_last_execution DATETIME DEFAULT NULL,
  exs_created DATETIME DEFAULT NULL,
  PRIMARY KEY (exs_id)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_export_logs (
  exl_id INT NOT NULL AUTO_INCREMENT,
  exl_schedule_id INT NOT NULL DEFAULT 0,
  exl_schedule VARCHAR(100) NOT NULL DEFAULT '',
  exl_template VARCHAR(100) NOT NULL DEFAULT '',
  exl_subject VARCHAR(100) NOT NULL DEFAULT '',
  exl_period_start DATE DEFAULT NULL,
  exl_period_end DATE DEFAULT NULL,
  exl_start_time DATETIME DEFAULT NULL,
  exl_end_time DATETIME DEFAULT NULL,
  exl_file VARCHAR(500) NOT NULL DEFAULT '',
  exl_lines INT NOT NULL DEFAULT 0,
  exl_result VARCHAR(255) DEFAULT '',
  PRIMARY KEY (exl_id)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ts_qrcards (
  id INT NOT NULL AUTO_INCREMENT,
  code VARCHAR(32) NOT NULL DEFAULT '',
  note VARCHAR(100) DEFAULT '',
  email_note TEXT,
  mailTo TEXT,
  devices TEXT,
  content TEXT,
  date_validation_start DATETIME DEFAULT NULL,
  validation_length INT NOT NULL DEFAULT 0,
  validation_times INT NOT NULL DEFAULT 0,
  demo TINYINT(1) NOT NULL DEFAULT 0,
  created DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
  PRIMARY KEY (id),
  UNIQUE KEY ux_qrcards_code (code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

INSERT INTO ts_updates (Ver, Extra) VALUES (100, 0);

INSERT INTO ts_settings (Cod, Val1, Val2, Val3, ValData) VALUES (7, '0', '', '', '');

INSERT INTO ts_workcodes (WorkCode_Number, WorkCode_Title, WorkCode_Desc, WorkCode_ValidForService, WorkCode_NotDeletable) VALUES (0, 'Nessun codice', 'Marcatura senza codice lavoro', 1, 1);

INSERT INTO ts_projects (prj_project_id, prj_parent_id, prj_name, prj_shortname, prj_description) VALUES (1, -1, 'Progetto principale', 'PRINC', 'Progetto principale: i suoi codici lavoro valgono per tutti i progetti');
