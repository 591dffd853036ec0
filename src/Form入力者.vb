' Operator sign-in dialog: leaving the text box stores the operator code, and only the start
' button sets st to 0 before closing, so any other close leaves st at -1.
Option Strict Off
Option Explicit On 
Namespace siwake
Partial Public Class Form入力者
    Private wst As Integer = -1

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        Trace.WriteLine("Class Form入力者.new called")
    End Sub

    Private Sub Buttonスタート_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonスタート.Click
        wst = 0
        Me.Close()
    End Sub

    Private Sub 入力者_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 入力者.Validated
        ' Input that is not a number, including empty text, makes CInt throw and clears the code;
        ' 7 becomes "007".
        Try
            入力者コード = Format(CInt(入力者.Text), "000")
        Catch ex As Exception
            入力者コード = ""
        End Try
    End Sub

    Public ReadOnly Property st() As Integer
        Get
            Return wst
        End Get
    End Property
End Class
End Namespace
