-- 受付 database: ini key DB_DatabaseU, also DB_Database (the code names its tables without a prefix).
-- Batches are separated by lines holding only GO; each batch runs on a connection whose
-- Initial Catalog is this database.

-- 項目名: code lists and settings. Rows of 項目種別コード '00' name each list (キー１ = its code); the
-- views v項目名_<name> show one list. Kinds 61-65 are read from 項目名 itself.
CREATE TABLE [項目名] (
    [項目種別コード] VARCHAR(2) NOT NULL,
    [キー１] VARCHAR(10) NOT NULL,
    [キー２] VARCHAR(10) NOT NULL,
    [翻訳１] NVARCHAR(200),
    [翻訳２] NVARCHAR(200),
    [属性１] NVARCHAR(200),
    [属性２] NVARCHAR(200),
    [属性３] NVARCHAR(200),
    CONSTRAINT [PK_項目名] PRIMARY KEY ([項目種別コード],[キー１],[キー２])
)
GO
CREATE VIEW [v項目名_自治体] AS SELECT * FROM [項目名] WHERE [項目種別コード] = '01'
GO
CREATE VIEW [v項目名_基準日] AS SELECT * FROM [項目名] WHERE [項目種別コード] = '02'
GO
CREATE VIEW [v項目名_性別] AS SELECT * FROM [項目名] WHERE [項目種別コード] = '03'
GO
CREATE VIEW [v項目名_続柄] AS SELECT * FROM [項目名] WHERE [項目種別コード] = '04'
GO
CREATE VIEW [v項目名_町丁目] AS SELECT * FROM [項目名] WHERE [項目種別コード] = '05'
GO
CREATE VIEW [v項目名_定額給付額区分] AS SELECT * FROM [項目名] WHERE [項目種別コード] = '06'
GO
CREATE VIEW [v項目名_定額給付リスト区分] AS SELECT * FROM [項目名] WHERE [項目種別コード] = '07'
GO
CREATE VIEW [v項目名_子育て給付金区分] AS SELECT * FROM [項目名] WHERE [項目種別コード] = '08'
GO
CREATE VIEW [v項目名_在留資格] AS SELECT * FROM [項目名] WHERE [項目種別コード] = '09'
GO
CREATE VIEW [v項目名_住定事由] AS SELECT * FROM [項目名] WHERE [項目種別コード] = '10'
GO
CREATE VIEW [v項目名_消除事由] AS SELECT * FROM [項目名] WHERE [項目種別コード] = '11'
GO
CREATE VIEW [v項目名_異動事由] AS SELECT * FROM [項目名] WHERE [項目種別コード] = '12'
GO
CREATE VIEW [v項目名_加算対象項目] AS SELECT * FROM [項目名] WHERE [項目種別コード] = '13'
GO
CREATE VIEW [v項目名_受付場所] AS SELECT * FROM [項目名] WHERE [項目種別コード] = '14'
GO
CREATE VIEW [v項目名_不備理由] AS SELECT * FROM [項目名] WHERE [項目種別コード] = '15'
GO
CREATE VIEW [v項目名_返戻理由] AS SELECT * FROM [項目名] WHERE [項目種別コード] = '16'
GO
CREATE VIEW [v項目名_振込み障害理由] AS SELECT * FROM [項目名] WHERE [項目種別コード] = '17'
GO
CREATE VIEW [v項目名_組戻し理由] AS SELECT * FROM [項目名] WHERE [項目種別コード] = '18'
GO
CREATE VIEW [v項目名_詳細設定] AS SELECT * FROM [項目名] WHERE [項目種別コード] = '41'
GO
CREATE TABLE [定額給付情報] (
    [種別コード] INT NOT NULL,
    [国籍区分] INT NOT NULL,
    [世帯コード] BIGINT NOT NULL,
    [バーコード] VARCHAR(20),
    [支給番号] BIGINT,
    [代表者番号] BIGINT,
    [申請者番号] BIGINT,
    [世帯人数] INT,
    [給付額計] INT,
    [状態フラグ] INT,
    [送付番号] DECIMAL(20,0),
    [再送付番号] INT,
    [発送日] DATETIME,
    [返戻日] DATETIME,
    [返戻理由] VARCHAR(1),
    [再発送日] DATETIME,
    [受付日] DATETIME,
    [受付場所コード] VARCHAR(4),
    [受付端末] NVARCHAR(50),
    [口座情報登録日] DATETIME,
    [給付方法] VARCHAR(1),
    [審査日] DATETIME,
    [審査日時] DATETIME,
    [審査結果] VARCHAR(1),
    [不備理由] VARCHAR(1),
    [支給通知書発送日] DATETIME,
    [振込み予定日] DATETIME,
    [振込み日] DATETIME,
    [振込み結果] VARCHAR(1),
    [振込み障害理由] VARCHAR(1),
    [辞退日] DATETIME,
    [返金日] DATETIME,
    [返金理由] VARCHAR(1),
    [返金対象登録日] DATETIME,
    [返金口座登録日] DATETIME,
    [返金データ作成日] DATETIME,
    [返金依頼書発送日] DATETIME,
    [返金受領書発送日] DATETIME,
    [申請勧奨不達] VARCHAR(1),
    [勧奨通知送付日] DATETIME,
    [勧奨通知転送日] DATETIME,
    [不備通知送付日] DATETIME,
    [申請書転送日] DATETIME,
    [組戻し通知発送日] DATETIME,
    [組戻し理由] VARCHAR(1),
    CONSTRAINT [PK_定額給付情報] PRIMARY KEY ([種別コード],[国籍区分],[世帯コード])
)
GO
CREATE TABLE [振込情報] (
    [種別コード] INT NOT NULL,
    [国籍区分] INT NOT NULL,
    [世帯コード] BIGINT NOT NULL,
    [支給方法区分] VARCHAR(1),
    [金融機関区分] VARCHAR(1),
    [金融機関コード] INT,
    [支店コード] INT,
    [口座種類コード] VARCHAR(1),
    [口座番号] INT,
    [口座名義人カナ] NVARCHAR(60),
    [削除フラグ] VARCHAR(1),
    CONSTRAINT [PK_振込情報] PRIMARY KEY ([種別コード],[国籍区分],[世帯コード])
)
GO
CREATE TABLE [返金口座情報] (
    [種別コード] INT NOT NULL,
    [国籍区分] INT NOT NULL,
    [世帯コード] BIGINT NOT NULL,
    [支給方法区分] VARCHAR(1),
    [金融機関区分] VARCHAR(1),
    [金融機関コード] INT,
    [支店コード] INT,
    [口座種類コード] VARCHAR(1),
    [口座番号] INT,
    [口座名義人カナ] NVARCHAR(60),
    [削除フラグ] VARCHAR(1),
    CONSTRAINT [PK_返金口座情報] PRIMARY KEY ([種別コード],[国籍区分],[世帯コード])
)
GO
CREATE TABLE [銀行マスタ] (
    [銀行コード] VARCHAR(4) NOT NULL,
    [支店コード] VARCHAR(3) NOT NULL,
    [銀行名] NVARCHAR(60),
    [支店名] NVARCHAR(60),
    CONSTRAINT [PK_銀行マスタ] PRIMARY KEY ([銀行コード],[支店コード])
)
GO

-- history of the five base tables: the base row's columns plus who/when/what
CREATE TABLE [受付処理履歴_給付情報] (
    [種別コード] INT NOT NULL,
    [国籍区分] INT NOT NULL,
    [世帯コード] BIGINT NOT NULL,
    [履歴番号] INT NOT NULL,
    [処理種別] TINYINT,
    [処理日時] DATETIME,
    [ユーザー名] NVARCHAR(50),
    [処理実施場所] VARCHAR(10),
    [給付種別] INT,
    [処理端末] NVARCHAR(50),
    [バーコード] VARCHAR(20),
    [支給番号] BIGINT,
    [代表者番号] BIGINT,
    [申請者番号] BIGINT,
    [世帯人数] INT,
    [給付額計] INT,
    [状態フラグ] INT,
    [送付番号] DECIMAL(20,0),
    [再送付番号] INT,
    [発送日] DATETIME,
    [返戻日] DATETIME,
    [返戻理由] VARCHAR(1),
    [再発送日] DATETIME,
    [受付日] DATETIME,
    [受付場所コード] VARCHAR(4),
    [受付端末] NVARCHAR(50),
    [口座情報登録日] DATETIME,
    [給付方法] VARCHAR(1),
    [審査日] DATETIME,
    [審査日時] DATETIME,
    [審査結果] VARCHAR(1),
    [不備理由] VARCHAR(1),
    [支給通知書発送日] DATETIME,
    [振込み予定日] DATETIME,
    [振込み日] DATETIME,
    [振込み結果] VARCHAR(1),
    [振込み障害理由] VARCHAR(1),
    [辞退日] DATETIME,
    [返金日] DATETIME,
    [返金理由] VARCHAR(1),
    [返金対象登録日] DATETIME,
    [返金口座登録日] DATETIME,
    [返金データ作成日] DATETIME,
    [返金依頼書発送日] DATETIME,
    [返金受領書発送日] DATETIME,
    [申請勧奨不達] VARCHAR(1),
    [勧奨通知送付日] DATETIME,
    [勧奨通知転送日] DATETIME,
    [不備通知送付日] DATETIME,
    [申請書転送日] DATETIME,
    [組戻し通知発送日] DATETIME,
    [組戻し理由] VARCHAR(1),
    CONSTRAINT [PK_受付処理履歴_給付情報] PRIMARY KEY ([種別コード],[国籍区分],[世帯コード],[履歴番号])
)
GO
CREATE TABLE [受付処理履歴_振込情報] (
    [種別コード] INT NOT NULL,
    [国籍区分] INT NOT NULL,
    [世帯コード] BIGINT NOT NULL,
    [履歴番号] INT NOT NULL,
    [処理種別] TINYINT,
    [処理日時] DATETIME,
    [ユーザー名] NVARCHAR(50),
    [処理実施場所] VARCHAR(10),
    [給付種別] INT,
    [処理端末] NVARCHAR(50),
    [支給方法区分] VARCHAR(1),
    [金融機関区分] VARCHAR(1),
    [金融機関コード] INT,
    [支店コード] INT,
    [口座種類コード] VARCHAR(1),
    [口座番号] INT,
    [口座名義人カナ] NVARCHAR(60),
    [削除フラグ] VARCHAR(1),
    CONSTRAINT [PK_受付処理履歴_振込情報] PRIMARY KEY ([種別コード],[国籍区分],[世帯コード],[履歴番号])
)
GO
CREATE TABLE [受付処理履歴_返金口座情報] (
    [種別コード] INT NOT NULL,
    [国籍区分] INT NOT NULL,
    [世帯コード] BIGINT NOT NULL,
    [履歴番号] INT NOT NULL,
    [処理種別] TINYINT,
    [処理日時] DATETIME,
    [ユーザー名] NVARCHAR(50),
    [処理実施場所] VARCHAR(10),
    [給付種別] INT,
    [処理端末] NVARCHAR(50),
    [支給方法区分] VARCHAR(1),
    [金融機関区分] VARCHAR(1),
    [金融機関コード] INT,
    [支店コード] INT,
    [口座種類コード] VARCHAR(1),
    [口座番号] INT,
    [口座名義人カナ] NVARCHAR(60),
    [削除フラグ] VARCHAR(1),
    CONSTRAINT [PK_受付処理履歴_返金口座情報] PRIMARY KEY ([種別コード],[国籍区分],[世帯コード],[履歴番号])
)
GO
CREATE TABLE [受付処理履歴_個人情報] (
    [個人番号] BIGINT NOT NULL,
    [国籍区分] INT NOT NULL,
    [履歴番号] INT NOT NULL,
    [処理種別] TINYINT,
    [処理日時] DATETIME,
    [ユーザー名] NVARCHAR(50),
    [処理実施場所] VARCHAR(10),
    [給付種別] INT,
    [処理端末] NVARCHAR(50),
    [世帯コード] BIGINT,
    [本世帯コード] BIGINT,
    [基本申請単位] BIGINT,
    [支給番号] BIGINT,
    [支給番号子育] BIGINT,
    [バーコード] VARCHAR(20),
    [子育てバーコード] VARCHAR(20),
    [漢字氏名] NVARCHAR(60),
    [カナ氏名] NVARCHAR(60),
    [清音カナ氏名] NVARCHAR(60),
    [英字氏名] NVARCHAR(100),
    [通称名漢字] NVARCHAR(60),
    [通称名カナ] NVARCHAR(60),
    [氏名利用区分] VARCHAR(1),
    [性別] VARCHAR(1),
    [生年月日] VARCHAR(8),
    [続柄コード] VARCHAR(4),
    [続柄名] NVARCHAR(20),
    [扶養主フラグ] VARCHAR(10),
    [被扶養者フラグ] VARCHAR(10),
    [課税状況] VARCHAR(10),
    [申請書整理番号] VARCHAR(20),
    [現住所自治体コード] INT,
    [現住所住所コード] VARCHAR(20),
    [現住所郵便番号] INT,
    [現住所１] NVARCHAR(100),
    [現住所２] NVARCHAR(100),
    [電話番号] VARCHAR(20),
    [基準日郵便番号] INT,
    [基準日住所コード] VARCHAR(20),
    [基準日住所１] NVARCHAR(100),
    [基準日住所２] NVARCHAR(100),
    [住民日] VARCHAR(8),
    [住民届出日] VARCHAR(8),
    [住定日] VARCHAR(8),
    [住定届出日] VARCHAR(8),
    [住定事由コード] VARCHAR(4),
    [消除日] VARCHAR(8),
    [消除届出日] VARCHAR(8),
    [消除事由コード] VARCHAR(4),
    [異動先自治体コード] INT,
    [異動先住所コード] VARCHAR(20),
    [異動先郵便番号] INT,
    [異動先住所１] NVARCHAR(100),
    [異動先住所２] NVARCHAR(100),
    [送付先自治体コード] INT,
    [送付先住所コード] VARCHAR(20),
    [送付先郵便番号] INT,
    [送付先住所１] NVARCHAR(100),
    [送付先住所２] NVARCHAR(100),
    [在留資格] VARCHAR(4),
    [在留始期] DATETIME,
    [在留終期] DATETIME,
    [定額給付額区分] VARCHAR(1),
    [定額給付リスト区分] VARCHAR(2),
    [定額給付辞退フラグ] VARCHAR(1),
    [定額給付辞退日] DATETIME,
    [臨時給付返金フラグ] VARCHAR(1),
    [臨時給付返金日] DATETIME,
    [臨時給付判定履歴] VARCHAR(20),
    [子育て給付金フラグ] VARCHAR(1),
    [子育て給付辞退フラグ] VARCHAR(1),
    [子育て給付辞退日] DATETIME,
    [子育て給付返金フラグ] VARCHAR(1),
    [子育て給付返金日] DATETIME,
    [子育て給付判定履歴] VARCHAR(20),
    [成年被後見人フラグ] VARCHAR(1),
    [ＤＶフラグ] VARCHAR(1),
    [修正日] VARCHAR(8),
    [修正理由] NVARCHAR(100),
    [補正登録フラグ] VARCHAR(1),
    [加算項目０１] VARCHAR(10),
    [加算項目０２] VARCHAR(10),
    [加算項目０３] VARCHAR(10),
    [加算項目０４] VARCHAR(10),
    [加算項目０５] VARCHAR(10),
    [加算項目０６] VARCHAR(10),
    [加算項目０７] VARCHAR(10),
    [加算項目０８] VARCHAR(10),
    [加算項目０９] VARCHAR(10),
    [加算項目１０] VARCHAR(10),
    [加算項目１１] VARCHAR(10),
    [加算項目１２] VARCHAR(10),
    [加算項目１３] VARCHAR(10),
    [加算項目１４] VARCHAR(10),
    [加算項目１５] VARCHAR(10),
    [申請書シーケンス番号] VARCHAR(20),
    [子育申請書シーケンス番号] VARCHAR(20),
    [申請書画像ファイル名] NVARCHAR(260),
    [申請書画像パス] NVARCHAR(260),
    CONSTRAINT [PK_受付処理履歴_個人情報] PRIMARY KEY ([個人番号],[国籍区分],[履歴番号])
)
GO
CREATE TABLE [受付処理履歴_メモ情報] (
    [種別コード] INT NOT NULL,
    [国籍区分] INT NOT NULL,
    [世帯コード] BIGINT NOT NULL,
    [履歴番号] INT NOT NULL,
    [処理種別] TINYINT,
    [処理日時] DATETIME,
    [ユーザー名] NVARCHAR(50),
    [処理実施場所] VARCHAR(10),
    [給付種別] INT,
    [処理端末] NVARCHAR(50),
    [メモ] NVARCHAR(4000),
    CONSTRAINT [PK_受付処理履歴_メモ情報] PRIMARY KEY ([種別コード],[国籍区分],[世帯コード],[履歴番号])
)
GO

-- master rows read at start and by the jobs
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'00',N'01',N'0',N'自治体',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'00',N'02',N'0',N'基準日',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'00',N'03',N'0',N'性別',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'00',N'04',N'0',N'続柄',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'00',N'05',N'0',N'町丁目',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'00',N'06',N'0',N'定額給付額区分',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'00',N'07',N'0',N'定額給付リスト区分',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'00',N'08',N'0',N'子育て給付金区分',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'00',N'09',N'0',N'在留資格',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'00',N'10',N'0',N'住定事由',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'00',N'11',N'0',N'消除事由',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'00',N'12',N'0',N'異動事由',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'00',N'13',N'0',N'加算対象項目',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'00',N'14',N'0',N'受付場所',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'00',N'15',N'0',N'不備理由',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'00',N'16',N'0',N'返戻理由',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'00',N'17',N'0',N'振込み障害理由',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'00',N'18',N'0',N'組戻し理由',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'01',N'1',N'0',N'市区町村名',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'01',N'2',N'0',N'市区町村長氏名',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'01',N'3',N'0',N'市長',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'01',N'4',N'0',N'申請期限日',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'01',N'5',N'0',N'問合せ先',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'01',N'6',N'0',N'問合せ先電話',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'01',N'84',N'0',N'000000',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'02',N'1',N'0',N'2014/01/01',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'03',N'1',N'0',N'男',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'03',N'2',N'0',N'女',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'06',N'0',N'0',N'対象外',N'0',NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'06',N'1',N'0',N'基本',N'10000',NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'06',N'2',N'0',N'加算',N'15000',NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'08',N'0',N'0',N'対象外',N'0',NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'08',N'1',N'0',N'対象',N'10000',NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'08',N'2',N'0',N'対象（加算）',N'10000',NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'14',N'1',N'0',N'受付窓口',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'15',N'1',N'0',N'記載不備',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'15',N'2',N'0',N'添付書類不備',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'16',N'1',N'0',N'宛所不明',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'16',N'2',N'0',N'転居先不明',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'63',N'1',N'0',N'バーコード位置',N'0,0',N'2480,3508',NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'63',N'2',N'0',N'バーコード位置',N'0,0',N'2480,3508',NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'64',N'1',N'0',N'Image\',NULL,NULL,NULL);
INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２]) VALUES (N'64',N'2',N'0',N'Image\',NULL,NULL,NULL);
GO
