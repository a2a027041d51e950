<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.J_open = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chk_tyoumei = New System.Windows.Forms.CheckBox()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.rbt_Jissou1 = New System.Windows.Forms.RadioButton()
        Me.rbt_Jissou0 = New System.Windows.Forms.RadioButton()
        Me.DataSet1 = New System.Data.DataSet()
        Me.DataTable1 = New System.Data.DataTable()
        Me.DataColumn1 = New System.Data.DataColumn()
        Me.DataColumn2 = New System.Data.DataColumn()
        Me.DataColumn3 = New System.Data.DataColumn()
        Me.DataColumn4 = New System.Data.DataColumn()
        Me.DataColumn5 = New System.Data.DataColumn()
        Me.DataColumn6 = New System.Data.DataColumn()
        Me.Lst_Jissou = New System.Windows.Forms.ListBox()
        Me.J_Close = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(202, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "長鳴"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.J_open)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.chk_tyoumei)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.NumericUpDown1)
        Me.Panel1.Controls.Add(Me.rbt_Jissou1)
        Me.Panel1.Controls.Add(Me.rbt_Jissou0)
        Me.Panel1.Location = New System.Drawing.Point(9, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(350, 29)
        Me.Panel1.TabIndex = 15
        '
        'J_open
        '
        Me.J_open.Location = New System.Drawing.Point(138, 4)
        Me.J_open.Name = "J_open"
        Me.J_open.Size = New System.Drawing.Size(58, 19)
        Me.J_open.TabIndex = 10
        Me.J_open.Text = "実装"
        Me.J_open.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(252, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "地勢数"
        '
        'chk_tyoumei
        '
        Me.chk_tyoumei.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chk_tyoumei.AutoSize = True
        Me.chk_tyoumei.Location = New System.Drawing.Point(231, 8)
        Me.chk_tyoumei.Name = "chk_tyoumei"
        Me.chk_tyoumei.Size = New System.Drawing.Size(15, 14)
        Me.chk_tyoumei.TabIndex = 9
        Me.chk_tyoumei.UseVisualStyleBackColor = True
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(299, 6)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(48, 19)
        Me.NumericUpDown1.TabIndex = 2
        Me.NumericUpDown1.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'rbt_Jissou1
        '
        Me.rbt_Jissou1.AutoSize = True
        Me.rbt_Jissou1.Location = New System.Drawing.Point(67, 6)
        Me.rbt_Jissou1.Name = "rbt_Jissou1"
        Me.rbt_Jissou1.Size = New System.Drawing.Size(65, 16)
        Me.rbt_Jissou1.TabIndex = 1
        Me.rbt_Jissou1.TabStop = True
        Me.rbt_Jissou1.Text = "実装・壱"
        Me.rbt_Jissou1.UseVisualStyleBackColor = True
        '
        'rbt_Jissou0
        '
        Me.rbt_Jissou0.AutoSize = True
        Me.rbt_Jissou0.Location = New System.Drawing.Point(2, 6)
        Me.rbt_Jissou0.Name = "rbt_Jissou0"
        Me.rbt_Jissou0.Size = New System.Drawing.Size(59, 16)
        Me.rbt_Jissou0.TabIndex = 0
        Me.rbt_Jissou0.TabStop = True
        Me.rbt_Jissou0.Text = "全技能"
        Me.rbt_Jissou0.UseVisualStyleBackColor = True
        '
        'DataSet1
        '
        Me.DataSet1.DataSetName = "NewDataSet"
        Me.DataSet1.Tables.AddRange(New System.Data.DataTable() {Me.DataTable1})
        '
        'DataTable1
        '
        Me.DataTable1.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn1, Me.DataColumn2, Me.DataColumn3, Me.DataColumn4, Me.DataColumn5, Me.DataColumn6})
        Me.DataTable1.TableName = "TiseiData"
        '
        'DataColumn1
        '
        Me.DataColumn1.ColumnName = "T_ID"
        '
        'DataColumn2
        '
        Me.DataColumn2.ColumnName = "T_NAME"
        '
        'DataColumn3
        '
        Me.DataColumn3.ColumnName = "T_SEC"
        Me.DataColumn3.DataType = GetType(Short)
        Me.DataColumn3.DefaultValue = CType(0, Short)
        '
        'DataColumn4
        '
        Me.DataColumn4.ColumnName = "T_ICON"
        '
        'DataColumn5
        '
        Me.DataColumn5.ColumnName = "T_KAKUSEI"
        Me.DataColumn5.DataType = GetType(Short)
        Me.DataColumn5.DefaultValue = CType(0, Short)
        '
        'DataColumn6
        '
        Me.DataColumn6.ColumnName = "T_JISSOU"
        Me.DataColumn6.DataType = GetType(Short)
        Me.DataColumn6.DefaultValue = CType(0, Short)
        '
        'Lst_Jissou
        '
        Me.Lst_Jissou.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lst_Jissou.FormattingEnabled = True
        Me.Lst_Jissou.ItemHeight = 12
        Me.Lst_Jissou.Location = New System.Drawing.Point(388, 41)
        Me.Lst_Jissou.Name = "Lst_Jissou"
        Me.Lst_Jissou.ScrollAlwaysVisible = True
        Me.Lst_Jissou.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.Lst_Jissou.Size = New System.Drawing.Size(128, 28)
        Me.Lst_Jissou.TabIndex = 16
        Me.Lst_Jissou.Visible = False
        '
        'J_Close
        '
        Me.J_Close.Location = New System.Drawing.Point(451, 10)
        Me.J_Close.Name = "J_Close"
        Me.J_Close.Size = New System.Drawing.Size(65, 20)
        Me.J_Close.TabIndex = 17
        Me.J_Close.Text = "実装登録"
        Me.J_Close.UseVisualStyleBackColor = True
        Me.J_Close.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(535, 81)
        Me.Controls.Add(Me.J_Close)
        Me.Controls.Add(Me.Lst_Jissou)
        Me.Controls.Add(Me.Panel1)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Location", My.MySettings.Default, "WindowLocation", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Location = My.MySettings.Default.WindowLocation
        Me.Name = "Form1"
        Me.Text = "地勢タイマー"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rbt_Jissou0 As System.Windows.Forms.RadioButton
    Friend WithEvents rbt_Jissou1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents chk_tyoumei As System.Windows.Forms.CheckBox
    Friend WithEvents DataSet1 As System.Data.DataSet
    Friend WithEvents DataTable1 As System.Data.DataTable
    Friend WithEvents DataColumn1 As System.Data.DataColumn
    Friend WithEvents DataColumn2 As System.Data.DataColumn
    Friend WithEvents DataColumn3 As System.Data.DataColumn
    Friend WithEvents DataColumn4 As System.Data.DataColumn
    Friend WithEvents DataColumn5 As System.Data.DataColumn
    Friend WithEvents DataColumn6 As System.Data.DataColumn
    Friend WithEvents J_open As System.Windows.Forms.Button
    Friend WithEvents Lst_Jissou As System.Windows.Forms.ListBox
    Friend WithEvents J_Close As System.Windows.Forms.Button
End Class
