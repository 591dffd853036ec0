Namespace siwake
Partial Public Class Form入力者
    Inherits System.Windows.Forms.Form
#Region " Windows フォーム デザイナで生成されたコード "

    'フォームでコンポーネントクリーンアップが使用されるため、Dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
        Trace.WriteLine("Class Form入力者.dispose called")

    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox入力者 As System.Windows.Forms.GroupBox
    Friend WithEvents Buttonスタート As System.Windows.Forms.Button
    Friend WithEvents 入力者 As System.Windows.Forms.TextBox
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox入力者 = New System.Windows.Forms.GroupBox()
        Me.入力者 = New System.Windows.Forms.TextBox()
        Me.Buttonスタート = New System.Windows.Forms.Button()
        Me.GroupBox入力者.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox入力者
        '
        Me.GroupBox入力者.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox入力者.Controls.AddRange(New System.Windows.Forms.Control() {Me.入力者})
        Me.GroupBox入力者.Location = New System.Drawing.Point(48, 32)
        Me.GroupBox入力者.Name = "GroupBox入力者"
        Me.GroupBox入力者.Size = New System.Drawing.Size(152, 80)
        Me.GroupBox入力者.TabIndex = 3
        Me.GroupBox入力者.TabStop = False
        Me.GroupBox入力者.Text = "入力者"
        '
        '入力者
        '
        Me.入力者.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.入力者.Font = New System.Drawing.Font("MS UI Gothic", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.入力者.Location = New System.Drawing.Point(24, 24)
        Me.入力者.Name = "入力者"
        Me.入力者.TabIndex = 1
        Me.入力者.Text = ""
        Me.入力者.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Buttonスタート
        '
        Me.Buttonスタート.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Buttonスタート.Location = New System.Drawing.Point(72, 128)
        Me.Buttonスタート.Name = "Buttonスタート"
        Me.Buttonスタート.Size = New System.Drawing.Size(104, 64)
        Me.Buttonスタート.TabIndex = 4
        Me.Buttonスタート.Text = "スタート"
        '
        'Form入力者
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(248, 218)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Buttonスタート, Me.GroupBox入力者})
        Me.Name = "Form入力者"
        Me.Text = "入力者"
        Me.GroupBox入力者.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
End Namespace
