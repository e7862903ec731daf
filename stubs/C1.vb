' Stand-in for the ComponentOne controls that Frm现金盘点 uses (C1RibbonForm, C1Button, C1FlexGrid),
' which no registry serves: only the members the form calls, on Windows Forms' own controls.
' Row 0 of the grid shows the column captions and column 0 the row labels; neither is editable.
Namespace Global.C1.Win.C1Ribbon
    Public Class C1RibbonForm
        Inherits Form
    End Class
End Namespace

Namespace Global.C1.Win.C1Input
    Public Enum VisualStyle : Office2007Blue : End Enum

    Public Class C1Button
        Inherits Button
        Public Property VisualStyleBaseStyle As VisualStyle
    End Class
End Namespace

Namespace Global.C1.Win.C1FlexGrid.Util.BaseControls
    Public Enum BorderStyleEnum : FixedSingle : End Enum
End Namespace

Namespace Global.C1.Win.C1FlexGrid
    Public Enum AllowDraggingEnum : Both : End Enum
    Public Enum AllowResizingEnum : Both : End Enum
    Public Enum AllowSortingEnum : None : End Enum
    Public Enum FocusRectEnum : None : End Enum
    Public Enum HighLightEnum : Never : End Enum
    Public Enum SelectionModeEnum : Cell : End Enum
    Public Enum ClearFlags : Style = 1 : Content = 2 : All = 3 : End Enum

    Public Class CellRange
        Public r1, c1 As Integer
        Friend Grid As DataGridView

        ''' <summary>The cell's own style, over the grid's.</summary>
        Public ReadOnly Property StyleNew As DataGridViewCellStyle
            Get
                ' DataGridView's indexer takes the column first, so c1 comes before r1 here.
                Return Grid(c1, r1).Style
            End Get
        End Property

        Public Sub Clear(ByVal Flags As ClearFlags)
            If Flags And ClearFlags.Style Then Grid(c1, r1).Style = Nothing
            If Flags And ClearFlags.Content Then Grid(c1, r1).Value = Nothing
        End Sub
    End Class

    Public Class RangeEventArgs
        Inherits EventArgs
        Public NewRange As CellRange
    End Class

    Public Class RowColEventArgs
        Inherits EventArgs
    End Class

    Public Class Row
        Friend Cells As DataGridViewCellCollection

        ''' <summary>The value of the cell in column Col, an index or a column Name.</summary>
        Default Public Property Item(ByVal Col As Object) As Object
            Get
                Return Cells(Col).Value
            End Get
            Set(ByVal value As Object)
                Cells(Col).Value = value
            End Set
        End Property
    End Class

    Public Class RowCollection
        Friend Grid As C1FlexGrid
        Public Property DefaultSize As Integer
        Public Property MinSize As Integer
        Public Property MaxSize As Integer

        Default Public ReadOnly Property Item(ByVal r As Integer) As Row
            Get
                Return New Row With {.Cells = CType(Grid, DataGridView).Rows(r).Cells}
            End Get
        End Property

        Public Property Count As Integer
            Get
                Return Grid.RowCount
            End Get
            Set(ByVal value As Integer)
                Grid.RowCount = value
                Grid.ShowCaptions()
            End Set
        End Property
    End Class

    Public Class C1FlexGrid
        Inherits DataGridView

        Public Event BeforeRowColChange As EventHandler(Of RangeEventArgs)
        Public Event EnterCell As EventHandler
        Public Event AfterEdit As EventHandler(Of RowColEventArgs)

        ''' <summary>
        ''' This defaults to False here, while the real grid's AllowEditing defaults to True, so
        ''' cells stay read-only until it is set.
        ''' </summary>
        Public Property AllowEditing As Boolean
        ''' <summary>
        ''' AllowDragging through StyleInfo are only stored. Nothing in this stub reads them, while
        ''' the real grid changes its look and behaviour by them.
        ''' </summary>
        Public Property AllowDragging As AllowDraggingEnum
        Public Property AllowResizing As AllowResizingEnum
        Public Property AllowSorting As AllowSortingEnum
        Public Property FocusRect As FocusRectEnum
        Public Property HighLight As HighLightEnum
        Public Shadows Property SelectionMode As SelectionModeEnum
        Public Shadows Property BorderStyle As Util.BaseControls.BorderStyleEnum
        Public Property StyleInfo As String
        Public Shadows ReadOnly Property Rows As New RowCollection With {.Grid = Me}

        Public Sub New()
            AllowUserToAddRows = False
            ColumnHeadersVisible = False
            RowHeadersVisible = False
        End Sub

        ''' <summary>Colours the cells, not only the space around them.</summary>
        Public Overrides Property BackColor As Color
            Get
                Return DefaultCellStyle.BackColor
            End Get
            Set(ByVal value As Color)
                DefaultCellStyle.BackColor = value
                BackgroundColor = value
            End Set
        End Property

        ''' <summary>
        ''' The grid's text form of its columns: "count,fixed,...,Columns:" then, split by tabs,
        ''' index{Width:..;Name:"..";Caption:"..";} for each column that has settings.
        ''' </summary>
        Public WriteOnly Property ColumnInfo As String
            Set(ByVal value As String)
                ColumnCount = CInt(value.Split(","c)(0))
                For Each Col As Match In Regex.Matches(value, "(\d+)\{([^}]*)\}")
                    Dim Column As DataGridViewColumn = Columns(CInt(Col.Groups(1).Value))
                    For Each Setting As Match In Regex.Matches(Col.Groups(2).Value, "(\w+):""?([^;""]*)""?;")
                        Select Case Setting.Groups(1).Value
                            Case "Width" : Column.Width = CInt(Setting.Groups(2).Value)
                            Case "Name" : Column.Name = Setting.Groups(2).Value
                            Case "Caption" : Column.HeaderText = Setting.Groups(2).Value
                        End Select
                    Next
                Next
                ShowCaptions()
            End Set
        End Property

        ''' <summary>Writes the column captions into row 0, and greys row 0 and column 0.</summary>
        Friend Sub ShowCaptions()
            If RowCount = 0 Then Return
            For Each Column As DataGridViewColumn In Columns
                Me(Column.Index, 0).Value = Column.HeaderText
                Me(Column.Index, 0).Style.BackColor = SystemColors.Control
            Next
            Columns(0).DefaultCellStyle.BackColor = SystemColors.Control
        End Sub

        ''' <summary>Gives the rows the default height within MinSize and MaxSize (0: none).</summary>
        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            For Each R As DataGridViewRow In MyBase.Rows
                R.Height = Math.Max(Rows.MinSize, If(Rows.MaxSize > 0, Math.Min(Rows.MaxSize, Rows.DefaultSize), Rows.DefaultSize))
            Next
        End Sub

        Public ReadOnly Property RowSel As Integer
            Get
                Return CurrentCellAddress.Y
            End Get
        End Property

        Public ReadOnly Property ColSel As Integer
            Get
                Return CurrentCellAddress.X
            End Get
        End Property

        Public Function GetCellRange(ByVal r As Integer, ByVal c As Integer) As CellRange
            Return New CellRange With {.Grid = Me, .r1 = r, .c1 = c}
        End Function

        Protected Overrides Sub OnCellEnter(ByVal e As DataGridViewCellEventArgs)
            ' This is raised once the current cell has already moved, and its arguments carry no
            ' Cancel or OldRange. Unlike the real BeforeRowColChange, a handler here can neither
            ' stop the move nor see where it came from.
            RaiseEvent BeforeRowColChange(Me, New RangeEventArgs With {.NewRange = GetCellRange(e.RowIndex, e.ColumnIndex)})
            MyBase.OnCellEnter(e)
            RaiseEvent EnterCell(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
            e.Cancel = Not AllowEditing OrElse e.RowIndex = 0 OrElse e.ColumnIndex = 0
            MyBase.OnCellBeginEdit(e)
        End Sub

        Protected Overrides Sub OnCellEndEdit(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellEndEdit(e)
            RaiseEvent AfterEdit(Me, New RowColEventArgs)
        End Sub

        ''' <summary>Enter opens the current cell's editor where it may be edited.</summary>
        Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
            Return e.KeyData = Keys.Enter AndAlso BeginEdit(True) OrElse MyBase.ProcessDataGridViewKey(e)
        End Function
    End Class
End Namespace
