Namespace siwake
Partial Class Form仕訳
    Inherits System.Windows.Forms.Form

    'フォームがインスタンス化されたクラスをクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SqlDataAdapter1 As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SqlConnection1 As System.Data.SqlClient.SqlConnection
    Friend WithEvents 業務名 As System.Windows.Forms.TextBox
    Friend WithEvents 備考 As System.Windows.Forms.TextBox
    Friend WithEvents Button仕訳日検索 As System.Windows.Forms.Button
    Friend WithEvents Button社員ID検索 As System.Windows.Forms.Button
    Friend WithEvents Button所属ID検索 As System.Windows.Forms.Button
    Friend WithEvents Button業務ID検索 As System.Windows.Forms.Button
    Friend WithEvents List業務ID As System.Windows.Forms.ListBox
    Friend WithEvents List所属ID As System.Windows.Forms.ListBox
    Friend WithEvents DataGrid選択仕訳伝票 As System.Windows.Forms.DataGrid
    Friend WithEvents ButtonRecordID検索 As System.Windows.Forms.Button
    Friend WithEvents 所属名 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxRecordID As System.Windows.Forms.CheckBox
    Friend WithEvents Button削除 As System.Windows.Forms.Button
    Friend WithEvents 仕訳ID As System.Windows.Forms.TextBox
    Friend WithEvents Button登録 As System.Windows.Forms.Button
    Friend WithEvents Button終了 As System.Windows.Forms.Button
    Friend WithEvents 社員ID As System.Windows.Forms.TextBox   '社員IDテキストボックス
    Friend WithEvents 日付 As System.Windows.Forms.TextBox
    Friend WithEvents Label仕訳日付 As System.Windows.Forms.Label
    Friend WithEvents Label記入日付 As System.Windows.Forms.Label
    Friend WithEvents Label仕訳ID As System.Windows.Forms.Label
    Friend WithEvents Label社員ID As System.Windows.Forms.Label
    Friend WithEvents 社員名 As System.Windows.Forms.TextBox
    Friend WithEvents 記入日付 As System.Windows.Forms.TextBox
    Friend WithEvents Label所属 As System.Windows.Forms.Label
    Friend WithEvents Label業務 As System.Windows.Forms.Label
    Friend WithEvents 伝票NO As System.Windows.Forms.TextBox
    Friend WithEvents Label伝票NO As System.Windows.Forms.Label
    Friend WithEvents Label備考 As System.Windows.Forms.Label
    Friend WithEvents Label科目ID As System.Windows.Forms.Label
    Friend WithEvents Label補助科目ID As System.Windows.Forms.Label
    Friend WithEvents Label借方科目名 As System.Windows.Forms.Label
    Friend WithEvents Label借方金額 As System.Windows.Forms.Label
    Friend WithEvents 貸方合計金額 As System.Windows.Forms.TextBox
    Friend WithEvents 借方合計金額 As System.Windows.Forms.TextBox

    'Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label仕訳日付 = New System.Windows.Forms.Label()
        Me.日付 = New System.Windows.Forms.TextBox()
        Me.仕訳ID = New System.Windows.Forms.TextBox()
        Me.Label仕訳ID = New System.Windows.Forms.Label()
        Me.社員ID = New System.Windows.Forms.TextBox()
        Me.Label社員ID = New System.Windows.Forms.Label()
        Me.社員名 = New System.Windows.Forms.TextBox()
        Me.Label所属 = New System.Windows.Forms.Label()
        Me.List所属ID = New System.Windows.Forms.ListBox()
        Me.所属名 = New System.Windows.Forms.TextBox()
        Me.業務名 = New System.Windows.Forms.TextBox()
        Me.List業務ID = New System.Windows.Forms.ListBox()
        Me.Label業務 = New System.Windows.Forms.Label()
        Me.伝票NO = New System.Windows.Forms.TextBox()
        Me.Label伝票NO = New System.Windows.Forms.Label()
        Me.Label科目ID = New System.Windows.Forms.Label()
        Me.Label補助科目ID = New System.Windows.Forms.Label()
        Me.Label借方科目名 = New System.Windows.Forms.Label()
        Me.Label借方金額 = New System.Windows.Forms.Label()
        Me.借方合計金額 = New System.Windows.Forms.TextBox()
        Me.貸方合計金額 = New System.Windows.Forms.TextBox()
        Me.備考 = New System.Windows.Forms.TextBox()
        Me.Label備考 = New System.Windows.Forms.Label()
        Me.記入日付 = New System.Windows.Forms.TextBox()
        Me.Label記入日付 = New System.Windows.Forms.Label()
        Me.Button登録 = New System.Windows.Forms.Button()
        Me.Button削除 = New System.Windows.Forms.Button()
        Me.Button終了 = New System.Windows.Forms.Button()
        Me.DataGrid選択仕訳伝票 = New System.Windows.Forms.DataGrid()
        Me.CheckBoxRecordID = New System.Windows.Forms.CheckBox()
        Me.ButtonRecordID検索 = New System.Windows.Forms.Button()
        Me.Button業務ID検索 = New System.Windows.Forms.Button()
        Me.Button所属ID検索 = New System.Windows.Forms.Button()
        Me.Button社員ID検索 = New System.Windows.Forms.Button()
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlConnection1 = New System.Data.SqlClient.SqlConnection()
        Me.SqlDataAdapter1 = New System.Data.SqlClient.SqlDataAdapter()
        Me.Button仕訳日検索 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.DataGrid選択仕訳伝票, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label仕訳日付
        '
        Me.Label仕訳日付.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label仕訳日付.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label仕訳日付.Location = New System.Drawing.Point(16, 8)
        Me.Label仕訳日付.Name = "Label仕訳日付"
        Me.Label仕訳日付.Size = New System.Drawing.Size(54, 30)
        Me.Label仕訳日付.TabIndex = 0
        Me.Label仕訳日付.Text = "＊　　仕訳日"
        '
        '日付
        '
        Me.日付.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.日付.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.日付.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.日付.Location = New System.Drawing.Point(72, 16)
        Me.日付.Name = "日付"
        Me.日付.Size = New System.Drawing.Size(118, 26)
        Me.日付.TabIndex = 1
        Me.日付.Text = ""
        '
        '仕訳ID
        '
        Me.仕訳ID.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.仕訳ID.BackColor = System.Drawing.SystemColors.ControlLight
        Me.仕訳ID.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.仕訳ID.Location = New System.Drawing.Point(72, 48)
        Me.仕訳ID.Name = "仕訳ID"
        Me.仕訳ID.Size = New System.Drawing.Size(118, 26)
        Me.仕訳ID.TabIndex = 3
        Me.仕訳ID.TabStop = False
        Me.仕訳ID.Text = ""
        '
        'Label仕訳ID
        '
        Me.Label仕訳ID.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label仕訳ID.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label仕訳ID.Location = New System.Drawing.Point(16, 56)
        Me.Label仕訳ID.Name = "Label仕訳ID"
        Me.Label仕訳ID.Size = New System.Drawing.Size(54, 22)
        Me.Label仕訳ID.TabIndex = 2
        Me.Label仕訳ID.Text = "仕訳ID"
        '
        '社員ID
        '
        Me.社員ID.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.社員ID.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.社員ID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.社員ID.Location = New System.Drawing.Point(312, 16)
        Me.社員ID.Name = "社員ID"
        Me.社員ID.Size = New System.Drawing.Size(78, 26)
        Me.社員ID.TabIndex = 5
        Me.社員ID.Text = ""
        '
        'Label社員ID
        '
        Me.Label社員ID.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label社員ID.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label社員ID.Location = New System.Drawing.Point(256, 8)
        Me.Label社員ID.Name = "Label社員ID"
        Me.Label社員ID.Size = New System.Drawing.Size(54, 30)
        Me.Label社員ID.TabIndex = 4
        Me.Label社員ID.Text = "＊　　社員ID"
        '
        '社員名
        '
        Me.社員名.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.社員名.BackColor = System.Drawing.SystemColors.ControlLight
        Me.社員名.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.社員名.Location = New System.Drawing.Point(264, 48)
        Me.社員名.Name = "社員名"
        Me.社員名.Size = New System.Drawing.Size(126, 26)
        Me.社員名.TabIndex = 6
        Me.社員名.TabStop = False
        Me.社員名.Text = ""
        '
        'Label所属
        '
        Me.Label所属.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label所属.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label所属.Location = New System.Drawing.Point(448, 8)
        Me.Label所属.Name = "Label所属"
        Me.Label所属.Size = New System.Drawing.Size(38, 30)
        Me.Label所属.TabIndex = 7
        Me.Label所属.Text = "＊　　所属"
        '
        'List所属ID
        '
        Me.List所属ID.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.List所属ID.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.List所属ID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.List所属ID.ItemHeight = 16
        Me.List所属ID.Location = New System.Drawing.Point(488, 16)
        Me.List所属ID.Name = "List所属ID"
        Me.List所属ID.Size = New System.Drawing.Size(78, 36)
        Me.List所属ID.TabIndex = 8
        '
        '所属名
        '
        Me.所属名.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.所属名.BackColor = System.Drawing.SystemColors.ControlLight
        Me.所属名.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.所属名.Location = New System.Drawing.Point(456, 72)
        Me.所属名.Name = "所属名"
        Me.所属名.Size = New System.Drawing.Size(150, 26)
        Me.所属名.TabIndex = 9
        Me.所属名.TabStop = False
        Me.所属名.Text = ""
        '
        '業務名
        '
        Me.業務名.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.業務名.BackColor = System.Drawing.SystemColors.ControlLight
        Me.業務名.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.業務名.Location = New System.Drawing.Point(640, 72)
        Me.業務名.Multiline = True
        Me.業務名.Name = "業務名"
        Me.業務名.Size = New System.Drawing.Size(150, 46)
        Me.業務名.TabIndex = 12
        Me.業務名.TabStop = False
        Me.業務名.Text = ""
        '
        'List業務ID
        '
        Me.List業務ID.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.List業務ID.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.List業務ID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.List業務ID.ItemHeight = 16
        Me.List業務ID.Location = New System.Drawing.Point(672, 16)
        Me.List業務ID.Name = "List業務ID"
        Me.List業務ID.Size = New System.Drawing.Size(78, 36)
        Me.List業務ID.TabIndex = 11
        '
        'Label業務
        '
        Me.Label業務.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label業務.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label業務.Location = New System.Drawing.Point(632, 8)
        Me.Label業務.Name = "Label業務"
        Me.Label業務.Size = New System.Drawing.Size(38, 38)
        Me.Label業務.TabIndex = 10
        Me.Label業務.Text = "＊　業務"
        '
        '伝票NO
        '
        Me.伝票NO.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.伝票NO.BackColor = System.Drawing.SystemColors.ControlLight
        Me.伝票NO.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.伝票NO.Location = New System.Drawing.Point(832, 72)
        Me.伝票NO.Name = "伝票NO"
        Me.伝票NO.Size = New System.Drawing.Size(94, 26)
        Me.伝票NO.TabIndex = 13
        Me.伝票NO.TabStop = False
        Me.伝票NO.Text = ""
        '
        'Label伝票NO
        '
        Me.Label伝票NO.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label伝票NO.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label伝票NO.Location = New System.Drawing.Point(832, 8)
        Me.Label伝票NO.Name = "Label伝票NO"
        Me.Label伝票NO.Size = New System.Drawing.Size(110, 22)
        Me.Label伝票NO.TabIndex = 14
        Me.Label伝票NO.Text = "伝票NO/チェック"
        '
        'Label科目ID
        '
        Me.Label科目ID.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label科目ID.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label科目ID.Location = New System.Drawing.Point(24, 128)
        Me.Label科目ID.Name = "Label科目ID"
        Me.Label科目ID.Size = New System.Drawing.Size(78, 14)
        Me.Label科目ID.TabIndex = 18
        Me.Label科目ID.Text = "＊科目ID"
        '
        'Label補助科目ID
        '
        Me.Label補助科目ID.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label補助科目ID.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label補助科目ID.Location = New System.Drawing.Point(88, 128)
        Me.Label補助科目ID.Name = "Label補助科目ID"
        Me.Label補助科目ID.Size = New System.Drawing.Size(102, 14)
        Me.Label補助科目ID.TabIndex = 20
        Me.Label補助科目ID.Text = "＊補助科目ID"
        '
        'Label借方科目名
        '
        Me.Label借方科目名.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label借方科目名.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label借方科目名.Location = New System.Drawing.Point(256, 128)
        Me.Label借方科目名.Name = "Label借方科目名"
        Me.Label借方科目名.Size = New System.Drawing.Size(94, 14)
        Me.Label借方科目名.TabIndex = 22
        Me.Label借方科目名.Text = "借方科目名"
        '
        'Label借方金額
        '
        Me.Label借方金額.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label借方金額.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label借方金額.Location = New System.Drawing.Point(392, 128)
        Me.Label借方金額.Name = "Label借方金額"
        Me.Label借方金額.Size = New System.Drawing.Size(70, 14)
        Me.Label借方金額.TabIndex = 23
        Me.Label借方金額.Text = "借方金額"
        '
        '借方合計金額
        '
        Me.借方合計金額.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.借方合計金額.BackColor = System.Drawing.SystemColors.ControlLight
        Me.借方合計金額.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.借方合計金額.Location = New System.Drawing.Point(360, 296)
        Me.借方合計金額.Name = "借方合計金額"
        Me.借方合計金額.Size = New System.Drawing.Size(126, 26)
        Me.借方合計金額.TabIndex = 51
        Me.借方合計金額.TabStop = False
        Me.借方合計金額.Text = ""
        Me.借方合計金額.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '貸方合計金額
        '
        Me.貸方合計金額.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.貸方合計金額.BackColor = System.Drawing.SystemColors.ControlLight
        Me.貸方合計金額.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.貸方合計金額.Location = New System.Drawing.Point(840, 296)
        Me.貸方合計金額.Name = "貸方合計金額"
        Me.貸方合計金額.Size = New System.Drawing.Size(126, 26)
        Me.貸方合計金額.TabIndex = 52
        Me.貸方合計金額.TabStop = False
        Me.貸方合計金額.Text = ""
        Me.貸方合計金額.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '備考
        '
        Me.備考.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.備考.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.備考.Location = New System.Drawing.Point(24, 344)
        Me.備考.Multiline = True
        Me.備考.Name = "備考"
        Me.備考.Size = New System.Drawing.Size(390, 78)
        Me.備考.TabIndex = 53
        Me.備考.Text = ""
        '
        'Label備考
        '
        Me.Label備考.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label備考.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label備考.Location = New System.Drawing.Point(24, 312)
        Me.Label備考.Name = "Label備考"
        Me.Label備考.Size = New System.Drawing.Size(86, 22)
        Me.Label備考.TabIndex = 54
        Me.Label備考.Text = "備考"
        '
        '記入日付
        '
        Me.記入日付.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.記入日付.BackColor = System.Drawing.SystemColors.ControlLight
        Me.記入日付.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.記入日付.Location = New System.Drawing.Point(424, 392)
        Me.記入日付.Name = "記入日付"
        Me.記入日付.Size = New System.Drawing.Size(134, 26)
        Me.記入日付.TabIndex = 56
        Me.記入日付.TabStop = False
        Me.記入日付.Text = ""
        '
        'Label記入日付
        '
        Me.Label記入日付.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label記入日付.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label記入日付.Location = New System.Drawing.Point(432, 368)
        Me.Label記入日付.Name = "Label記入日付"
        Me.Label記入日付.Size = New System.Drawing.Size(70, 22)
        Me.Label記入日付.TabIndex = 55
        Me.Label記入日付.Text = "記入日付"
        '
        'Button登録
        '
        Me.Button登録.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button登録.Location = New System.Drawing.Point(650, 350)
        Me.Button登録.Name = "Button登録"
        Me.Button登録.Size = New System.Drawing.Size(90, 70)
        Me.Button登録.TabIndex = 57
        Me.Button登録.Text = "登録"
        '
        'Button削除
        '
        Me.Button削除.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button削除.Location = New System.Drawing.Point(750, 350)
        Me.Button削除.Name = "Button削除"
        Me.Button削除.Size = New System.Drawing.Size(90, 70)
        Me.Button削除.TabIndex = 58
        Me.Button削除.Text = "削除"
        '
        'Button終了
        '
        Me.Button終了.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button終了.Location = New System.Drawing.Point(850, 350)
        Me.Button終了.Name = "Button終了"
        Me.Button終了.Size = New System.Drawing.Size(90, 70)
        Me.Button終了.TabIndex = 59
        Me.Button終了.Text = "キャンセル"
        '
        'DataGrid選択仕訳伝票
        '
        Me.DataGrid選択仕訳伝票.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGrid選択仕訳伝票.DataMember = ""
        Me.DataGrid選択仕訳伝票.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid選択仕訳伝票.Location = New System.Drawing.Point(30, 430)
        Me.DataGrid選択仕訳伝票.Name = "DataGrid選択仕訳伝票"
        Me.DataGrid選択仕訳伝票.Size = New System.Drawing.Size(930, 150)
        Me.DataGrid選択仕訳伝票.TabIndex = 65
        '
        'CheckBoxRecordID
        '
        Me.CheckBoxRecordID.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxRecordID.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBoxRecordID.Location = New System.Drawing.Point(840, 40)
        Me.CheckBoxRecordID.Name = "CheckBoxRecordID"
        Me.CheckBoxRecordID.Size = New System.Drawing.Size(54, 22)
        Me.CheckBoxRecordID.TabIndex = 66
        Me.CheckBoxRecordID.Text = "済"
        Me.CheckBoxRecordID.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'ButtonRecordID検索
        '
        Me.ButtonRecordID検索.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRecordID検索.Location = New System.Drawing.Point(896, 32)
        Me.ButtonRecordID検索.Name = "ButtonRecordID検索"
        Me.ButtonRecordID検索.Size = New System.Drawing.Size(70, 38)
        Me.ButtonRecordID検索.TabIndex = 67
        Me.ButtonRecordID検索.Text = "仕訳検索"
        '
        'Button業務ID検索
        '
        Me.Button業務ID検索.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button業務ID検索.Location = New System.Drawing.Point(752, 16)
        Me.Button業務ID検索.Name = "Button業務ID検索"
        Me.Button業務ID検索.Size = New System.Drawing.Size(46, 54)
        Me.Button業務ID検索.TabIndex = 68
        Me.Button業務ID検索.Text = "仕訳検索"
        '
        'Button所属ID検索
        '
        Me.Button所属ID検索.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button所属ID検索.Location = New System.Drawing.Point(568, 16)
        Me.Button所属ID検索.Name = "Button所属ID検索"
        Me.Button所属ID検索.Size = New System.Drawing.Size(46, 54)
        Me.Button所属ID検索.TabIndex = 69
        Me.Button所属ID検索.Text = "仕訳検索"
        '
        'Button社員ID検索
        '
        Me.Button社員ID検索.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button社員ID検索.Location = New System.Drawing.Point(392, 16)
        Me.Button社員ID検索.Name = "Button社員ID検索"
        Me.Button社員ID検索.Size = New System.Drawing.Size(46, 54)
        Me.Button社員ID検索.TabIndex = 70
        Me.Button社員ID検索.Text = "仕訳検索"
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "SELECT TOP 100 PERCENT dbo.入力用仕訳伝票.日付, dbo.入力用仕訳伝票.仕訳ID, dbo.入力用仕訳" & _
        "伝票.社員ID, dbo.入力用仕訳伝票.所属ID, dbo.入力用仕訳伝票.業務ID, (dbo.入力用仕訳伝票.借方" & _
        "金額1 + dbo.入力用仕訳伝票.借方金額2 + dbo.入力用仕訳伝票.借方金額3) AS 借方合計, (dbo.入力用仕訳伝票" & _
        ".貸方金額1 + dbo.入力用仕訳伝票.貸方金額2 + dbo.入力用仕訳伝票.貸方金額3) AS 貸方合計, dbo.入力用仕訳" & _
        "伝票.備考, dbo.入力用仕訳伝票.記入日, dbo.入力用仕訳伝票.RecordID, dbo.社員表.MemberName AS" & _
        " 社員名, dbo.所属表.ProjectName AS 所属名, dbo.業務表.業務名 FROM  dbo.入力用仕訳伝票 LEFT OUTER JOIN" & _
        " dbo.業務表 ON dbo.入力用仕訳伝票.業務ID = dbo.業務表.業務ID LEFT OUTER JOIN dbo.所属表 ON " & _
        "dbo.入力用仕訳伝票.所属ID = dbo.所属表.ProjectID LEFT OUTER JOIN dbo.社員表 ON dbo.入力用仕訳伝票.社" & _
        "員ID = dbo.社員表.MemberID ORDER BY  dbo.入力用仕訳伝票.日付, dbo.入力用仕訳伝票.仕訳ID, dbo.入力" & _
        "用仕訳伝票.社員ID, dbo.入力用仕訳伝票.所属ID, dbo.入力用仕訳伝票.業務ID, dbo.入力用仕訳伝票.Recor" & _
        "dID"
        Me.SqlSelectCommand1.Connection = Me.SqlConnection1
        '
        'SqlConnection1
        '
        Me.SqlConnection1.ConnectionString = wConnectionString
        '
        'SqlDataAdapter1
        '
        Me.SqlDataAdapter1.SelectCommand = Me.SqlSelectCommand1
        Me.SqlDataAdapter1.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "入力用仕訳伝票", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("NO", "NO"), New System.Data.Common.DataColumnMapping("日付", "日付"), New System.Data.Common.DataColumnMapping("仕訳ID", "仕訳ID"), New System.Data.Common.DataColumnMapping("社員ID", "社員ID"), New System.Data.Common.DataColumnMapping("所属ID", "所属ID"), New System.Data.Common.DataColumnMapping("業務ID", "業務ID"), New System.Data.Common.DataColumnMapping("借方勘定科目ID1", "借方勘定科目ID1"), New System.Data.Common.DataColumnMapping("借方勘定科目補助ID1", "借方勘定科目補助ID1"), New System.Data.Common.DataColumnMapping("借方金額1", "借方金額1"), New System.Data.Common.DataColumnMapping("借方勘定科目ID2", "借方勘定科目ID2"), New System.Data.Common.DataColumnMapping("借方勘定科目補助ID2", "借方勘定科目補助ID2"), New System.Data.Common.DataColumnMapping("借方金額2", "借方金額2"), New System.Data.Common.DataColumnMapping("借方勘定科目ID3", "借方勘定科目ID3"), New System.Data.Common.DataColumnMapping("借方勘定科目補助ID3", "借方勘定科目補助ID3"), New System.Data.Common.DataColumnMapping("借方金額3", "借方金額3"), New System.Data.Common.DataColumnMapping("貸方勘定科目ID1", "貸方勘定科目ID1"), New System.Data.Common.DataColumnMapping("貸方勘定科目補助ID1", "貸方勘定科目補助ID1"), New System.Data.Common.DataColumnMapping("貸方金額1", "貸方金額1"), New System.Data.Common.DataColumnMapping("貸方勘定科目ID2", "貸方勘定科目ID2"), New System.Data.Common.DataColumnMapping("貸方勘定科目補助ID2", "貸方勘定科目補助ID2"), New System.Data.Common.DataColumnMapping("貸方金額2", "貸方金額2"), New System.Data.Common.DataColumnMapping("貸方勘定科目ID3", "貸方勘定科目ID3"), New System.Data.Common.DataColumnMapping("貸方勘定科目補助ID3", "貸方勘定科目補助ID3"), New System.Data.Common.DataColumnMapping("貸方金額3", "貸方金額3"), New System.Data.Common.DataColumnMapping("備考", "備考"), New System.Data.Common.DataColumnMapping("記入日", "記入日"), New System.Data.Common.DataColumnMapping("RecordID", "RecordID")})})
        '
        'Button仕訳日検索
        '
        Me.Button仕訳日検索.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button仕訳日検索.Location = New System.Drawing.Point(192, 16)
        Me.Button仕訳日検索.Name = "Button仕訳日検索"
        Me.Button仕訳日検索.Size = New System.Drawing.Size(46, 54)
        Me.Button仕訳日検索.TabIndex = 71
        Me.Button仕訳日検索.Text = "仕訳検索"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(880, 128)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 14)
        Me.Label1.TabIndex = 75
        Me.Label1.Text = "貸方金額"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(744, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 14)
        Me.Label2.TabIndex = 74
        Me.Label2.Text = "貸方科目名"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(576, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 14)
        Me.Label3.TabIndex = 73
        Me.Label3.Text = "＊補助科目ID"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(512, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 14)
        Me.Label4.TabIndex = 72
        Me.Label4.Text = "＊科目ID"
        '
        'Form仕訳
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(982, 592)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Button仕訳日検索, Me.Button社員ID検索, Me.Button所属ID検索, Me.Button業務ID検索, Me.ButtonRecordID検索, Me.CheckBoxRecordID, Me.DataGrid選択仕訳伝票, Me.Button終了, Me.Button削除, Me.Button登録, Me.記入日付, Me.Label記入日付, Me.Label備考, Me.備考, Me.貸方合計金額, Me.借方合計金額, Me.Label借方金額, Me.Label借方科目名, Me.Label補助科目ID, Me.Label科目ID, Me.Label伝票NO, Me.伝票NO, Me.業務名, Me.List業務ID, Me.Label業務, Me.所属名, Me.List所属ID, Me.Label所属, Me.社員名, Me.社員ID, Me.Label社員ID, Me.仕訳ID, Me.Label仕訳ID, Me.日付, Me.Label仕訳日付})
        Me.Name = "Form仕訳"
        Me.Text = "仕訳入力"
        CType(Me.DataGrid選択仕訳伝票, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
