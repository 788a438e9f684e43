<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGongJu
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbMsg As System.Windows.Forms.Label
    Friend WithEvents btQuXiao As System.Windows.Forms.Button
    Friend WithEvents btQueDing As System.Windows.Forms.Button
    Friend WithEvents btHelp As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btBrow As System.Windows.Forms.Button
    Friend WithEvents txtBiaoTi As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtZHangHao As System.Windows.Forms.TextBox
    Friend WithEvents numNianDu As System.Windows.Forms.NumericUpDown
    Friend WithEvents lvDanJu As System.Windows.Forms.ListView
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmGongJu))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lbMsg = New System.Windows.Forms.Label
        Me.btQuXiao = New System.Windows.Forms.Button
        Me.btQueDing = New System.Windows.Forms.Button
        Me.btHelp = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lvDanJu = New System.Windows.Forms.ListView
        Me.btBrow = New System.Windows.Forms.Button
        Me.txtBiaoTi = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.numNianDu = New System.Windows.Forms.NumericUpDown
        Me.txtZHangHao = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.numNianDu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Location = New System.Drawing.Point(8, 456)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(536, 8)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'lbMsg
        '
        Me.lbMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbMsg.Location = New System.Drawing.Point(8, 440)
        Me.lbMsg.Name = "lbMsg"
        Me.lbMsg.Size = New System.Drawing.Size(536, 16)
        Me.lbMsg.TabIndex = 2
        '
        'btQuXiao
        '
        Me.btQuXiao.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btQuXiao.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btQuXiao.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btQuXiao.Location = New System.Drawing.Point(288, 472)
        Me.btQuXiao.Name = "btQuXiao"
        Me.btQuXiao.Size = New System.Drawing.Size(80, 24)
        Me.btQuXiao.TabIndex = 5
        Me.btQuXiao.Text = "关 闭(&X)"
        '
        'btQueDing
        '
        Me.btQueDing.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btQueDing.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btQueDing.Location = New System.Drawing.Point(176, 472)
        Me.btQueDing.Name = "btQueDing"
        Me.btQueDing.Size = New System.Drawing.Size(80, 24)
        Me.btQueDing.TabIndex = 4
        Me.btQueDing.Text = "确 定(&E)"
        '
        'btHelp
        '
        Me.btHelp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btHelp.Location = New System.Drawing.Point(8, 472)
        Me.btHelp.Name = "btHelp"
        Me.btHelp.Size = New System.Drawing.Size(80, 24)
        Me.btHelp.TabIndex = 6
        Me.btHelp.Text = "帮 助(&H)"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lvDanJu)
        Me.GroupBox2.Controls.Add(Me.btBrow)
        Me.GroupBox2.Controls.Add(Me.txtBiaoTi)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(536, 296)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "选择单据名称"
        '
        'lvDanJu
        '
        Me.lvDanJu.FullRowSelect = True
        Me.lvDanJu.Location = New System.Drawing.Point(16, 64)
        Me.lvDanJu.Name = "lvDanJu"
        Me.lvDanJu.Size = New System.Drawing.Size(504, 224)
        Me.lvDanJu.TabIndex = 3
        '
        'btBrow
        '
        Me.btBrow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btBrow.Location = New System.Drawing.Point(424, 32)
        Me.btBrow.Name = "btBrow"
        Me.btBrow.Size = New System.Drawing.Size(56, 24)
        Me.btBrow.TabIndex = 2
        Me.btBrow.Text = "查 询(&B)"
        '
        'txtBiaoTi
        '
        Me.txtBiaoTi.Location = New System.Drawing.Point(88, 32)
        Me.txtBiaoTi.Name = "txtBiaoTi"
        Me.txtBiaoTi.Size = New System.Drawing.Size(328, 21)
        Me.txtBiaoTi.TabIndex = 1
        Me.txtBiaoTi.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "单据标题："
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.numNianDu)
        Me.GroupBox3.Controls.Add(Me.txtZHangHao)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(8, 320)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(232, 112)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "依据帐套"
        '
        'numNianDu
        '
        Me.numNianDu.Location = New System.Drawing.Point(104, 64)
        Me.numNianDu.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numNianDu.Minimum = New Decimal(New Integer() {1999, 0, 0, 0})
        Me.numNianDu.Name = "numNianDu"
        Me.numNianDu.Size = New System.Drawing.Size(112, 21)
        Me.numNianDu.TabIndex = 3
        Me.numNianDu.Value = New Decimal(New Integer() {2006, 0, 0, 0})
        '
        'txtZHangHao
        '
        Me.txtZHangHao.Location = New System.Drawing.Point(104, 32)
        Me.txtZHangHao.Name = "txtZHangHao"
        Me.txtZHangHao.Size = New System.Drawing.Size(112, 21)
        Me.txtZHangHao.TabIndex = 1
        Me.txtZHangHao.Text = "999"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "会计年度(&Y)："
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(24, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "账套号(&A)："
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(264, 320)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(280, 112)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "说明"
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Font = New System.Drawing.Font("仿宋_GB2312", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(16, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(256, 80)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "在执行该工具前，请务必对帐套作好备份。工具执行完，请检查单据的表体各项目是否符合要求。"
        '
        'frmGongJu
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.CancelButton = Me.btQuXiao
        Me.ClientSize = New System.Drawing.Size(554, 504)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btHelp)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lbMsg)
        Me.Controls.Add(Me.btQuXiao)
        Me.Controls.Add(Me.btQueDing)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGongJu"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "最大单据号校对工具"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.numNianDu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
