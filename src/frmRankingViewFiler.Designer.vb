Partial Class frmRankingViewFiler
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします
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
    'コード エディタを使って変更しないでください。
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents cmb2Clear As System.Windows.Forms.ComboBox
    Friend WithEvents txtEXSCORE As System.Windows.Forms.TextBox
    Friend WithEvents cmb2EXSCORE As System.Windows.Forms.ComboBox
    Friend WithEvents cmb2RATE As System.Windows.Forms.ComboBox
    Friend WithEvents txtRATE As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtRANK As System.Windows.Forms.TextBox
    Friend WithEvents cmb2RANK As System.Windows.Forms.ComboBox
    Friend WithEvents cmbClear As System.Windows.Forms.ComboBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmbClear = New System.Windows.Forms.ComboBox
        Me.cmb2Clear = New System.Windows.Forms.ComboBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtEXSCORE = New System.Windows.Forms.TextBox
        Me.cmb2EXSCORE = New System.Windows.Forms.ComboBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtRATE = New System.Windows.Forms.TextBox
        Me.cmb2RATE = New System.Windows.Forms.ComboBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtRANK = New System.Windows.Forms.TextBox
        Me.cmb2RANK = New System.Windows.Forms.ComboBox
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbClear)
        Me.GroupBox2.Controls.Add(Me.cmb2Clear)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 152)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(272, 40)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Clear"
        '
        'cmbClear
        '
        Me.cmbClear.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbClear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClear.Items.AddRange(New Object() {"NoPlay", "FAILED", "EASY", "NORMAL", "HARD", "FULL COMBO"})
        Me.cmbClear.Location = New System.Drawing.Point(3, 15)
        Me.cmbClear.Name = "cmbClear"
        Me.cmbClear.Size = New System.Drawing.Size(170, 20)
        Me.cmbClear.TabIndex = 2
        '
        'cmb2Clear
        '
        Me.cmb2Clear.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmb2Clear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb2Clear.Items.AddRange(New Object() {"指定無し", "同じ", "除く", "以上", "以下"})
        Me.cmb2Clear.Location = New System.Drawing.Point(173, 15)
        Me.cmb2Clear.Name = "cmb2Clear"
        Me.cmb2Clear.Size = New System.Drawing.Size(96, 20)
        Me.cmb2Clear.TabIndex = 1
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtEXSCORE)
        Me.GroupBox4.Controls.Add(Me.cmb2EXSCORE)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 56)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(272, 40)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "exscore"
        '
        'txtEXSCORE
        '
        Me.txtEXSCORE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtEXSCORE.Location = New System.Drawing.Point(3, 15)
        Me.txtEXSCORE.Name = "txtEXSCORE"
        Me.txtEXSCORE.Size = New System.Drawing.Size(170, 19)
        Me.txtEXSCORE.TabIndex = 1
        '
        'cmb2EXSCORE
        '
        Me.cmb2EXSCORE.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmb2EXSCORE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb2EXSCORE.Items.AddRange(New Object() {"指定無し", "同じ", "除く", "以上", "以下"})
        Me.cmb2EXSCORE.Location = New System.Drawing.Point(173, 15)
        Me.cmb2EXSCORE.Name = "cmb2EXSCORE"
        Me.cmb2EXSCORE.Size = New System.Drawing.Size(96, 20)
        Me.cmb2EXSCORE.TabIndex = 4
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtRATE)
        Me.GroupBox5.Controls.Add(Me.cmb2RATE)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 104)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(272, 40)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "rate"
        '
        'txtRATE
        '
        Me.txtRATE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRATE.Location = New System.Drawing.Point(3, 15)
        Me.txtRATE.Name = "txtRATE"
        Me.txtRATE.Size = New System.Drawing.Size(170, 19)
        Me.txtRATE.TabIndex = 5
        '
        'cmb2RATE
        '
        Me.cmb2RATE.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmb2RATE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb2RATE.Items.AddRange(New Object() {"指定無し", "同じ", "除く", "以上", "以下"})
        Me.cmb2RATE.Location = New System.Drawing.Point(173, 15)
        Me.cmb2RATE.Name = "cmb2RATE"
        Me.cmb2RATE.Size = New System.Drawing.Size(96, 20)
        Me.cmb2RATE.TabIndex = 6
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(288, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(288, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtRANK)
        Me.GroupBox1.Controls.Add(Me.cmb2RANK)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(272, 40)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "rank"
        '
        'txtRANK
        '
        Me.txtRANK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRANK.Location = New System.Drawing.Point(3, 15)
        Me.txtRANK.Name = "txtRANK"
        Me.txtRANK.Size = New System.Drawing.Size(170, 19)
        Me.txtRANK.TabIndex = 1
        '
        'cmb2RANK
        '
        Me.cmb2RANK.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmb2RANK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb2RANK.Items.AddRange(New Object() {"指定無し", "同じ", "除く", "以上", "以下"})
        Me.cmb2RANK.Location = New System.Drawing.Point(173, 15)
        Me.cmb2RANK.Name = "cmb2RANK"
        Me.cmb2RANK.Size = New System.Drawing.Size(96, 20)
        Me.cmb2RANK.TabIndex = 4
        '
        'frmRankingViewFiler
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(378, 202)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRankingViewFiler"
        Me.ShowInTaskbar = False
        Me.Text = "表示条件を指定してください"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
