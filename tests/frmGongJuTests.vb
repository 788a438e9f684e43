Imports System.Data.SqlClient
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports EVVAREN
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' frmGongJu against the SQL Server stand-in, which starts once with a folder of its own.
Public Class frmGongJuTests
    Private Shared Server As String

    Public Sub New()
        If Server Is Nothing Then
            Dim listener As New TcpListener(IPAddress.Loopback, 0)
            listener.Start()
            Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())
            Dim t As New Thread(Sub() SqlStandIn.Serve(listener, folder))
            t.IsBackground = True
            t.Start()
            Server = "127.0.0.1," & CType(listener.LocalEndpoint, IPEndPoint).Port
        End If
        ' as Sub Main sets it from the settings
        clsCN.DBServer = Server
        clsCN.DBUser = "sa"
        clsCN.DBPass = "standin"
        clsCN.DBName = "UFDATA_001_2026"
    End Sub

    <Fact>
    Public Sub OpensWithTheVoucherTypesAndClosesOnEsc()
        Dim f As New frmGongJu
        f.Show()
        Assert.Equal(Year(Now), f.numNianDu.Value)
        Assert.Equal("EVVAREN", f.Text)
        Dim rows = f.lvDanJu.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
        Assert.Equal({"报价单|17|销售管理|QuoteVouchs", "材料出库单|11|库存管理|RdRecords", "采购入库单|24|库存管理|RdRecords", "销售发票|07|销售管理|SaleBillVouchs"}, rows)
        GetType(Form).GetMethod("ProcessDialogKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Keys.Escape})
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub SearchListsTheTitlesThatHoldTheText()
        Dim f As New frmGongJu
        f.Show()
        f.txtBiaoTi.Text = "入库"
        f.btBrow.PerformClick()
        Assert.Equal({"采购入库单"}, Titles(f))
        f.txtBiaoTi.Text = "销售"
        GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.txtBiaoTi, {New KeyEventArgs(Keys.Enter)})
        Assert.Equal({"销售发票"}, Titles(f))
        f.txtBiaoTi.Text = "入'库"
        f.btBrow.PerformClick()
        Assert.Empty(Titles(f))
        f.txtBiaoTi.Text = ""
        f.btBrow.PerformClick()
        Assert.Equal(4, Titles(f).Length)
        f.lvDanJu.Items(2).Selected = True
        Assert.Equal("采购入库单", f.txtBiaoTi.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub HelpOpensTheInstructions()
        Dim f As New frmGongJu
        f.Show()
        f.btHelp.PerformClick()
        Dim help As frmXinXi = Application.OpenForms.OfType(Of frmXinXi).Single()
        Assert.Contains("请务必对帐套作好备份", help.lbXinXi.Text)
        help.Close()
        f.Close()
    End Sub

    <Fact>
    Public Sub RestoreReplacesTheSelectedTypesItemRows()
        Dim other As String = Items("UFDATA_001_2026", "RdRecords", "11")
        Dim f As frmGongJu = Restore(2, "999", True)
        Assert.Equal("采购入库单还原成功。", f.lbMsg.Text)
        Assert.Equal(Items("UFDATA_999_2026", "RdRecords", "24"), Items("UFDATA_001_2026", "RdRecords", "24"))
        Assert.Equal(other, Items("UFDATA_001_2026", "RdRecords", "11"))
        f.Close()
    End Sub

    <Theory>
    <InlineData(3, "999", False, "未执行工具。")>
    <InlineData(-1, "999", True, "请选择单据标题。")>
    <InlineData(3, " ", True, "请录入账套号！")>
    <InlineData(3, "99", True, "录入的帐套号或会计年度错误。账套号必须是三位数字。")>
    <InlineData(3, "998", True, "录入的帐套号或会计年度错误。Cannot open database ""UFDATA_998_2026""")>
    <InlineData(3, "001", True, "选择的依据帐套和需要修复的帐套不能是同一帐套。")>
    <InlineData(0, "999", True, "报价单还原错误！")>
    Public Sub RestoreStopsAndTellsWhy(ByVal row As Integer, ByVal account As String, ByVal yes As Boolean, ByVal message As String)
        Dim before As String = Items("UFDATA_001_2026", "SaleBillVouchs", "07")
        Dim f As frmGongJu = Restore(row, account, yes)
        Assert.StartsWith(message, f.lbMsg.Text)
        If row = 0 Then Assert.Contains("QuoteVouchs", f.lbMsg.Text)
        Assert.Equal(before, Items("UFDATA_001_2026", "SaleBillVouchs", "07"))
        f.Close()
    End Sub

    Private Function Titles(ByVal f As frmGongJu) As String()
        Return f.lvDanJu.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    ' Selects a voucher type, enters the reference account set and presses 确 定, answering the
    ' confirmation through the message box itself.
    Private Function Restore(ByVal row As Integer, ByVal account As String, ByVal yes As Boolean) As frmGongJu
        Dim f As New frmGongJu
        f.Show()
        If row >= 0 Then f.lvDanJu.Items(row).Selected = True
        f.txtZHangHao.Text = account
        f.numNianDu.Value = 2026
        Dim answer As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(m) m.Modal).ToArray()
                                        box.Controls.OfType(Of Button).First(Function(b) b.Text = If(yes, "Yes", "No")).PerformClick()
                                    Next
                                End Sub
        answer.Start()
        f.btQueDing.PerformClick()
        answer.Stop()
        Return f
    End Function

    ' The item rows of one voucher type in an account set, as text.
    Private Function Items(ByVal db As String, ByVal table As String, ByVal cardNum As String) As String
        Using cn As New SqlConnection("Data Source=" & Server & ";Initial Catalog=" & db & ";User ID=sa;Password=standin")
            cn.Open()
            Dim text As String = ""
            Using rd As SqlDataReader = New SqlCommand("SELECT * FROM " & table & " ORDER BY iRowNo", cn).ExecuteReader()
                While rd.Read()
                    If rd("CardNum") = cardNum Then text &= String.Join("|", Enumerable.Range(0, rd.FieldCount).Select(Function(i) rd(i))) & vbLf
                End While
            End Using
            Return text
        End Using
    End Function
End Class
