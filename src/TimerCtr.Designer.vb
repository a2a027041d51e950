<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimerCtr
    Inherits System.Windows.Forms.UserControl

    'UserControl がコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lbl_Icon = New System.Windows.Forms.Label()
        Me.cbo_Tisei = New System.Windows.Forms.ComboBox()
        Me.Kakusei1 = New System.Windows.Forms.NumericUpDown()
        Me.lbl_Sec = New System.Windows.Forms.Label()
        Me.btn_Reset = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.Kakusei1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_Icon
        '
        Me.lbl_Icon.Font = New System.Drawing.Font(Me.Font.FontFamily, 18.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Icon.Location = New System.Drawing.Point(3, 3)
        Me.lbl_Icon.Name = "lbl_Icon"
        Me.lbl_Icon.Size = New System.Drawing.Size(40, 40)
        Me.lbl_Icon.TabIndex = 0
        Me.lbl_Icon.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbo_Tisei
        '
        Me.cbo_Tisei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Tisei.Location = New System.Drawing.Point(49, 5)
        Me.cbo_Tisei.Name = "cbo_Tisei"
        Me.cbo_Tisei.Size = New System.Drawing.Size(140, 20)
        Me.cbo_Tisei.TabIndex = 1
        '
        'Kakusei1
        '
        Me.Kakusei1.Location = New System.Drawing.Point(195, 6)
        Me.Kakusei1.Name = "Kakusei1"
        Me.Kakusei1.Size = New System.Drawing.Size(44, 19)
        Me.Kakusei1.TabIndex = 2
        '
        'lbl_Sec
        '
        Me.lbl_Sec.Font = New System.Drawing.Font(Me.Font.FontFamily, 16.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Sec.Location = New System.Drawing.Point(245, 3)
        Me.lbl_Sec.Name = "lbl_Sec"
        Me.lbl_Sec.Size = New System.Drawing.Size(102, 26)
        Me.lbl_Sec.TabIndex = 3
        Me.lbl_Sec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btn_Reset
        '
        Me.btn_Reset.Location = New System.Drawing.Point(272, 29)
        Me.btn_Reset.Name = "btn_Reset"
        Me.btn_Reset.Size = New System.Drawing.Size(75, 26)
        Me.btn_Reset.TabIndex = 4
        Me.btn_Reset.Text = "リセット"
        Me.btn_Reset.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'TimerCtr
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.lbl_Icon)
        Me.Controls.Add(Me.cbo_Tisei)
        Me.Controls.Add(Me.Kakusei1)
        Me.Controls.Add(Me.lbl_Sec)
        Me.Controls.Add(Me.btn_Reset)
        Me.Name = "TimerCtr"
        Me.Size = New System.Drawing.Size(350, 58)
        CType(Me.Kakusei1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_Icon As System.Windows.Forms.Label
    Friend WithEvents cbo_Tisei As System.Windows.Forms.ComboBox
    Friend WithEvents Kakusei1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_Sec As System.Windows.Forms.Label
    Friend WithEvents btn_Reset As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
