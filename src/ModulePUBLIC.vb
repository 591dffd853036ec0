' Holds the program's shared state as module-level fields, so every form and module in the
' namespace reads and writes the same values without passing them around. It groups period dates,
' SQL Server connection pieces with shared connections, adapters and typed datasets, a working
' copy of one slip's fields and of company details, flag constants, lookup tables, XML file paths
' and current-user defaults. Fields with initializers are set when the module is first touched.
' The rest keep their defaults until other code assigns them, so connections and tables must be
' set up before anything uses them.
Option Strict Off
Option Explicit On 
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Data.SqlClient

Namespace siwake
Module ModulePUBLIC

    '========================================================================
    '================ Public define =========================================

    '------------------------------------------------------------------------------------

    Public dt As Date = Date.Today
    Public startdate As Date
    Public userkey As Long
    Public lastmonth As Integer
    Public stryear As String
    Public strterm As String

    Public stryear1 As String
    Public stryear2 As String
    Public strmonth1 As String
    Public strmonth2 As String

    Public datestart As Date
    Public dateend As Date
    Public nextdatestart As Date

    Public proflg As Short

    '-----------------------SQL-------------------------------------------------
    Public wProviderString As String
    Public wConnectionString As String
    Public wDataSourceString As String
    Public wInitialCatalogString As String
    Public wUserIDString As String
    Public wPasswordString As String

    Public wID As String

    ''' <summary>
    ''' Both connections are created without a connection string, so one must be set before Open;
    ''' Kconn stays Nothing until assigned.
    ''' </summary>
    Public Sconn As New System.Data.SqlClient.SqlConnection
    Public Jconn As New System.Data.SqlClient.SqlConnection
    Public Kconn As SqlConnection

    ''' <summary>
    ''' Both queries select every column, so adapters built from them pick up whatever columns the
    ''' tables have.
    ''' </summary>
    Public Const csiwakestr As String = "SELECT * FROM 入力用仕訳伝票"
    Public Const ckaisyastr As String = "SELECT * FROM 事業情報"

    Public Sadpt As SqlDataAdapter
    Public Jadpt As SqlDataAdapter
    Public Hadpt As SqlDataAdapter

    Public wDataSet As DataSet

    ''' <summary>
    ''' Sds and Sdsgroup are untyped; the others are typed datasets whose tables come from their own
    ''' dataset classes.
    ''' </summary>
    Public Sds As New DataSet
    Public Sdsgroup As New DataSet
    Public sdsprint As New DataSet総勘定元帳
    Public sdsprintZ As New Dataset合計残高試算表
    Public sdsprintS As New Dataset損益計算書
    Public sdsprintT As New Dataset貸借対照表
    Public sdsprintK As New Dataset清算表
    Public jdskaisya As New Dataset事業情報
    Public jdskamoku As New Dataset勘定科目表

    Public jadptkamoku As New System.Data.SqlClient.SqlDataAdapter

    Public Sactcmd As SqlCommand
    Public Srdr As SqlDataReader
    '--------------------------------------------------------------------------------------
    Public Wrecs伝票NO As Integer
    Public Wrecs日付 As Date
    Public Wrecs仕訳ID As String
    Public Wrecs社員ID As String
    Public Wrecs社員名 As String
    Public Wrecs所属ID As String
    Public Wrecs所属名 As String
    Public Wrecs業務ID As String
    Public Wrecs業務名 As String
    Public Wrecs備考 As String
    Public Wrecs記入日付 As Date
    Public WrecsRecordID As String

    Public Wrecs借方合計 As Integer
    Public Wrecs貸方合計 As Integer

    ''' <summary>
    ''' Each array has upper bound 5, so it has six slots, indexed 0 to 5.
    ''' </summary>
    Public Wrecs科目ID(5) As String
    Public Wrecs補助科目ID(5) As String
    Public Wrecs金額(5) As Integer
    Public Wrecs科目名(5) As String

    '--------------------------------------------------------------------------------------

    Public Const chkfld As String = "RecordID"
    Public Const space As String = ""

    Public Const currentflg As String = ""

    ''' <summary>
    ''' Flags are one-character strings, so code comparing against them must compare text, not
    ''' numbers.
    ''' </summary>
    Public Const dailyflg As String = "0"
    Public Const kessanflg As String = "3"

    Public Const pre1flg As String = "1"
    Public Const pre2flg As String = "2"
    Public Const deleteflg As String = "9"

    Public Const kurikosiflg As String = "6"

    Public Const swcal As Integer = 0
    '--------------------------------------------------------------------------------------

    Public kaisyaNO As String   '' 会社NO            
    Public kaisyaname As String

    Public siwaketable As String   '' 仕訳テーブル          
    Public WkaisyaNO As Integer

    Public Const CstartWkaisyaNO As Integer = 100
    Public Const CmaxWkaisyaNO As Integer = 1000

    Public Wkaisya会社名 As String
    Public Wkaisya会社フリガナ As String
    Public Wkaisya郵便番号 As String
    Public Wkaisya郵便番号1 As String
    Public Wkaisya郵便番号2 As String
    Public Wkaisya都道府県 As String

    Public Wkaisya市区郡 As String
    Public Wkaisya町村番地 As String
    Public Wkaisya建物名 As String
    Public Wkaisya電話 As String
    Public WkaisyaFAX As String
    Public Wkaisya連絡先電話 As String
    Public WkaisyaMAIL As String
    Public WkaisyaHP As String
    Public Wkaisya創業年度 As Integer
    Public Wkaisya創立年月日 As Date
    Public Wkaisya決算月 As Integer

    Public Wkaisya資本金 As Long
    Public Wkaisya代表者名 As String
    Public Wkaisya代表者フリガナ As String
    Public Wkaisya営業分野 As String

    Public Wkaisya備考 As String
    Public Wkaisya記入年月日 As Date
    Public WkaisyaRecordID As String
    Public 処理フラグ As String


    Public Const T年度表row As Short = 100
    Public Const T年度表column As Short = 2
    Public 入力者コード As String   '' 入力者コード           
    Public 入力者名 As String   '' 入力者名           


    ''' <summary>
    ''' Upper bounds of 100 and 2 give 101 rows by 3 columns, indexed from 0.
    ''' </summary>
    Public T年度表(T年度表row, T年度表column) As String
    Public Const T月別表row As Short = 24
    Public Const T月別表column As Short = 2
    ''' <summary>
    ''' Likewise 25 rows by 3 columns.
    ''' </summary>
    Public T月別表(T月別表row, T月別表column) As String
    Public 入力者str As String

    '------------------SQL------マスタテーブル-----------------------------------------------------

    Public Const ProviderString As String = "SQLOLEDB.1"
    Public Const DataSourceString As String = "(local)"
    Public Const InitialCatalogString As String = "siwake"
    Public Const PasswordString As String = ""
    Public Const UserIDString As String = "sa"

    ''' <summary>
    ''' makeCID and SStoID in ModuleReg repeat this same literal rather than referring to CID, so
    ''' changing CID alone does not change them.
    ''' </summary>
    Public Const CID As String = "hajImARu"
    Public Const IDlen As Integer = 10
    Public samplesw As Boolean = True
    ''' <summary>
    ''' Upper bound 256 gives 257 slots; makeCID fills 0 to 255, makeUID rewrites 0 to 127 and fills
    ''' tUID 0 to 127, and checkID and checkXMLID search 0 to 255.
    ''' </summary>
    Public tCID(256) As String

    Public tUID(256) As String

    '---------------------------------------------------------------

    Public CDir As String
    Public Const CDirXML As String = "XML\"
    Public Const CDirTMP As String = "TMP\"
    Public Const CDirDAT As String = "DAT\"

    ''' <summary>
    ''' These paths repeat the CDirXML folder name literally and are relative, so used as given they
    ''' resolve against the process's current directory.
    ''' </summary>
    Public Const siwakeini As String = "XML\siwake.xml"
    Public Const denpyoini As String = "XML\denpyo.xml"
    Public Const kamokuini As String = "XML\kamoku.xml"

    Public Const syainini As String = "XML\syain.xml"
    Public Const gyomuini As String = "XML\gyomu.xml"
    Public Const syozokuini As String = "XML\syozoku.xml"

    ''' <summary>
    ''' Defaults that stand until readreg succeeds, which sets the code to "000" and the name to the
    ''' local-machine registry root's name.
    ''' </summary>
    Public CurrentUserCode As String = "001"
    Public CurrentUserName As String = "はじ丸"
    Public CUser As String
    Public CName As String
    Public Cmitouroku As String = "（未登録）"
    Public Cspace As String = ""

    '----------------------------------------------------------------

    Public sFormMENUE As FormMENUE
    Public sForm仕訳 As Form仕訳


End Module
End Namespace
