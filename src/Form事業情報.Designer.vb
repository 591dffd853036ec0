Namespace siwake
Partial Class Form事業情報
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントをクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NO As System.Windows.Forms.TextBox
    Friend WithEvents 会社名 As System.Windows.Forms.TextBox
    Friend WithEvents 会社フリガナ As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents 都道府県 As System.Windows.Forms.TextBox
    Friend WithEvents 市区郡 As System.Windows.Forms.TextBox
    Friend WithEvents 町村番地 As System.Windows.Forms.TextBox
    Friend WithEvents 電話 As System.Windows.Forms.TextBox
    Friend WithEvents MAIL As System.Windows.Forms.TextBox
    Friend WithEvents FAX As System.Windows.Forms.TextBox
    Friend WithEvents 連絡先電話 As System.Windows.Forms.TextBox
    Friend WithEvents HP As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents 創業年度 As System.Windows.Forms.TextBox
    Friend WithEvents 創立年月日 As System.Windows.Forms.TextBox
    Friend WithEvents 決算月 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents 代表者名 As System.Windows.Forms.TextBox
    Friend WithEvents 代表者フリガナ As System.Windows.Forms.TextBox
    Friend WithEvents 営業分野 As System.Windows.Forms.TextBox
    Friend WithEvents 備考 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox新規作成 As System.Windows.Forms.CheckBox
    Friend WithEvents 記入年月日 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage業務 As System.Windows.Forms.TabPage
    Friend WithEvents ListBox事業 As System.Windows.Forms.ListBox
    Friend WithEvents TabPage事業情報 As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TabPage社員 As System.Windows.Forms.TabPage
    Friend WithEvents 現資本金 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage住所等 As System.Windows.Forms.TabPage
    Friend WithEvents TabPageその他 As System.Windows.Forms.TabPage
    Friend WithEvents TabControl事業情報 As System.Windows.Forms.TabControl
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents 確定Button As System.Windows.Forms.Button
    Friend WithEvents キャンセルButton As System.Windows.Forms.Button
    Friend WithEvents DataGrid所属 As System.Windows.Forms.DataGrid
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents DataGrid業務 As System.Windows.Forms.DataGrid
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents DataGrid社員 As System.Windows.Forms.DataGrid
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents 郵便番号1 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents 削除Button As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents 建物名 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents 郵便番号2 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl事業情報 = New System.Windows.Forms.TabControl
        Me.TabPage事業情報 = New System.Windows.Forms.TabPage
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.現資本金 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.決算月 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.創立年月日 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.創業年度 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.会社フリガナ = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.会社名 = New System.Windows.Forms.TextBox
        Me.TabPage住所等 = New System.Windows.Forms.TabPage
        Me.HP = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.連絡先電話 = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.建物名 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.町村番地 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.市区郡 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.郵便番号2 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.郵便番号1 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.MAIL = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.FAX = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.電話 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.都道府県 = New System.Windows.Forms.TextBox
        Me.TabPageその他 = New System.Windows.Forms.TabPage
        Me.備考 = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.営業分野 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.代表者フリガナ = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.代表者名 = New System.Windows.Forms.TextBox
        Me.記入年月日 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.NO = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TabPage社員 = New System.Windows.Forms.TabPage
        Me.DataGrid社員 = New System.Windows.Forms.DataGrid
        Me.TabPage業務 = New System.Windows.Forms.TabPage
        Me.DataGrid所属 = New System.Windows.Forms.DataGrid
        Me.DataGrid業務 = New System.Windows.Forms.DataGrid
        Me.ListBox事業 = New System.Windows.Forms.ListBox
        Me.確定Button = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.キャンセルButton = New System.Windows.Forms.Button
        Me.削除Button = New System.Windows.Forms.Button
        Me.CheckBox新規作成 = New System.Windows.Forms.CheckBox
        Me.TabControl事業情報.SuspendLayout()
        Me.TabPage事業情報.SuspendLayout()
        Me.TabPage住所等.SuspendLayout()
        Me.TabPageその他.SuspendLayout()
        Me.TabPage社員.SuspendLayout()
        CType(Me.DataGrid社員, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage業務.SuspendLayout()
        CType(Me.DataGrid所属, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid業務, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl事業情報
        '
        Me.TabControl事業情報.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage事業情報, Me.TabPage住所等, Me.TabPageその他, Me.TabPage社員, Me.TabPage業務})
        Me.TabControl事業情報.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabControl事業情報.Location = New System.Drawing.Point(15, 90)
        Me.TabControl事業情報.Name = "TabControl事業情報"
        Me.TabControl事業情報.SelectedIndex = 0
        Me.TabControl事業情報.Size = New System.Drawing.Size(530, 460)
        Me.TabControl事業情報.TabIndex = 0
        '
        'TabPage事業情報
        '
        Me.TabPage事業情報.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label18, Me.Label17, Me.Label16, Me.Label15, Me.Label6, Me.現資本金, Me.Label5, Me.決算月, Me.Label4, Me.創立年月日, Me.Label3, Me.創業年度, Me.Label2, Me.会社フリガナ, Me.Label1, Me.会社名})
        Me.TabPage事業情報.Location = New System.Drawing.Point(4, 25)
        Me.TabPage事業情報.Name = "TabPage事業情報"
        Me.TabPage事業情報.Size = New System.Drawing.Size(522, 431)
        Me.TabPage事業情報.TabIndex = 0
        Me.TabPage事業情報.Text = "事業情報"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(320, 344)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(64, 24)
        Me.Label18.TabIndex = 15
        Me.Label18.Text = "円"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(192, 304)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(24, 24)
        Me.Label17.TabIndex = 14
        Me.Label17.Text = "月"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(264, 208)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 24)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "年度"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(136, 208)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(40, 24)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "西暦"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(40, 344)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 24)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "現資本金"
        '
        '現資本金
        '
        Me.現資本金.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.現資本金.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.現資本金.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.現資本金.Location = New System.Drawing.Point(144, 344)
        Me.現資本金.Name = "現資本金"
        Me.現資本金.Size = New System.Drawing.Size(178, 23)
        Me.現資本金.TabIndex = 9
        Me.現資本金.Text = ""
        Me.現資本金.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(40, 304)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 24)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "決算月"
        '
        '決算月
        '
        Me.決算月.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.決算月.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.決算月.Location = New System.Drawing.Point(144, 304)
        Me.決算月.Name = "決算月"
        Me.決算月.Size = New System.Drawing.Size(48, 23)
        Me.決算月.TabIndex = 8
        Me.決算月.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(40, 256)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 24)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "創立年月日"
        '
        '創立年月日
        '
        Me.創立年月日.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.創立年月日.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.創立年月日.Location = New System.Drawing.Point(144, 256)
        Me.創立年月日.Name = "創立年月日"
        Me.創立年月日.Size = New System.Drawing.Size(154, 23)
        Me.創立年月日.TabIndex = 7
        Me.創立年月日.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(40, 208)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 24)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "創業年度"
        '
        '創業年度
        '
        Me.創業年度.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.創業年度.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.創業年度.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.創業年度.Location = New System.Drawing.Point(176, 208)
        Me.創業年度.Name = "創業年度"
        Me.創業年度.Size = New System.Drawing.Size(90, 23)
        Me.創業年度.TabIndex = 6
        Me.創業年度.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(32, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 24)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "会社フリガナ"
        '
        '会社フリガナ
        '
        Me.会社フリガナ.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.会社フリガナ.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.会社フリガナ.Location = New System.Drawing.Point(48, 128)
        Me.会社フリガナ.Name = "会社フリガナ"
        Me.会社フリガナ.Size = New System.Drawing.Size(458, 23)
        Me.会社フリガナ.TabIndex = 5
        Me.会社フリガナ.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(32, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "会社名"
        '
        '会社名
        '
        Me.会社名.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.会社名.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.会社名.Location = New System.Drawing.Point(40, 56)
        Me.会社名.Name = "会社名"
        Me.会社名.Size = New System.Drawing.Size(458, 23)
        Me.会社名.TabIndex = 4
        Me.会社名.Text = ""
        '
        'TabPage住所等
        '
        Me.TabPage住所等.Controls.AddRange(New System.Windows.Forms.Control() {Me.HP, Me.Label24, Me.連絡先電話, Me.Label23, Me.建物名, Me.Label22, Me.町村番地, Me.Label21, Me.市区郡, Me.Label19, Me.郵便番号2, Me.Label20, Me.郵便番号1, Me.Label14, Me.Label13, Me.MAIL, Me.Label12, Me.FAX, Me.Label11, Me.電話, Me.Label10, Me.都道府県})
        Me.TabPage住所等.Location = New System.Drawing.Point(4, 25)
        Me.TabPage住所等.Name = "TabPage住所等"
        Me.TabPage住所等.Size = New System.Drawing.Size(522, 431)
        Me.TabPage住所等.TabIndex = 1
        Me.TabPage住所等.Text = "住所等"
        '
        'HP
        '
        Me.HP.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HP.Location = New System.Drawing.Point(136, 384)
        Me.HP.Name = "HP"
        Me.HP.Size = New System.Drawing.Size(352, 23)
        Me.HP.TabIndex = 21
        Me.HP.Text = ""
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(40, 272)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(96, 24)
        Me.Label24.TabIndex = 25
        Me.Label24.Text = "連絡先電話"
        '
        '連絡先電話
        '
        Me.連絡先電話.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.連絡先電話.Location = New System.Drawing.Point(152, 272)
        Me.連絡先電話.Name = "連絡先電話"
        Me.連絡先電話.Size = New System.Drawing.Size(280, 23)
        Me.連絡先電話.TabIndex = 19
        Me.連絡先電話.Text = ""
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(40, 136)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(64, 24)
        Me.Label23.TabIndex = 23
        Me.Label23.Text = "建物名"
        '
        '建物名
        '
        Me.建物名.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.建物名.Location = New System.Drawing.Point(112, 136)
        Me.建物名.Name = "建物名"
        Me.建物名.Size = New System.Drawing.Size(360, 23)
        Me.建物名.TabIndex = 16
        Me.建物名.Text = ""
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(264, 80)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(192, 24)
        Me.Label22.TabIndex = 21
        Me.Label22.Text = "町村番地"
        '
        '町村番地
        '
        Me.町村番地.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.町村番地.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.町村番地.Location = New System.Drawing.Point(272, 104)
        Me.町村番地.Name = "町村番地"
        Me.町村番地.Size = New System.Drawing.Size(202, 23)
        Me.町村番地.TabIndex = 15
        Me.町村番地.Text = ""
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(136, 80)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(112, 24)
        Me.Label21.TabIndex = 19
        Me.Label21.Text = "市区郡"
        '
        '市区郡
        '
        Me.市区郡.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.市区郡.Location = New System.Drawing.Point(144, 104)
        Me.市区郡.Name = "市区郡"
        Me.市区郡.Size = New System.Drawing.Size(120, 23)
        Me.市区郡.TabIndex = 14
        Me.市区郡.Text = ""
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(128, 40)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(24, 24)
        Me.Label19.TabIndex = 17
        Me.Label19.Text = "－"
        '
        '郵便番号2
        '
        Me.郵便番号2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.郵便番号2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.郵便番号2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.郵便番号2.Location = New System.Drawing.Point(152, 40)
        Me.郵便番号2.Name = "郵便番号2"
        Me.郵便番号2.Size = New System.Drawing.Size(66, 23)
        Me.郵便番号2.TabIndex = 12
        Me.郵便番号2.Text = ""
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(48, 40)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(24, 24)
        Me.Label20.TabIndex = 15
        Me.Label20.Text = "〒"
        '
        '郵便番号1
        '
        Me.郵便番号1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.郵便番号1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.郵便番号1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.郵便番号1.Location = New System.Drawing.Point(72, 40)
        Me.郵便番号1.Name = "郵便番号1"
        Me.郵便番号1.Size = New System.Drawing.Size(58, 23)
        Me.郵便番号1.TabIndex = 11
        Me.郵便番号1.Text = ""
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(24, 384)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(112, 24)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "ＨＰアドレス"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(24, 352)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(112, 24)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "メールアドレス"
        '
        'MAIL
        '
        Me.MAIL.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MAIL.Location = New System.Drawing.Point(136, 352)
        Me.MAIL.Name = "MAIL"
        Me.MAIL.Size = New System.Drawing.Size(352, 23)
        Me.MAIL.TabIndex = 20
        Me.MAIL.Text = ""
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(40, 240)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 24)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "ＦＡＸ"
        '
        'FAX
        '
        Me.FAX.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FAX.Location = New System.Drawing.Point(152, 240)
        Me.FAX.Name = "FAX"
        Me.FAX.Size = New System.Drawing.Size(280, 23)
        Me.FAX.TabIndex = 18
        Me.FAX.Text = ""
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(40, 208)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 24)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "電話"
        '
        '電話
        '
        Me.電話.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.電話.Location = New System.Drawing.Point(152, 208)
        Me.電話.Name = "電話"
        Me.電話.Size = New System.Drawing.Size(280, 23)
        Me.電話.TabIndex = 17
        Me.電話.Text = ""
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(40, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(112, 24)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "都道府県"
        '
        '都道府県
        '
        Me.都道府県.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.都道府県.Location = New System.Drawing.Point(48, 104)
        Me.都道府県.Name = "都道府県"
        Me.都道府県.Size = New System.Drawing.Size(88, 23)
        Me.都道府県.TabIndex = 13
        Me.都道府県.Text = ""
        '
        'TabPageその他
        '
        Me.TabPageその他.Controls.AddRange(New System.Windows.Forms.Control() {Me.備考, Me.Label27, Me.Label28, Me.営業分野, Me.Label25, Me.代表者フリガナ, Me.Label26, Me.代表者名, Me.記入年月日, Me.Label9, Me.NO, Me.Label8})
        Me.TabPageその他.Location = New System.Drawing.Point(4, 25)
        Me.TabPageその他.Name = "TabPageその他"
        Me.TabPageその他.Size = New System.Drawing.Size(522, 431)
        Me.TabPageその他.TabIndex = 2
        Me.TabPageその他.Text = "その他"
        '
        '備考
        '
        Me.備考.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.備考.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.備考.ImeMode = System.Windows.Forms.ImeMode.On
        Me.備考.Location = New System.Drawing.Point(32, 344)
        Me.備考.Multiline = True
        Me.備考.Name = "備考"
        Me.備考.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.備考.Size = New System.Drawing.Size(458, 76)
        Me.備考.TabIndex = 25
        Me.備考.Text = ""
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(24, 320)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(112, 24)
        Me.Label27.TabIndex = 11
        Me.Label27.Text = "備考"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(24, 248)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(112, 24)
        Me.Label28.TabIndex = 9
        Me.Label28.Text = "営業分野"
        '
        '営業分野
        '
        Me.営業分野.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.営業分野.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.営業分野.ImeMode = System.Windows.Forms.ImeMode.On
        Me.営業分野.Location = New System.Drawing.Point(32, 272)
        Me.営業分野.Multiline = True
        Me.営業分野.Name = "営業分野"
        Me.営業分野.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.営業分野.Size = New System.Drawing.Size(458, 44)
        Me.営業分野.TabIndex = 24
        Me.営業分野.Text = ""
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(24, 184)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(112, 24)
        Me.Label25.TabIndex = 7
        Me.Label25.Text = "代表者フリガナ"
        '
        '代表者フリガナ
        '
        Me.代表者フリガナ.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.代表者フリガナ.Location = New System.Drawing.Point(32, 208)
        Me.代表者フリガナ.Name = "代表者フリガナ"
        Me.代表者フリガナ.Size = New System.Drawing.Size(456, 23)
        Me.代表者フリガナ.TabIndex = 23
        Me.代表者フリガナ.Text = ""
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(24, 128)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(112, 24)
        Me.Label26.TabIndex = 5
        Me.Label26.Text = "代表者名"
        '
        '代表者名
        '
        Me.代表者名.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.代表者名.Location = New System.Drawing.Point(32, 152)
        Me.代表者名.Name = "代表者名"
        Me.代表者名.Size = New System.Drawing.Size(456, 23)
        Me.代表者名.TabIndex = 22
        Me.代表者名.Text = ""
        '
        '記入年月日
        '
        Me.記入年月日.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.記入年月日.BackColor = System.Drawing.SystemColors.ControlLight
        Me.記入年月日.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.記入年月日.Location = New System.Drawing.Point(120, 64)
        Me.記入年月日.Name = "記入年月日"
        Me.記入年月日.ReadOnly = True
        Me.記入年月日.Size = New System.Drawing.Size(138, 16)
        Me.記入年月日.TabIndex = 3
        Me.記入年月日.Text = ""
        '
        'Label9
        '
        Me.Label9.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.Location = New System.Drawing.Point(16, 64)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(178, 28)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "登録年月日"
        '
        'NO
        '
        Me.NO.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NO.BackColor = System.Drawing.SystemColors.ControlLight
        Me.NO.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NO.Location = New System.Drawing.Point(88, 32)
        Me.NO.Name = "NO"
        Me.NO.ReadOnly = True
        Me.NO.Size = New System.Drawing.Size(34, 16)
        Me.NO.TabIndex = 1
        Me.NO.Text = ""
        '
        'Label8
        '
        Me.Label8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.Location = New System.Drawing.Point(16, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(74, 28)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "事業NO．"
        '
        'TabPage社員
        '
        Me.TabPage社員.Controls.AddRange(New System.Windows.Forms.Control() {Me.DataGrid社員})
        Me.TabPage社員.Location = New System.Drawing.Point(4, 25)
        Me.TabPage社員.Name = "TabPage社員"
        Me.TabPage社員.Size = New System.Drawing.Size(522, 431)
        Me.TabPage社員.TabIndex = 3
        Me.TabPage社員.Text = "社員"
        '
        'DataGrid社員
        '
        Me.DataGrid社員.DataMember = ""
        Me.DataGrid社員.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid社員.Location = New System.Drawing.Point(32, 24)
        Me.DataGrid社員.Name = "DataGrid社員"
        Me.DataGrid社員.Size = New System.Drawing.Size(464, 384)
        Me.DataGrid社員.TabIndex = 0
        '
        'TabPage業務
        '
        Me.TabPage業務.Controls.AddRange(New System.Windows.Forms.Control() {Me.DataGrid所属, Me.DataGrid業務})
        Me.TabPage業務.Location = New System.Drawing.Point(4, 25)
        Me.TabPage業務.Name = "TabPage業務"
        Me.TabPage業務.Size = New System.Drawing.Size(522, 431)
        Me.TabPage業務.TabIndex = 4
        Me.TabPage業務.Text = "業務"
        '
        'DataGrid所属
        '
        Me.DataGrid所属.DataMember = ""
        Me.DataGrid所属.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid所属.Location = New System.Drawing.Point(216, 16)
        Me.DataGrid所属.Name = "DataGrid所属"
        Me.DataGrid所属.Size = New System.Drawing.Size(264, 392)
        Me.DataGrid所属.TabIndex = 1
        '
        'DataGrid業務
        '
        Me.DataGrid業務.DataMember = ""
        Me.DataGrid業務.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid業務.Location = New System.Drawing.Point(40, 16)
        Me.DataGrid業務.Name = "DataGrid業務"
        Me.DataGrid業務.Size = New System.Drawing.Size(160, 392)
        Me.DataGrid業務.TabIndex = 0
        '
        'ListBox事業
        '
        Me.ListBox事業.ItemHeight = 16
        Me.ListBox事業.Location = New System.Drawing.Point(112, 16)
        Me.ListBox事業.Name = "ListBox事業"
        Me.ListBox事業.Size = New System.Drawing.Size(208, 52)
        Me.ListBox事業.TabIndex = 2
        '
        '確定Button
        '
        Me.確定Button.Location = New System.Drawing.Point(560, 304)
        Me.確定Button.Name = "確定Button"
        Me.確定Button.Size = New System.Drawing.Size(112, 64)
        Me.確定Button.TabIndex = 0
        Me.確定Button.Text = "確定"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 24)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "既登録事業："
        '
        'キャンセルButton
        '
        Me.キャンセルButton.Location = New System.Drawing.Point(560, 464)
        Me.キャンセルButton.Name = "キャンセルButton"
        Me.キャンセルButton.Size = New System.Drawing.Size(112, 64)
        Me.キャンセルButton.TabIndex = 1
        Me.キャンセルButton.Text = "キャンセル"
        '
        '削除Button
        '
        Me.削除Button.Location = New System.Drawing.Point(560, 384)
        Me.削除Button.Name = "削除Button"
        Me.削除Button.Size = New System.Drawing.Size(112, 64)
        Me.削除Button.TabIndex = 4
        Me.削除Button.Text = "削除"
        '
        'CheckBox新規作成
        '
        Me.CheckBox新規作成.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox新規作成.Location = New System.Drawing.Point(344, 24)
        Me.CheckBox新規作成.Name = "CheckBox新規作成"
        Me.CheckBox新規作成.Size = New System.Drawing.Size(104, 40)
        Me.CheckBox新規作成.TabIndex = 5
        Me.CheckBox新規作成.Text = "新規作成："
        '
        'Form事業情報
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.ClientSize = New System.Drawing.Size(682, 562)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.CheckBox新規作成, Me.削除Button, Me.キャンセルButton, Me.Label7, Me.確定Button, Me.ListBox事業, Me.TabControl事業情報})
        Me.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "Form事業情報"
        Me.Text = "事業情報"
        Me.TabControl事業情報.ResumeLayout(False)
        Me.TabPage事業情報.ResumeLayout(False)
        Me.TabPage住所等.ResumeLayout(False)
        Me.TabPageその他.ResumeLayout(False)
        Me.TabPage社員.ResumeLayout(False)
        CType(Me.DataGrid社員, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage業務.ResumeLayout(False)
        CType(Me.DataGrid所属, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid業務, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
