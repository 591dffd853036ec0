' Ties the embedded report file CrystalReport清算表.rpt to a typed Crystal Reports ReportClass and
' exposes its first five sections by position. CachedCrystalReport清算表 is the component the Crystal
' Reports cache calls through ICachedReport. It creates a new report object per CreateReport call
' and returns fixed cache settings, since each of its setters discards what is assigned.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel

Namespace siwake
Public Class CrystalReport清算表
    Inherits ReportClass

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Assignments are dropped, so this fixed name is always the resource the report loads from.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "CrystalReport清算表.rpt"
        End Get
        Set
            
        End Set
    End Property

    ''' <summary>
    ''' Section1 to Section5 map to ReportDefinition.Sections 0 to 4 purely by position, so a
    ''' section added or moved in the .rpt shifts what each returns. The attributes keep them out of
    ''' the property grid and designer serialization.
    ''' </summary>
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section1() As Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section2() As Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section3() As Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section4() As Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    ''' <summary>
    ''' Index 4 is the last exposed; further sections need ReportDefinition.Sections directly.
    ''' </summary>
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section5() As Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

End Class


'''<summary>
'''CachedCrystalReport清算表 は CrystalReport清算表 に対して ICachedReport 互換性のあるラッパークラスを提供します。
'''</summary>
<ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")>  _
Public Class CachedCrystalReport清算表
    Inherits Component
    Implements ICachedReport

    '''<summary>
    '''キャッシュ エントリが中止の候補としてマークされるまでに経過する必要がある時間を取得または設定します。タイム アウトが発生する前は、要求元の要求に対しキャッシュされた同じレポートを返すことができます。ただし、タイム アウトが発生した後は、要求元が同じレポートに対してReportSource オブジェクトを要求すると、キャッシュ インターフェイスは最新のデータを取得して、キャッシュ エントリを更新します。
    '''</summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            ' Always the library's default timeout; the empty setter discards assignments.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
            
        End Set
    End Property

    '''<summary>
    '''レポート処理ジョブをキューに入れる前にレポートがキャッシュ可能かどうかを判断するために呼び出されます。
    '''</summary>
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            ' Fixed at True, so the report is always offered to the cache, and assignments are
            ' ignored.
            Return true
        End Get
        Set
            
        End Set
    End Property

    '''<summary>
    '''複数のユーザが共有キャッシュ内の同じレポートを使用するかどうかを判断します。デフォルト値は False です。
    '''</summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            ' Fixed at False whatever is assigned.
            Return false
        End Get
        Set
            
        End Set
    End Property

    '''<summary>
    '''CachedCrystalReport清算表 オブジェクトの新しいインスタンスを作成します。この関数は、基になるレポートドキュメントのクローンを返します。
    '''</summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        ' Returns a freshly constructed report each call, not a shared one. It carries this
        ' component's Site, so it belongs to the same container, or to none when the component is
        ' unsited.
        Dim _report As CrystalReport清算表
        _report = New CrystalReport清算表()
        _report.Site = Me.Site
        Return _report
    End Function

    '''<summary>
    ''' http リクエスト ヘッダーに格納されているクライアント固有の情報に基づいてレポート インスタンスをカスタマイズするために呼び出されます。この関数が null 以外の文字列を返す場合、レポート エンジンは最初にキャッシュ テーブル内に指定のカスタム文字列をキーとするレポートを探そうとします。レポートが見つからない場合、StorePageDocInCache() 関数がアプリケーションから呼び出されるときに、キャッシュ テーブル内に一致するキーを持つレポートが保存されます。
    '''</summary>
    '''<param name="request">http リクエスト ヘッダー コレクション</param>
    '''<remarks>デフォルト実装は Null 文字列を返します。ページ上のユーザ制御オブジェクト (独自の http pragma ヘッダー、cookie、数式、select/group/sort 式など) に基づくレポートをカスタマイズする場合は、この関数をオーバーライドする必要があります。
    '''</remarks>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        ' request is not read, so every client gets the same key.
        Dim key As String = Nothing
        Return key
    End Function
End Class
End Namespace
