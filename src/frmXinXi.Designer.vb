<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmXinXi
    Inherits System.Windows.Forms.Form

    Friend WithEvents lbXinXi As System.Windows.Forms.Label
    Friend WithEvents btGuanBi As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbXinXi = New System.Windows.Forms.Label
        Me.btGuanBi = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lbXinXi
        '
        Me.lbXinXi.Location = New System.Drawing.Point(16, 16)
        Me.lbXinXi.Name = "lbXinXi"
        Me.lbXinXi.Size = New System.Drawing.Size(360, 144)
        Me.lbXinXi.TabIndex = 0
        Me.lbXinXi.Text = "本工具用依据帐套中同一单据的表体项目，替换需要修复的帐套中该单据的表体项目。" & vbCrLf & _
            "1. 录入单据标题并查询，在列表中选择需要修复的单据；" & vbCrLf & _
            "2. 录入依据帐套的账套号和会计年度；" & vbCrLf & _
            "3. 执行前请务必对帐套作好备份；" & vbCrLf & _
            "4. 按""确 定""执行工具；" & vbCrLf & _
            "5. 执行完后请检查单据的表体各项目是否符合要求。"
        '
        'btGuanBi
        '
        Me.btGuanBi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btGuanBi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btGuanBi.Location = New System.Drawing.Point(152, 168)
        Me.btGuanBi.Name = "btGuanBi"
        Me.btGuanBi.Size = New System.Drawing.Size(80, 24)
        Me.btGuanBi.TabIndex = 1
        Me.btGuanBi.Text = "关 闭(&X)"
        '
        'frmXinXi
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.CancelButton = Me.btGuanBi
        Me.ClientSize = New System.Drawing.Size(392, 200)
        Me.Controls.Add(Me.lbXinXi)
        Me.Controls.Add(Me.btGuanBi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmXinXi"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "帮助"
        Me.ResumeLayout(False)

    End Sub

End Class
