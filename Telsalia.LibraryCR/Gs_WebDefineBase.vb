''' API応答定義
Partial Public Class Gs_Web
    ''' <summary>URL: 共通認証のURL</summary>
    Public Const URL_COMMON As String = "common/cmn001.do"
    ''' <summary>URL: メイン</summary>
    Public Const URL_MAIN As String = "../main/man001.do"
    ''' <summary>URL: ユーザー</summary>
    Public Const URL_USER As String = "../user/usr040.do"
    ''' <summary>URL: スケジュール</summary>
    Public Const URL_SCHEDULE As String = "../schedule/sch010.do"
    ''' <summary>URL: 在席管理</summary>
    Public Const URL_ZAISEKI As String = "../zaiseki/zsk010.do"
    ''' <summary>URL: タイムカード・勤務管理</summary>
    Public Const URL_TIMECARD As String = "../timecard/tcd010.do"
    ''' <summary>URL: ショートメール</summary>
    Public Const URL_SMAIL As String = "../smail/sml010.do"
    ''' <summary>URL: RSSリーダー</summary>
    Public Const URL_RSS As String = "../rss/rss010.do"
    ''' <summary>URL: プロジェクト</summary>
    Public Const URL_PROJECT As String = "../project/prj010.do"
    ''' <summary>URL: 設備予約</summary>
    Public Const URL_RESERVE As String = "../reserve/rsv010.do"
    ''' <summary>URL: 掲示板</summary>
    Public Const URL_BBS As String = "../bulletin/bbs010.do"
    ''' <summary>URL: アドレス帳</summary>
    Public Const URL_ADDRESS As String = "../address/adr010.do"
    ''' <summary>URL: 稟議</summary>
    Public Const URL_RINGI As String = "../ringi/rng010.do"
    ''' <summary>URL: 回覧板</summary>
    Public Const URL_CIRCULAR As String = "../circular/cir010.do"
    ''' <summary>URL: Web検索</summary>
    Public Const URL_WEBSEARCH As String = "../search/srh010.do"
    ''' <summary>URL: IP管理設定</summary>
    Public Const URL_IPKANRI As String = "../ipkanri/ipk010.do"
    ''' <summary>URL: WEBメール</summary>
    Public Const URL_WMAIL As String = "../webmail/wml010.do"

    ''' <summary>認証化APIのURL: ログインユーザー情報の取得</summary>
    Public Const API_USR_WHOAMI As String = "api/user/whoami.do?"
    ''' <summary>認証化APIのURL: ユーザー詳細情報の取得</summary>
    Public Const API_USR_INFO As String = "api/user/inf.do?"
    ''' <summary>認証化APIのURL: ユーザがアクセス権限を有するプラグイン情報を取得</summary>
    Public Const API_CMN_PLUGIN As String = "api/main/plugin.do?"
    ''' <summary>認証化APIのURL: 自分の在席情報を更新する</summary>
    Public Const API_ZAI_EDIT As String = "api/zaiseki/edit.do?"
    ''' <summary>認証化APIのURL: スケジュール検索API</summary>
    Public Const API_SCH_SEARCH As String = "api/schedule/search.do?"
    ''' <summary>認証化APIのURL: ショートメール未読件数取得</summary>
    Public Const API_SML_COUNT As String = "api/smail/countm.do?"
    ''' <summary>認証化APIのURL: 回覧板未読件数取得</summary>
    Public Const API_CRC_COUNT As String = "api/circular/countm.do?"
    ''' <summary>認証化APIのURL: 掲示板未読件数取得</summary>
    Public Const API_BBS_COUNT As String = "api/bulletin/countm.do?"
    ''' <summary>認証化APIのURL: 稟議件数取得</summary>
    Public Const API_RNG_COUNT As String = "api/ringi/countm.do?"
    ''' <summary>認証化APIのURL: LDAP認証ライセンスチェック</summary>
    Public Const API_ETC_LICENSE As String = "lic/api/crossride.do"
    ''' <summary>認証化APIのURL: WEBメール</summary>
    Public Const API_WML_COUNT As String = "api/webmail/countm.do?"
    ''' <summary>認証化APIのURL: WEBメール受信一覧用</summary>
    Public Const API_WML_ACTLIST As String = "api/webmail/aclist.do?"
    ''' <summary>認証化APIのURL: キャビネット一覧の取得</summary>
    Public Const API_FIL_CABLIST As String = "api/file/cabinetl.do"
    ''' <summary>認証化APIのURL: フォルダーツリー情報取得</summary>
    Public Const API_FIL_DIRTREE As String = "api/file/dirtree.do?"
    ''' <summary>認証化APIのURL: フォルダー一覧取得</summary>
    Public Const API_FIL_DIRLIST As String = "api/file/dirlist.do?"
    ''' <summary>認証化APIのURL: ファイルダウンロード</summary>
    Public Const API_FIL_DOWNLOAD As String = "api/file/download.do?"
    ''' <summary>認証化APIのURL: ファイル検索リスト取得</summary>
    Public Const API_FIL_SEARCH As String = "api/file/searchlist.do?"
    ''' <summary>認証化APIのURL: ファイル追加</summary>
    Public Const API_FIL_FILADD As String = "api/file/add.do?"
    ''' <summary>認証化APIのURL: ファイル編集</summary>
    Public Const API_FIL_FILEDIT As String = "api/file/update.do?"
    ''' <summary>認証化APIのURL: ファイル削除</summary>
    Public Const API_FIL_FILDEL As String = "api/file/delete.do?"
    ''' <summary>認証化APIのURL: ファイルロック</summary>
    Public Const API_FIL_LOCK As String = "api/file/lock.do?"
    ''' <summary>認証化APIのURL: ファイルアンロック</summary>
    Public Const API_FIL_UNLOCK As String = "api/file/unlock.do?"
    ''' <summary>認証化APIのURL: ショートカット一覧の取得</summary>
    Public Const API_FIL_SCLIST As String = "api/file/shortcutlist.do?"
    ''' <summary>認証化APIのURL: ショートカット登録</summary>
    Public Const API_FIL_SRTCUT As String = "api/file/shortcut.do?"
    ''' <summary>認証化APIのURL: 基本情報(容量関連)取得</summary>
    Public Const API_FIL_CONFIG As String = "api/file/kihoninf.do?"
    ''' <summary>認証化APIのURL: フォルダー追加</summary>
    Public Const API_FIL_DIRADD As String = "api/file/addfolder.do?"
    ''' <summary>認証化APIのURL: フォルダー編集</summary>
    Public Const API_FIL_DIREDIT As String = "api/file/editfolder.do?"

    ''' <summary>APIのURL: PC版ログインAPI（シングルプラグイン）</summary>
    Public Const API_CMN_BSCLOGIN As String = "api/cmn/login.do?"
    ''' <summary>APIのURL: PC版2段階認証ログインAPI</summary>
    Public Const API_CMN_OTPLOGIN As String = "api/cmn/otplogin.do?"
    ''' <summary>APIのURL: PC版2段階認証Check</summary>
    Public Const API_CMN_OTPCHECK As String = "api/cmn/otpcheck.do?"
    ''' <summary>APIのURL: SAML認証ログインチェックURL</summary>
    Public Const API_SML_APILOGIN As String = "saml/api_login.do"
    ''' <summary>APIのURL: SAMLコールバックURL</summary>
    Public Const API_SML_CALLBACK As String = "saml/api_loginCb.do"
    ''' <summary>APIのURL: ユーザーログインタイプを取得する</summary>
    Public Const API_CMN_LOGINTYPE As String = "api/cmn/logintype.do?"

    ''' <summary>キー: WEBメールアカウント指定</summary>
    Public Const PRM_WMLAC As String = "wmlViewAccount"

    ''' <summary>テーブル: RESULTSET</summary>
    Public Const TBL_CMNSET As String = "ResultSet"
    ''' <summary>フィールド: 読み込み件数(削除考慮後) </summary>
    Public Const FLD_CMN_TOTALCOUNT As String = "TotalCount"

    ''' <summary>テーブル: Whoami</summary>
    Public Const TBL_WHOAMI As String = "Result"
    ''' <summary>フィールド: GSユーザーSID</summary>
    Public Const FLD_WAI_USID As String = "Usid"
    ''' <summary>フィールド: ログインID</summary>
    Public Const FLD_WAI_LOGINID As String = "LoginId"
    ''' <summary>フィールド: 氏名(姓)</summary>
    Public Const FLD_WAI_NMSEI As String = "NameSei"
    ''' <summary>フィールド: 氏名(名)</summary>
    Public Const FLD_WAI_NMMEI As String = "NameMei"
    ''' <summary>フィールド: 氏名(せい)</summary>
    Public Const FLD_WAI_NMSEIKN As String = "NameSeiKn"
    ''' <summary>フィールド: 氏名(めい)</summary>
    Public Const FLD_WAI_NMMEIKN As String = "NameMeiKn"
    ''' <summary>フィールド: 社員/職員番号</summary>
    Public Const FLD_WAI_SYAINNO As String = "SyainNo"
    ''' <summary>フィールド: 所属名</summary>
    Public Const FLD_WAI_SYOZOKU As String = "Syozoku"
    ''' <summary>フィールド: 役職SID</summary>
    Public Const FLD_WAI_YAKUSID As String = "YakusyokuSid"
    ''' <summary>フィールド: 役職名</summary>
    Public Const FLD_WAI_YAKUNAME As String = "YakusyokuName"
    ''' <summary>フィールド: 誕生日(日付型)</summary>
    Public Const FLD_WAI_BIRTH As String = "Birthday"
    ''' <summary>フィールド: 誕生日(表示区分) 0：生年月日を表示する、1：年を表示しない、2：表示しない</summary>
    Public Const FLD_WAI_BIRTHKF As String = "BirthdayKf"
    ''' <summary>フィールド: メールアドレス1</summary>
    Public Const FLD_WAI_MAIL1 As String = "Mail1"
    ''' <summary>フィールド: メールアドレス1 コメント</summary>
    Public Const FLD_WAI_MAIL1COME As String = "Mail1Comment"
    ''' <summary>フィールド: メールアドレス1(表示区分) 0：表示する、1：表示しない</summary>
    Public Const FLD_WAI_MAIL1KF As String = "Mail1Kf"
    ''' <summary>フィールド: メールアドレス2</summary>
    Public Const FLD_WAI_MAIL2 As String = "Mail2"
    ''' <summary>フィールド: メールアドレス2 コメント</summary>
    Public Const FLD_WAI_MAIL2COME As String = "Mail2Comment"
    ''' <summary>フィールド: メールアドレス2(表示区分) 0：表示する、1：表示しない</summary>
    Public Const FLD_WAI_MAIL2KF As String = "Mail2Kf"
    ''' <summary>フィールド: メールアドレス3</summary>
    Public Const FLD_WAI_MAIL3 As String = "Mail3"
    ''' <summary>フィールド: メールアドレス3 コメント</summary>
    Public Const FLD_WAI_MAIL3COME As String = "Mail3Comment"
    ''' <summary>フィールド: メールアドレス3(表示区分) 0：表示する、1：表示しない</summary>
    Public Const FLD_WAI_MAIL3KF As String = "Mail3Kf"
    ''' <summary>フィールド: 郵便番号1</summary>
    Public Const FLD_WAI_ZIP1 As String = "Zip1"
    ''' <summary>フィールド: 郵便番号2</summary>
    Public Const FLD_WAI_ZIP2 As String = "Zip2"
    ''' <summary>フィールド: 郵便番号(表示区分) 0：表示する、1：表示しない</summary>
    Public Const FLD_WAI_ZIPKF As String = "ZipKf"
    ''' <summary>フィールド: 都道府県SID</summary>
    Public Const FLD_WAI_KENSID As String = "TodofukenSid"
    ''' <summary>フィールド: 都道府県名称</summary>
    Public Const FLD_WAI_KENNAME As String = "TodofukenName"
    ''' <summary>フィールド: 都道府県（表示区分）0：表示する、1：表示しない</summary>
    Public Const FLD_WAI_KENKF As String = "TodofukenKf"
    ''' <summary>フィールド: 住所1</summary>
    Public Const FLD_WAI_ADD1 As String = "Address1"
    ''' <summary>フィールド: 住所1(表示区分) 0：表示する、1：表示しない</summary>
    Public Const FLD_WAI_ADD1KF As String = "Address1Kf"
    ''' <summary>フィールド: 住所2</summary>
    Public Const FLD_WAI_ADD2 As String = "Address2"
    ''' <summary>フィールド: 住所2(表示区分) 0：表示する、1：表示しない</summary>
    Public Const FLD_WAI_ADD2KF As String = "Address2Kf"
    ''' <summary>フィールド: 電話番号1</summary>
    Public Const FLD_WAI_TEL1 As String = "Tel1"
    ''' <summary>フィールド: 電話番号1（内線）</summary>
    Public Const FLD_WAI_TEL1NAIS As String = "Tel1Naisen"
    ''' <summary>フィールド: 電話番号1 コメント</summary>
    Public Const FLD_WAI_TEL1COME As String = "Tel1Comment"
    ''' <summary>フィールド: 電話番号1(表示区分) 0：表示する、1：表示しない</summary>
    Public Const FLD_WAI_TEL1KF As String = "Tel1Kf"
    ''' <summary>フィールド: 電話番号2</summary>
    Public Const FLD_WAI_TEL2 As String = "Tel2"
    ''' <summary>フィールド: 電話番号2（内線）</summary>
    Public Const FLD_WAI_TEL2NAIS As String = "Tel2Naisen"
    ''' <summary>フィールド: 電話番号2 コメント</summary>
    Public Const FLD_WAI_TEL2COME As String = "Tel2Comment"
    ''' <summary>フィールド: 電話番号2(表示区分) 0：表示する、1：表示しない</summary>
    Public Const FLD_WAI_TEL2KF As String = "Tel2Kf"
    ''' <summary>フィールド: 電話番号3</summary>
    Public Const FLD_WAI_TEL3 As String = "Tel3"
    ''' <summary>フィールド: 電話番号3（内線）</summary>
    Public Const FLD_WAI_TEL3NAIS As String = "Tel3Naisen"
    ''' <summary>フィールド: 電話番号3 コメント</summary>
    Public Const FLD_WAI_TEL3COME As String = "Tel3Comment"
    ''' <summary>フィールド: 電話番号3(表示区分) 0：表示する、1：表示しない</summary>
    Public Const FLD_WAI_TEL3KF As String = "Tel3Kf"
    ''' <summary>フィールド: FAX番号1</summary>
    Public Const FLD_WAI_FAX1 As String = "Fax1"
    ''' <summary>フィールド: FAX番号1 コメント</summary>
    Public Const FLD_WAI_FAX1COME As String = "Fax1Comment"
    ''' <summary>フィールド: FAX番号1(表示区分) 0：表示する、1：表示しない</summary>
    Public Const FLD_WAI_FAX1KF As String = "Fax1Kf"
    ''' <summary>フィールド: FAX番号2</summary>
    Public Const FLD_WAI_FAX2 As String = "Fax2"
    ''' <summary>フィールド: FAX番号2 コメント</summary>
    Public Const FLD_WAI_FAX2COME As String = "Fax2Comment"
    ''' <summary>フィールド: FAX番号2(表示区分) 0：表示する、1：表示しない</summary>
    Public Const FLD_WAI_FAX2KF As String = "Fax2Kf"
    ''' <summary>フィールド: FAX番号3</summary>
    Public Const FLD_WAI_FAX3 As String = "Fax3"
    ''' <summary>フィールド: FAX番号3 コメント</summary>
    Public Const FLD_WAI_FAX3COME As String = "Fax3Comment"
    ''' <summary>フィールド: FAX番号3(表示区分) 0：表示する、1：表示しない</summary>
    Public Const FLD_WAI_FAX3KF As String = "Fax3Kf"
    ''' <summary>フィールド: 備考</summary>
    Public Const FLD_WAI_BIKOU As String = "Bikou"
    ''' <summary>フィールド: 登録日時</summary>
    Public Const FLD_WAI_ADDDATE As String = "AddDateTime"
    ''' <summary>フィールド: 最終更新時間</summary>
    Public Const FLD_WAI_EDITDATE As String = "EditDateTime"

    ''' <summary>テーブル: 氏名用定義</summary>
    Public Const TBL_USRINF As String = "Result"
    ''' <summary>フィールド: 氏名(姓) </summary>
    Public Const FLD_USI_USISEI As String = "Usisei"
    ''' <summary>フィールド: 氏名(名) </summary>
    Public Const FLD_USI_USIMEI As String = "Usimei"

    ''' <summary>テーブル: ログイン</summary>
    Public Const TBL_LOGIN As String = "Result"
    ''' <summary>フィールド: タイプ (2:本人確認完了 / 3:本人確認未完了) </summary>
    Public Const FLD_LGN_TYPE As String = "Type"
    ''' <summary>フィールド: トークン </summary>
    Public Const FLD_LGN_TOKEN As String = "Token"
    ''' <summary>フィールド: 送信元メールアドレス </summary>
    Public Const FLD_LGN_SM_FROM As String = "SendMailFrom"
    ''' <summary>フィールド: 送信先メールアドレス </summary>
    Public Const FLD_LGN_SM_TO As String = "SendMailTo"
    ''' <summary>フィールド: 件名 </summary>
    Public Const FLD_LGN_SM_SUBJECT As String = "SendMailSubject"
    ''' <summary>フィールド: 日時 </summary>
    Public Const FLD_LGN_SM_DATE As String = "SendMailDate"
    ''' <summary>フィールド: ログインタイプ </summary>
    Public Const FLD_LGN_LOGINTYPE As String = "LoginType"
    ''' <summary>定数: ログインタイプ 「通常」</summary>
    Public Const GS_LOGINTYPE_NORMAL As String = "normal"
    ''' <summary>定数: ログインタイプ 「LDAP or CROSS AUTHENTIFICATION」</summary>
    Public Const GS_LOGINTYPE_LDAP As String = "ldap"
    ''' <summary>定数: ログインタイプ 「SAML認証」</summary>
    Public Const GS_LOGINTYPE_SAML As String = "saml"
    ''' <summary>定数: ログインタイプ 「SHIBBORETH認証」</summary>
    Public Const GS_LOGINTYPE_SHIBBORETH As String = "shibboreth"

    ''' <summary>テーブル: ログインタイプ取得</summary>
    Public Const TBL_LOGINTYPE As String = "Result"
    ''' <summary>フィールド: 二段階認証ON/OFF区分 (0:OFF / 1:ON) </summary>
    Public Const FLD_LTP_OTPUSE As String = "OtpUse"
    ''' <summary>フィールド:  ログインタイプ (LDAP or CROSS AUTHENTIFICATION) </summary>
    Public Const FLD_LTP_LOGINTYPE As String = "LoginType"

    ''' <summary>テーブル: 2段階認証ログイン用</summary>
    Public Const TBL_OTPLG As String = "Result"
    ''' <summary>フィールド: トークン </summary>
    Public Const FLD_OPL_TOKEN As String = "Token"

    ''' <summary>テーブル: プラグイン用</summary>
    Public Const TBL_PLUGN As String = "Result"
    ''' <summary>フィールド: プラグインID</summary>
    Public Const FLD_PLG_PLGID As String = "Plgid"
    ''' <summary>フィールド: プラグイン表示名称</summary>
    Public Const FLD_PLG_PLGNM As String = "plgName"
    ''' <summary>フィールド: プラグイン区分(0:通常プラグイン、1:ポータルプラグイン)</summary>
    Public Const FLD_PLG_PLGKB As String = "PlgKbn"

    ''' <summary>プラグインID: スケジュール</summary>
    Public Const PLGID_SCHED As String = "schedule"
    ''' <summary>プラグインID: 在席管理</summary>
    Public Const PLGID_ZAISE As String = "zaiseki"
    ''' <summary>プラグインID: ショートメール</summary>
    Public Const PLGID_SMAIL As String = "smail"
    ''' <summary>プラグインID: 回覧板</summary>
    Public Const PLGID_CIRCL As String = "circular"
    ''' <summary>プラグインID: 掲示板</summary>
    Public Const PLGID_KEIJI As String = "bulletin"
    ''' <summary>プラグインID: 稟議</summary>
    Public Const PLGID_RINGI As String = "ringi"
    ''' <summary>プラグインID: IP管理設定</summary>
    Public Const PLGID_IPKNR As String = "ipkanri"
    ''' <summary>プラグインID: WEBメール</summary>
    Public Const PLGID_WMAIL As String = "webmail"
    ''' <summary>プラグインID: ファイル管理</summary>
    Public Const PLGID_FILES As String = "file"

    ''' <summary>テーブル: スケジュール用</summary>
    Public Const TBL_SCHED As String = "Result"
    ''' <summary>フィールド: スケジュールSID</summary>
    Public Const FLD_SCD_SCHSID As String = "Schsid"
    ''' <summary>フィールド: スケジュール拡張区分 0:予定は読込を行わない。 1:予定は読込を行う。</summary>
    Public Const FLD_SCD_SCHKF As String = "SchKf"
    ''' <summary>フィールド: スケジュール拡張フラグ 0:普通、1:新規、2:終日、3:予定、4:なし</summary>
    Public Const FLD_SCD_SCHEF As String = "SchEf"
    ''' <summary>フィールド: タイトル</summary>
    Public Const FLD_SCD_TITLE As String = "Title"
    ''' <summary>フィールド: 内容</summary>
    Public Const FLD_SCD_NAIYO As String = "Naiyo"
    ''' <summary>フィールド: 備考</summary>
    Public Const FLD_SCD_BIKO As String = "Biko"
    ''' <summary>フィールド: 開始日時</summary>
    Public Const FLD_SCD_STRDATE As String = "StartDateTime"
    ''' <summary>フィールド: 終了日時</summary>
    Public Const FLD_SCD_ENDDATE As String = "EndDateTime"
    ''' <summary>フィールド: 時間区分</summary>
    Public Const FLD_SCD_TIMEKBN As String = "TimeKbn"
    ''' <summary>フィールド: ユーザー/施設区分</summary>
    Public Const FLD_SCD_USERKBN As String = "UserKbn"
    ''' <summary>フィールド: ユーザー/施設SID</summary>
    Public Const FLD_SCD_USERSID As String = "UserSid"
    ''' <summary>フィールド: ユーザー名/施設</summary>
    Public Const FLD_SCD_NMUSER As String = "UserName"
    ''' <summary>フィールド: ユーザー所属適用（個人情報）</summary>
    Public Const FLD_SCD_USERUKOFLG As String = "UserUkoFlg"
    ''' <summary>フィールド: 登録カラー区分</summary>
    Public Const FLD_SCD_COLORKBN As String = "ColorKbn"
    ''' <summary>フィールド: 出欠確認区分 0:未回答 1:出席 2:欠席</summary>
    Public Const FLD_SCD_ATTENDKBN As String = "AttendKbn"
    ''' <summary>フィールド: 出欠確認区分内容</summary>
    Public Const FLD_SCD_ATTENDANS As String = "AttendAns"
    ''' <summary>フィールド: 出欠確認回答対象者存在区分</summary>
    Public Const FLD_SCD_ATTENDAUKBN As String = "AttendAuKbn"
    ''' <summary>フィールド: 操作者の編集権限有無 1:編集可 0:表示のみ</summary>
    Public Const FLD_SCD_ABLEEDIT As String = "AbleEdit"
    ''' <summary>フィールド: 登録者の名前</summary>
    Public Const FLD_SCD_ADDUSERNAME As String = "AddUserName"
    ''' <summary>フィールド: 登録者の情報閲覧制限</summary>
    Public Const FLD_SCD_ADDUSERJKBN As String = "AddUserJkbn"
    ''' <summary>フィールド: 登録者の所属適用</summary>
    Public Const FLD_SCD_ADDUSERUKOFLG As String = "AddUserUkoFlg"
    ''' <summary>フィールド: 登録日時</summary>
    Public Const FLD_SCD_ADATETIME As String = "ADateTime"
    ''' <summary>フィールド: 更新日</summary>
    Public Const FLD_SCD_EDATETIME As String = "EDateTime"

    ''' <summary>テーブル: WEBメール一覧用</summary>
    Public Const TBL_WMAIL As String = "Result"
    ''' <summary>フィールド: アカウントSID</summary>
    Public Const FLD_WML_WACSID As String = "WacSid"
    ''' <summary>フィールド: アカウント名</summary>
    Public Const FLD_WML_WACCNM As String = "WacName"
    ''' <summary>フィールド: 未読件数</summary>
    Public Const FLD_WML_COUNTM As String = "CountM"
    ''' <summary>フィールド: 新着通知フラグ</summary>
    Public Const FLD_WML_NTCFLG As String = "NoticeFlg"


#Region "GSファイル関連"

    ''' <summary>ファイル管理の次元ツリー(フォルダー)をADD可能な最大値</summary>
    Public Const FILE_ADDDIR_MAXLEVEL As Integer = 10
    ''' <summary>フォルダー名称上限(ラベル表示用)</summary>
    Public Const FILE_LABEL_DIR_MAXLENGTH As Integer = 50
    ''' <summary>ファイルの名称上限(ラベル表示用)</summary>
    Public Const FILE_LABEL_FIL_MAXLENGTH As Integer = 255

    ''' <summary>テーブル: 基本情報取得用</summary>
    Public Const TBL_KIHON As String = "Result"
    ''' <summary>フィールド:容量データ</summary>
    Public Const FLD_FKN_FILSIZ As String = "FileSize"
    ''' <summary>フィールド:ロック区分</summary>
    Public Const FLD_FKN_LCKKBN As String = "LockKbn"

    ''' <summary>テーブル: キャビネット一覧取得用</summary>
    Public Const TBL_FLCAB As String = "Result"
    ''' <summary>フィールド: キャビネットSID</summary>
    Public Const FLD_FCB_FCBSID As String = "FcbSid"
    ''' <summary>フィールド: キャビネット名</summary>
    Public Const FLD_FCB_FCBNNM As String = "FcbName"
    ''' <summary>フィールド: アクセス範囲区分</summary>
    Public Const FLD_FCB_FCBACS As String = "FcbAccessKbn"
    ''' <summary>フィールド: 容量制限区分</summary>
    Public Const FLD_FCB_FCBCAP As String = "FcbCapaKbn"
    ''' <summary>フィールド: 容量制限サイズ(byte)</summary>
    Public Const FLD_FCB_FCBCSZ As String = "FcbCapaSize"
    ''' <summary>フィールド: 容量警告(byte)</summary>
    Public Const FLD_FCB_FCBCWN As String = "FcbCapaWarn"
    ''' <summary>フィールド: バージョン管理区分</summary>
    Public Const FLD_FCB_FCBVER As String = "FcbVerKbn"
    ''' <summary>フィールド: バージョン管理上限 </summary>
    Public Const FLD_FCB_FCBVKB As String = "FcbVerAllKbn"
    ''' <summary>フィールド: 備考</summary>
    Public Const FLD_FCB_FCBBIK As String = "FcbBiko"
    ''' <summary>フィールド: ソート順</summary>
    Public Const FLD_FCB_FCBSRT As String = "FcbSort"
    ''' <summary>フィールド: 登録者SID</summary>
    Public Const FLD_FCB_FCBAID As String = "FcbAuid"
    ''' <summary>フィールド: 登録日時</summary>
    Public Const FLD_FCB_FCBADT As String = "FcbAdate"
    ''' <summary>フィールド: 更新者SID</summary>
    Public Const FLD_FCB_FCBEID As String = "FcbEuid"
    ''' <summary>フィールド: 更新日時</summary>
    Public Const FLD_FCB_FCBEDT As String = "FcbEdate"
    ''' <summary>フィールド: 利用範囲(disp-use-area)</summary>
    Public Const FLD_FCB_USEARA As String = "UseArea"
    ''' <summary>フィールド: 警告表示</summary>
    Public Const FLD_FCB_WARNKB As String = "WarnKbn"
    ''' <summary>フィールド: 読み込み権限を持つユーザーが存在するかの結果</summary>
    Public Const FLD_FCB_READKB As String = "ReadKbn"
    ''' <summary>フィールド: 書き込み権限を持つユーザーが存在するかの結果</summary>
    Public Const FLD_FCB_WRTEKB As String = "WriteKbn"


    ''' <summary>テーブル: フォルダーツリー情報用定義</summary>
    Public Const TBL_FLDTR As String = "Dir"
    ''' <summary>フィールド: フォルダーNAME名 </summary>
    Public Const FLD_FDT_FDRENM As String = "FdrName"
    ''' <summary>フィールド: フォルダーSID </summary>
    Public Const FLD_FDT_FDRSID As String = "FdrSid"
    ''' <summary>フィールド: 親フォルダーSID </summary>
    Public Const FLD_FDT_FDRPID As String = "FdrParentSid"
    ''' <summary>フィールド: フォルダー階層 </summary>
    Public Const FLD_FDT_FDRLVL As String = "FdrLevel"
    ''' <summary>フィールド: フォルダー階層_i </summary>
    Public Const FLD_FDT_FDRLVL_I As String = "FdrLevel_i"

    ''' <summary>テーブル: フォルダー一覧用</summary>
    Public Const TBL_FLDLS As String = "Result"
    ''' <summary>フィールド: 開こうとしているフォルダの書き込み権限</summary>
    Public Const FLD_FLDLS_WRITEKBN As String = "parentWriteKbn"
    ''' <summary>フィールド: フォルダーSID</summary>
    Public Const FLD_FDL_FDRSID As String = "FdrSid"
    ''' <summary>フィールド: フォルダーNAME名</summary>
    Public Const FLD_FDL_FDRENM As String = "FdrName"
    ''' <summary>フィールド: フォルダー区分</summary>
    Public Const FLD_FDL_FDRKBN As String = "FdrKbn"
    ''' <summary>フィールド: 添付SID</summary>
    Public Const FLD_FDL_BINSID As String = "BinSid"
    ''' <summary>フィールド: ファイルサイズ</summary>
    Public Const FLD_FDL_FISIZE As String = "FileSize"
    ''' <summary>フィールド: 編集日</summary>
    Public Const FLD_FDL_FDREDT As String = "FdrEdate"
    ''' <summary>フィールド: ロック区分</summary>
    Public Const FLD_FDL_LOCKKB As String = "LockKbn"
    ''' <summary>フィールド: ロックUserSID</summary>
    Public Const FLD_FDL_LOCKID As String = "LockUsrSid"
    ''' <summary>フィールド: 書き込み権限区分</summary>
    Public Const FLD_FDL_WRTKBN As String = "WriteKbn"
    ''' <summary>フィールド: ロックユーザー名</summary>
    Public Const FLD_FDL_LOCKNM As String = "LockUsrName"

    ''' <summary>テーブル: ショートカット一覧用</summary>
    Public Const TBL_SCLIST As String = "Result"
    ''' <summary>フィールド: 親フォルダーSID</summary>
    Public Const FLD_FSC_FDRPID As String = "FdrParentSid"
    ''' <summary>フィールド: フォルダーSID</summary>
    Public Const FLD_FSC_FDRSID As String = "FdrSid"
    ''' <summary>フィールド: フォルダーNAME名</summary>
    Public Const FLD_FSC_FDRNM As String = "FdrName"
    ''' <summary>フィールド: フォルダー区分</summary>
    Public Const FLD_FSC_FDRKBN As String = "FdrKbn"
    ''' <summary>フィールド: 添付SID</summary>
    Public Const FLD_FSC_BINSID As String = "BinSid"
    ''' <summary>フィールド: ファイルサイズ</summary>
    Public Const FLD_FSC_FILESIZE As String = "FileSize"
    ''' <summary>フィールド: フォルダーパス</summary>
    Public Const FLD_FSC_FDRPATH As String = "FdrPath"
    ''' <summary>フィールド: 編集日時</summary>
    Public Const FLD_FSC_FDREDATE As String = "FdrEdate"
    ''' <summary>フィールド: ロック区分</summary>
    Public Const FLD_FSC_LOCKKB As String = "LockKbn"
    ''' <summary>フィールド: ロックユーザーSID</summary>
    Public Const FLD_FSC_LOCKID As String = "LockUsrSid"
    ''' <summary>フィールド: 書き込み権限区分</summary>
    Public Const FLD_FSC_WRTKBN As String = "WriteKbn"

    ''' <summary>テーブル: 検索リスト一覧用</summary>
    Public Const TBL_SRLIST As String = "Result"
    ''' <summary>フィールド: キャビネットSID</summary>
    Public Const FLD_FSR_FCBSID As String = "FcbSid"
    ''' <summary>フィールド: 親フォルダーSID</summary>
    Public Const FLD_FSR_FDRPID As String = "FdrParentSid"
    ''' <summary>フィールド: フォルダーSID</summary>
    Public Const FLD_FSR_FDRSID As String = "FdrSid"
    ''' <summary>フィールド: フォルダーNAME名</summary>
    Public Const FLD_FSR_FDRNAME As String = "FdrName"
    ''' <summary>フィールド: フォルダー区分</summary>
    Public Const FLD_FSR_FDRKBN As String = "FdrKbn"
    ''' <summary>フィールド: 添付SID</summary>
    Public Const FLD_FSR_BINSID As String = "BinSid"
    ''' <summary>フィールド: ファイルサイズ</summary>
    Public Const FLD_FSR_FILESIZE As String = "FileSize"
    ''' <summary>フィールド: 最終更新時刻</summary>
    Public Const FLD_FSR_EDATE As String = "FdrEdate"
    ''' <summary>フィールド: ロック区分</summary>
    Public Const FLD_FSR_LOCKKB As String = "LockKbn"
    ''' <summary>フィールド: ロックユーザーSID</summary>
    Public Const FLD_FSR_LOCKID As String = "LockUsrSid"
    ''' <summary>フィールド: 書き込み権限区分</summary>
    Public Const FLD_FSR_WRTKBN As String = "WriteKbn"

#End Region

    ''' <summary>一般エラー・メッセージ</summary>
    Public Const TBL_ERROR As String = "Errors"
    ''' <summary>エラーメッセージ</summary>
    Public Const FLD_ERR_MESSAGE As String = "Message"
    ''' <summary>エラーコード</summary>
    Public Const FLD_ERR_ERRCODE As String = "Ecode"

    ''' <summary>エラー・メッセージコード: 使用することができないトークンでアクセスがあった場合</summary>
    Public Const ECODE_CANT_USE_TOKEN As String = "error.cant.use.token"
    ''' <summary>エラー・メッセージコード: OtpTokenは取得できたが送信先メールアドレス未登録による送信エラーが発生した場合</summary>
    Public Const ECODE_BRANK_ADDRESS_OTPASS_SEND As String = "error.brank.address.otpass.send"
    ''' <summary>エラー・メッセージコード: OtpToken送信時にモジュール関連にてエラーが発生した場合</summary>
    Public Const ECODE_SMTP_OTPASS_SEND As String = "error.smtp.otppass.send"
    ''' <summary>エラー・メッセージコード: OtpToken認証時に不一致となった場合</summary>
    Public Const ECODE_NOTFOUND_OTPTOKEN As String = "error.notfound.otptoken"
    ''' <summary>エラー・メッセージコード: OtpToken認証時に有効期間が過ぎている場合</summary>
    Public Const ECODE_TIMEOVER_OTPTOKEN As String = "error.timeover.otptoken"
    ''' <summary>エラー・メッセージコード: 送信したOtpPassが一致しない場合</summary>
    Public Const ECODE_MISS_OTPASS As String = "error.miss.otpass"
    ''' <summary>エラー・メッセージコード: 認証に使用したトークンがセッションに存在しない場合</summary>
    Public Const ECODE_NOTFOUND_TOKEN As String = "error.notfound.token"
    ''' <summary>エラー・メッセージコード: 認証に使用したトークンの有効期間が過ぎている場合</summary>
    Public Const ECODE_TIMEOVER_TOKEN As String = "error.timeover.token"


End Class
