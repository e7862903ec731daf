''' <summary>
''' 提供现金账户结出账面余额后，对实际现金进行盘点的功能。
''' </summary>
Public Class Frm现金盘点
    ''' <summary>
    ''' Shared command and reader, used only while the account list is loaded.
    ''' </summary>
    Dim Cmd As Data.OleDb.OleDbCommand
    Dim Myreader As Data.OleDb.OleDbDataReader

    Private Sub Frm现金盘点_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Column 0 of rows 1 to 5 holds the row captions; column 4 of row 1 is the only cell
            ' the user edits.
            C1FlexGrid1.Rows(1).Item(0) = "现金实盘数"
            C1FlexGrid1.Rows(2).Item(0) = "现金日记账"
            C1FlexGrid1.Rows(3).Item(0) = "账存差额"
            C1FlexGrid1.Rows(4).Item(0) = "现金分类账"
            C1FlexGrid1.Rows(5).Item(0) = "账账差额"

            '初始化账户信息
            Cmd = New OleDb.OleDbCommand("SELECT (账户代码+' - '+账户名称) AS 账户 FROM 账户管理 WHERE 账户类别='现金' AND 启用=TRUE", FrmLogin.SystemCon)
            Myreader = Cmd.ExecuteReader
            Do While Myreader.Read
                账户.Items.Add(Myreader.Item("账户"))
            Loop
            Myreader.Close()
            ' Setting SelectedIndex raises SelectedIndexChanged, so the journal row is filled on load.
            If 账户.Items.Count > 0 Then 账户.SelectedIndex = 0

            ' A white background marks the counted-cash cell, row 1 column 4, as the input cell.
            C1FlexGrid1.GetCellRange(1, 4).StyleNew.BackColor = Color.White
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub C1FlexGrid1_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGrid1.AfterEdit
        Try
            '第二行第四列为实盘现金数。计算账存差额并改变字体颜色。
            If C1FlexGrid1.RowSel = 1 And C1FlexGrid1.ColSel = 4 Then
                ' Difference is counted cash minus the journal balance, so counting 1000 against a
                ' journal of 980 gives 20.
                C1FlexGrid1.Rows(3).Item("本日余额") = C1FlexGrid1.Rows(1).Item("本日余额") - C1FlexGrid1.Rows(2).Item("本日余额")
                ' Zero shows in the normal text colour, a surplus in blue and a shortage in red.
                Select Case C1FlexGrid1.Rows(3).Item("本日余额")
                    Case 0
                        C1FlexGrid1.GetCellRange(3, 4).StyleNew.ForeColor = SystemColors.WindowText
                    Case Is > 0
                        C1FlexGrid1.GetCellRange(3, 4).StyleNew.ForeColor = Color.SteelBlue
                    Case Is < 0
                        C1FlexGrid1.GetCellRange(3, 4).StyleNew.ForeColor = Color.Red
                End Select
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub C1FlexGrid1_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles C1FlexGrid1.BeforeRowColChange
        Try
            ' Editing is switched on only when moving into the counted-cash cell, and the sent
            ' Enter key opens its editor at once; every other cell is made read-only.
            If e.NewRange.r1 = 1 And e.NewRange.c1 = 4 Then
                C1FlexGrid1.AllowEditing = True
                SendKeys.Send("{Enter}")
            Else
                C1FlexGrid1.AllowEditing = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs for both an account change and a date change, so the journal row always matches the
    ''' chosen pair.
    ''' </summary>
    Private Sub 账户_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 账户.SelectedIndexChanged, 截止日期.ValueChanged
        Try
            '清空表格
            C1FlexGrid1.GetCellRange(1, 4).Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            C1FlexGrid1.GetCellRange(3, 4).Clear(C1.Win.C1FlexGrid.ClearFlags.All)

            Dim DT As New Data.DataTable
            DT.TableName = "现金盘点"
            Dim ADP As New Data.OleDb.OleDbDataAdapter
            ' RIGHT JOINs keep the account row even with no vouchers, and IIf turns missing sums
            ' into 0. The balance is the earlier balance plus the day's debits minus its credits.
            ADP.SelectCommand = New OleDb.OleDbCommand("SELECT (IIf(凭证上日余额 Is Null,0,凭证上日余额)+IIf(日记账调整后余额 Is Null,0,日记账调整后余额)) AS 上日余额1, IIf(本日借方1 Is Null,0,本日借方1) AS 本日借方, IIf(本日贷方1 Is Null,0,本日贷方1) AS 本日贷方, (IIf(本日借方1 Is Null,0,本日借方1)-IIf(本日贷方1 Is Null,0,本日贷方1)+上日余额1) AS 本日余额 FROM (SELECT 账户代码,(IIF(SUM(借方金额) IS NULL,0,SUM(借方金额))-IIF(SUM(贷方金额) IS NULL,0,SUM(贷方金额))) AS 凭证上日余额 FROM 出纳凭证 WHERE 日期<#" & 截止日期.Value.ToShortDateString & "# GROUP BY 账户代码) AS 上日 RIGHT JOIN ((SELECT 账户代码,SUM(借方金额) AS 本日借方1, SUM(贷方金额) AS 本日贷方1 FROM 出纳凭证 WHERE 日期=#" & 截止日期.Value.ToShortDateString & "# GROUP BY 账户代码) AS 本日 RIGHT JOIN 账户管理 ON 本日.账户代码 = 账户管理.账户代码) ON 上日.账户代码 = 账户管理.账户代码 WHERE 账户管理.账户代码=?", FrmLogin.SystemCon)
            ' The account code is the text before " - ": for "1001 - Cash", IndexOf gives 5 and
            ' Substring(0, 4) yields "1001".
            ADP.SelectCommand.Parameters.AddWithValue("@账户代码", 账户.Text.Substring(0, 账户.Text.IndexOf("-") - 1))
            ADP.Fill(DT)
            Dim i As Short
            For i = 1 To 4
                ' Query columns 0 to 3 fill grid columns 1 to 4, so column 4 receives the day's
                ' balance.
                C1FlexGrid1.Rows(2).Item(i) = DT.Rows(0).Item(i - 1)
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub C1FlexGrid1_EnterCell(ByVal sender As Object, ByVal e As EventArgs) Handles C1FlexGrid1.EnterCell
        FrmMdi.ChangeControlIme(sender.Handle)
    End Sub
End Class
