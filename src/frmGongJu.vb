''' <summary>
''' Lists the voucher definitions stored in the Vouchers table of the current database and restores
''' one of them from another account-set database. Load builds the list columns and fills the list
''' unfiltered through Addlist, and the browse button or Enter in the title box refills it with a
''' title filter. Picking a row copies its title into the filter box. The confirm button checks its
''' inputs in turn and resolves the source database name through clsGongJu. It opens that database
''' with clsConn to prove it is reachable and refuses to proceed when it matches clsCN's database.
''' It then sends a delete-then-insert batch through clsCN.ExecSQL.
''' </summary>
Public Class frmGongJu
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmGongJu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The value must lie within the designer's range of 1999 to 9999, or NumericUpDown throws.
        numNianDu.Value = Year(Now)
        Me.Text = Application.ProductName

        ' Column order is relied on elsewhere: Addlist adds sub-items in this order, and the
        ' confirm handler reads SubItems(1) as the card number and SubItems(3) as the table name.
        lvDanJu.View = View.Details
        lvDanJu.Columns.Add("单据标题", 200, HorizontalAlignment.Left)
        lvDanJu.Columns.Add("编号", 70, HorizontalAlignment.Left)
        lvDanJu.Columns.Add("模块", 70, HorizontalAlignment.Right)
        lvDanJu.Columns.Add("对应表", 120, HorizontalAlignment.Right)
        Call Addlist("")
    End Sub

    ''' <summary>
    ''' An empty TiaoJian adds no WHERE clause, so every voucher is listed; otherwise rows whose
    ''' cCardName contains the text are listed, sorted by title.
    ''' </summary>
    Private Sub Addlist(ByVal TiaoJian As String)
        Dim lv As ListViewItem

        ' Clearing first keeps repeated browses from appending duplicate rows.
        lvDanJu.Items.Clear()
        Dim CNt As SqlClient.SqlConnection
        If TiaoJian <> "" Then
            ' Doubling quotes keeps the text inside the literal, e.g. O'Neil becomes LIKE
            ' '%O''Neil%'.
            TiaoJian = " WHERE cCardName LIKE '%" & TiaoJian.Replace("'", "''") & "%'"
        End If
        Dim sql As String = _
        "SELECT cCardName, CardNumber, AppName, ItemTblName " & _
        "FROM Vouchers " & TiaoJian & _
        " ORDER BY cCardName"
        CNt = clsCN.ConnSQL
        Dim rd As SqlClient.SqlDataReader
        rd = clsCN.GetDR(sql, CNt)
        While rd.Read
            lv = New ListViewItem()
            ' Trim strips the padding that fixed-width character columns return; ToString turns a
            ' DBNull value into an empty string.
            lv.Text = Trim(rd("cCardName").ToString)
            lv.SubItems.Add(Trim(rd("CardNumber").ToString))
            lv.SubItems.Add(Trim(rd("AppName").ToString))
            lv.SubItems.Add(Trim(rd("ItemTblName").ToString))
            lvDanJu.Items.Add(lv)
        End While
        rd.Close()
        CNt.Close()
    End Sub

    Private Sub btQuXiao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btQuXiao.Click
        Me.Close()
    End Sub

    Private Sub btBrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBrow.Click
        Call Addlist(txtBiaoTi.Text)
    End Sub

    ''' <summary>
    ''' This event also fires when the selection becomes empty; SelectedItems(0) then throws, the
    ''' exception is swallowed and the title box keeps its previous text.
    ''' </summary>
    Private Sub lvDanJu_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvDanJu.SelectedIndexChanged
        Try
            txtBiaoTi.Text = lvDanJu.SelectedItems(0).Text
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub btQueDing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btQueDing.Click
        ' Declining the prompt exits before anything else is checked or changed.
        If MsgBox("请确认已经对问题帐套作好备份。真的执行工具吗？", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "提示") = MsgBoxResult.No Then
            lbMsg.ForeColor = ErrColor
            lbMsg.Text = "未执行工具。"
            Exit Sub
        End If

        If lvDanJu.SelectedItems.Count = 0 Then
            lbMsg.ForeColor = ErrColor
            lbMsg.Text = "请选择单据标题。"
            lvDanJu.Focus()
            Exit Sub
        End If

        Dim cSQL As String
        Dim sZhangHao As String
        Dim sTblName As String
        Dim sCardNumber As String
        Dim cGongJu As clsGongJu.clsGongJu
        Dim cConnDB As clsConn.clsConn
        Dim cnSQL_XiuFu As SqlClient.SqlConnection
        Dim cnSQL_YiJu As SqlClient.SqlConnection
        Dim sTongDBName As String

        sZhangHao = Trim(txtZHangHao.Text)
        If sZhangHao = "" Then
            lbMsg.ForeColor = ErrColor
            lbMsg.Text = "请录入账套号！"
            txtZHangHao.Focus()
            Exit Sub
        End If
        sCardNumber = lvDanJu.SelectedItems(0).SubItems(1).Text
        sTblName = lvDanJu.SelectedItems(0).SubItems(3).Text

        cGongJu = New clsGongJu.clsGongJu
        With cGongJu
            ' An empty result means the account number or year could not be resolved, and ErrMsg
            ' explains why.
            sTongDBName = .GetTongDBName(False, sZhangHao, numNianDu.Value)
            If sTongDBName = "" Then
                lbMsg.ForeColor = ErrColor
                lbMsg.Text = "录入的帐套号或会计年度错误。" & cGongJu.ErrMsg
                txtZHangHao.Focus()
                Exit Sub
            End If
        End With

        ' The source connection reuses clsCN's server and credentials, so only the database name
        ' differs; ConnSQL returning Nothing means the connection failed.
        cConnDB = New clsConn.clsConn
        cnSQL_XiuFu = clsCN.ConnSQL
        With cConnDB
            .DBServer = clsCN.DBServer
            .DBUser = clsCN.DBUser
            .DBPass = clsCN.DBPass
            .DBName = cGongJu.GetTongDBName(False, txtZHangHao.Text, numNianDu.Value)
            If .DBName = "" Then
                lbMsg.ForeColor = ErrColor
                lbMsg.Text = "录入的帐套号或会计年度错误。" & cGongJu.ErrMsg
                txtZHangHao.Focus()
                Exit Sub
            End If
            cnSQL_YiJu = .ConnSQL
            If cnSQL_YiJu Is Nothing Then
                lbMsg.ForeColor = ErrColor
                lbMsg.Text = "录入的帐套号或会计年度错误。" & cConnDB.ErrMsg
                txtZHangHao.Focus()
                Exit Sub
            End If
            ' With the same database, the DELETE would empty the rows that the INSERT then copies
            ' from, leaving the voucher with no rows.
            If clsCN.DBName = .DBName Then
                lbMsg.ForeColor = ErrColor
                lbMsg.Text = "选择的依据帐套和需要修复的帐套不能是同一帐套。"
                txtZHangHao.Focus()
                Exit Sub
            End If
        End With

        lbMsg.ForeColor = OKColor
        lbMsg.Text = "正在处理..."
        ' Refresh repaints the label now, because the SQL below runs on the UI thread and blocks
        ' painting until it finishes.
        lbMsg.Refresh()

        ' One batch removes the target's rows for this CardNum, then copies them from the same
        ' table in the source database by its db..table name; SELECT * needs both tables to have
        ' identical column layouts.
        cSQL = "DELETE FROM " & sTblName & _
                    " WHERE CardNum = '" & sCardNumber.Replace("'", "''") & "' " & _
               " INSERT INTO " & sTblName & _
               " SELECT * FROM " & cConnDB.DBName & ".." & sTblName & _
               " WHERE CardNum = '" & sCardNumber.Replace("'", "''") & "'"

        ' ExecSQL returns True on success; on failure its ErrMsg is appended to the message.
        If clsCN.ExecSQL(cSQL) = True Then
            lbMsg.ForeColor = OKColor
            lbMsg.Text = lvDanJu.SelectedItems(0).Text & "还原成功。"
        Else
            lbMsg.ForeColor = ErrColor
            lbMsg.Text = lvDanJu.SelectedItems(0).Text & "还原错误！" & clsCN.ErrMsg
        End If
    End Sub

    Private Sub txtBiaoTi_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBiaoTi.KeyUp
        ' Enter in the title box runs the same filtered refresh as the browse button.
        If e.KeyCode = Keys.Enter Then
            btBrow_Click(sender, e)
        End If
    End Sub

    Private Sub btHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btHelp.Click
        ' The help form is shown modeless, so each click opens another instance.
        Dim frm As New frmXinXi
        frm.Show()
    End Sub

End Class
