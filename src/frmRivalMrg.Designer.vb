Partial Class frmRivalMrg
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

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
    'コード エディタを使って変更しないでください。
    Friend WithEvents DataGridTableStyle_Rival As System.Windows.Forms.DataGridTableStyle
    Private WithEvents DataGrid_Rival As System.Windows.Forms.DataGrid
    Friend WithEvents DataSet_RivalMng As System.Data.DataSet
    Friend WithEvents DataTable_RivalMng As System.Data.DataTable
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents DataColumn_RivalID As System.Data.DataColumn
    Friend WithEvents DataColumn_RivalActive As System.Data.DataColumn
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.DataGrid_Rival = New System.Windows.Forms.DataGrid
        Me.DataTable_RivalMng = New System.Data.DataTable
        Me.DataColumn_RivalID = New System.Data.DataColumn
        Me.DataColumn_RivalActive = New System.Data.DataColumn
        Me.DataGridTableStyle_Rival = New System.Windows.Forms.DataGridTableStyle
        Me.DataSet_RivalMng = New System.Data.DataSet
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.DataGrid_Rival, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable_RivalMng, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSet_RivalMng, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGrid_Rival
        '
        Me.DataGrid_Rival.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGrid_Rival.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGrid_Rival.CaptionBackColor = System.Drawing.SystemColors.Control
        Me.DataGrid_Rival.CaptionText = "ライバルの設定を行えます"
        Me.DataGrid_Rival.DataMember = ""
        Me.DataGrid_Rival.DataSource = Me.DataTable_RivalMng
        Me.DataGrid_Rival.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGrid_Rival.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid_Rival.Location = New System.Drawing.Point(0, 0)
        Me.DataGrid_Rival.Name = "DataGrid_Rival"
        Me.DataGrid_Rival.PreferredColumnWidth = 100
        Me.DataGrid_Rival.Size = New System.Drawing.Size(256, 270)
        Me.DataGrid_Rival.TabIndex = 0
        Me.DataGrid_Rival.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle_Rival})
        '
        'DataTable_RivalMng
        '
        Me.DataTable_RivalMng.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn_RivalID, Me.DataColumn_RivalActive})
        Me.DataTable_RivalMng.Constraints.AddRange(New System.Data.Constraint() {New System.Data.UniqueConstraint("Constraint1", New String() {"RivalID"}, True)})
        Me.DataTable_RivalMng.PrimaryKey = New System.Data.DataColumn() {Me.DataColumn_RivalID}
        Me.DataTable_RivalMng.TableName = "tblRival"
        '
        'DataColumn_RivalID
        '
        Me.DataColumn_RivalID.AllowDBNull = False
        Me.DataColumn_RivalID.Caption = "RivalID"
        Me.DataColumn_RivalID.ColumnName = "RivalID"
        Me.DataColumn_RivalID.DefaultValue = ""
        '
        'DataColumn_RivalActive
        '
        Me.DataColumn_RivalActive.AllowDBNull = False
        Me.DataColumn_RivalActive.Caption = "Active"
        Me.DataColumn_RivalActive.ColumnName = "Active"
        Me.DataColumn_RivalActive.DataType = GetType(System.Boolean)
        Me.DataColumn_RivalActive.DefaultValue = True
        '
        'DataGridTableStyle_Rival
        '
        Me.DataGridTableStyle_Rival.DataGrid = Me.DataGrid_Rival
        Me.DataGridTableStyle_Rival.HeaderForeColor = System.Drawing.SystemColors.ControlText
        '
        'DataSet_RivalMng
        '
        Me.DataSet_RivalMng.DataSetName = "DataSet_RivalMng"
        Me.DataSet_RivalMng.Locale = New System.Globalization.CultureInfo("ja-JP")
        Me.DataSet_RivalMng.Tables.AddRange(New System.Data.DataTable() {Me.DataTable_RivalMng})
        '
        'btnApply
        '
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnApply.Location = New System.Drawing.Point(272, 8)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(64, 24)
        Me.btnApply.TabIndex = 1
        Me.btnApply.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(272, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'frmRivalMrg
        '
        Me.AcceptButton = Me.btnApply
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(352, 270)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.DataGrid_Rival)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRivalMrg"
        Me.ShowInTaskbar = False
        Me.Text = "ライバル管理"
        CType(Me.DataGrid_Rival, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable_RivalMng, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSet_RivalMng, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
