Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Form2 がコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.Container

    'メモ: 以下のプロシージャは、Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents checkedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents checkedListBox2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.checkedListBox1 = New System.Windows.Forms.CheckedListBox
        Me.button2 = New System.Windows.Forms.Button
        Me.checkedListBox2 = New System.Windows.Forms.CheckedListBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'checkedListBox1
        '
        Me.checkedListBox1.CheckOnClick = True
        Me.checkedListBox1.Font = New System.Drawing.Font("MS Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkedListBox1.HorizontalScrollbar = True
        Me.checkedListBox1.Location = New System.Drawing.Point(16, 40)
        Me.checkedListBox1.Name = "checkedListBox1"
        Me.checkedListBox1.Size = New System.Drawing.Size(296, 180)
        Me.checkedListBox1.TabIndex = 0
        Me.checkedListBox1.ThreeDCheckBoxes = True
        '
        'button2
        '
        Me.button2.Location = New System.Drawing.Point(176, 232)
        Me.button2.Name = "button2"
        Me.button2.Size = New System.Drawing.Size(136, 32)
        Me.button2.TabIndex = 2
        Me.button2.Text = "すべて非選択"
        '
        'checkedListBox2
        '
        Me.checkedListBox2.CheckOnClick = True
        Me.checkedListBox2.Font = New System.Drawing.Font("MS Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkedListBox2.HorizontalScrollbar = True
        Me.checkedListBox2.Location = New System.Drawing.Point(328, 40)
        Me.checkedListBox2.Name = "checkedListBox2"
        Me.checkedListBox2.Size = New System.Drawing.Size(296, 180)
        Me.checkedListBox2.TabIndex = 6
        Me.checkedListBox2.ThreeDCheckBoxes = True
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label3.Location = New System.Drawing.Point(24, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(272, 24)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Microsoft ロケール一覧"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DeepPink
        Me.Label4.Location = New System.Drawing.Point(328, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(288, 24)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Macintosh ロケール一覧"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(16, 232)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(136, 32)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "すべて選択"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(176, 280)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(136, 32)
        Me.Button3.TabIndex = 11
        Me.Button3.Text = "日本語のみ選択"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(328, 232)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(136, 32)
        Me.Button4.TabIndex = 12
        Me.Button4.Text = "すべて選択"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(488, 232)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(136, 32)
        Me.Button5.TabIndex = 13
        Me.Button5.Text = "すべて非選択"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(488, 280)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(136, 32)
        Me.Button6.TabIndex = 14
        Me.Button6.Text = "日本語のみ選択"
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button7.Location = New System.Drawing.Point(520, 328)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(104, 32)
        Me.Button7.TabIndex = 15
        Me.Button7.Text = "ＯＫ"
        '
        'Button8
        '
        Me.Button8.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button8.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button8.Location = New System.Drawing.Point(400, 328)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(104, 32)
        Me.Button8.TabIndex = 16
        Me.Button8.Text = "キャンセル"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(328, 280)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(136, 32)
        Me.Button9.TabIndex = 17
        Me.Button9.Text = "ソート順"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(16, 280)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(136, 32)
        Me.Button10.TabIndex = 18
        Me.Button10.Text = "ソート順"
        '
        'Form2
        '
        Me.AcceptButton = Me.Button7
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 17)
        Me.CancelButton = Me.Button8
        Me.ClientSize = New System.Drawing.Size(640, 374)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button10, Me.Button9, Me.Button8, Me.Button7, Me.Button6, Me.Button5, Me.Button4, Me.Button3, Me.Button1, Me.Label4, Me.Label3, Me.checkedListBox2, Me.button2, Me.checkedListBox1})
        Me.Font = New System.Drawing.Font("Arial Unicode MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximumSize = New System.Drawing.Size(648, 408)
        Me.MinimumSize = New System.Drawing.Size(648, 408)
        Me.Name = "Form2"
        Me.Text = "ロケール　フィルター"
        Me.ResumeLayout(False)

    End Sub

End Class
