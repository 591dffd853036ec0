' Collects SQL Server connection settings in a dialog. The constructor loads the current values
' from ModulePUBLIC into a working set (w fields) and a saved set (s fields). The text boxes
' overwrite the working set as the user types, and the read-only properties return the working
' set, so callers read them after the form closes. Cancel restores the saved values, proceed keeps
' the edits, and the exit button blanks all four.
Namespace siwake
Public Class FormCONN

	Public Sub New()
		MyBase.New()
		
		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()

        ' The s copies are kept only so Cancel can restore them. The w copies are what the
        ' properties return when no text box changes.
        sPCname = ModulePUBLIC.wDataSourceString
        sDBname = ModulePUBLIC.wInitialCatalogString
        sUSname = ModulePUBLIC.wUserIDString
        sPass = ModulePUBLIC.wPasswordString
        wPCname = ModulePUBLIC.wDataSourceString
        wDBname = ModulePUBLIC.wInitialCatalogString
        wUSname = ModulePUBLIC.wUserIDString
        wPass = ModulePUBLIC.wPasswordString
	End Sub
	
	''' <summary>
	''' Working values returned by the properties, changed by the TextChanged handlers and the
	''' buttons.
	''' </summary>
	Private wPCname As String
	Private wDBname As String
	Private wUSname As String
	Private wPass As String
	
	''' <summary>
	''' Snapshot taken in the constructor and read only by Cancel.
	''' </summary>
	Private sPCname As String
	Private sDBname As String
	Private sUSname As String
	Private sPass As String
	
	Private Sub Buttonキャンセル_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonキャンセル.Click
		' Restores the snapshot, undoing any edits typed since the form opened.
		wPCname = sPCname
		wDBname = sDBname
		wUSname = sUSname
		wPass = sPass
		Me.Close()
	End Sub
	
	Private Sub Button進む_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button進む.Click
		' Closes without touching the working values, so the properties return the edited text.
		Me.Close()
	End Sub

	ReadOnly Property DataSourceString() As String
		'==========================================================================================
		'   機能　　：　ＳＱＬサーバーコンピュータ名
		'   返り値　：　ＳＱＬサーバーコンピュータ名
		'==========================================================================================
		Get
			DataSourceString = wPCname
		End Get
	End Property
	
	ReadOnly Property InitialCatalogString() As String
		'==========================================================================================
		'   機能　　：　ＳＱＬサーバー初期データベース名
		'   返り値　：　ＳＱＬサーバー初期データベース名
		'==========================================================================================
		Get
			InitialCatalogString = wDBname
		End Get
	End Property
	
	ReadOnly Property UserIDString() As String
		'==========================================================================================
		'   機能　　：　ＳＱＬサーバー認証モード用他　ユーザーネーム
		'   返り値　：　ＳＱＬサーバー認証モード用他　ユーザーネーム
		'==========================================================================================
		Get
			UserIDString = wUSname
		End Get
	End Property
	
	ReadOnly Property PasswordString() As String
		'==========================================================================================
		'   機能　　：　ＳＱＬサーバー認証モード用他　ユーザーネームのパスワード
		'   返り値　：　ＳＱＬサーバー認証モード用他　ユーザーネームのパスワード
		'==========================================================================================
		Get
			PasswordString = wPass
		End Get
	End Property
	
	Private Sub PCname_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PCname.TextChanged
		' Trim drops leading and trailing spaces, so " SRV1 " becomes "SRV1". StrConv with None
		' leaves the rest of the text unchanged.
		wPCname = StrConv(Trim(PCname.Text), VbStrConv.None)
	End Sub
	
	Private Sub DBname_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DBname.TextChanged
		wDBname = StrConv(Trim(DBname.Text), VbStrConv.None)
	End Sub
	
	Private Sub USname_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles USname.TextChanged
		wUSname = StrConv(Trim(USname.Text), VbStrConv.None)
	End Sub
	
	Private Sub Pass_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pass.TextChanged
		wPass = StrConv(Trim(Pass.Text), VbStrConv.None)
	End Sub
	
	Private Sub Button終了_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button終了.Click
		' After this button every property returns an empty string, unlike Cancel, which keeps the
		' saved values.
		wPCname = ""
		wDBname = ""
		wUSname = ""
		wPass = ""
		Me.Close()
	End Sub
End Class
End Namespace
