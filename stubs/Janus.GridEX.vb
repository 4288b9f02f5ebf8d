' STAND-IN for the Janus GridEX grid and its MultiColumnCombo, which no registry serves. Only the
' members that the program uses, on DataGridView and ComboBox. The layout string is a plain format
' of this stand-in, one entry a line:
'   checkbox                                   a first column of row check boxes
'   column KEY|DATAMEMBER|CAPTION|WIDTH|OPTIONS  OPTIONS: hidden, dropdown=KEY, tag=TEXT
'   dropdown KEY|VALUEMEMBER|DISPLAYMEMBER     a value list that a column shows its values through
'   format COLUMN=VALUE|COLOR                  rows where COLUMN holds VALUE are written in COLOR
Imports System.ComponentModel

Namespace Janus.Windows.GridEX

    Public Enum InheritableBoolean
        [Default]
        [True]
        [False]
    End Enum
    Public Enum ButtonAppearance
        Regular
        Standard
    End Enum
    Public Enum ImageVerticalAlignment
        Near
        Center
        Far
    End Enum
    Public Enum GridLines
        None
        Horizontal
        Vertical
        Both
    End Enum
    Public Enum GridLineStyle
        Solid
        Dotted
    End Enum
    Public Enum GroupMode
        [Default]
        Collapsed
        Expanded
    End Enum
    Public Enum BorderStyle
        None
        Flat
        Sunken
    End Enum
    Public Enum Appearance
        [Default]
        Flat
    End Enum
    Public Enum ThemedArea
        None
    End Enum
    Public Enum ConditionOperator
        Equal
    End Enum
    Public Enum RowType
        Record
        EmptyRow
    End Enum
    Public Enum GridArea
        Cell
        ColumnHeader
        Records
        IncrementalSearch
        Scroll
        Totals
        Background
    End Enum

    Public Class GridEXFormatStyle
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property BackColorGradient As Color
        Public Property Blend As Single
        Public Property Appearance As Appearance
    End Class

    Public Class ControlStyleSettings
        Public Property ButtonAppearance As ButtonAppearance
        Public Property ControlColor As Color
        Public Property ControlTextColor As Color
        Public Property HoverBaseColor As Color
        Public Property ScrollBarColor As Color
    End Class

    Public Class GridEXLayout
        Public Property Key As String
        Public Property IsCurrentLayout As Boolean
        Public Property LayoutString As String = ""
    End Class

    Public Class GridEXColumn
        Friend GridColumn As DataGridViewColumn
        Private _member As String, _caption As String, _visible As Boolean = True

        Public Property Key As String
        Public Property Width As Integer = 100
        Public Property Tag As Object
        Public Property DropDown As GridEXDropDown

        Public Property DataMember As String
            Get
                Return _member
            End Get
            Set(value As String)
                _member = value
                If GridColumn IsNot Nothing Then GridColumn.DataPropertyName = value
            End Set
        End Property

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value
                If GridColumn IsNot Nothing Then GridColumn.HeaderText = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If GridColumn IsNot Nothing Then GridColumn.Visible = value
            End Set
        End Property
    End Class

    Public Class GridEXColumnCollection
        Inherits ObjectModel.Collection(Of GridEXColumn)

        Default Public Overloads ReadOnly Property Item(key As String) As GridEXColumn
            Get
                For Each c As GridEXColumn In Me
                    If String.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Return Nothing
            End Get
        End Property
    End Class

    Public Class GridEXTable
        Public ReadOnly Property Columns As New GridEXColumnCollection
        Public ReadOnly Property ColumnSets As New List(Of GridEXColumn)
    End Class

    ''' <summary>
    ''' A value list: a column that uses it shows the display member of the row whose value member
    ''' holds the cell's value.
    ''' </summary>
    Public Class GridEXDropDown
        Public Property Key As String
        Public Property ValueMember As String
        Public Property DisplayMember As String
        Public Property DataSource As Object
        Public Property DataMember As String
        Public ReadOnly Property Columns As New GridEXColumnCollection

        Public Sub SetDataBinding(ds As Object, member As String)
            DataSource = ds
            DataMember = member
        End Sub

        Friend Function Lookup(value As Object) As Object
            Dim ds As DataSet = TryCast(DataSource, DataSet)
            If ds Is Nothing OrElse Not ds.Tables.Contains(DataMember) Then Return value
            For Each r As DataRow In ds.Tables(DataMember).Rows
                If GridLayout.ValuesEqual(r(ValueMember), value) Then Return r(DisplayMember)
            Next
            Return value
        End Function
    End Class

    ''' <summary>
    ''' One row of a grid, taken at the time it is asked for.
    ''' </summary>
    Public Class GridEXRow
        Private ReadOnly _grid As GridEX
        Public ReadOnly Property Position As Integer
        Public ReadOnly Property DataRow As Object

        Friend Sub New(grid As GridEX, position As Integer)
            _grid = grid
            Me.Position = position
            If position >= 0 AndAlso position < grid.RowCount Then DataRow = grid.Manager.List(position)
        End Sub

        Public ReadOnly Property RowType As RowType
            Get
                Return If(DataRow Is Nothing, RowType.EmptyRow, RowType.Record)
            End Get
        End Property

        Public Property IsChecked As Boolean
            Get
                Return DataRow IsNot Nothing AndAlso _grid.Checked.Contains(CType(DataRow, DataRowView).Row)
            End Get
            Set(value As Boolean)
                If value Then _grid.Checked.Add(CType(DataRow, DataRowView).Row) Else _grid.Checked.Remove(CType(DataRow, DataRowView).Row)
                _grid.Invalidate()
            End Set
        End Property
    End Class

    Friend Class GridLayout
        Public Checkbox As Boolean
        Public ReadOnly Columns As New GridEXColumnCollection
        Public ReadOnly DropDowns As New List(Of GridEXDropDown)
        Public FormatColumn As String, FormatValue As String, FormatColor As Color

        Public Shared Function Parse(text As String) As GridLayout
            Dim l As New GridLayout
            For Each raw As String In (text & "").Split(ControlChars.Lf)
                Dim line As String = raw.Trim
                Dim word As String = line.Split(" "c)(0).ToLowerInvariant
                Dim f As String() = line.Substring(word.Length).Split("|"c).Select(Function(s) s.Trim).ToArray
                Select Case word
                    Case "checkbox"
                        l.Checkbox = True
                    Case "column"
                        Dim c As New GridEXColumn With {.Key = f(0), .DataMember = f(1), .Caption = f(2), .Width = CInt(f(3))}
                        For Each o As String In f.Skip(4)
                            If o = "hidden" Then c.Visible = False
                            If o.StartsWith("tag=") Then c.Tag = o.Substring(4)
                            If o.StartsWith("dropdown=") Then c.DropDown = l.DropDowns.First(Function(d) d.Key = o.Substring(9))
                        Next
                        l.Columns.Add(c)
                    Case "dropdown"
                        l.DropDowns.Add(New GridEXDropDown With {.Key = f(0), .ValueMember = f(1), .DisplayMember = f(2)})
                    Case "format"
                        l.FormatColumn = f(0).Split("="c)(0)
                        l.FormatValue = f(0).Split("="c)(1)
                        l.FormatColor = Color.FromName(f(1))
                End Select
            Next
            Return l
        End Function

        ''' <summary>
        ''' Equal when both are the same number, whatever numeric type each is, or the same text.
        ''' </summary>
        Public Shared Function ValuesEqual(a As Object, b As Object) As Boolean
            If a Is Nothing OrElse b Is Nothing OrElse IsDBNull(a) OrElse IsDBNull(b) Then Return False
            If IsNumeric(a) AndAlso IsNumeric(b) Then Return CDec(a) = CDec(b)
            Return String.Equals(a.ToString, b.ToString, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

    Public Class GridEXLayoutCollection
        Private ReadOnly _grid As GridEX
        Friend Sub New(grid As GridEX)
            _grid = grid
        End Sub
        Public Sub AddRange(layouts As GridEXLayout())
            ' Only the layout marked IsCurrentLayout is applied, through DesignTimeLayout, and
            ' none is stored. The library's AddRange keeps every layout in the collection.
            _grid.DesignTimeLayout = layouts.FirstOrDefault(Function(l) l.IsCurrentLayout)
        End Sub
    End Class

    ''' <summary>
    ''' A grid over a DataSet table. It moves with the form's CurrencyManager for that table, and the
    ''' manager moves with it.
    ''' </summary>
    Public Class GridEX
        Inherits DataGridView

        Private Const CheckName As String = "__check"
        Private _layout As New GridLayout
        Private _allowDelete As InheritableBoolean

        Public ReadOnly Property RootTable As New GridEXTable
        Public ReadOnly Property Layouts As GridEXLayoutCollection
        ''' <summary>
        ''' In this stub AllowEdit is only stored, and DesignTimeLayout builds every column
        ''' read-only. Cells cannot be edited even when it is True, unlike in the library.
        ''' </summary>
        Public Property AllowEdit As InheritableBoolean
        ''' <summary>
        ''' Each property from here to BorderStyle, except RowFormatStyle, is only stored and never
        ''' read. OnCellFormatting uses RowFormatStyle.BackColor alone, whereas the library draws
        ''' rows, headers, grid lines, borders and editors with these settings.
        ''' </summary>
        Public Property AlternatingColors As Boolean
        Public Property AlternatingRowFormatStyle As New GridEXFormatStyle
        Public Property RowFormatStyle As New GridEXFormatStyle
        Public Property GroupRowFormatStyle As New GridEXFormatStyle
        Public Property NewRowFormatStyle As New GridEXFormatStyle
        Public Property HeaderFormatStyle As New GridEXFormatStyle
        Public Property SelectedFormatStyle As New GridEXFormatStyle
        Public Property EditorsControlStyle As New ControlStyleSettings
        Public Property ControlStyle As New ControlStyleSettings
        Public Property HasEditorsControlStyle As Boolean
        Public Property ExternalImageList As ImageList
        Public Property GridLines As GridLines
        Public Property GridLineStyle As GridLineStyle
        Public Property GridLineColor As Color
        Public Property GroupByBoxVisible As Boolean
        Public Property GroupMode As GroupMode
        Public Property EmptyRows As Boolean
        Public Property RecordNavigator As Boolean
        Public Property RecordNavigatorText As String
        Public Property FlatBorderColor As Color
        Public Property FlatBorderInHeaders As Boolean
        Public Property ThemedAreas As ThemedArea
        Public Shadows Property BorderStyle As BorderStyle

        Public Sub New()
            Layouts = New GridEXLayoutCollection(Me)
            AutoGenerateColumns = False
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            AllowUserToResizeRows = False
            RowHeadersWidth = 20
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
            MultiSelect = False
            BackgroundColor = SystemColors.Window
        End Sub

        Public Property AllowDelete As InheritableBoolean
            Get
                Return _allowDelete
            End Get
            Set(value As InheritableBoolean)
                _allowDelete = value
                AllowUserToDeleteRows = (value = InheritableBoolean.True)
            End Set
        End Property

        Public Property ColumnAutoResize As Boolean
            Get
                Return AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            End Get
            Set(value As Boolean)
                AutoSizeColumnsMode = If(value, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
            End Set
        End Property

        Public ReadOnly Property DropDowns As List(Of GridEXDropDown)
            Get
                Return _layout.DropDowns
            End Get
        End Property

        ''' <summary>
        ''' Takes the columns, check boxes, drop-downs and row format from the layout string.
        ''' </summary>
        Public Property DesignTimeLayout As GridEXLayout
            Get
                ' Reading DesignTimeLayout always gives Nothing in this stub, while the library's
                ' getter returns the layout that was set.
                Return Nothing
            End Get
            Set(value As GridEXLayout)
                _layout = GridLayout.Parse(value.LayoutString)
                Columns.Clear()
                RootTable.Columns.Clear()
                If _layout.Checkbox Then
                    Columns.Add(New DataGridViewCheckBoxColumn With {.Name = CheckName, .HeaderText = "", .Width = 24, _
                        .CellTemplate = New CheckCell, .ReadOnly = True})
                End If
                For Each c As GridEXColumn In _layout.Columns
                    c.GridColumn = New DataGridViewTextBoxColumn With {.Name = c.Key, .DataPropertyName = c.DataMember, _
                        .HeaderText = c.Caption, .Width = c.Width, .Visible = c.Visible, .ReadOnly = True, _
                        .SortMode = DataGridViewColumnSortMode.NotSortable}
                    Columns.Add(c.GridColumn)
                    RootTable.Columns.Add(c)
                Next
            End Set
        End Property

        Public Sub SetDataBinding(ds As Object, member As String)
            DataSource = ds
            DataMember = member
        End Sub

        Friend ReadOnly Property Manager As CurrencyManager
            Get
                If DataSource Is Nothing Then Return Nothing
                Return CType(BindingContext(DataSource, DataMember), CurrencyManager)
            End Get
        End Property

        Public ReadOnly Property RowCount As Integer
            Get
                Return If(Manager Is Nothing, 0, Manager.Count)
            End Get
        End Property

        Public Function GetRow() As GridEXRow
            Return New GridEXRow(Me, If(Manager Is Nothing, -1, Manager.Position))
        End Function

        Public Sub MoveFirst()
            If RowCount > 0 Then Manager.Position = 0
        End Sub

        ''' <summary>
        ''' Moves to the first row after startRow whose column holds value; False when none does.
        ''' </summary>
        Public Function Find(column As GridEXColumn, op As ConditionOperator, value As Object, startRow As Integer, direction As Integer) As Boolean
            ' This stub ignores op and direction: it always tests equality and searches forward
            ' from startRow + 1 to the last row. The library's Find applies the given operator and
            ' direction. For example, a startRow of -1 starts the search at row 0.
            For i As Integer = Math.Max(startRow + 1, 0) To RowCount - 1
                If GridLayout.ValuesEqual(CType(Manager.List(i), DataRowView)(column.DataMember), value) Then
                    Manager.Position = i
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' The ticked rows; the check box column shows them, and a click in a box's cell ticks its
        ''' row at once, whatever takes the focus next.
        ''' </summary>
        Friend ReadOnly Checked As New HashSet(Of DataRow)

        Protected Overrides Sub OnCellClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellClick(e)
            If e.RowIndex < 0 OrElse Columns(e.ColumnIndex).Name <> CheckName Then Return
            Dim cell As DataGridViewCell = Rows(e.RowIndex).Cells(e.ColumnIndex)
            cell.Value = Not CBool(cell.Value)
        End Sub

        ''' <summary>
        ''' A check box cell whose value is whether its row is ticked.
        ''' </summary>
        Private Class CheckCell
            Inherits DataGridViewCheckBoxCell

            Private Function Row(rowIndex As Integer) As DataRow
                Dim grid As DataGridView = DataGridView
                If grid Is Nothing OrElse rowIndex < 0 OrElse rowIndex >= grid.Rows.Count Then Return Nothing
                Dim view As DataRowView = TryCast(grid.Rows(rowIndex).DataBoundItem, DataRowView)
                Return If(view Is Nothing, Nothing, view.Row)
            End Function

            Protected Overrides Function GetValue(rowIndex As Integer) As Object
                Dim r As DataRow = Row(rowIndex)
                Return r IsNot Nothing AndAlso CType(DataGridView, GridEX).Checked.Contains(r)
            End Function

            Protected Overrides Function SetValue(rowIndex As Integer, value As Object) As Boolean
                Dim r As DataRow = Row(rowIndex)
                If r Is Nothing Then Return False
                Dim ticked As HashSet(Of DataRow) = CType(DataGridView, GridEX).Checked
                If CBool(If(value, False)) Then ticked.Add(r) Else ticked.Remove(r)
                DataGridView.InvalidateCell(ColumnIndex, rowIndex)
                Return True
            End Function
        End Class

        Public Function GetCheckedRows() As GridEXRow()
            Return Enumerable.Range(0, RowCount).Select(Function(i) New GridEXRow(Me, i)) _
                .Where(Function(r) r.IsChecked).ToArray
        End Function

        ''' <summary>
        ''' The part of the grid under the mouse.
        ''' </summary>
        Public Overloads Function HitTest() As GridArea
            Dim p As Point = PointToClient(MousePosition)
            ' Only Cell, ColumnHeader and Background come back here, and a row header counts as
            ' Cell. The library's other areas, such as Records, Totals or Scroll, are never
            ' returned by this stub.
            Select Case HitTest(p.X, p.Y).Type
                Case DataGridViewHitTestType.Cell, DataGridViewHitTestType.RowHeader
                    Return GridArea.Cell
                Case DataGridViewHitTestType.ColumnHeader
                    Return GridArea.ColumnHeader
                Case Else
                    Return GridArea.Background
            End Select
        End Function

        Protected Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
            MyBase.OnCellFormatting(e)
            Dim c As GridEXColumn = RootTable.Columns(Columns(e.ColumnIndex).Name)
            If c IsNot Nothing AndAlso c.DropDown IsNot Nothing Then
                e.Value = c.DropDown.Lookup(e.Value)
                e.FormattingApplied = True
            End If
            If Not RowFormatStyle.BackColor.IsEmpty Then e.CellStyle.BackColor = RowFormatStyle.BackColor
            Dim row As DataRowView = TryCast(Rows(e.RowIndex).DataBoundItem, DataRowView)
            If _layout.FormatColumn IsNot Nothing AndAlso row IsNot Nothing AndAlso row.Row.Table.Columns.Contains(_layout.FormatColumn) _
                AndAlso GridLayout.ValuesEqual(row(_layout.FormatColumn), _layout.FormatValue) Then
                e.CellStyle.ForeColor = _layout.FormatColor
            End If
        End Sub

        ''' <summary>
        ''' A click on another row moves the manager, and the program may then ask, save, reload the
        ''' list and move the grid itself. DataGridView's own handling of that click then meets rows
        ''' it no longer has; the grid stays where the program put it.
        ''' </summary>
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Try
                MyBase.OnMouseDown(e)
            Catch ex As ArgumentOutOfRangeException
            End Try
        End Sub

        Protected Overrides Sub OnDataError(displayErrorDialogIfNoHandler As Boolean, e As DataGridViewDataErrorEventArgs)
            e.ThrowException = False
        End Sub
    End Class

End Namespace

Namespace Janus.Windows.GridEX.EditControls

    ''' <summary>
    ''' A combo over a DataSet table: it shows DisplayMember and gives ValueMember as Value.
    ''' </summary>
    Public Class MultiColumnCombo
        Inherits ComboBox

        Private _ds As Object, _member As String

        Public Event ValueChanged As EventHandler
        Public Event CloseUp As EventHandler

        Public Property ControlStyle As New ControlStyleSettings
        Public Property ImageVerticalAlignment As ImageVerticalAlignment
        Public ReadOnly Property DropDownList As New GridEXTable

        Public Property DesignTimeLayout As GridEXLayout
            Get
                ' As in GridEX, reading DesignTimeLayout gives Nothing in this stub, unlike the
                ' library, which returns the layout that was set.
                Return Nothing
            End Get
            Set(value As GridEXLayout)
                DropDownList.Columns.Clear()
                For Each c As GridEXColumn In GridLayout.Parse(value.LayoutString).Columns
                    DropDownList.Columns.Add(c)
                Next
            End Set
        End Property

        Public Shadows Property DataSource As Object
            Get
                Return _ds
            End Get
            Set(value As Object)
                SetDataBinding(value, _member)
            End Set
        End Property

        Public Property DataMember As String
            Get
                Return _member
            End Get
            Set(value As String)
                SetDataBinding(_ds, value)
            End Set
        End Property

        ''' <summary>
        ''' Lists the rows of the DataSet's table as they are now; the value shown before stays when
        ''' it is in the list. Refilling the table changes the list at the next SetDataBinding only.
        ''' </summary>
        Public Sub SetDataBinding(ds As Object, member As String)
            Dim keep As Object = Value
            _ds = ds
            _member = member
            Dim set_ As DataSet = TryCast(ds, DataSet)
            If set_ Is Nothing OrElse member Is Nothing OrElse Not set_.Tables.Contains(member) Then Return
            ' A copy of its own, so that combos over one table do not move together.
            MyBase.DataSource = set_.Tables(member).Copy()
            Value = keep
        End Sub

        ''' <summary>
        ''' The value member of the row whose display text is shown; Nothing when there is none.
        ''' </summary>
        Public Property Value As Object
            Get
                Dim i As Integer = If(Text = "", -1, FindStringExact(Text))
                If i < 0 Then Return Nothing
                Return FilterItemOnProperty(Items(i), ValueMember)
            End Get
            Set(v As Object)
                For i As Integer = 0 To Items.Count - 1
                    If GridLayout.ValuesEqual(FilterItemOnProperty(Items(i), ValueMember), v) Then
                        SelectedIndex = i
                        Return
                    End If
                Next
                SelectedIndex = -1
                Text = ""
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        Protected Overrides Sub OnDropDownClosed(e As EventArgs)
            MyBase.OnDropDownClosed(e)
            RaiseEvent CloseUp(Me, e)
        End Sub
    End Class

End Namespace
