Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports Mono.Data.Sqlite
Imports Xunit

''' <summary>
''' The cash count jobs, on cash.db (named by App.config) made from src/schema.sql: 1001 and 1002
''' are enabled cash accounts, 1003 a disabled one, 1101 a bank account.
''' </summary>
Public Class CashCountTests
    ''' <summary>
    ''' Runs once before any test. It rebuilds cash.db from the schema and seed rows dated relative
    ''' to today, so every test reads the same data. File.Delete does nothing when the file is
    ''' absent.
    ''' </summary>
    Shared Sub New()
        File.Delete("cash.db")
        Using Con As New SqliteConnection("Data Source=cash.db")
            Con.Open()
            ' Account 1001 opens at 100. Yesterday's 500 in and 200 out leave 400 before today,
            ' and today's 80 in and 30 out bring it to 450. 1002 has only a NULL credit today, and
            ' 1101 is a bank account, so its entry must not count.
            Dim Cmd As New SqliteCommand(File.ReadAllText("schema.sql") &
                "INSERT INTO 账户管理 VALUES ('1001','库存现金','现金',1,100),('1002','备用金','现金',1,0),('1003','旧现金','现金',0,0),('1101','银行存款','银行',1,0);" &
                "INSERT INTO 出纳凭证 VALUES (@Yesterday,'1001',500,200),(@Today,'1001',80,30),(@Today,'1002',10,NULL),(@Yesterday,'1101',1000,0);", Con)
            ' Dates are stored as yyyy-MM-dd text, the form the queries' date literals are turned
            ' into before they run.
            Cmd.Parameters.AddWithValue("@Yesterday", Date.Today.AddDays(-1).ToString("yyyy-MM-dd"))
            Cmd.Parameters.AddWithValue("@Today", Date.Today.ToString("yyyy-MM-dd"))
            Cmd.ExecuteNonQuery()
        End Using
        ' The main window opens the program's connection as it loads.
        Using Main As New FrmMdi
            ' Show is needed to raise Load. Disposing the window afterwards does not close the
            ' shared connection.
            Main.Show()
        End Using
    End Sub

    ''' <summary>The journal row: previous balance, debit, credit, closing balance.</summary>
    Private Shared Function Journal(ByVal Frm As Frm现金盘点) As Double()
        ' Columns 1 to 4 of row 2; column 0 holds the row label.
        Return Enumerable.Range(1, 4).Select(Function(C) CDbl(Frm.C1FlexGrid1.Rows(2).Item(C))).ToArray()
    End Function

    ''' <summary>Types the counted cash into its cell, as the user does.</summary>
    Private Shared Sub TypeCount(ByVal Grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal Cash As String)
        ' Column 4 of row 1 is the counted-cash cell.
        Grid.CurrentCell = Grid(4, 1)
        ' BeginEdit returns False when the grid cancels the edit, so a non-editable cell fails
        ' here.
        Assert.True(Grid.BeginEdit(True))
        Grid.EditingControl.Text = Cash
        ' EndEdit commits the text and raises the grid's AfterEdit event.
        Grid.EndEdit()
    End Sub

    <Fact>
    Public Sub OpeningListsEnabledCashAccountsAndFillsTheFirstJournalRow()
        Using Frm As New Frm现金盘点
            Frm.Show()
            Assert.Equal({"1001 - 库存现金", "1002 - 备用金"}, Frm.账户.Items.Cast(Of String)())
            ' 400 is 100 + 500 − 200, and 450 is 400 + 80 − 30.
            Assert.Equal({400.0, 80, 30, 450}, Journal(Frm))
        End Using
    End Sub

    <Fact>
    Public Sub ChangingDateOrAccountRecomputesTheJournalRowAndClearsTheCount()
        Using Frm As New Frm现金盘点
            Frm.Show()
            Dim Grid = Frm.C1FlexGrid1
            TypeCount(Grid, "500")
            Frm.截止日期.Value = Date.Today.AddDays(-1)
            Assert.Equal({100.0, 500, 200, 400}, Journal(Frm))
            Assert.Null(Grid.Rows(1).Item("本日余额"))
            Assert.Null(Grid.Rows(3).Item("本日余额"))
            ' 1002 has nothing before today and opens at 0, so every figure for yesterday is 0.
            Frm.账户.SelectedIndex = 1
            Assert.Equal({0.0, 0, 0, 0}, Journal(Frm))
        End Using
    End Sub

    <Fact>
    Public Sub CountedCashShowsTheDifferenceInItsSignsColourAndOnlyItsCellIsEditable()
        Using Frm As New Frm现金盘点
            Frm.Show()
            Dim Grid = Frm.C1FlexGrid1
            ' The closing balance is 450, so 500 gives +50, 400 gives −50 and 450 gives 0.
            For Each Count In {New With {.Cash = "500", .Difference = 50.0, .Colour = Color.SteelBlue},
                               New With {.Cash = "400", .Difference = -50.0, .Colour = Color.Red},
                               New With {.Cash = "450", .Difference = 0.0, .Colour = SystemColors.WindowText}}
                TypeCount(Grid, Count.Cash)
                Assert.Equal(Count.Difference, CDbl(Grid.Rows(3).Item("本日余额")))
                Assert.Equal(Count.Colour, Grid(4, 3).Style.ForeColor)
            Next
            Grid.CurrentCell = Grid(4, 2)
            ' Row 2 is the computed journal row, which the user may not edit.
            Assert.False(Grid.BeginEdit(True))
        End Using
    End Sub

    <Fact>
    Public Sub MenuItemOpensTheCashCountDialogAndExitClosesIt()
        Dim Dialog As Frm现金盘点 = Nothing
        ' ShowDialog blocks this thread. The Windows Forms timer still ticks inside the dialog's
        ' modal loop, so it can close the dialog 200 ms later.
        Using Main As New FrmMdi, Closer As New Timer With {.Interval = 200}
            AddHandler Closer.Tick, Sub()
                                        Closer.Stop()
                                        ' Single fails unless exactly one such dialog is open.
                                        Dialog = Application.OpenForms.OfType(Of Frm现金盘点)().Single()
                                        Dialog.BtnCancel.PerformClick()
                                    End Sub
            Closer.Start()
            Main.Menu现金盘点.PerformClick()
        End Using
        ' The menu handler's Using disposes the dialog once ShowDialog returns.
        Assert.True(Dialog.IsDisposed)
    End Sub
End Class
