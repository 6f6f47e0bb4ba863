Partial Class makecsv
    Inherits System.Windows.Forms.Form

    Friend WithEvents RB12 As System.Windows.Forms.RadioButton
    Friend WithEvents RB11 As System.Windows.Forms.RadioButton
    Friend WithEvents RB21 As System.Windows.Forms.RadioButton
    Friend WithEvents RB22 As System.Windows.Forms.RadioButton
    Friend WithEvents RB14 As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents RB13 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RB31 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents RB32 As System.Windows.Forms.RadioButton

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って、これらを変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RB32 = New System.Windows.Forms.RadioButton
        Me.RB31 = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.RB13 = New System.Windows.Forms.RadioButton
        Me.RB14 = New System.Windows.Forms.RadioButton
        Me.RB11 = New System.Windows.Forms.RadioButton
        Me.RB12 = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.RB21 = New System.Windows.Forms.RadioButton
        Me.RB22 = New System.Windows.Forms.RadioButton
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'RB32
        '
        Me.RB32.Location = New System.Drawing.Point(16, 64)
        Me.RB32.Name = "RB32"
        Me.RB32.Size = New System.Drawing.Size(168, 24)
        Me.RB32.TabIndex = 1
        Me.RB32.Text = "Unicode (UTF8)"
        '
        'RB31
        '
        Me.RB31.Checked = True
        Me.RB31.Location = New System.Drawing.Point(16, 32)
        Me.RB31.Name = "RB31"
        Me.RB31.Size = New System.Drawing.Size(168, 24)
        Me.RB31.TabIndex = 0
        Me.RB31.TabStop = True
        Me.RB31.Text = "ANSI (OS言語に依存)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.RB31, Me.RB32})
        Me.GroupBox1.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(328, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(208, 104)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "出力エンコーディング"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.RB13, Me.RB14, Me.RB11, Me.RB12})
        Me.GroupBox2.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(136, 160)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "区切り文字"
        '
        'RB13
        '
        Me.RB13.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RB13.Location = New System.Drawing.Point(16, 96)
        Me.RB13.Name = "RB13"
        Me.RB13.Size = New System.Drawing.Size(88, 24)
        Me.RB13.TabIndex = 2
        Me.RB13.Text = " ;"
        '
        'RB14
        '
        Me.RB14.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RB14.Location = New System.Drawing.Point(16, 128)
        Me.RB14.Name = "RB14"
        Me.RB14.Size = New System.Drawing.Size(88, 24)
        Me.RB14.TabIndex = 3
        Me.RB14.Text = " SPACE"
        '
        'RB11
        '
        Me.RB11.Checked = True
        Me.RB11.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RB11.Location = New System.Drawing.Point(16, 32)
        Me.RB11.Name = "RB11"
        Me.RB11.Size = New System.Drawing.Size(88, 24)
        Me.RB11.TabIndex = 0
        Me.RB11.TabStop = True
        Me.RB11.Text = " ,"
        '
        'RB12
        '
        Me.RB12.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RB12.Location = New System.Drawing.Point(16, 64)
        Me.RB12.Name = "RB12"
        Me.RB12.Size = New System.Drawing.Size(88, 24)
        Me.RB12.TabIndex = 1
        Me.RB12.Text = " TAB"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.AddRange(New System.Windows.Forms.Control() {Me.RB21, Me.RB22})
        Me.GroupBox3.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(168, 16)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(136, 160)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "文字列の引用符"
        '
        'RB21
        '
        Me.RB21.Checked = True
        Me.RB21.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RB21.Location = New System.Drawing.Point(16, 32)
        Me.RB21.Name = "RB21"
        Me.RB21.Size = New System.Drawing.Size(48, 24)
        Me.RB21.TabIndex = 0
        Me.RB21.TabStop = True
        Me.RB21.Text = " """
        '
        'RB22
        '
        Me.RB22.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RB22.Location = New System.Drawing.Point(16, 64)
        Me.RB22.Name = "RB22"
        Me.RB22.Size = New System.Drawing.Size(48, 24)
        Me.RB22.TabIndex = 1
        Me.RB22.Text = " '"
        '
        'CheckBox1
        '
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(336, 136)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(176, 32)
        Me.CheckBox1.TabIndex = 4
        Me.CheckBox1.Text = "　１行目に表題を出力"
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button1.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button1.Location = New System.Drawing.Point(416, 192)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 32)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "ＯＫ"
        '
        'Button2
        '
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button2.Location = New System.Drawing.Point(280, 192)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(104, 32)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "キャンセル"
        '
        'makecsv
        '
        Me.AcceptButton = Me.Button1
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(544, 246)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button2, Me.Button1, Me.CheckBox1, Me.GroupBox3, Me.GroupBox2, Me.GroupBox1})
        Me.MaximumSize = New System.Drawing.Size(552, 280)
        Me.MinimumSize = New System.Drawing.Size(552, 280)
        Me.Name = "makecsv"
        Me.Text = "ＣＳＶファイルの作成"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
