' Sends HTTP requests to the server set in GSessionUrl and returns either the reply text or the
' path of a temporary file holding the reply. The public GetHttpWebResponse, Download and Upload
' overloads fill in defaults, namely a 15-second timeout and a proxy built from ProxyAddress, and
' all of them funnel into LF_GetHttpWebResponse. That method picks basic or bearer-token
' authentication and posts the body when there is one. Every reply read as text then passes
' through LS_ComErrMessage, which parses it as XML and throws a token, ordinary or unexpected API
' exception when it finds Errors elements. GSessionUrl is shared state: GetUrl joins it with the
' path constants, and every request builds its Referer from it. The constants name server paths
' and the XML element names that callers read from replies.
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Namespace TELSALIA.CrossRide
''' <summary>
''' Holds only GSessionUrl and ProxyAddress as instance state, while the ServicePointManager
''' settings it changes on each request are process-wide and shared by all instances.
''' </summary>
Public Class clsGS_WEB

#Region "定数(パブリック)"
    ''' <summary>
    ''' Request timeout in milliseconds (15 seconds), used by every overload that takes no timeout;
    ''' it goes to HttpWebRequest.Timeout, which bounds both GetRequestStream and GetResponse.
    ''' </summary>
    Public Const BASE_TIMEOUT As Integer = 15000
    ''' <summary>
    ''' Composite format string with one placeholder, {0}, for String.Format; nothing in this class
    ''' formats it, so callers build the user agent they pass in.
    ''' </summary>
    Public Const FORMAT_OTP_USERAGENT As String = "GSCrossRide v{0}"

#End Region

#Region "定数(プライベート)"

    ''' <summary>
    ''' SecurityProtocolType values written as raw numbers for TLS 1.1, 1.2 and 1.3 so they can be
    ''' OR-ed even where the enum has no named member; a runtime that cannot honour one throws
    ''' NotSupportedException on assignment, which the fallback chain in LF_GetHttpWebResponse
    ''' catches.
    ''' </summary>
    Private Const SECURITY_PROTOCOL_TYPE_TLS11 As SecurityProtocolType = &H300
    Private Const SECURITY_PROTOCOL_TYPE_TLS12 As SecurityProtocolType = &HC00
    Private Const SECURITY_PROTOCOL_TYPE_TLS13 As SecurityProtocolType = &H3000

#End Region

#Region "クラス定数(URL)"
    ''' <summary>
    ''' Web UI page paths: KYOTU_URL is relative to GSessionUrl, while the others start with "../"
    ''' and so land in a sibling folder when taken relative to a page inside common/.
    ''' </summary>
    Public Const KYOTU_URL As String = "common/cmn001.do"
    Public Const MAIN_URL As String = "../main/man001.do"
    Public Const USER_URL As String = "../user/usr040.do"
    Public Const SCHED_URL As String = "../schedule/sch010.do"
    Public Const ZAISE_URL As String = "../zaiseki/zsk010.do"
    Public Const TCARD_URL As String = "../timecard/tcd010.do"
    Public Const SMAIL_URL As String = "../smail/sml010.do"
    Public Const RSSRE_URL As String = "../rss/rss010.do"
    Public Const PROJE_URL As String = "../project/prj010.do"
    Public Const RESER_URL As String = "../reserve/rsv010.do"
    Public Const KEIJI_URL As String = "../bulletin/bbs010.do"
    Public Const ADDRE_URL As String = "../address/adr010.do"
    Public Const RINGI_URL As String = "../ringi/rng010.do"
    Public Const CIRCL_URL As String = "../circular/cir010.do"
    Public Const WEBSE_URL As String = "../search/srh010.do"
    Public Const IPKAN_URL As String = "../ipkanri/ipk010.do"
    Public Const WMAIL_URL As String = "../webmail/wml010.do"

    Public Const GSUSERINFO As String = "api/user/whoami.do?"
    Public Const GSUSRIINFO As String = "api/user/inf.do?"
    Public Const GSPLGNINFO As String = "api/main/plugin.do?"
    Public Const GSZAISINFO As String = "api/zaiseki/edit.do?"
    Public Const GSSCHEINFO As String = "api/schedule/search.do?"
    Public Const GSSMALINFO As String = "api/smail/countm.do?"
    Public Const GSCIRCINFO As String = "api/circular/countm.do?"
    Public Const GSKEIJINFO As String = "api/bulletin/countm.do?"
    Public Const GSRINGINFO As String = "api/ringi/countm.do?"
    ''' <summary>
    ''' Unlike its neighbours this path has no trailing "?" and sits under lic/, so any query string
    ''' needs its own "?".
    ''' </summary>
    Public Const GSLICEINFO As String = "lic/api/crossride.do"
    Public Const GSWMCMINFO As String = "api/webmail/countm.do?"
    Public Const GSWMACINFO As String = "api/webmail/aclist.do?"

    ''' <summary>
    ''' File-cabinet API paths; of these only GSFLCABINT lacks the trailing "?".
    ''' </summary>
    Public Const GSFLCABINT As String = "api/file/cabinetl.do"
    Public Const GSFLDRTREE As String = "api/file/dirtree.do?"
    Public Const GSFLDRLIST As String = "api/file/dirlist.do?"
    Public Const GSFLDOWNLD As String = "api/file/download.do?"
    Public Const GSFLSRLIST As String = "api/file/searchlist.do?"
    Public Const GSFLADDFIL As String = "api/file/add.do?"
    Public Const GSFLUPDFIL As String = "api/file/update.do?"
    Public Const GSFLDELFIL As String = "api/file/delete.do?"
    Public Const GSFLUPLOCK As String = "api/file/lock.do?"
    Public Const GSFLUNLOCK As String = "api/file/unlock.do?"
    Public Const GSFLSCLIST As String = "api/file/shortcutlist.do?"
    Public Const GSFLRGSTSC As String = "api/file/shortcut.do?"
    Public Const GSFLKIHONI As String = "api/file/kihoninf.do?"
    Public Const GSFLADDDIR As String = "api/file/addfolder.do?"
    Public Const GSFLEDTDIR As String = "api/file/editfolder.do?"

    ''' <summary>
    ''' Login and one-time-password paths; their replies use the TBL_LOGIN, TBL_OTPLG and TBL_OTPCK
    ''' element names further down.
    ''' </summary>
    Public Const GSFSTLOGIN As String = "api/cmn/login.do?"
    Public Const GSOTPLOGIN As String = "api/cmn/otplogin.do?"
    Public Const GSOTPCHECK As String = "api/cmn/otpcheck.do?"

#End Region

#Region "API共通定数"
    '************************************************************************************************
    ' ユーザー情報取得
    ' パラメータは"api/user/whoami.do?"+ Constで定義
    '************************************************************************************************
    Public Const TBL_WHOAMI As String = "Result"

    ' ユーザID
    Public Const FLD_WAI_USID As String = "Usid"
    ' ログインID
    Public Const FLD_WAI_LOGINID As String = "LoginId"
    ' 姓
    Public Const FLD_WAI_NMSEI As String = "NameSei"
    ' 名
    Public Const FLD_WAI_NMMEI As String = "NameMei"
    ' 姓カナ
    Public Const FLD_WAI_NMSEIKN As String = "NameSeiKn"
    ' 名カナ
    Public Const FLD_WAI_NMMEIKN As String = "NameMeiKn"
    ' 社員/職員番号
    Public Const FLD_WAI_SYAINNO As String = "SyainNo"
    ' 所属ID
    Public Const FLD_WAI_SYOZOKU As String = "Syozoku"
    ' 役職ID
    Public Const FLD_WAI_YAKUSID As String = "YakusyokuSid"
    ' 役職名称
    Public Const FLD_WAI_YAKUNAME As String = "YakusyokuName"
    ' 誕生日
    Public Const FLD_WAI_BIRTH As String = "Birthday"
    ' 誕生日 公開区分
    Public Const FLD_WAI_BIRTHKF As String = "BirthdayKf"
    ' メール1
    Public Const FLD_WAI_MAIL1 As String = "Mail1"
    ' メール1 備考
    Public Const FLD_WAI_MAIL1COME As String = "Mail1Comment"
    ' メール1 公開区分
    Public Const FLD_WAI_MAIL1KF As String = "Mail1Kf"
    ' メール2
    Public Const FLD_WAI_MAIL2 As String = "Mail2"
    ' メール2 備考
    Public Const FLD_WAI_MAIL2COME As String = "Mail2Comment"
    ' メール2 公開区分
    Public Const FLD_WAI_MAIL2KF As String = "Mail2Kf"
    ' メール3
    Public Const FLD_WAI_MAIL3 As String = "Mail3"
    ' メール3 備考
    Public Const FLD_WAI_MAIL3COME As String = "Mail3Comment"
    ' メール3 公開区分
    Public Const FLD_WAI_MAIL3KF As String = "Mail3Kf"
    ' 郵便番号1
    Public Const FLD_WAI_ZIP1 As String = "Zip1"
    ' 郵便番号2
    Public Const FLD_WAI_ZIP2 As String = "Zip2"
    ' 郵便番号 公開区分
    Public Const FLD_WAI_ZIPKF As String = "ZipKf"
    ' 都道府県ID
    Public Const FLD_WAI_KENSID As String = "TodofukenSid"
    ' 都道府県名称
    Public Const FLD_WAI_KENNAME As String = "TodofukenName"
    ' 都道府県 公開区分
    Public Const FLD_WAI_KENKF As String = "TodofukenKf"
    ' 市区町村
    Public Const FLD_WAI_ADD1 As String = "Address1"
    ' 市区町村 公開区分
    Public Const FLD_WAI_ADD1KF As String = "Address1Kf"
    ' 市区町村以降
    Public Const FLD_WAI_ADD2 As String = "Address2"
    ' 市区町村以降 公開区分
    Public Const FLD_WAI_ADD2KF As String = "Address2Kf"
    ' 電話番号1
    Public Const FLD_WAI_TEL1 As String = "Tel1"
    ' 電話番号1 内線
    Public Const FLD_WAI_TEL1NAIS As String = "Tel1Naisen"
    ' 電話番号1 備考
    Public Const FLD_WAI_TEL1COME As String = "Tel1Comment"
    ' 電話番号1 公開区分
    Public Const FLD_WAI_TEL1KF As String = "Tel1Kf"
    ' 電話番号2
    Public Const FLD_WAI_TEL2 As String = "Tel2"
    ' 電話番号2 内線
    Public Const FLD_WAI_TEL2NAIS As String = "Tel2Naisen"
    ' 電話番号2 備考
    Public Const FLD_WAI_TEL2COME As String = "Tel2Comment"
    ' 電話番号2 公開区分
    Public Const FLD_WAI_TEL2KF As String = "Tel2Kf"
    ' 電話番号3
    Public Const FLD_WAI_TEL3 As String = "Tel3"
    ' 電話番号3 内線
    Public Const FLD_WAI_TEL3NAIS As String = "Tel3Naisen"
    ' 電話番号3 備考
    Public Const FLD_WAI_TEL3COME As String = "Tel3Comment"
    ' 電話番号3 公開区分
    Public Const FLD_WAI_TEL3KF As String = "Tel3Kf"
    ' FAX番号1
    Public Const FLD_WAI_FAX1 As String = "Fax1"
    ' FAX番号1 備考
    Public Const FLD_WAI_FAX1COME As String = "Fax1Comment"
    ' FAX番号1 公開区分
    Public Const FLD_WAI_FAX1KF As String = "Fax1Kf"
    ' FAX番号2
    Public Const FLD_WAI_FAX2 As String = "Fax2"
    ' FAX番号2 備考
    Public Const FLD_WAI_FAX2COME As String = "Fax2Comment"
    ' FAX番号2 公開区分
    Public Const FLD_WAI_FAX2KF As String = "Fax2Kf"
    ' FAX番号3
    Public Const FLD_WAI_FAX3 As String = "Fax3"
    ' FAX番号3 備考
    Public Const FLD_WAI_FAX3COME As String = "Fax3Comment"
    ' FAX番号3 公開区分
    Public Const FLD_WAI_FAX3KF As String = "Fax3Kf"
    ' 備考
    Public Const FLD_WAI_BIKOU As String = "Bikou"
    ' 登録日時
    Public Const FLD_WAI_ADDDATE As String = "AddDateTime"
    ' 最終更新日時
    Public Const FLD_WAI_EDITDATE As String = "EditDateTime"

    '************************************************************************************************
    ' プラグイン情報取得
    '************************************************************************************************
    Public Const TBL_PLUGN As String = "Result"
    ''' <summary>
    ''' Element names inside each plugin record. XML names are case-sensitive, so each must match
    ''' the server's spelling exactly, including the lowercase start of "plgName".
    ''' </summary>
    Public Const FLD_PLG_PLGID As String = "Plgid"
    Public Const FLD_PLG_PLGNM As String = "plgName"
    Public Const FLD_PLG_PLGKB As String = "PlgKbn"


    ''' <summary>
    ''' Values of the Plgid element that identify each plugin in the plugin list reply.
    ''' </summary>
    Public Const PLGID_SCHED As String = "schedule"
    Public Const PLGID_ZAISE As String = "zaiseki"
    Public Const PLGID_SMAIL As String = "smail"
    'Schedule
    Public Const TBL_SCHED As String = "Result"
    ''' <summary>
    ''' Child elements of each schedule record in the schedule search reply.
    ''' </summary>
    Public Const FLD_SCD_SCHSID As String = "Schsid"
    Public Const FLD_SCD_SCHKF As String = "SchKf"
    Public Const FLD_SCD_SCHEF As String = "SchEf"
    Public Const FLD_SCD_TITLE As String = "Title"
    Public Const FLD_SCD_NAIYO As String = "Naiyo"
    Public Const FLD_SCD_BIKO As String = "Biko"
    Public Const FLD_SCD_STRDATE As String = "StartDateTime"
    Public Const FLD_SCD_ENDDATE As String = "EndDateTime"
    Public Const FLD_SCD_TIMEKBN As String = "TimeKbn"
    Public Const FLD_SCD_USERKBN As String = "UserKbn"
    Public Const FLD_SCD_USERSID As String = "UserSid"
    Public Const FLD_SCD_NMUSER As String = "UserName"
    Public Const FLD_SCD_USERUKOFLG As String = "UserUkoFlg"
    Public Const FLD_SCD_COLORKBN As String = "ColorKbn"
    Public Const FLD_SCD_ATTENDKBN As String = "AttendKbn"
    Public Const FLD_SCD_ATTENDANS As String = "AttendAns"
    Public Const FLD_SCD_ATTENDAUKBN As String = "AttendAuKbn"
    Public Const FLD_SCD_ABLEEDIT As String = "AbleEdit"
    Public Const FLD_SCD_ADDUSERNAME As String = "AddUserName"
    Public Const FLD_SCD_ADDUSERJKBN As String = "AddUserJkbn"
    Public Const FLD_SCD_ADDUSERUKOFLG As String = "AddUserUkoFlg"
    Public Const FLD_SCD_ADATETIME As String = "ADateTime"
    Public Const FLD_SCD_EDATETIME As String = "EDateTime"

    'Zaiseki
    Public Const TBL_ZAISE As String = "Result"

    ''' <summary>
    ''' Most TBL_ constants share the value "Result", so which API was called, not the constant,
    ''' decides how that element is read.
    ''' </summary>
    Public Const TBL_SMAIL As String = "Result"

    ''' <summary>
    ''' Plugin ID and reply element pairs for circular, bulletin, ringi and webmail; ipkanri has an
    ''' ID but no reply element of its own here.
    ''' </summary>
    Public Const PLGID_CIRCL As String = "circular"
    Public Const TBL_CIRCL As String = "Result"
    Public Const PLGID_KEIJI As String = "bulletin"
    Public Const TBL_KEIJI As String = "Result"
    Public Const PLGID_RINGI As String = "ringi"
    Public Const TBL_RINGI As String = "Result"
    Public Const PLGID_IPKNR As String = "ipkanri"
    Public Const PLGID_WMAIL As String = "webmail"
    Public Const TBL_WMAIL As String = "Result"

    ''' <summary>
    ''' Per-account fields in the webmail count reply: account SID, account name and the count.
    ''' </summary>
    Public Const FLD_WML_WACSID As String = "WacSid"
    Public Const FLD_WML_WACCNM As String = "WacName"
    Public Const FLD_WML_COUNTM As String = "CountM"

    '************************************************************************************************
    ' ファイル管理プラグイン系情報
    '************************************************************************************************
    Public Const PLGID_FILES As String = "file"
    Public Const TBL_LICEN As String = "Result"
    'Cabinet一覧
    Public Const FILE_ADDDIR_MAXLEVEL As Integer = &HA
    Public Const FOLDER_LABEL_MAXLENGTH As Integer = &H32
    Public Const FILE_LABEL_MAXLENGTH As Integer = &HFF
    Public Const TBL_FLCAB As String = "Result"
    ''' <summary>
    ''' Fields of each cabinet record in the cabinet list reply.
    ''' </summary>
    Public Const FLD_FCB_FCBSID As String = "FcbSid"
    Public Const FLD_FCB_FCBNNM As String = "FcbName"
    Public Const FLD_FCB_FCBACS As String = "FcbAccessKbn"
    Public Const FLD_FCB_FCBCAP As String = "FcbCapaKbn"
    Public Const FLD_FCB_FCBCSZ As String = "FcbCapaSize"
    Public Const FLD_FCB_FCBCWN As String = "FcbCapaWarn"
    Public Const FLD_FCB_FCBVER As String = "FcbVerKbn"
    Public Const FLD_FCB_FCBVKB As String = "FcbVerAllKbn"
    Public Const FLD_FCB_FCBBIK As String = "FcbBiko"
    Public Const FLD_FCB_FCBSRT As String = "FcbSort"
    Public Const FLD_FCB_FCBAID As String = "FcbAuid"
    Public Const FLD_FCB_FCBADT As String = "FcbAdate"
    Public Const FLD_FCB_FCBEID As String = "FcbEuid"
    Public Const FLD_FCB_FCBEDT As String = "FcbEdate"
    Public Const FLD_FCB_USEARA As String = "UseArea"
    Public Const FLD_FCB_WARNKB As String = "WarnKbn"
    Public Const FLD_FCB_READKB As String = "ReadKbn"
    Public Const FLD_FCB_WRTEKB As String = "WriteKbn"
    'フォルダツリー一覧
    Public Const TBL_FLDTR As String = "Dir"
    ''' <summary>
    ''' Folder tree records sit under Dir (TBL_FLDTR) rather than Result; each carries its parent
    ''' SID and level, which is what links the flat list into a tree.
    ''' </summary>
    Public Const FLD_FDT_FDRENM As String = "FdrName"
    Public Const FLD_FDT_FDRSID As String = "FdrSid"
    Public Const FLD_FDT_FDRPID As String = "FdrParentSid"
    Public Const FLD_FDT_FDRLVL As String = "FdrLevel"
    ''フォルダ・ファイル一覧
    Public Const TBL_FLDLS As String = "Result"
    ''' <summary>
    ''' Fields of each entry in a folder listing; the lock pair LockKbn and LockUsrSid appears under
    ''' the same names in the shortcut and search lists too.
    ''' </summary>
    Public Const FLD_FDL_FDRSID As String = "FdrSid"
    Public Const FLD_FDL_FDRENM As String = "FdrName"
    Public Const FLD_FDL_FDRKBN As String = "FdrKbn"
    Public Const FLD_FDL_BINSID As String = "BinSid"
    Public Const FLD_FDL_FISIZE As String = "FileSize"
    Public Const FLD_FDL_FDREDT As String = "FdrEdate"
    Public Const FLD_FDL_LOCKKB As String = "LockKbn"
    Public Const FLD_FDL_LOCKID As String = "LockUsrSid"
    Public Const FLD_FDL_WRTKBN As String = "WriteKbn"
    ''ショートカット一覧
    Public Const TBL_SCLIST As String = "Result"
    ''' <summary>
    ''' Shortcut records carry the folder listing fields plus FdrPath.
    ''' </summary>
    Public Const FLD_FSC_FDRPID As String = "FdrParentSid"
    Public Const FLD_FSC_FDRSID As String = "FdrSid"
    Public Const FLD_FSC_FDRNM As String = "FdrName"
    Public Const FLD_FSC_FDRKBN As String = "FdrKbn"
    Public Const FLD_FSC_BINSID As String = "BinSid"
    Public Const FLD_FSC_FILESIZE As String = "FileSize"
    Public Const FLD_FSC_FDRPATH As String = "FdrPath"
    Public Const FLD_FSC_FDREDATE As String = "FdrEdate"
    Public Const FLD_FSC_LOCKKB As String = "LockKbn"
    Public Const FLD_FSC_LOCKID As String = "LockUsrSid"
    Public Const FLD_FSC_WRTKBN As String = "WriteKbn"
    'ファイル検索一覧
    Public Const TBL_SRLIST As String = "Result"
    ''' <summary>
    ''' Search hits add FcbSid and FdrParentSid, so each hit can be placed in its cabinet and
    ''' folder.
    ''' </summary>
    Public Const FLD_FSR_FCBSID As String = "FcbSid"
    Public Const FLD_FSR_FDRPID As String = "FdrParentSid"
    Public Const FLD_FSR_FDRSID As String = "FdrSid"
    Public Const FLD_FSR_FDRNAME As String = "FdrName"
    Public Const FLD_FSR_FDRKBN As String = "FdrKbn"
    Public Const FLD_FSR_BINSID As String = "BinSid"
    Public Const FLD_FSR_FILESIZE As String = "FileSize"
    Public Const FLD_FSR_EDATE As String = "FdrEdate"
    Public Const FLD_FSR_LOCKKB As String = "LockKbn"
    Public Const FLD_FSR_LOCKID As String = "LockUsrSid"
    Public Const FLD_FSR_WRTKBN As String = "WriteKbn"

    ''' <summary>
    ''' Login reply fields; the token overloads of GetHttpWebResponse, Download and Upload send
    ''' their token as "Bearer &lt;token&gt;".
    ''' </summary>
    Public Const TBL_LOGIN As String = "Result"
    Public Const FLD_LGN_TYPE As String = "Type"
    Public Const FLD_LGN_TOKEN As String = "Token"
    Public Const FLD_LGN_SM_FROM As String = "SendMailFrom"
    Public Const FLD_LGN_SM_TO As String = "SendMailTo"
    Public Const FLD_LGN_SM_SUBJECT As String = "SendMailSubject"
    Public Const FLD_LGN_SM_DATE As String = "SendMailDate"

    ''' <summary>
    ''' Reply elements of the OTP login (its Token) and the OTP check (OtpUse).
    ''' </summary>
    Public Const TBL_OTPLG As String = "Result"
    Public Const FLD_OTP_TOKEN As String = "Token"

    Public Const TBL_OTPCK As String = "Result"
    Public Const FLD_OTP_OTPUS As String = "OtpUse"


#End Region

#Region "定数(エラー)"
    ''' <summary>
    ''' Read by LS_ComErrMessage through the XPath "//Errors/Ecode" and "//Errors/Message", which
    ''' match at any depth in the reply.
    ''' </summary>
    Public Const TBL_ERROR As String = "Errors"
    ''メッセージ
    Public Const FLD_ERR_MESAG As String = "Message"
    ''エラーコード
    Public Const FLD_ERR_ECODE As String = "Ecode"

    ''エラーコード（トークンエラー）

    Public Const ECODE_CANT_USE_TOKEN As String = "error.cant.use.token"
    ''' <summary>
    ''' Ecode values a reply may hold; LS_ComErrMessage puts the first Ecode it finds into
    ''' GSApiTokenException, where callers can compare it with these.
    ''' </summary>
    Public Const ECODE_BRANK_ADDRESS_OTPASS_SEND As String = "error.brank.address.otpass.send"
    Public Const ECODE_SMTP_OTPASS_SEND As String = "error.smtp.otppass.send"
    Public Const ECODE_NOT_FOUND_OTPTOKEN As String = "error.notfound.otptoken"
    Public Const ECODE_TIMEOVER_OTPTOKEN As String = "error.timeover.otptoken"
    Public Const ECODE_MISS_OTPASS As String = "error.miss.otpass"
    Public Const ECODE_NOT_FOUND_TOKEN As String = "error.notfound.token"
    Public Const ECODE_TIMEOVER_TOKEN As String = "error.timeover.token"


#End Region

#Region "Publicプロパティ"
    ''' <summary>
    ''' GroupSessionのURL
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property GSessionUrl() As String = String.Empty
    ''' <summary>
    ''' Read by LF_GetDefWebProxy on each request: empty means a direct connection, and a malformed
    ''' value makes the WebProxy constructor throw before any request is made.
    ''' </summary>
    Public Property ProxyAddress() As String = String.Empty
#End Region

    ''' <summary>
    ''' Joins an API path to the current GSessionUrl, so the property has to be set first.
    ''' </summary>
    Public Function GetUrl(p_strUrlApi As String) As String
        Return GetUrl(GSessionUrl, p_strUrlApi)
    End Function

    Public Function GetUrl(p_strUrlGS As String, p_strUrlApi As String) As String
        Return Path.Combine(p_strUrlGS, p_strUrlApi).Replace("\", "/")
    End Function

    ''' <summary>
    ''' 	指定された URI に POST データの送信およびレスポンスの取得を行います。
    ''' </summary>
    ''' <param name="p_strUrl">対象のURL</param>
    ''' <param name="p_btePostData">POSTデータ</param>
    ''' <returns>レスポンス</returns>
    ''' <remarks></remarks>
    Public Function GetHttpWebResponse(p_strUrl As String,
                                       p_strIDUSR As String,
                                       p_strPSWRD As String,
                                       p_strUserAgent As String,
                                       ParamArray p_btePostData() As Byte) As String
        ' The basic-authentication overloads take four strings before the bytes (URL, user ID,
        ' password, user agent), while the token overloads take three. That count alone tells the
        ' two families apart, so adding or removing a string parameter can rebind existing calls
        ' to the other family.
        Return GetHttpWebResponse(p_strUrl, BASE_TIMEOUT, LF_GetDefWebProxy(),
                                  p_strIDUSR,
                                  p_strPSWRD,
                                  p_strUserAgent, p_btePostData)
    End Function

    ''' <summary>
    ''' 	指定された URI に POST データの送信およびレスポンスの取得を行います。
    ''' </summary>
    ''' <param name="p_strUrl">対象のURL</param>
    ''' <param name="p_btePostData">POSTデータ</param>
    ''' <returns>レスポンス</returns>
    ''' <remarks></remarks>
    Public Function GetHttpWebResponse(p_strUrl As String,
                                       p_intTimeOut As Integer,
                                       p_strIDUSR As String,
                                       p_strPSWRD As String,
                                       p_strUserAgent As String,
                                       ParamArray p_btePostData() As Byte) As String
        ' Caller-chosen timeout in milliseconds; the proxy still comes from ProxyAddress.
        Return GetHttpWebResponse(p_strUrl, p_intTimeOut, LF_GetDefWebProxy(),
                                  p_strIDUSR,
                                  p_strPSWRD,
                                  p_strUserAgent, p_btePostData)
    End Function

    ''' <summary>
    ''' 	指定された URI に POST データの送信およびレスポンスの取得を行います。
    ''' </summary>
    ''' <param name="p_strUrl">対象のURL</param>
    ''' <param name="p_btePostData">POSTデータ</param>
    ''' <returns>レスポンス</returns>
    ''' <remarks></remarks>
    Public Function GetHttpWebResponse(p_strUrl As String,
                                       p_objWebProxy As IWebProxy,
                                       p_strIDUSR As String,
                                       p_strPSWRD As String,
                                       p_strUserAgent As String,
                                       ParamArray p_btePostData() As Byte) As String
        ' Caller supplies the proxy; passing Nothing sends the request without any proxy.
        Return GetHttpWebResponse(p_strUrl, BASE_TIMEOUT, p_objWebProxy,
                                  p_strIDUSR,
                                  p_strPSWRD,
                                  p_strUserAgent, p_btePostData)
    End Function

    ''' <summary>
    ''' 	指定された URI に POST データの送信およびレスポンスの取得を行います。
    ''' </summary>
    ''' <param name="p_strUrl">対象のURL</param>
    ''' <param name="p_btePostData">POSTデータ</param>
    ''' <returns>レスポンス</returns>
    ''' <remarks></remarks>
    Public Function GetHttpWebResponse(p_strUrl As String,
                                       p_intTimeOut As Integer,
                                       p_objWebProxy As IWebProxy,
                                       p_strIDUSR As String,
                                       p_strPSWRD As String,
                                       p_strUserAgent As String,
                                       ParamArray p_btePostData() As Byte) As String
        ' True selects basic credentials with an empty token, and False for the file flag means
        ' the reply is always read as text and error-checked.
        Return LF_GetHttpWebResponse(True, p_strUrl, p_intTimeOut, p_objWebProxy,
                                     p_strIDUSR,
                                     p_strPSWRD,
                                     String.Empty,
                                     p_strUserAgent, "application/x-www-form-urlencoded", False, p_btePostData)

    End Function

    Public Function GetHttpWebResponse(p_strUrl As String,
                                       p_strTOKEN As String,
                                       p_strUserAgent As String,
                                       ParamArray p_btePostData() As Byte) As String
        ' Token form: the token goes into an Authorization: Bearer header instead of credentials.
        Return GetHttpWebResponse(p_strUrl, BASE_TIMEOUT, LF_GetDefWebProxy(),
                                  p_strTOKEN,
                                  p_strUserAgent, p_btePostData)
    End Function

    ''' <summary>
    ''' 	指定された URI に POST データの送信およびレスポンスの取得を行います。
    ''' </summary>
    ''' <param name="p_strUrl">対象のURL</param>
    ''' <param name="p_btePostData">POSTデータ</param>
    ''' <returns>レスポンス</returns>
    ''' <remarks></remarks>
    Public Function GetHttpWebResponse(p_strUrl As String,
                                       p_intTimeOut As Integer,
                                       p_strTOKEN As String,
                                       p_strUserAgent As String,
                                       ParamArray p_btePostData() As Byte) As String
        ' Timeout variant of the token form, with the proxy from ProxyAddress.
        Return GetHttpWebResponse(p_strUrl, p_intTimeOut, LF_GetDefWebProxy(),
                                  p_strTOKEN,
                                  p_strUserAgent, p_btePostData)
    End Function

    ''' <summary>
    ''' 	指定された URI に POST データの送信およびレスポンスの取得を行います。
    ''' </summary>
    ''' <param name="p_strUrl">対象のURL</param>
    ''' <param name="p_btePostData">POSTデータ</param>
    ''' <returns>レスポンス</returns>
    ''' <remarks></remarks>
    Public Function GetHttpWebResponse(p_strUrl As String,
                                       p_objWebProxy As IWebProxy,
                                       p_strTOKEN As String,
                                       p_strUserAgent As String,
                                       ParamArray p_btePostData() As Byte) As String
        ' Proxy variant of the token form, with the 15-second default timeout.
        Return GetHttpWebResponse(p_strUrl, BASE_TIMEOUT, p_objWebProxy,
                                  p_strTOKEN,
                                  p_strUserAgent, p_btePostData)
    End Function

    ''' <summary>
    ''' 	指定された URI に POST データの送信およびレスポンスの取得を行います。
    ''' </summary>
    ''' <param name="p_strUrl">対象のURL</param>
    ''' <param name="p_btePostData">POSTデータ</param>
    ''' <returns>レスポンス</returns>
    ''' <remarks></remarks>
    Public Function GetHttpWebResponse(p_strUrl As String,
                                       p_intTimeOut As Integer,
                                       p_objWebProxy As IWebProxy,
                                       p_strTOKEN As String,
                                       p_strUserAgent As String,
                                       ParamArray p_btePostData() As Byte) As String
        ' False selects bearer authentication with the user and password slots left empty; the
        ' reply is read as text and error-checked.
        Return LF_GetHttpWebResponse(False, p_strUrl, p_intTimeOut, p_objWebProxy,
                                     String.Empty,
                                     String.Empty,
                                     p_strTOKEN,
                                     p_strUserAgent, "application/x-www-form-urlencoded", False, p_btePostData)
    End Function

    ''' <summary>
    ''' Returns the path of a temporary file holding the reply body, which nothing here deletes
    ''' afterwards. When the server answers text/xml with no Content-Length, the XML text is
    ''' returned instead after passing the error check, so a caller can get either a path or text
    ''' back.
    ''' </summary>
    Public Function Download(p_strUrl As String,
                             p_strTOKEN As String,
                             p_strUserAgent As String,
                             ParamArray p_btePostData() As Byte) As String
        Return Download(p_strUrl, BASE_TIMEOUT, LF_GetDefWebProxy(),
                        p_strTOKEN, p_strUserAgent, p_btePostData)
    End Function

    Public Function Download(p_strUrl As String,
                             p_intTimeout As Integer,
                             p_strTOKEN As String,
                             p_strUserAgent As String,
                             ParamArray p_btePostData() As Byte) As String
        Return Download(p_strUrl, p_intTimeout, LF_GetDefWebProxy(),
                        p_strTOKEN, p_strUserAgent, p_btePostData)
    End Function

    Public Function Download(p_strUrl As String,
                             p_objWebProxy As IWebProxy,
                             p_strTOKEN As String,
                             p_strUserAgent As String,
                             ParamArray p_btePostData() As Byte) As String
        Return Download(p_strUrl, BASE_TIMEOUT, p_objWebProxy,
                        p_strTOKEN, p_strUserAgent, p_btePostData)
    End Function

    Public Function Download(p_strUrl As String,
                             p_intTimeout As Integer,
                             p_objWebProxy As IWebProxy,
                             p_strTOKEN As String,
                             p_strUserAgent As String,
                             ParamArray p_btePostData() As Byte) As String
        ' True for p_blnIsWriteFile is what turns on the temp-file branch in
        ' LF_GetHttpWebResponse.
        Return LF_GetHttpWebResponse(False, p_strUrl, p_intTimeout, p_objWebProxy,
                                     String.Empty,
                                     String.Empty,
                                     p_strTOKEN,
                                     p_strUserAgent, "application/x-www-form-urlencoded", True, p_btePostData)
    End Function

    ''' <summary>
    ''' Sends a multipart body built by PostDataMultiPart and returns the reply text, already
    ''' checked for server errors.
    ''' </summary>
    Public Function Upload(p_strUrl As String,
                           p_strTOKEN As String,
                           p_strUserAgent As String,
                           p_clsPostData As PostDataMultiPart) As String
        Return Upload(p_strUrl, BASE_TIMEOUT, LF_GetDefWebProxy(),
                      p_strTOKEN, p_strUserAgent, p_clsPostData)
    End Function

    Public Function Upload(p_strUrl As String,
                           p_intTimeout As Integer,
                           p_strTOKEN As String,
                           p_strUserAgent As String,
                           p_clsPostData As PostDataMultiPart) As String
        Return Upload(p_strUrl, p_intTimeout, LF_GetDefWebProxy(),
                      p_strTOKEN, p_strUserAgent, p_clsPostData)
    End Function

    Public Function Upload(p_strUrl As String,
                           p_objWebProxy As IWebProxy,
                           p_strTOKEN As String,
                           p_strUserAgent As String,
                           p_clsPostData As PostDataMultiPart) As String
        Return Upload(p_strUrl, BASE_TIMEOUT, p_objWebProxy,
                      p_strTOKEN, p_strUserAgent, p_clsPostData)
    End Function

    Public Function Upload(p_strUrl As String,
                           p_intTimeout As Integer,
                           p_objWebProxy As IWebProxy,
                           p_strTOKEN As String,
                           p_strUserAgent As String,
                           p_clsPostData As PostDataMultiPart) As String
        ' The boundary in the Content-Type header comes from the same object whose ToBytes
        ' supplies the body, which is what lets the server split the parts.
        Return LF_GetHttpWebResponse(False, p_strUrl, p_intTimeout, p_objWebProxy,
                                     String.Empty,
                                     String.Empty,
                                     p_strTOKEN,
                                     p_strUserAgent, "multipart/form-data; boundary=" + p_clsPostData.Boundary, False, p_clsPostData.ToBytes())
    End Function

    ''' <summary>
    ''' 指定されたXML文字列内の改行コードをVBの改行コードへ置き換える
    ''' </summary>
    ''' <param name="p_strTargetXML">XML文字列</param>
    ''' <returns>置き換えられたXML文字列</returns>
    ''' <remarks></remarks>
    Public Function PF_XMLDataReplace(ByVal p_strTargetXML As String) As String
        ' Turns server markup into display text, so "a&lt;b<BR>c" becomes "a<b", a newline, then
        ' "c". Replace is ordinal and case-sensitive, so "<br>" and "<br/>" are left as they are.
        Dim newStrTargetXML As String = String.Empty
        '変換後の文字列を格納

        newStrTargetXML = p_strTargetXML
        '改行コードをVBの改行コードに変換
        newStrTargetXML = newStrTargetXML.Replace("<BR>", Environment.NewLine)
        newStrTargetXML = newStrTargetXML.Replace("&nbsp;", " ")
        newStrTargetXML = newStrTargetXML.Replace("&apos;", "'")
        newStrTargetXML = newStrTargetXML.Replace("&quot;", """")
        newStrTargetXML = newStrTargetXML.Replace("&gt;", ">")
        newStrTargetXML = newStrTargetXML.Replace("&lt;", "<")
        ' The &amp; entity is handled last, so earlier replacements never see what it produces.
        ' For example, "&amp;gt;" becomes "&&gt;", not ">". Each ampersand comes out doubled.
        newStrTargetXML = newStrTargetXML.Replace("&amp;", "&&")

        Return newStrTargetXML
    End Function
    ''' <summary>
    ''' Core of every request: p_blnBasic picks credentials or a bearer token, a non-empty body
    ''' makes it a POST, and p_blnIsWriteFile asks for the body to go to a temp file. Text replies
    ''' pass through LS_ComErrMessage, so a reply that is not XML fails too. GS API exceptions
    ''' propagate unchanged; other failures are wrapped in GSApiUnexpectedException only when reply
    ''' text had already been read, so the caller still receives that text.
    ''' </summary>
    Private Function LF_GetHttpWebResponse(p_blnBasic As Boolean,
                                           p_strUrl As String,
                                           p_intTimeout As Integer,
                                           p_objWebProxy As IWebProxy,
                                           p_strIDUSR As String,
                                           p_strPSWRD As String,
                                           p_strTOKEN As String,
                                           p_strUserAgent As String,
                                           p_strContentType As String,
                                           p_blnIsWriteFile As Boolean,
                                           ParamArray p_btePostData() As Byte) As String

        Dim result As String = String.Empty
        Dim requestHttp As HttpWebRequest = Nothing
        Dim strTempFilePath As String = String.Empty

        ' These ServicePointManager assignments are process-wide and repeated on every call, so
        ' they reach every HttpWebRequest in the application, not just this one.
        Try
            '同時接続できる数の上限(デフォルト2)
            ServicePointManager.DefaultConnectionLimit = 10
            '接続状態で、ストリームがなくなった時に保持している継続時間をミリ秒で指定する
            ServicePointManager.MaxServicePointIdleTime = 1000

            ' RemoteCertificateValidationCallback デリゲートを定義する。
            ServicePointManager.ServerCertificateValidationCallback = New RemoteCertificateValidationCallback(AddressOf OnRemoteCertificateValidationCallback)
            Try
                ' All four TLS versions are tried first; each NotSupportedException drops the
                ' newest version and retries, down to TLS 1.0 alone, and whichever assignment
                ' succeeds decides what can be negotiated.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SECURITY_PROTOCOL_TYPE_TLS11 Or SECURITY_PROTOCOL_TYPE_TLS12 Or SECURITY_PROTOCOL_TYPE_TLS13
            Catch ex As NotSupportedException
                Try
                    ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Catch ex2 As NotSupportedException
                    Try
                        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11
                    Catch ex3 As NotSupportedException
                        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls
                    End Try
                End Try
            End Try

            ' A malformed URL makes Create throw, and a non-HTTP scheme yields another request
            ' type that the cast rejects; either way the catch below rethrows it as is, since no
            ' reply text exists yet.
            requestHttp = CType(WebRequest.Create(p_strUrl), HttpWebRequest)
            ' KeepAlive False closes the connection after each reply, and Timeout bounds both
            ' sending the body and waiting for the response.
            requestHttp.KeepAlive = False
            requestHttp.Timeout = p_intTimeout
            requestHttp.Proxy = p_objWebProxy
            requestHttp.PreAuthenticate = True
            ' Credentials go to NetworkCredential on the basic path, but the token path writes the
            ' header itself, so an empty token still sends "Bearer " with nothing after it.
            If (p_blnBasic = True) Then
                'basic認証
                requestHttp.Credentials = New NetworkCredential(p_strIDUSR, p_strPSWRD)
            Else
                'トークン認証
                requestHttp.Headers("Authorization") = "Bearer " & p_strTOKEN
            End If
            requestHttp.UserAgent = p_strUserAgent
            requestHttp.Referer = (GSessionUrl.TrimEnd("/"c) & "/api/")
            ' An empty body leaves Method at its GET default with no content type; otherwise
            ' ContentLength must match the bytes written exactly, or the request stream rejects
            ' the write or the close.
            If (p_btePostData.Length > 0) Then
                requestHttp.Method = "POST"
                requestHttp.ContentType = p_strContentType
                requestHttp.ContentLength = p_btePostData.Length

                Using requestStream As System.IO.Stream = requestHttp.GetRequestStream()
                    requestStream.Write(p_btePostData, 0, p_btePostData.Length)
                    requestStream.Close()
                End Using
            End If
            Using responseHttp As HttpWebResponse = CType(requestHttp.GetResponse(), HttpWebResponse)
                Using data As IO.Stream = responseHttp.GetResponseStream()
                    ' Text mode is taken when no file was asked for, or when a download reply is
                    ' text/xml with ContentLength -1 (no Content-Length header), so that XML is
                    ' treated as an API answer to error-check. A text/xml download with a known
                    ' length still goes to a file.
                    If (p_blnIsWriteFile = False) Or ((responseHttp.ContentType.IndexOf("text/xml") >= 0) And (responseHttp.ContentLength < 0)) Then
                        ' The body is decoded as UTF-8 whatever charset the reply declares.
                        Using sr As New StreamReader(data, System.Text.Encoding.UTF8)
                            result = sr.ReadToEnd()
                            sr.Close()
                        End Using
                        'エラーチェックを行う
                        Call LS_ComErrMessage(result)
                        ' Exit Try skips the file branch and the explicit closes, while the Using
                        ' blocks still dispose the stream and the response.
                        Exit Try
                    Else
                        If (p_blnIsWriteFile = True) Then
                            '書き込み処理
                            strTempFilePath = Path.GetTempFileName()
                            ' A failed copy deletes the temporary file, since no caller gets its path.
                            Try
                                ' Path.GetTempFileName has already created an empty file, which
                                ' FileMode.Create overwrites with the body.
                                Using wrfile As New FileStream(strTempFilePath, FileMode.Create, FileAccess.Write)
                                    'コピーする
                                    data.CopyTo(wrfile)
                                    wrfile.Flush()
                                    wrfile.Close()
                                End Using
                            Catch
                                File.Delete(strTempFilePath)
                                Throw
                            End Try
                            ' Result becomes the temp path only if the file exists; otherwise it
                            ' stays empty.
                            If (File.Exists(strTempFilePath) = True) Then
                                result = strTempFilePath
                            End If
                        End If
                    End If
                    data.Close()
                End Using
                responseHttp.Close()
            End Using
        Catch ex As Exception
            ' Exceptions raised by LS_ComErrMessage pass up untouched, so their messages, reply
            ' text and error codes reach the caller.
            If TypeOf ex Is GSApiTokenException Then
                Throw
            ElseIf TypeOf ex Is GSApiException Then
                Throw
            ElseIf TypeOf ex Is GSApiUnexpectedException Then
                Throw
            Else
                'TemporyAccessのログを考慮
                If (result.Length > 0) Then
                    ' Result holds text only after the body was read, so this wraps failures that
                    ' come after reading, such as LoadXml rejecting a reply that is not XML; an
                    ' HTML error page thus arrives as GSApiUnexpectedException carrying that page.
                    ' An empty body fails LoadXml as well, but with nothing read the original
                    ' exception is rethrown.
                    Throw New GSApiUnexpectedException(ex.Message, ex, result)
                Else
                    Throw
                End If
            End If
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Builds the proxy for overloads that take none: a WebProxy for ProxyAddress, or Nothing when
    ''' it is empty. Nothing on HttpWebRequest.Proxy means a direct connection, not the system
    ''' proxy.
    ''' </summary>
    Private Function LF_GetDefWebProxy() As IWebProxy
        Dim proxy As IWebProxy = Nothing
        If (Me.ProxyAddress.Length > 0) Then
            proxy = New WebProxy(ProxyAddress)
        End If
        Return proxy
    End Function

    ''' <summary>
    ''' プラグインエラーチェック処理
    ''' </summary>
    ''' <param name="p_strHtml">プラグインの戻り値(XML)</param>
    ''' <remarks></remarks>
    Private Sub LS_ComErrMessage(ByVal p_strHtml As String)
        ' LoadXml below throws XmlException on text that is not well-formed, including an empty
        ' string, and that exception reaches the caller through the catch in
        ' LF_GetHttpWebResponse.
        Dim xmlErrDocx As New System.Xml.XmlDocument
        Dim cliErrMsg As New System.Text.StringBuilder
        '戻り値の中にエラーの入っているタグがあればエラーとする
        Dim cliErrCode As New System.Text.StringBuilder
        Dim strErrCd As String = String.Empty

        'XMLの読込
        xmlErrDocx.LoadXml(p_strHtml)
        'トークンエラー
        For Each xmlErr As System.Xml.XmlNode In xmlErrDocx.DocumentElement.SelectNodes("//" & TBL_ERROR & "/" & FLD_ERR_ECODE)
            ' Only the first Ecode counts; any later ones are ignored.
            strErrCd = xmlErr.InnerText
            Exit For
        Next
        'エラーの入っているタグがあればエラーメッセージを作成
        For Each xmlErr As System.Xml.XmlNode In xmlErrDocx.DocumentElement.SelectNodes("//" & TBL_ERROR & "/" & FLD_ERR_MESAG)
            ' Every Message is collected one per line, and the later Trim drops the final line
            ' break.
            cliErrMsg.AppendLine(xmlErr.InnerText)
        Next
        ' Order decides the exception. Any Ecode gives GSApiTokenException even when messages also
        ' exist; messages alone give GSApiException, or GSApiUnexpectedException when the joined
        ' text contains the fixed phrase tested below. A reply with neither returns normally.
        If Not String.IsNullOrWhiteSpace(strErrCd) Then
            'トークン異常発生
            Throw New GSApiTokenException(cliErrMsg.ToString.Trim(), p_strHtml, strErrCd)
        ElseIf (cliErrMsg.Length > 0) Then
            '通常トークン異常発生
            If (cliErrMsg.ToString.Contains("予測不能な例外")) Then
                Throw New GSApiUnexpectedException(cliErrMsg.ToString.Trim(), p_strHtml)
            End If
            Throw New GSApiException(cliErrMsg.ToString.Trim(), p_strHtml)
        End If
    End Sub
    ''' <summary>
    ''' Accepts a server certificate only when the framework reported no chain, name or availability
    ''' error; since it is installed on ServicePointManager, this rule applies to every HTTPS
    ''' request in the process.
    ''' </summary>
    Private Function OnRemoteCertificateValidationCallback( _
        ByVal sender As Object, _
        ByVal certificate As X509Certificate, _
        ByVal chain As X509Chain, _
        ByVal sslPolicyErrors As SslPolicyErrors) _
        As Boolean

        Return (sslPolicyErrors = SslPolicyErrors.None)
    End Function

End Class
End Namespace
