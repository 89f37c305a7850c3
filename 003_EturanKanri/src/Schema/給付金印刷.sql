-- 給付金印刷.org: the print template. The program copies it to 給付金印刷.mdb for every print run and fills
-- 設定 (one row: Set1 "0" print / "1" preview, Set2 the name of the report, Set3 the font) and the data of the report
-- (申請書: applications, notices and labels; 交付通知書: decision notices, one row per household).
-- The program makes <app>\給付金印刷.org from this script when no template is there (mdlACPrin.印刷テンプレート準備).
CREATE TABLE [設定] ([Set1] NVARCHAR(255), [Set2] NVARCHAR(255), [Set3] NVARCHAR(255));

-- one row per page; person slots k = 1..16 (15 per page plus the representative)
CREATE TABLE [申請書] (
    [シーケンスNo] NVARCHAR(255), [バーコード] NVARCHAR(255), [照会番号] NVARCHAR(255), [市区町村名] NVARCHAR(255), [市区町村長名] NVARCHAR(255), [市区町村長役職] NVARCHAR(255),
    [世帯コード] NVARCHAR(255), [代表者番号] NVARCHAR(255), [カスタマーバーコード] NVARCHAR(255), [郵便番号] NVARCHAR(255), [住所1] NVARCHAR(255), [住所2] NVARCHAR(255),
    [住所3] NVARCHAR(255), [住所4] NVARCHAR(255), [住所コード] NVARCHAR(255), [送付氏名1] NVARCHAR(255), [送付氏名2] NVARCHAR(255), [送付氏名3] NVARCHAR(255),
    [給付額計] NVARCHAR(255), [基準額計] NVARCHAR(255), [加算額計] NVARCHAR(255), [給付対象数] NVARCHAR(255), [対象者数] NVARCHAR(255), [申請期限日] NVARCHAR(255),
    [発送日] NVARCHAR(255), [振込予定日] NVARCHAR(255), [問合せ先] NVARCHAR(255), [問合せ先電話] NVARCHAR(255), [金融機関名] NVARCHAR(255), [口座種目] NVARCHAR(255),
    [口座番号] NVARCHAR(255), [口座名義人] NVARCHAR(255), [ゆうちょ名義人] NVARCHAR(255), [給付金タイトル] NVARCHAR(255), [不備理由] NVARCHAR(255),
    [氏名1] NVARCHAR(255), [氏名カナ1] NVARCHAR(255), [続柄1] NVARCHAR(255), [生年月日1] NVARCHAR(255), [性別1] NVARCHAR(255), [給付額1] NVARCHAR(255), [年齢1] NVARCHAR(255), [給付対象1] NVARCHAR(255), [申請1] NVARCHAR(255), [国籍区分1] NVARCHAR(255), [対象者1] NVARCHAR(255),
    [氏名2] NVARCHAR(255), [氏名カナ2] NVARCHAR(255), [続柄2] NVARCHAR(255), [生年月日2] NVARCHAR(255), [性別2] NVARCHAR(255), [給付額2] NVARCHAR(255), [年齢2] NVARCHAR(255), [給付対象2] NVARCHAR(255), [申請2] NVARCHAR(255), [国籍区分2] NVARCHAR(255), [対象者2] NVARCHAR(255),
    [氏名3] NVARCHAR(255), [氏名カナ3] NVARCHAR(255), [続柄3] NVARCHAR(255), [生年月日3] NVARCHAR(255), [性別3] NVARCHAR(255), [給付額3] NVARCHAR(255), [年齢3] NVARCHAR(255), [給付対象3] NVARCHAR(255), [申請3] NVARCHAR(255), [国籍区分3] NVARCHAR(255), [対象者3] NVARCHAR(255),
    [氏名4] NVARCHAR(255), [氏名カナ4] NVARCHAR(255), [続柄4] NVARCHAR(255), [生年月日4] NVARCHAR(255), [性別4] NVARCHAR(255), [給付額4] NVARCHAR(255), [年齢4] NVARCHAR(255), [給付対象4] NVARCHAR(255), [申請4] NVARCHAR(255), [国籍区分4] NVARCHAR(255), [対象者4] NVARCHAR(255),
    [氏名5] NVARCHAR(255), [氏名カナ5] NVARCHAR(255), [続柄5] NVARCHAR(255), [生年月日5] NVARCHAR(255), [性別5] NVARCHAR(255), [給付額5] NVARCHAR(255), [年齢5] NVARCHAR(255), [給付対象5] NVARCHAR(255), [申請5] NVARCHAR(255), [国籍区分5] NVARCHAR(255), [対象者5] NVARCHAR(255),
    [氏名6] NVARCHAR(255), [氏名カナ6] NVARCHAR(255), [続柄6] NVARCHAR(255), [生年月日6] NVARCHAR(255), [性別6] NVARCHAR(255), [給付額6] NVARCHAR(255), [年齢6] NVARCHAR(255), [給付対象6] NVARCHAR(255), [申請6] NVARCHAR(255), [国籍区分6] NVARCHAR(255), [対象者6] NVARCHAR(255),
    [氏名7] NVARCHAR(255), [氏名カナ7] NVARCHAR(255), [続柄7] NVARCHAR(255), [生年月日7] NVARCHAR(255), [性別7] NVARCHAR(255), [給付額7] NVARCHAR(255), [年齢7] NVARCHAR(255), [給付対象7] NVARCHAR(255), [申請7] NVARCHAR(255), [国籍区分7] NVARCHAR(255), [対象者7] NVARCHAR(255),
    [氏名8] NVARCHAR(255), [氏名カナ8] NVARCHAR(255), [続柄8] NVARCHAR(255), [生年月日8] NVARCHAR(255), [性別8] NVARCHAR(255), [給付額8] NVARCHAR(255), [年齢8] NVARCHAR(255), [給付対象8] NVARCHAR(255), [申請8] NVARCHAR(255), [国籍区分8] NVARCHAR(255), [対象者8] NVARCHAR(255),
    [氏名9] NVARCHAR(255), [氏名カナ9] NVARCHAR(255), [続柄9] NVARCHAR(255), [生年月日9] NVARCHAR(255), [性別9] NVARCHAR(255), [給付額9] NVARCHAR(255), [年齢9] NVARCHAR(255), [給付対象9] NVARCHAR(255), [申請9] NVARCHAR(255), [国籍区分9] NVARCHAR(255), [対象者9] NVARCHAR(255),
    [氏名10] NVARCHAR(255), [氏名カナ10] NVARCHAR(255), [続柄10] NVARCHAR(255), [生年月日10] NVARCHAR(255), [性別10] NVARCHAR(255), [給付額10] NVARCHAR(255), [年齢10] NVARCHAR(255), [給付対象10] NVARCHAR(255), [申請10] NVARCHAR(255), [国籍区分10] NVARCHAR(255), [対象者10] NVARCHAR(255),
    [氏名11] NVARCHAR(255), [氏名カナ11] NVARCHAR(255), [続柄11] NVARCHAR(255), [生年月日11] NVARCHAR(255), [性別11] NVARCHAR(255), [給付額11] NVARCHAR(255), [年齢11] NVARCHAR(255), [給付対象11] NVARCHAR(255), [申請11] NVARCHAR(255), [国籍区分11] NVARCHAR(255), [対象者11] NVARCHAR(255),
    [氏名12] NVARCHAR(255), [氏名カナ12] NVARCHAR(255), [続柄12] NVARCHAR(255), [生年月日12] NVARCHAR(255), [性別12] NVARCHAR(255), [給付額12] NVARCHAR(255), [年齢12] NVARCHAR(255), [給付対象12] NVARCHAR(255), [申請12] NVARCHAR(255), [国籍区分12] NVARCHAR(255), [対象者12] NVARCHAR(255),
    [氏名13] NVARCHAR(255), [氏名カナ13] NVARCHAR(255), [続柄13] NVARCHAR(255), [生年月日13] NVARCHAR(255), [性別13] NVARCHAR(255), [給付額13] NVARCHAR(255), [年齢13] NVARCHAR(255), [給付対象13] NVARCHAR(255), [申請13] NVARCHAR(255), [国籍区分13] NVARCHAR(255), [対象者13] NVARCHAR(255),
    [氏名14] NVARCHAR(255), [氏名カナ14] NVARCHAR(255), [続柄14] NVARCHAR(255), [生年月日14] NVARCHAR(255), [性別14] NVARCHAR(255), [給付額14] NVARCHAR(255), [年齢14] NVARCHAR(255), [給付対象14] NVARCHAR(255), [申請14] NVARCHAR(255), [国籍区分14] NVARCHAR(255), [対象者14] NVARCHAR(255),
    [氏名15] NVARCHAR(255), [氏名カナ15] NVARCHAR(255), [続柄15] NVARCHAR(255), [生年月日15] NVARCHAR(255), [性別15] NVARCHAR(255), [給付額15] NVARCHAR(255), [年齢15] NVARCHAR(255), [給付対象15] NVARCHAR(255), [申請15] NVARCHAR(255), [国籍区分15] NVARCHAR(255), [対象者15] NVARCHAR(255),
    [氏名16] NVARCHAR(255), [氏名カナ16] NVARCHAR(255), [続柄16] NVARCHAR(255), [生年月日16] NVARCHAR(255), [性別16] NVARCHAR(255), [給付額16] NVARCHAR(255), [年齢16] NVARCHAR(255), [給付対象16] NVARCHAR(255), [申請16] NVARCHAR(255), [国籍区分16] NVARCHAR(255), [対象者16] NVARCHAR(255),
    [ページ] INT
);

CREATE TABLE [交付通知書] (
    [バーコード] NVARCHAR(255), [照会番号] NVARCHAR(255), [市区町村名] NVARCHAR(255), [市区町村長名] NVARCHAR(255), [カスタマーバーコード] NVARCHAR(255), [郵便番号] NVARCHAR(255),
    [住所1] NVARCHAR(255), [住所2] NVARCHAR(255), [住所3] NVARCHAR(255), [住所4] NVARCHAR(255), [給付額計] NVARCHAR(255), [発送日] NVARCHAR(255),
    [審査日] NVARCHAR(255), [問合せ先] NVARCHAR(255), [問合せ先電話] NVARCHAR(255), [送付氏名1] NVARCHAR(255), [送付氏名2] NVARCHAR(255), [送付氏名3] NVARCHAR(255),
    [振込予定日] NVARCHAR(255), [振込み日] NVARCHAR(255), [金融機関名] NVARCHAR(255), [口座種目] NVARCHAR(255), [口座番号] NVARCHAR(255), [口座名義人] NVARCHAR(255),
    [記号番号] NVARCHAR(255), [給付金タイトル] NVARCHAR(255)
);

-- 一覧: the list reports (受付状況一覧, 受付状況詳細, 支給状況一覧, 審査済一覧), one row per household or person
CREATE TABLE [一覧] (
    [受付日] NVARCHAR(255), [審査日] NVARCHAR(255), [振込み日] NVARCHAR(255), [バーコード] NVARCHAR(255), [世帯コード] NVARCHAR(255), [個人番号] NVARCHAR(255),
    [氏名] NVARCHAR(255), [続柄] NVARCHAR(255), [生年月日] NVARCHAR(255), [世帯人数] NVARCHAR(255), [給付額] NVARCHAR(255), [給付額計] NVARCHAR(255),
    [受付場所] NVARCHAR(255), [支給方法] NVARCHAR(255), [振込み結果] NVARCHAR(255), [審査結果] NVARCHAR(255), [不備理由] NVARCHAR(255)
);

-- 通知書: the notices to a household's representative (申請勧奨通知書, 返金依頼書, 返金受領書), one row per household
CREATE TABLE [通知書] (
    [国籍区分] NVARCHAR(255), [世帯コード] NVARCHAR(255), [バーコード] NVARCHAR(255), [送付氏名1] NVARCHAR(255), [カスタマーバーコード] NVARCHAR(255), [郵便番号] NVARCHAR(255),
    [住所1] NVARCHAR(255), [住所2] NVARCHAR(255), [給付額計] NVARCHAR(255), [返金額] NVARCHAR(255), [返金理由] NVARCHAR(255), [返金日] NVARCHAR(255),
    [申請期限日] NVARCHAR(255), [市区町村名] NVARCHAR(255), [市区町村長名] NVARCHAR(255), [市区町村長役職] NVARCHAR(255), [問合せ先] NVARCHAR(255), [問合せ先電話] NVARCHAR(255),
    [発送日] NVARCHAR(255)
);
