-- Mirenia database schema for the SQL Server stand-in (MariaDB run with --sql-mode=MSSQL).
-- stubs/sqlserver-standin.sh drops and re-creates the database `mirenia` and loads this file into it.
-- It holds only the tables and columns the code reads or writes, plus the rows a job needs to run.
-- Dialect: [brackets] around names; strings in single quotes (MSSQL mode makes "..." an identifier);
-- no SELECT TOP (Database.vb turns it into LIMIT); the server and database use utf8mb4.
-- Tests insert the rows they need themselves.

-- ============================================================================================
-- Core: log-in, menu restrictions, elections, settings, messages
-- ============================================================================================

-- Users (Login; PollingDayExport.UserGroupMaster.vb). 担当者コード … 役職名 may be NULL.
CREATE TABLE [ユーザー情報] (
  [ID]          VARCHAR(50)  NOT NULL,
  [パスワード]  VARCHAR(100) NULL,
  [グループ]    VARCHAR(50)  NULL,
  [担当者コード] VARCHAR(50) NULL,
  [担当者名]    VARCHAR(100) NULL,
  [組織コード]  VARCHAR(50)  NULL,
  [組織名]      VARCHAR(100) NULL,
  [役職コード]  VARCHAR(50)  NULL,
  [役職名]      VARCHAR(100) NULL,
  [UpdateTime]  DATETIME     NULL,
  [UpdateUser]  VARCHAR(50)  NULL,
  PRIMARY KEY ([ID])
);

-- Menu restrictions per group (UserAccount.vb). [制限種別]: 'GUEST', 'MASTER', 'POWER', 'PRINT';
-- [メニュー番号]: the button number (5, 60, 603 …); [制限]: 0 = restricted / disabled, 1 = allowed.
-- A group with no rows has no restriction.
CREATE TABLE [グループ情報] (
  [グループ]     VARCHAR(50) NOT NULL,
  [制限種別]     VARCHAR(10) NOT NULL,
  [メニュー番号] INT         NOT NULL,
  [制限]         INT         NOT NULL,
  PRIMARY KEY ([グループ], [制限種別], [メニュー番号])
);

-- Elections (ElectionInformation.GetData; PollingDayExport.Election.vb).
CREATE TABLE [選挙情報] (
  [ID]             INT          NOT NULL,
  [選挙種別]       INT          NULL,
  [執行日]         DATETIME     NULL,
  [選挙正式名称]   VARCHAR(200) NULL,
  [選挙名称]       VARCHAR(200) NULL,
  [選挙略称]       VARCHAR(100) NULL,
  [公示告示日]     DATETIME     NULL,
  [在外交付開始日] DATETIME     NULL,
  [交付開始日]     DATETIME     NULL,
  [交付終了日]     DATETIME     NULL,
  [受理開始日]     DATETIME     NULL,
  [期日前開始日]   DATETIME     NULL,
  [登録基準日]     DATETIME     NULL,
  [執行日満年齢]   INT          NULL,
  [予備１]         VARCHAR(200) NULL,
  [予備２]         VARCHAR(200) NULL,
  [予備３]         VARCHAR(200) NULL,
  [UpdateTime]     DATETIME     NULL,
  [UpdateUser]     VARCHAR(50)  NULL,
  PRIMARY KEY ([ID])
);

-- Election kind master: c_key = kind padded to two digits ('01'), c_wk = 選挙区分 code,
-- c_swk = 名簿区分 code, c_data / c_seki / c_ad = default official / general / short name.
CREATE TABLE [選挙種別マスタ] (
  [c_key]  VARCHAR(10)  NOT NULL,
  [c_data] VARCHAR(200) NULL,
  [c_seki] VARCHAR(200) NULL,
  [c_ad]   VARCHAR(200) NULL,
  [c_wk]   VARCHAR(10)  NULL,
  [c_swk]  VARCHAR(10)  NULL,
  PRIMARY KEY ([c_key])
);

-- 選挙区分 (work kind) names, key not padded ('1').
CREATE TABLE [選挙区分マスタ] (
  [c_key]  VARCHAR(10)  NOT NULL,
  [c_data] VARCHAR(200) NULL,
  PRIMARY KEY ([c_key])
);

-- 名簿区分 (list kind) names, key not padded ('0').
CREATE TABLE [名簿区分マスタ] (
  [c_key]  VARCHAR(10)  NOT NULL,
  [c_data] VARCHAR(200) NULL,
  PRIMARY KEY ([c_key])
);

-- General-purpose settings (SettingBasis.UpdateTableG; SystemSetting.vb: ID 'SYSTEM' with
-- [設定端末] NULL, ID 'TERMINAL' with [設定端末] = computer name). No primary key: the code's key
-- (ID, CodeI, CodeS) repeats across terminals, and [設定端末] may be NULL.
CREATE TABLE [汎用マスタ] (
  [ID]         VARCHAR(50)   NOT NULL,
  [CodeI]      INT           NULL,
  [CodeS]      VARCHAR(100)  NULL,
  [DataI]      INT           NULL,
  [DataS]      VARCHAR(1000) NULL,
  [DataD]      DATETIME      NULL,
  [設定端末]   VARCHAR(100)  NULL,
  [UpdateTime] DATETIME      NULL,
  [UpdateUser] VARCHAR(50)   NULL
);

-- Common code table (SettingBasis.UpdateTableS; key c_id, c_key, c_skey). All text.
-- No primary key: c_skey may be NULL.
CREATE TABLE [SENCOM] (
  [c_id]   VARCHAR(50)  NOT NULL,
  [c_key]  VARCHAR(50)  NULL,
  [c_skey] VARCHAR(50)  NULL,
  [c_data] VARCHAR(500) NULL,
  [c_wk]   VARCHAR(500) NULL,
  [c_swk]  VARCHAR(500) NULL,
  [c_ad]   VARCHAR(500) NULL,
  [c_seki] VARCHAR(500) NULL,
  [c_scd]  VARCHAR(500) NULL,
  [c_ad1]  VARCHAR(500) NULL,
  [c_ad2]  VARCHAR(500) NULL
);

-- Message texts (MessageDialog.vb; columns as PollingDayExport.MessageMaster.vb copies them). ID = MessageID.
-- In [メッセージ] '↓' is a line break and {0}, {1} … take the arguments.
CREATE TABLE [メッセージマスタ] (
  [ID]                 INT           NOT NULL,
  [メッセージ]         VARCHAR(1000) NULL,
  [ボックスタイトル]   VARCHAR(200)  NULL,
  [画面種別]           INT           NULL,
  [表示状態]           INT           NULL,
  [アイコン種別]       INT           NULL,
  [アイコンファイルパス] VARCHAR(500) NULL,
  [音声種別]           INT           NULL,
  [音声ファイルパス]   VARCHAR(500)  NULL,
  [フラッシュ回数]     INT           NULL,
  [フラッシュ色1]      INT           NULL,
  [フラッシュ色2]      INT           NULL,
  [フラッシュ間隔]     INT           NULL,
  [ボックス文字色]     INT           NULL,
  [ボックス背景色]     INT           NULL,
  [UpdateTime]         DATETIME      NULL,
  [UpdateUser]         VARCHAR(50)   NULL,
  PRIMARY KEY ([ID])
);

-- Core rows: an administrator with no restriction rows, one election and its masters.
INSERT INTO [ユーザー情報] ([ID], [パスワード], [グループ], [担当者名], [UpdateTime], [UpdateUser])
VALUES ('admin', 'admin', 'ADMIN', '管理者', '2027-01-01 00:00:00', 'admin');

INSERT INTO [選挙情報] ([ID], [選挙種別], [執行日], [選挙正式名称], [選挙名称], [選挙略称],
  [公示告示日], [在外交付開始日], [交付開始日], [交付終了日], [受理開始日], [期日前開始日], [登録基準日],
  [執行日満年齢], [UpdateTime], [UpdateUser])
VALUES (1, 1, '2027-04-25 00:00:00', '市議会議員一般選挙', '市議会議員選挙', '市議選',
  '2027-04-18 00:00:00', NULL, '2027-04-18 00:00:00', '2027-04-24 00:00:00', '2027-04-19 00:00:00',
  '2027-04-19 00:00:00', '2027-04-17 00:00:00', 18, '2027-01-01 00:00:00', 'admin');

INSERT INTO [選挙種別マスタ] ([c_key], [c_data], [c_seki], [c_ad], [c_wk], [c_swk])
VALUES ('01', '市議会議員一般選挙', '市議会議員選挙', '市議選', '1', '0');

INSERT INTO [選挙区分マスタ] ([c_key], [c_data]) VALUES ('1', '通常選挙');

INSERT INTO [名簿区分マスタ] ([c_key], [c_data]) VALUES ('0', '通常');

-- ============================================================================================
-- Screens: append one section per screen below this line (a banner like the one above, then
-- its CREATE TABLE statements, then its rows). Keep everything above unchanged.
-- ============================================================================================

-- ---------------------------------------------------------------------------------------------
-- Areas (Constituency): polling districts, wards, counting districts, constituencies, places.
CREATE TABLE [投票区情報] (
  [投票区コード] VARCHAR(10) NOT NULL PRIMARY KEY,
  [投票区名] VARCHAR(100),
  [投票所名] VARCHAR(100),
  [開票区コード] VARCHAR(10),
  [行政区コード] VARCHAR(10)
);
CREATE TABLE [行政区情報] (
  [行政区コード] VARCHAR(10) NOT NULL PRIMARY KEY,
  [行政区名] VARCHAR(100),
  [選挙管理委員長名] VARCHAR(100)
);
CREATE TABLE [開票区情報] (
  [開票区コード] VARCHAR(10) NOT NULL PRIMARY KEY,
  [開票区名] VARCHAR(100)
);
CREATE TABLE [選挙区情報] (
  [選挙種別] INT NOT NULL,
  [選挙区コード] VARCHAR(10) NOT NULL,
  [選挙区名] VARCHAR(100),
  PRIMARY KEY ([選挙種別], [選挙区コード])
);
CREATE TABLE [選挙区内開票区情報] (
  [選挙種別] INT NOT NULL,
  [選挙区コード] VARCHAR(10) NOT NULL,
  [開票区コード] VARCHAR(10) NOT NULL,
  PRIMARY KEY ([選挙種別], [選挙区コード], [開票区コード])
);
CREATE TABLE [受付場所情報] (
  [受付場所コード] VARCHAR(10) NOT NULL PRIMARY KEY,
  [受付場所名] VARCHAR(100)
);
INSERT INTO [投票区情報] VALUES ('001', '第１投票区', '第１小学校', '01', '01'), ('002', '第２投票区', '第２小学校', '01', '01');
INSERT INTO [行政区情報] VALUES ('01', '中央区', '選挙 太郎');
INSERT INTO [開票区情報] VALUES ('01', '第１開票区');
INSERT INTO [受付場所情報] VALUES ('01', '市役所');
CREATE TABLE [性別マスタ] (
  [c_key] INT NOT NULL PRIMARY KEY,
  [c_data] VARCHAR(10)
);
INSERT INTO [性別マスタ] VALUES (0, '‐'), (1, '男'), (2, '女');

-- ---------------------------------------------------------------------------------------------
-- Voters and their records, shared by the signature, personal information, removal and export screens.
-- A screen that needs more columns adds them in its own section with ALTER TABLE … ADD COLUMN.
CREATE TABLE [選挙人台帳] (
  [個人番号] BIGINT NOT NULL,
  [名簿区分] VARCHAR(2) NOT NULL,
  [執行日] DATETIME NOT NULL,
  [投票区コード] VARCHAR(10),
  [簿冊番号] INT,
  [頁番号] INT,
  [行番号] INT,
  [性別] INT,
  [カナ氏名] VARCHAR(100),
  [漢字氏名] VARCHAR(100),
  [生年月日] INT,
  [選挙人属性] VARCHAR(10),
  [現住所１] VARCHAR(200),
  [現住所２] VARCHAR(200),
  [UpdateTime] DATETIME,
  [UpdateUser] VARCHAR(50),
  PRIMARY KEY ([個人番号], [名簿区分], [執行日])
);
CREATE TABLE [選挙人異動情報] (
  [個人番号] BIGINT NOT NULL,
  [名簿区分] VARCHAR(2) NOT NULL,
  [執行日] DATETIME NOT NULL,
  [異動事由種別] INT NOT NULL,
  [異動事由コード] INT NOT NULL,
  [異動届出日] INT,
  [異動日] INT,
  [異動処理日] DATETIME,
  [異動修正区分] INT,
  [UpdateTime] DATETIME,
  [UpdateUser] VARCHAR(50)
);
CREATE TABLE [異動事由コードマスタ] (
  [名簿区分] VARCHAR(2) NOT NULL,
  [異動事由種別] INT NOT NULL,
  [異動事由コード] INT NOT NULL,
  [名称] VARCHAR(50),
  [短縮名] VARCHAR(20),
  [抄本表記] VARCHAR(20),
  [優先順位] INT,
  PRIMARY KEY ([名簿区分], [異動事由種別], [異動事由コード])
);
INSERT INTO [異動事由コードマスタ] VALUES
  ('0', 1, 11, '転入', '転入', '転入', 1),
  ('0', 2, 21, '転出', '転出', '転出', 2),
  ('0', 3, 31, '死亡', '死亡', '死亡', 3),
  ('0', 3, 32, '国籍喪失', '国籍喪失', '国籍喪失', 4),
  ('0', 3, 33, '４か月抹消', '抹消', '抹消', 5);
CREATE TABLE [署名簿情報] (
  [個人番号] BIGINT NOT NULL,
  [名簿区分] VARCHAR(2) NOT NULL,
  [執行日] DATETIME NOT NULL,
  [処理ID] INT NOT NULL,
  [署名簿記入日] DATETIME,
  [簿冊番号] INT,
  [頁番号] INT,
  [行番号] INT,
  [照合] INT,
  [署名簿受付日] DATETIME,
  [署名簿処理端末] VARCHAR(50),
  [相違点] VARCHAR(400),
  [代筆氏名] VARCHAR(100),
  [代筆住所] VARCHAR(200),
  [代筆生年月日] VARCHAR(20),
  [代筆名簿番号] VARCHAR(50),
  [代筆相違点] VARCHAR(400),
  [代筆照合] INT,
  [UpdateTime] DATETIME,
  [UpdateUser] VARCHAR(50),
  PRIMARY KEY ([個人番号], [名簿区分], [執行日], [処理ID])
);

-- ---------------------------------------------------------------------------------------------
-- Polling-day export (上流連携_当日用分割処理; PollingDayExport.*.vb): the source tables its exports
-- read that no section above creates. Columns as the exports copy them; NULL where they have a NULL branch.
CREATE TABLE [入場券返送情報] (
  [個人番号] BIGINT NOT NULL,
  [名簿区分] VARCHAR(2) NOT NULL,
  [執行日] DATETIME NOT NULL,
  [入場券返送理由] VARCHAR(100) NOT NULL,
  [入場券返送日] DATETIME,
  [問い合わせ日] DATETIME,
  [入場券再発行理由] VARCHAR(100),
  [入場券再発行日] DATETIME,
  [UpdateTime] DATETIME,
  [UpdateUser] VARCHAR(50)
);
CREATE TABLE [投票者数情報] (
  [種別] INT NOT NULL,
  [選挙ID] INT NOT NULL,
  [選挙区コード] VARCHAR(10) NOT NULL,
  [投票場所] VARCHAR(10) NOT NULL,
  [投票日] DATETIME NOT NULL,
  [性別] INT NOT NULL,
  [投票者数] INT NOT NULL,
  [UpdateTime] DATETIME,
  [UpdateUser] VARCHAR(50)
);
CREATE TABLE [投票録情報] (
  [選挙ID] INT NOT NULL,
  [投票日] DATETIME NOT NULL,
  [投票場所] VARCHAR(10) NOT NULL,
  [開設場所] VARCHAR(200),
  [投票開始] DATETIME,
  [投票終了] DATETIME,
  [確認者氏名] VARCHAR(100),
  [確認者住所] VARCHAR(200),
  [従事者数選管] INT,
  [従事者数職員] INT,
  [従事者数他] INT,
  [従事者数計] INT,
  [UpdateTime] DATETIME,
  [UpdateUser] VARCHAR(50)
);
CREATE TABLE [投票立会人情報] (
  [選挙ID] INT NOT NULL,
  [投票日] DATETIME NOT NULL,
  [投票場所] VARCHAR(10) NOT NULL,
  [選任種別] INT NOT NULL,
  [立会人ID] INT NOT NULL,
  [立会人名] VARCHAR(100),
  [党派名] VARCHAR(100),
  [選任年月日] DATETIME,
  [立会開始] DATETIME,
  [立会終了] DATETIME,
  [参会時刻] DATETIME,
  [辞職時刻] DATETIME,
  [辞職事由] VARCHAR(200),
  [UpdateTime] DATETIME,
  [UpdateUser] VARCHAR(50)
);
CREATE TABLE [投票録集計情報] (
  [選挙ID] INT NOT NULL,
  [投票日] DATETIME NOT NULL,
  [投票場所] VARCHAR(10) NOT NULL,
  [項目ID] INT NOT NULL,
  [集計数男] INT,
  [集計数女] INT,
  [UpdateTime] DATETIME,
  [UpdateUser] VARCHAR(50)
);
CREATE TABLE [投票情報] (
  [個人番号] BIGINT NOT NULL,
  [名簿区分] VARCHAR(2) NOT NULL,
  [執行日] DATETIME NOT NULL,
  [選挙ID] INT NOT NULL,
  [処理ID] INT NOT NULL,
  [取消日時] DATETIME,
  [受付区分] VARCHAR(10) NOT NULL,
  [投票状態] VARCHAR(10) NOT NULL,
  [投票事由] VARCHAR(10),
  [名簿対照処理日時] DATETIME,
  [名簿対照処理端末] VARCHAR(50),
  [投票日] DATETIME,
  [投票方法] VARCHAR(10),
  [投票結果] VARCHAR(10),
  [投票場所] VARCHAR(10),
  [投票処理日時] DATETIME,
  [投票処理端末] VARCHAR(50),
  [不在請求日] DATETIME,
  [不在請求方法] VARCHAR(10),
  [不在請求者区分] VARCHAR(10),
  [不在交付日] DATETIME,
  [不在交付方法] VARCHAR(10),
  [不在交付場所] VARCHAR(10),
  [不在交付処理日時] DATETIME,
  [不在交付処理端末] VARCHAR(50),
  [不在受理日] DATETIME,
  [不在受理方法] VARCHAR(10),
  [不在受理結果] VARCHAR(10),
  [不在受理場所] VARCHAR(10),
  [不在受理処理日時] DATETIME,
  [不在受理処理端末] VARCHAR(50),
  [不在証明書発行] INT,
  [投票立会人１] VARCHAR(100),
  [投票立会人２] VARCHAR(100),
  [代理事由] VARCHAR(200),
  [代理補助者氏名１] VARCHAR(100),
  [代理補助者氏名２] VARCHAR(100),
  [返票事由] VARCHAR(200),
  [返票受付日] DATETIME,
  [返票受付場所] VARCHAR(10),
  [返票受付処理日時] DATETIME,
  [返票受付処理端末] VARCHAR(50),
  [拒否理由] VARCHAR(200),
  [不在施設番号] VARCHAR(20),
  [不在交付一括処理ID] INT,
  [不在受理一括処理ID] INT,
  [不在返票一括処理ID] INT,
  [カウンタ] INT,
  [滞在地転送先郵便番号] VARCHAR(10),
  [滞在地転送先住所１] VARCHAR(200),
  [滞在地転送先住所２] VARCHAR(200),
  [UpdateTime] DATETIME,
  [UpdateUser] VARCHAR(50)
);
CREATE TABLE [KEN_add] (
  [ID] INT NOT NULL,
  [f1] INT NOT NULL,
  [f2] VARCHAR(10) NOT NULL,
  [f3] VARCHAR(10) NOT NULL,
  [f4] VARCHAR(200) NOT NULL,
  [f5] VARCHAR(200) NOT NULL,
  [f6] VARCHAR(200),
  [f7] VARCHAR(200) NOT NULL,
  [f8] VARCHAR(200) NOT NULL,
  [f9] VARCHAR(200),
  [f10] INT,
  [f11] INT,
  [f12] INT,
  [f13] INT,
  [f14] INT,
  [f15] INT
);
CREATE TABLE [KEN_add2] (
  [h1] VARCHAR(50) NOT NULL,
  [h2] VARCHAR(200),
  [h3] VARCHAR(200),
  [h4] VARCHAR(200),
  [h5] VARCHAR(200),
  [h6] VARCHAR(200),
  [h7] VARCHAR(200)
);

-- ---------------------------------------------------------------------------------------------
-- Personal information maintenance (情報修正_個人情報修正). The other columns of the voter the screen
-- shows and writes (its row titles without brackets: （現住所）〒 → 現住所〒, （前住所）住所１ → 前住所１),
-- the householder 続柄コード, the supplementary record (転出先) and the combo masters (c_key / c_data).
-- UserAccount.IsLevelReader: a [グループ情報] row ([制限種別] 'READER', [メニュー番号] 0, [制限] 0)
-- makes its group read-only on this screen. 情報修正_Basis.GetHouseHolderCode: the [汎用マスタ] row
-- with [ID] 'HOUSEHOLDER' holds in [DataS] the 続柄コード of a householder (no row: no householder box).
ALTER TABLE [選挙人台帳]
  ADD COLUMN [在宅代理補助者氏名] VARCHAR(100),
  ADD COLUMN [登録日] DATETIME,
  ADD COLUMN [国籍区分] VARCHAR(10),
  ADD COLUMN [バーコード] VARCHAR(50),
  ADD COLUMN [住所コード] VARCHAR(20),
  ADD COLUMN [現住所〒] VARCHAR(10),
  ADD COLUMN [転入届出日] DATETIME,
  ADD COLUMN [転入日] DATETIME,
  ADD COLUMN [前住所自治体コード] VARCHAR(10),
  ADD COLUMN [前住所〒] VARCHAR(10),
  ADD COLUMN [前住所１] VARCHAR(200),
  ADD COLUMN [前住所２] VARCHAR(200),
  ADD COLUMN [通称名カナ] VARCHAR(100),
  ADD COLUMN [通称名] VARCHAR(100),
  ADD COLUMN [世帯コード] VARCHAR(20),
  ADD COLUMN [世帯主名] VARCHAR(100),
  ADD COLUMN [在外選挙人証番号] VARCHAR(50),
  ADD COLUMN [在外選挙人証画像パス] VARCHAR(260),
  ADD COLUMN [資格区分] VARCHAR(10),
  ADD COLUMN [修正日] DATETIME,
  ADD COLUMN [修正理由] VARCHAR(10),
  ADD COLUMN [特定外字フラグ] INT,
  ADD COLUMN [予備１] VARCHAR(120),
  ADD COLUMN [予備２] VARCHAR(120),
  ADD COLUMN [予備３] VARCHAR(120),
  ADD COLUMN [予備４] VARCHAR(120),
  ADD COLUMN [続柄コード] VARCHAR(10);
CREATE TABLE [選挙人台帳付帯情報] (
  [個人番号] BIGINT NOT NULL,
  [名簿区分] VARCHAR(2) NOT NULL,
  [執行日] DATETIME NOT NULL,
  [再転入回復日] DATETIME,
  [異動先自治体コード] VARCHAR(10),
  [異動先〒] VARCHAR(10),
  [異動先住所１] VARCHAR(200),
  [異動先住所２] VARCHAR(200),
  [UpdateTime] DATETIME,
  [UpdateUser] VARCHAR(50),
  PRIMARY KEY ([個人番号], [名簿区分], [執行日])
);
CREATE TABLE [国籍マスタ] ([c_key] VARCHAR(10) NOT NULL PRIMARY KEY, [c_data] VARCHAR(100));
CREATE TABLE [選挙人属性マスタ] ([c_key] VARCHAR(10) NOT NULL PRIMARY KEY, [c_data] VARCHAR(100));
CREATE TABLE [資格区分マスタ] ([c_key] VARCHAR(10) NOT NULL PRIMARY KEY, [c_data] VARCHAR(100));
CREATE TABLE [修正理由マスタ] ([c_key] VARCHAR(10) NOT NULL PRIMARY KEY, [c_data] VARCHAR(100));
INSERT INTO [国籍マスタ] VALUES ('1', '日本');
INSERT INTO [選挙人属性マスタ] VALUES ('0', '登録'), ('1', '表示'), ('2', '抹消');
INSERT INTO [資格区分マスタ] VALUES ('0', '有権者'), ('1', '在外');
INSERT INTO [修正理由マスタ] VALUES ('1', '記載誤り'), ('2', '届出');

-- ---------------------------------------------------------------------------------------------
-- Signature book: 署名簿_検索登録 (menu BtnMenu8) and 署名簿_補正登録; FormBasisAccept's voter search.
-- 投票情報 and 入場券返送情報 are made in the export section above.
CREATE TABLE IF NOT EXISTS [入場券返送理由マスタ] (
  [c_key] VARCHAR(10) NOT NULL PRIMARY KEY,
  [c_data] VARCHAR(100)
);
CREATE TABLE IF NOT EXISTS [入場券再発行理由マスタ] (
  [c_key] VARCHAR(10) NOT NULL PRIMARY KEY,
  [c_data] VARCHAR(100)
);
-- 開票区 a reception place (受付場所コード) accepts (iClass.ConvMado_Kai).
CREATE TABLE IF NOT EXISTS [受付可能開票区情報] (
  [受付場所コード] VARCHAR(10) NOT NULL,
  [開票区コード] VARCHAR(10) NOT NULL,
  PRIMARY KEY ([受付場所コード], [開票区コード])
);
-- 照合 choices of 署名簿_補正登録 (CodeI > 0 are offered; '未登録' is the default).
CREATE TABLE [照合マスタ] (
  [CodeI] INT NOT NULL PRIMARY KEY,
  [CodeS] VARCHAR(50)
);
INSERT INTO [照合マスタ] VALUES (0, '有効'), (1, '無効'), (2, '未登録');
-- 照合 choices of the signature grid: CodeI runs 0..n-1 in DataI order; 0 = 有効 (valid).
INSERT INTO [汎用マスタ] ([ID], [CodeI], [CodeS], [DataI]) VALUES
  ('SGJ00', 0, '有効', 0), ('SGJ00', 1, '無効', 1), ('SGJ00', 2, '未登録', 2);
INSERT INTO [メッセージマスタ] ([ID], [メッセージ], [ボックスタイトル], [アイコン種別]) VALUES
  (1001, '{0}を入力してください。', '入力確認', 2),
  (9001, '{0}していない情報があります。↓{1}を行いますか？', '画面消去の確認', 4),
  (9002, '{0}していない情報があります。↓{1}を行いますか？', '画面消去の確認', 4);
