''' <summary>
''' 程序主窗口：打开数据库连接，并从菜单打开各功能窗体。
''' </summary>
Public Class FrmMdi
    Inherits Form
    Friend WithEvents Menu现金盘点 As New ToolStripMenuItem("现金盘点")

    Public Sub New()
        Dim Menu As New MenuStrip
        Menu.Items.Add(Menu现金盘点)
        Controls.Add(Menu)
        MainMenuStrip = Menu
        IsMdiContainer = True
        Text = "jalvilor"
    End Sub

    Private Sub FrmMdi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Load fires when the window is first shown, and the shared connection opened here is the
        ' one the menu's forms use.
        FrmLogin.SystemCon.Open()
    End Sub

    Private Sub Menu现金盘点_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu现金盘点.Click
        ' Using disposes the dialog once it closes, which ShowDialog alone does not do.
        Using Frm As New Frm现金盘点
            Frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' 关闭该句柄所指控件的输入法，使其接收半角输入。
    ''' </summary>
    Public Shared Sub ChangeControlIme(ByVal Handle As IntPtr)
        ' Control.FromHandle gives Nothing when the handle belongs to no control of this program.
        Control.FromHandle(Handle).ImeMode = ImeMode.Off
    End Sub
End Class
