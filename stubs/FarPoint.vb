' Stand-in for FarPoint Spread built on the WinForms DataGridView, written from the calling code
' (src/*.vb). Only the types and members those files use are provided. FpSpread is a UserControl
' hosting a virtual-mode DataGridView that shows its first sheet; SheetView keeps every cell in
' its own in-memory store, so Cells(r, c) works for any r, c >= 0, shown or not.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Linq
Imports FarPoint.Win.Spread.CellType

Namespace FarPoint.Win
    Public Class Picture
        Public Sub New(img As Image)
            Image = img
        End Sub
        Public Property Image As Image
    End Class
End Namespace

Namespace FarPoint.Excel
    ' Punti.Modificariga.vb imports this namespace but uses nothing from it.
    Public NotInheritable Class ExcelSupport
        Private Sub New()
        End Sub
    End Class
End Namespace

Namespace FarPoint.Win.Spread.Model
    Public Class CellRange
        Public Sub New(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer)
            Me.Row = row : Me.Column = column : Me.RowCount = rowCount : Me.ColumnCount = columnCount
        End Sub
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property RowCount As Integer
        Public ReadOnly Property ColumnCount As Integer
    End Class
End Namespace

Namespace FarPoint.Win.Spread.CellType
    ' Index: a combo cell's Value is the selected item's index. String: Value is the item text.
    Public Enum EditorValue
        Index = 0
        [String] = 1
    End Enum

    Public MustInherit Class BaseCellType
    End Class

    Public Class GeneralCellType
        Inherits BaseCellType
        ' Shown as the cell's picture (icon cells).
        Public Property BackgroundImage As FarPoint.Win.Picture
    End Class

    Public Class TextCellType
        Inherits BaseCellType
        Public Property MaxLength As Integer = 255
    End Class

    Public Class NumberCellType
        Inherits BaseCellType
        Public Property MinimumValue As Double = -99999999999999
        Public Property MaximumValue As Double = 99999999999999
        Public Property DecimalPlaces As Integer = 0
        Public Property Separator As String = ""
    End Class

    Public Class ComboBoxCellType
        Inherits BaseCellType
        Public Property Items As String() = New String() {}
        Public Property EditorValue As EditorValue = EditorValue.Index
    End Class

    Public Class CheckBoxCellType
        Inherits BaseCellType
    End Class

    Public Class ButtonCellType
        Inherits BaseCellType
        Public Property Text As String = ""
    End Class
End Namespace

Namespace FarPoint.Win.Spread
    Public Enum ButtonDrawModes
        Always = 0
        CurrentCell = 2
        CurrentRow = 4
    End Enum

    Public Enum ScrollBarPolicy
        AsNeeded = 0
        Always = 1
        Never = 2
    End Enum

    Public Enum OperationMode
        Normal = 0
        [ReadOnly] = 1
        RowMode = 2
        SingleSelect = 3
        MultiSelect = 4
        ExtendedSelect = 5
    End Enum

    Public Enum SelectionBlockOptions
        None = 0
        Cells = 1
        Rows = 2
        Columns = 4
        Sheet = 8
    End Enum

    Public Enum ClipboardOptions
        NoHeaders = 0
        AllHeaders = 1
    End Enum

    Public Enum GridLineType
        None = 0
        Flat = 1
    End Enum

    Public Enum NonEmptyItemFlag
        Data = 1
        Style = 2
        Tag = 4
    End Enum

    Public Enum CellHorizontalAlignment
        General = 0
        Left = 1
        Center = 2
        Right = 3
    End Enum

    Public Class GridLine
        Public Sub New(type As GridLineType)
            Me.Type = type
        End Sub
        Public ReadOnly Property Type As GridLineType
    End Class

    Public Class TipAppearance
        Public Property BackColor As Color = SystemColors.Info
        Public Property ForeColor As Color = SystemColors.InfoText
        Public Property Font As Font
    End Class

    Public Class EditorNotifyEventArgs
        Inherits EventArgs
        Public Sub New(row As Integer, column As Integer)
            Me.Row = row : Me.Column = column
        End Sub
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
    End Class

    Public Class ChangeEventArgs
        Inherits EditorNotifyEventArgs
        Public Sub New(row As Integer, column As Integer)
            MyBase.New(row, column)
        End Sub
    End Class

    Public Class CellClickEventArgs
        Inherits EditorNotifyEventArgs
        Public Sub New(row As Integer, column As Integer, button As MouseButtons)
            MyBase.New(row, column)
            Me.Button = button
        End Sub
        Public ReadOnly Property Button As MouseButtons
    End Class

    Public Class EnterCellEventArgs
        Inherits EditorNotifyEventArgs
        Public Sub New(row As Integer, column As Integer)
            MyBase.New(row, column)
        End Sub
    End Class

    ' Raised before the active cell moves; Cancel = True puts it back on Row/Column.
    Public Class LeaveCellEventArgs
        Inherits EditorNotifyEventArgs
        Public Sub New(row As Integer, column As Integer, newRow As Integer, newColumn As Integer)
            MyBase.New(row, column)
            Me.NewRow = newRow : Me.NewColumn = newColumn
        End Sub
        Public ReadOnly Property NewRow As Integer
        Public ReadOnly Property NewColumn As Integer
        Public Property Cancel As Boolean
    End Class

    Public Class SelectionChangedEventArgs
        Inherits EventArgs
        Public Sub New(range As Model.CellRange)
            Me.Range = range
        End Sub
        Public ReadOnly Property Range As Model.CellRange
    End Class

    Public Class DragDropBlockEventArgs
        Inherits EventArgs
    End Class

    ' ---------------------------------------------------------------------------------------
    ' FpSpread: the control. Shows Sheets(0) in a DataGridView and turns grid activity into the
    ' Spread events. Key, mouse and drag events of the inner grid are re-raised as the
    ' control's own (KeyDown, MouseDown, DragDrop, ...), with the same coordinates.
    ' ---------------------------------------------------------------------------------------
    Public Class FpSpread
        Inherits UserControl
        Implements ISupportInitialize

        Public Event ButtonClicked(sender As Object, e As EditorNotifyEventArgs)
        Public Event ComboCloseUp(sender As Object, e As EditorNotifyEventArgs)
        Public Event ComboSelChange(sender As Object, e As EditorNotifyEventArgs)
        Public Event EditChange(sender As Object, e As EditorNotifyEventArgs)
        Public Event Change(sender As Object, e As ChangeEventArgs)
        Public Event CellClick(sender As Object, e As CellClickEventArgs)
        Public Event EnterCell(sender As Object, e As EnterCellEventArgs)
        Public Event LeaveCell(sender As Object, e As LeaveCellEventArgs)
        Public Event SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        ''' <summary>
        ''' Nothing in this stub raises DragDropBlock, whereas Spread raises it when a user drags a
        ''' selected block of cells.
        ''' </summary>
        Public Event DragDropBlock(sender As Object, e As DragDropBlockEventArgs)

        Private WithEvents grid As New DataGridView
        Private WithEvents editText As TextBox
        Private WithEvents editCombo As ComboBox
        Private sheet As SheetView
        Private mSheets As SheetViewCollection
        Private structureDirty As Boolean = True
        Private syncPending As Boolean
        Private quiet As Integer              ' > 0 while the grid is changed from code: no events
        Private mHPolicy As ScrollBarPolicy
        Private mVPolicy As ScrollBarPolicy

        Public Sub New()
            mSheets = New SheetViewCollection(Me)
            With grid
                .Dock = DockStyle.Fill
                .VirtualMode = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
                .MultiSelect = True
            End With
            Controls.Add(grid)
            ' Create the binding context now: Mono creates it lazily (e.g. when a combo editor
            ' opens) and then re-binds the grid, which moves its current cell.
            Dim bc = BindingContext
        End Sub

        Public ReadOnly Property Sheets As SheetViewCollection
            Get
                Return mSheets
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As SheetView
            Get
                If mSheets.Count = 0 Then mSheets.AddRange(New SheetView() {New SheetView})
                Return mSheets(0)
            End Get
        End Property

        ''' <summary>
        ''' Nothing reads ButtonDrawMode, TextTipAppearance, AllowDragDrop, AllowDragFill,
        ''' ClipboardOptions or SelectionBlockOptions; they are only stored. Buttons, text tips,
        ''' block drag, drag fill, copying and block selection therefore follow the DataGridView's
        ''' defaults, whereas Spread applies each of these settings.
        ''' </summary>
        Public Property ButtonDrawMode As ButtonDrawModes
        Public Property TextTipAppearance As TipAppearance
        Public Property AllowDragDrop As Boolean
        Public Property AllowDragFill As Boolean
        Public Property ClipboardOptions As ClipboardOptions
        Public Property SelectionBlockOptions As SelectionBlockOptions

        Public Property HorizontalScrollBarPolicy As ScrollBarPolicy
            Get
                Return mHPolicy
            End Get
            Set(value As ScrollBarPolicy)
                mHPolicy = value : ApplyScrollBars()
            End Set
        End Property

        Public Property VerticalScrollBarPolicy As ScrollBarPolicy
            Get
                Return mVPolicy
            End Get
            Set(value As ScrollBarPolicy)
                mVPolicy = value : ApplyScrollBars()
            End Set
        End Property

        Public Overrides Property AllowDrop As Boolean
            Get
                Return MyBase.AllowDrop
            End Get
            Set(value As Boolean)
                MyBase.AllowDrop = value
                grid.AllowDrop = value
            End Set
        End Property

        ' Cell under a point in this control's client coordinates; counts are -1 when none.
        Public Function GetCellFromPixel(rowViewportIndex As Integer, columnViewportIndex As Integer, x As Integer, y As Integer) As Model.CellRange
            EnsureSynced()
            Dim hit = grid.HitTest(x - grid.Left, y - grid.Top)
            If hit.Type = DataGridViewHitTestType.Cell AndAlso hit.RowIndex >= 0 AndAlso hit.ColumnIndex >= 0 Then
                Return New Model.CellRange(hit.RowIndex, hit.ColumnIndex, 1, 1)
            End If
            Return New Model.CellRange(-1, -1, -1, -1)
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            RequestSync()
        End Sub

        ' ---- link with the sheet ----

        Friend Sub SheetsChanged()
            Dim s = If(mSheets.Count > 0, mSheets(0), Nothing)
            If s IsNot sheet Then
                sheet = s
                RequestSync()
            End If
        End Sub

        ' Rebuilds the grid from the sheet, later, on the UI thread (many changes, one rebuild).
        Friend Sub RequestSync()
            structureDirty = True
            If IsHandleCreated AndAlso Not syncPending Then
                syncPending = True
                BeginInvoke(New MethodInvoker(AddressOf PendingSync))
            End If
        End Sub

        Private Sub PendingSync()
            syncPending = False
            EnsureSynced()
        End Sub

        Private Sub EnsureSynced()
            If structureDirty Then Rebuild()
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            EnsureSynced()
        End Sub

        Friend Sub CellChanged(row As Integer, column As Integer, typeChanged As Boolean)
            If InvokeRequired Then RequestSync() : Return
            If structureDirty Then Return
            If row < 0 OrElse row >= grid.RowCount OrElse column < 0 OrElse column >= grid.ColumnCount Then Return
            If typeChanged Then
                ApplyCellType(row, column)
            Else
                grid.InvalidateCell(column, row)
            End If
        End Sub

        Friend Sub ColumnChanged(column As Integer)
            If InvokeRequired Then RequestSync() : Return
            If structureDirty OrElse column < 0 OrElse column >= grid.ColumnCount Then Return
            quiet += 1
            Try
                DressColumn(grid.Columns(column), column)
            Catch
            Finally
                quiet -= 1
            End Try
            grid.InvalidateColumn(column)
        End Sub

        Friend Sub RowHeightChanged(row As Integer)
            If InvokeRequired Then RequestSync() : Return
            If structureDirty OrElse row < 0 OrElse row >= grid.RowCount Then Return
            Dim h = sheet.RowHeightOf(row)
            If h > 0 Then grid.Rows(row).Height = Math.Max(2, h)
        End Sub

        Friend Sub LayoutChanged()
            If InvokeRequired Then RequestSync() : Return
            If Not structureDirty Then ApplyLayout()
        End Sub

        Friend Sub Repaint()
            If InvokeRequired Then RequestSync() : Return
            If Not structureDirty Then grid.Invalidate()
        End Sub

        Friend Sub ActiveCellChanged()
            If InvokeRequired Then RequestSync() : Return
            If structureDirty Then Return
            quiet += 1
            Try
                PlaceCurrentCell(sheet.ActiveRowIndex, sheet.ActiveColumnIndex)
            Finally
                quiet -= 1
            End Try
        End Sub

        Friend Sub SelectionSet()
            If InvokeRequired Then RequestSync() : Return
            If structureDirty Then Return
            quiet += 1
            Try
                grid.ClearSelection()
                For Each cr In sheet.Selections
                    For r = Math.Max(0, cr.Row) To Math.Min(grid.RowCount, cr.Row + cr.RowCount) - 1
                        For c = Math.Max(0, cr.Column) To Math.Min(grid.ColumnCount, cr.Column + cr.ColumnCount) - 1
                            grid.Rows(r).Cells(c).Selected = True
                        Next
                    Next
                Next
            Catch
            Finally
                quiet -= 1
            End Try
        End Sub

        ' ---- building the grid from the sheet ----

        Private Sub Rebuild()
            structureDirty = False
            quiet += 1
            Try
                If grid.IsCurrentCellInEditMode Then grid.CancelEdit()
                grid.Rows.Clear()
                grid.Columns.Clear()
                If sheet Is Nothing Then Return
                For c = 0 To sheet.ColumnCount - 1
                    Dim col = MakeColumn(sheet.ColumnTypeOf(c))
                    DressColumn(col, c)
                    grid.Columns.Add(col)
                Next
                ApplyLayout()
                If grid.ColumnCount > 0 AndAlso sheet.RowCount > 0 Then
                    grid.RowCount = sheet.RowCount
                    For Each rc In sheet.CellsWithOwnType()
                        If rc.X < grid.RowCount AndAlso rc.Y < grid.ColumnCount Then ApplyCellType(rc.X, rc.Y)
                    Next
                    For r = 0 To grid.RowCount - 1
                        Dim h = sheet.RowHeightOf(r)
                        If h > 0 AndAlso h <> sheet.DefaultRowHeight Then grid.Rows(r).Height = Math.Max(2, h)
                    Next
                    PlaceCurrentCell(sheet.ActiveRowIndex, sheet.ActiveColumnIndex)
                End If
            Finally
                quiet -= 1
            End Try
        End Sub

        Private Sub ApplyLayout()
            If sheet Is Nothing Then Return
            quiet += 1
            Try
                grid.ColumnHeadersVisible = sheet.ColumnHeader.Visible
                grid.RowHeadersVisible = sheet.RowHeader.Visible
                ' SingleSelect, MultiSelect and ExtendedSelect all fall to cell selection here,
                ' and the grid allows multi-select in every mode. Spread selects whole rows in
                ' these three modes and lets SingleSelect pick only one row.
                Select Case sheet.OperationMode
                    Case OperationMode.RowMode
                        grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                    Case Else
                        grid.SelectionMode = DataGridViewSelectionMode.CellSelect
                End Select
                grid.ReadOnly = (sheet.OperationMode = OperationMode.ReadOnly)
                grid.AllowUserToResizeRows = sheet.RowsSizeable
                If sheet.DefaultRowHeight > 0 Then grid.RowTemplate.Height = Math.Max(2, sheet.DefaultRowHeight)
                Dim hNone = sheet.HorizontalGridLine IsNot Nothing AndAlso sheet.HorizontalGridLine.Type = GridLineType.None
                Dim vNone = sheet.VerticalGridLine IsNot Nothing AndAlso sheet.VerticalGridLine.Type = GridLineType.None
                If hNone AndAlso vNone Then
                    grid.CellBorderStyle = DataGridViewCellBorderStyle.None
                ElseIf hNone Then
                    grid.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
                ElseIf vNone Then
                    grid.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
                Else
                    grid.CellBorderStyle = DataGridViewCellBorderStyle.Single
                End If
                ApplyZoom()
            Catch
            Finally
                quiet -= 1
            End Try
        End Sub

        ''' <summary>
        ''' Only the grid font is scaled here, so column widths and row heights stay as set.
        ''' Spread's zoom scales the whole sheet, sizes included.
        ''' </summary>
        Private Sub ApplyZoom()
            Dim z = If(sheet Is Nothing, 1.0F, sheet.ZoomFactor)
            If Math.Abs(z - 1.0F) < 0.001F Then
                grid.ResetFont()
            Else
                z = Math.Max(0.1F, Math.Min(4.0F, z))
                grid.Font = New Font(Font.FontFamily, Font.Size * z, Font.Style)
            End If
        End Sub

        ''' <summary>
        ''' ScrollBarPolicy.Always behaves like AsNeeded here, because the DataGridView shows a bar
        ''' only when content overflows. Spread with Always shows the bar at all times.
        ''' </summary>
        Private Sub ApplyScrollBars()
            Dim h = mHPolicy <> ScrollBarPolicy.Never
            Dim v = mVPolicy <> ScrollBarPolicy.Never
            grid.ScrollBars = If(h AndAlso v, ScrollBars.Both, If(h, ScrollBars.Horizontal, If(v, ScrollBars.Vertical, ScrollBars.None)))
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            ApplyZoom()
        End Sub

        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            MyBase.OnBackColorChanged(e)
            grid.BackgroundColor = BackColor
        End Sub

        Private Shared Function MakeColumn(t As BaseCellType) As DataGridViewColumn
            Dim col As DataGridViewColumn
            Select Case SheetView.KindOf(t)
                Case CellKind.Combo
                    Dim cc As New DataGridViewComboBoxColumn
                    cc.Items.AddRange(SheetView.SafeItems(DirectCast(t, ComboBoxCellType)))
                    col = cc
                Case CellKind.Check
                    col = New DataGridViewCheckBoxColumn
                Case CellKind.Button
                    col = New DataGridViewButtonColumn
                Case CellKind.Image
                    Dim ic As New DataGridViewImageColumn
                    ic.ImageLayout = DataGridViewImageCellLayout.Zoom
                    ic.DefaultCellStyle.NullValue = Nothing
                    col = ic
                Case Else
                    Dim tc As New DataGridViewTextBoxColumn
                    If TypeOf t Is TextCellType Then tc.MaxInputLength = Math.Max(1, DirectCast(t, TextCellType).MaxLength)
                    col = tc
            End Select
            Return col
        End Function

        Private Shared Function MakeCell(t As BaseCellType) As DataGridViewCell
            Select Case SheetView.KindOf(t)
                Case CellKind.Combo
                    Dim cc As New DataGridViewComboBoxCell
                    cc.Items.AddRange(SheetView.SafeItems(DirectCast(t, ComboBoxCellType)))
                    Return cc
                Case CellKind.Check
                    Return New DataGridViewCheckBoxCell
                Case CellKind.Button
                    Return New DataGridViewButtonCell
                Case CellKind.Image
                    Dim ic As New DataGridViewImageCell
                    ic.ImageLayout = DataGridViewImageCellLayout.Zoom
                    ic.Style.NullValue = Nothing
                    Return ic
                Case Else
                    Return New DataGridViewTextBoxCell
            End Select
        End Function

        Private Sub DressColumn(col As DataGridViewColumn, c As Integer)
            col.HeaderText = sheet.ColumnLabelOf(c)
            Dim w = sheet.ColumnWidthOf(c)
            col.MinimumWidth = Math.Max(2, Math.Min(5, w))
            col.Width = Math.Max(col.MinimumWidth, w)
            col.Visible = sheet.ColumnVisibleOf(c)
            col.SortMode = If(sheet.ColumnSortableOf(c), DataGridViewColumnSortMode.Programmatic, DataGridViewColumnSortMode.NotSortable)
            Select Case sheet.ColumnAlignOf(c)
                Case CellHorizontalAlignment.Left : col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case CellHorizontalAlignment.Center : col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case CellHorizontalAlignment.Right : col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case Else : col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
            End Select
        End Sub

        ' Puts the right kind of grid cell at (row, column): the cell's own type, or the column's.
        Private Sub ApplyCellType(row As Integer, column As Integer)
            quiet += 1
            Dim restore As DataGridViewCell = Nothing
            Try
                Dim own = sheet.OwnTypeOf(row, column)
                Dim cell As DataGridViewCell
                If own Is Nothing Then
                    cell = DirectCast(grid.Columns(column).CellTemplate.Clone(), DataGridViewCell)
                Else
                    cell = MakeCell(own)
                End If
                Dim cur = grid.CurrentCell
                If cur IsNot Nothing AndAlso cur.RowIndex = row AndAlso cur.ColumnIndex = column Then
                    If grid.IsCurrentCellInEditMode Then grid.CancelEdit()
                    grid.CurrentCell = Nothing
                    restore = cur
                End If
                grid.Rows(row).Cells(column) = cell
                ' Mono's setter inserts the cell instead of replacing it: the old one follows it.
                If grid.Rows(row).Cells.Count > grid.ColumnCount Then grid.Rows(row).Cells.RemoveAt(column + 1)
                If restore IsNot Nothing Then PlaceCurrentCell(row, column)
            Catch
            Finally
                quiet -= 1
            End Try
        End Sub

        Private Sub PlaceCurrentCell(row As Integer, column As Integer)
            Try
                If row < 0 OrElse row >= grid.RowCount OrElse grid.ColumnCount = 0 Then Return
                Dim c = Math.Max(0, Math.Min(column, grid.ColumnCount - 1))
                If Not grid.Columns(c).Visible Then
                    c = -1
                    For i = 0 To grid.ColumnCount - 1
                        If grid.Columns(i).Visible Then c = i : Exit For
                    Next
                    If c < 0 Then Return
                End If
                grid.CurrentCell = grid.Rows(row).Cells(c)
            Catch
            End Try
        End Sub

        ' ---- values between grid and sheet ----

        Private Sub grid_CellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs) Handles grid.CellValueNeeded
            ' Until the pending rebuild, the grid's cells may not have the sheet's types (an image cell
            ' would get a text): they show nothing meanwhile.
            If sheet Is Nothing OrElse structureDirty Then Return
            Dim t = sheet.TypeAt(e.RowIndex, e.ColumnIndex)
            Select Case SheetView.KindOf(t)
                Case CellKind.Combo
                    Dim txt = sheet.GetText(e.RowIndex, e.ColumnIndex)
                    e.Value = If(SheetView.SafeItems(DirectCast(t, ComboBoxCellType)).Contains(txt) AndAlso txt <> "", txt, Nothing)
                Case CellKind.Check
                    e.Value = SheetView.Truthy(sheet.GetValue(e.RowIndex, e.ColumnIndex))
                Case CellKind.Button
                    Dim txt = sheet.GetText(e.RowIndex, e.ColumnIndex)
                    e.Value = If(txt <> "", txt, DirectCast(t, ButtonCellType).Text)
                Case CellKind.Image
                    Dim pic = DirectCast(t, GeneralCellType).BackgroundImage
                    e.Value = If(pic Is Nothing, Nothing, pic.Image)
                Case Else
                    e.Value = sheet.GetText(e.RowIndex, e.ColumnIndex)
            End Select
        End Sub

        Private Sub grid_CellValuePushed(sender As Object, e As DataGridViewCellValueEventArgs) Handles grid.CellValuePushed
            If sheet Is Nothing OrElse quiet > 0 Then Return
            Dim r = e.RowIndex, c = e.ColumnIndex
            If sheet.IsLocked(r, c) Then grid.InvalidateCell(c, r) : Return
            Dim t = sheet.TypeAt(r, c)
            Dim kind = SheetView.KindOf(t)
            Dim old = sheet.GetValue(r, c)
            Dim nv As Object
            Select Case kind
                Case CellKind.Combo
                    Dim s = If(e.Value Is Nothing, "", e.Value.ToString())
                    nv = sheet.ComboValueFor(r, c, DirectCast(t, ComboBoxCellType), s, old)
                Case CellKind.Number
                    Dim nt = DirectCast(t, NumberCellType)
                    Dim s = If(e.Value Is Nothing, "", e.Value.ToString()).Trim()
                    Dim d As Double
                    If s = "" Then
                        nv = Nothing
                    ElseIf Double.TryParse(s, NumberStyles.Any, CultureInfo.CurrentCulture, d) Then
                        d = Math.Max(nt.MinimumValue, Math.Min(nt.MaximumValue, d))
                        nv = Math.Round(d, Math.Max(0, Math.Min(15, nt.DecimalPlaces)))
                    Else
                        grid.InvalidateCell(c, r)
                        Return
                    End If
                Case CellKind.Button, CellKind.Image, CellKind.Check
                    grid.InvalidateCell(c, r)
                    Return
                Case Else
                    Dim s = If(e.Value Is Nothing, "", e.Value.ToString())
                    nv = If(s = "", Nothing, s)
            End Select
            Dim changed = Not Object.Equals(old, nv)
            sheet.StoreValue(r, c, nv)
            grid.InvalidateCell(c, r)
            If kind = CellKind.Combo AndAlso changed Then RaiseEvent ComboSelChange(Me, New EditorNotifyEventArgs(r, c))
            If changed Then RaiseEvent Change(Me, New ChangeEventArgs(r, c))
        End Sub

        Private Sub grid_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles grid.CellFormatting
            If sheet Is Nothing OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim b = sheet.BackColorAt(e.RowIndex, e.ColumnIndex)
            If Not b.IsEmpty Then e.CellStyle.BackColor = b
            Dim f = sheet.ForeColorAt(e.RowIndex, e.ColumnIndex)
            If Not f.IsEmpty Then e.CellStyle.ForeColor = f
        End Sub

        Private Sub grid_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles grid.DataError
            e.ThrowException = False
        End Sub

        ' ---- editing ----

        Private Sub grid_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles grid.CellBeginEdit
            If sheet Is Nothing Then Return
            Dim k = SheetView.KindOf(sheet.TypeAt(e.RowIndex, e.ColumnIndex))
            ' Check boxes are toggled by ToggleCheck, not by the grid's own editing.
            If sheet.IsLocked(e.RowIndex, e.ColumnIndex) OrElse k = CellKind.Button OrElse k = CellKind.Image OrElse k = CellKind.Check Then e.Cancel = True
        End Sub

        Private Sub grid_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles grid.EditingControlShowing
            If TypeOf e.Control Is ComboBox Then
                editCombo = DirectCast(e.Control, ComboBox)
                editCombo.DropDownStyle = ComboBoxStyle.DropDownList
            ElseIf TypeOf e.Control Is TextBox Then
                editText = DirectCast(e.Control, TextBox)
                Dim cur = grid.CurrentCell
                Dim t = If(cur Is Nothing, Nothing, sheet.TypeAt(cur.RowIndex, cur.ColumnIndex))
                editText.MaxLength = If(TypeOf t Is TextCellType, Math.Max(1, DirectCast(t, TextCellType).MaxLength), 32767)
            End If
        End Sub

        Private Sub editText_TextChanged(sender As Object, e As EventArgs) Handles editText.TextChanged
            If quiet > 0 OrElse Not editText.Focused OrElse grid.EditingControl IsNot editText Then Return
            Dim cur = grid.CurrentCell
            If cur IsNot Nothing Then RaiseEvent EditChange(Me, New EditorNotifyEventArgs(cur.RowIndex, cur.ColumnIndex))
        End Sub

        Private Sub editCombo_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles editCombo.SelectionChangeCommitted
            If grid.EditingControl Is editCombo AndAlso grid.IsCurrentCellDirty Then grid.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub

        Private Sub editCombo_DropDownClosed(sender As Object, e As EventArgs) Handles editCombo.DropDownClosed
            Dim cur = grid.CurrentCell
            If cur Is Nothing OrElse grid.EditingControl IsNot editCombo Then Return
            Dim r = cur.RowIndex, c = cur.ColumnIndex
            BeginInvoke(New MethodInvoker(
                Sub()
                    If grid.IsCurrentCellInEditMode AndAlso grid.CurrentCell IsNot Nothing AndAlso grid.CurrentCell.RowIndex = r AndAlso grid.CurrentCell.ColumnIndex = c Then
                        grid.CommitEdit(DataGridViewDataErrorContexts.Commit)
                    End If
                    RaiseEvent ComboCloseUp(Me, New EditorNotifyEventArgs(r, c))
                End Sub))
        End Sub

        Private Sub grid_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles grid.CurrentCellDirtyStateChanged
            If quiet > 0 OrElse sheet Is Nothing OrElse Not grid.IsCurrentCellDirty Then Return
            Dim cur = grid.CurrentCell
            If cur IsNot Nothing AndAlso SheetView.KindOf(sheet.TypeAt(cur.RowIndex, cur.ColumnIndex)) = CellKind.Check Then
                quiet += 1
                Try
                    grid.CancelEdit()
                Finally
                    quiet -= 1
                End Try
            End If
        End Sub

        ' ---- clicks, current cell, selection ----

        Private Sub grid_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grid.CellMouseClick
            ' Clicks on row or column headers raise no CellClick here, since negative indexes
            ' return first. Spread also raises CellClick for header clicks and marks them in its
            ' event arguments.
            If sheet Is Nothing OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim r = e.RowIndex, c = e.ColumnIndex
            RaiseEvent CellClick(Me, New CellClickEventArgs(r, c, e.Button))
            If e.Button <> MouseButtons.Left OrElse sheet.IsLocked(r, c) OrElse grid.ReadOnly Then Return
            Select Case SheetView.KindOf(sheet.TypeAt(r, c))
                Case CellKind.Button
                    RaiseEvent ButtonClicked(Me, New EditorNotifyEventArgs(r, c))
                Case CellKind.Check
                    ToggleCheck(r, c)
                Case CellKind.Combo
                    If grid.CurrentCell IsNot Nothing AndAlso grid.CurrentCell.RowIndex = r AndAlso grid.CurrentCell.ColumnIndex = c AndAlso Not grid.IsCurrentCellInEditMode Then
                        If grid.BeginEdit(True) AndAlso TypeOf grid.EditingControl Is ComboBox Then
                            Try
                                DirectCast(grid.EditingControl, ComboBox).DroppedDown = True
                            Catch
                            End Try
                        End If
                    End If
            End Select
        End Sub

        Private Sub ToggleCheck(r As Integer, c As Integer)
            sheet.StoreValue(r, c, Not SheetView.Truthy(sheet.GetValue(r, c)))
            grid.InvalidateCell(c, r)
            RaiseEvent Change(Me, New ChangeEventArgs(r, c))
        End Sub

        Private Sub grid_CurrentCellChanged(sender As Object, e As EventArgs) Handles grid.CurrentCellChanged
            If quiet > 0 OrElse sheet Is Nothing Then Return
            Dim cur = grid.CurrentCell
            If cur Is Nothing Then Return
            Dim oldR = sheet.ActiveRowIndex, oldC = sheet.ActiveColumnIndex
            Dim newR = cur.RowIndex, newC = cur.ColumnIndex
            If oldR = newR AndAlso oldC = newC Then Return
            Dim le As New LeaveCellEventArgs(oldR, oldC, newR, newC)
            RaiseEvent LeaveCell(Me, le)
            ' In Spread, a cancelled LeaveCell keeps the active cell where it is. Here the grid
            ' has already moved, so the old cell is put back later through BeginInvoke, and until
            ' then the grid shows the new cell as current.
            If le.Cancel Then
                BeginInvoke(New MethodInvoker(
                    Sub()
                        quiet += 1
                        Try
                            PlaceCurrentCell(oldR, oldC)
                        Finally
                            quiet -= 1
                        End Try
                    End Sub))
                Return
            End If
            sheet.SetActiveQuietly(newR, newC)
            RaiseEvent EnterCell(Me, New EnterCellEventArgs(newR, newC))
        End Sub

        Private Sub grid_SelectionChanged(sender As Object, e As EventArgs) Handles grid.SelectionChanged
            If quiet > 0 OrElse sheet Is Nothing Then Return
            Dim r1 = Integer.MaxValue, c1 = Integer.MaxValue, r2 = -1, c2 = -1
            For Each cell As DataGridViewCell In grid.SelectedCells
                r1 = Math.Min(r1, cell.RowIndex) : c1 = Math.Min(c1, cell.ColumnIndex)
                r2 = Math.Max(r2, cell.RowIndex) : c2 = Math.Max(c2, cell.ColumnIndex)
            Next
            Dim range As Model.CellRange = Nothing
            If r2 >= 0 Then range = New Model.CellRange(r1, c1, r2 - r1 + 1, c2 - c1 + 1)
            sheet.SetSelectionQuietly(range)
            RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs(range))
        End Sub

        Private Sub grid_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grid.ColumnHeaderMouseClick
            If sheet Is Nothing OrElse e.ColumnIndex < 0 OrElse Not sheet.ColumnSortableOf(e.ColumnIndex) Then Return
            If grid.IsCurrentCellInEditMode Then grid.EndEdit()
            Dim col = grid.Columns(e.ColumnIndex)
            Dim ascending = (col.HeaderCell.SortGlyphDirection <> SortOrder.Ascending)
            sheet.SortRows(e.ColumnIndex, ascending)
            EnsureSynced()
            Try
                grid.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = If(ascending, SortOrder.Ascending, SortOrder.Descending)
            Catch
            End Try
        End Sub

        ' ---- Control events of the inner grid, raised as this control's own ----

        Private Sub grid_KeyDown(sender As Object, e As KeyEventArgs) Handles grid.KeyDown
            OnKeyDown(e)
            If e.Handled OrElse e.KeyCode <> Keys.Space OrElse sheet Is Nothing OrElse grid.CurrentCell Is Nothing OrElse grid.ReadOnly Then Return
            Dim r = grid.CurrentCell.RowIndex, c = grid.CurrentCell.ColumnIndex
            If SheetView.KindOf(sheet.TypeAt(r, c)) = CellKind.Check AndAlso Not sheet.IsLocked(r, c) Then
                ToggleCheck(r, c)
                e.Handled = True
            End If
        End Sub
        Private Sub grid_KeyUp(sender As Object, e As KeyEventArgs) Handles grid.KeyUp
            OnKeyUp(e)
        End Sub
        Private Sub grid_KeyPress(sender As Object, e As KeyPressEventArgs) Handles grid.KeyPress
            OnKeyPress(e)
        End Sub
        Private Sub grid_MouseDown(sender As Object, e As MouseEventArgs) Handles grid.MouseDown
            OnMouseDown(e)
        End Sub
        Private Sub grid_MouseUp(sender As Object, e As MouseEventArgs) Handles grid.MouseUp
            OnMouseUp(e)
        End Sub
        Private Sub grid_MouseMove(sender As Object, e As MouseEventArgs) Handles grid.MouseMove
            OnMouseMove(e)
        End Sub
        Private Sub grid_MouseClick(sender As Object, e As MouseEventArgs) Handles grid.MouseClick
            OnMouseClick(e)
        End Sub
        Private Sub grid_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles grid.MouseDoubleClick
            OnMouseDoubleClick(e)
        End Sub
        Private Sub grid_DragEnter(sender As Object, e As DragEventArgs) Handles grid.DragEnter
            OnDragEnter(e)
        End Sub
        Private Sub grid_DragOver(sender As Object, e As DragEventArgs) Handles grid.DragOver
            OnDragOver(e)
        End Sub
        Private Sub grid_DragDrop(sender As Object, e As DragEventArgs) Handles grid.DragDrop
            OnDragDrop(e)
        End Sub
        Private Sub grid_DragLeave(sender As Object, e As EventArgs) Handles grid.DragLeave
            OnDragLeave(e)
        End Sub
    End Class

    Public Class SheetViewCollection
        Private ReadOnly owner As FpSpread
        Private ReadOnly list As New List(Of SheetView)

        Friend Sub New(owner As FpSpread)
            Me.owner = owner
        End Sub

        Public Sub AddRange(sheets As SheetView())
            For Each s In sheets
                s.Owner = owner
                list.Add(s)
            Next
            owner.SheetsChanged()
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As SheetView
            Get
                Return list(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property
    End Class

    Public Class HeaderInfo
        Private ReadOnly sheet As SheetView
        Private mVisible As Boolean = True

        Friend Sub New(sheet As SheetView)
            Me.sheet = sheet
        End Sub

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                If sheet.Owner IsNot Nothing Then sheet.Owner.LayoutChanged()
            End Set
        End Property
    End Class

    Friend Enum CellKind
        Text
        Number
        Combo
        Check
        Button
        Image
    End Enum

    ' ---------------------------------------------------------------------------------------
    ' SheetView: one sheet's data and layout.
    ' Cell values: Text/Value of a never-set cell are ""/Nothing. For combo cells (cell or
    ' column type ComboBoxCellType) with EditorValue.Index, Value is the item index (Integer)
    ' and Text the item text; with EditorValue.String a pick stores the text in Value, except in
    ' columns where code has put a number into Value (the code then works with indexes), where
    ' the index is stored. Any numeric Value shows Items(Value); Text = "x" selects item "x".
    ' Check box cells hold True/False. A cell's own CellType overrides its column's; Nothing
    ' reverts to the column's. Locked cells (cell setting, else column setting) refuse edits and
    ' button clicks. Setting a column's properties or a cell beyond ColumnCount grows ColumnCount;
    ' cells beyond RowCount are kept but not shown (shrinking RowCount drops them).
    ' ---------------------------------------------------------------------------------------
    Public Class SheetView
        Implements ISupportInitialize

        ' Layout that a designer's .resx supplies for the sheet (the original models are lost).
        '
        ' String spec (DocumentModels.Parse, and the type converter used for a .resx entry
        '   <data name="Griglia_Sheet1.Models" type="FarPoint.Win.Spread.SheetView+DocumentModels, ZenleLin.Stubs">
        '     <value>rows=50|Nome:text:200|Tipo:combo:120:Luce;Tapparella|Attivo:checkbox:60</value></data>):
        '   segments separated by "|"; a segment "rows=N" sets the row count (default: Parse's rows
        '   argument; 100 through the converter); every other segment is one column, in order:
        '     Label:kind:width[:item1;item2;...]
        '   kind  = text | number | combo (EditorValue.Index) | combotext (EditorValue.String)
        '           | checkbox | button     (empty = text)
        '   width = pixels; 0 hides the column; empty = 80.   Label may be empty.
        '   Items only for combo/combotext. Labels and items cannot contain "|", ":" or ";".
        ' It is <Serializable> too, so BinaryFormatter data of it also works in a .resx.
        <Serializable>
        <TypeConverter(GetType(DocumentModels.SpecConverter))>
        Public Class DocumentModels
            <Serializable>
            Public Class ColumnModel
                Public Label As String = ""
                Public Width As Integer = 80
                Public Kind As String = "text"
                Public Items As String()
            End Class

            Public RowCount As Integer
            Public ColumnCount As Integer
            Public Columns As ColumnModel() = New ColumnModel() {}

            Public Shared Function Parse(spec As String, rows As Integer) As DocumentModels
                Dim m As New DocumentModels With {.RowCount = rows}
                Dim cols As New List(Of ColumnModel)
                For Each seg In If(spec, "").Split("|"c)
                    Dim s = seg.Trim()
                    If s.StartsWith("rows=", StringComparison.OrdinalIgnoreCase) Then
                        m.RowCount = Integer.Parse(s.Substring(5).Trim(), CultureInfo.InvariantCulture)
                        Continue For
                    End If
                    If s = "" AndAlso Not seg.Contains(":") Then Continue For
                    Dim p = seg.Split(":"c)
                    Dim cm As New ColumnModel
                    cm.Label = p(0).Trim()
                    If p.Length > 1 AndAlso p(1).Trim() <> "" Then cm.Kind = p(1).Trim().ToLowerInvariant()
                    If p.Length > 2 AndAlso p(2).Trim() <> "" Then cm.Width = Integer.Parse(p(2).Trim(), CultureInfo.InvariantCulture)
                    If p.Length > 3 Then cm.Items = p(3).Split(";"c)
                    cols.Add(cm)
                Next
                m.Columns = cols.ToArray()
                m.ColumnCount = m.Columns.Length
                Return m
            End Function

            Public Class SpecConverter
                Inherits TypeConverter
                Public Overrides Function CanConvertFrom(context As ITypeDescriptorContext, sourceType As Type) As Boolean
                    Return sourceType Is GetType(String) OrElse MyBase.CanConvertFrom(context, sourceType)
                End Function
                Public Overrides Function ConvertFrom(context As ITypeDescriptorContext, culture As CultureInfo, value As Object) As Object
                    If TypeOf value Is String Then Return Parse(DirectCast(value, String), 100)
                    Return MyBase.ConvertFrom(context, culture, value)
                End Function
            End Class
        End Class

        Friend Class CellData
            Public Value As Object
            Public CellType As BaseCellType
            Public Locked As Boolean?
            Public BackColor As Color = Color.Empty
            Public ForeColor As Color = Color.Empty
        End Class

        Friend Class RowData
            Public ReadOnly Cells As New Dictionary(Of Integer, CellData)
            Public Height As Integer = -1
        End Class

        Friend Class ColumnInfo
            Public Label As String
            Public Width As Integer = 80
            Public Visible As Boolean = True
            Public Locked As Boolean
            Public BackColor As Color = Color.Empty
            Public CellType As BaseCellType
            Public Align As CellHorizontalAlignment
            Public AllowAutoSort As Boolean
            Public IndexStyle As Boolean
        End Class

        Private Shared ReadOnly NoColumn As New ColumnInfo
        Private ReadOnly rowsData As New List(Of RowData)
        Private ReadOnly cols As New List(Of ColumnInfo)
        Private mRowCount As Integer
        Private mActiveRow As Integer
        Private mActiveColumn As Integer
        Private mModels As DocumentModels
        Private mOperationMode As OperationMode
        Private mHGrid As GridLine
        Private mVGrid As GridLine
        Private mZoom As Single = 1.0F
        Private ReadOnly selectionList As New List(Of Model.CellRange)
        Friend DefaultRowHeight As Integer = -1
        Friend RowsSizeable As Boolean = True
        Friend Owner As FpSpread

        Public Sub New()
            ColumnHeader = New HeaderInfo(Me)
            RowHeader = New HeaderInfo(Me)
            Cells = New SheetCells(Me)
            Columns = New SheetColumns(Me)
            Rows = New SheetRows(Me)
        End Sub

        Public ReadOnly Property Cells As SheetCells
        Public ReadOnly Property Columns As SheetColumns
        Public ReadOnly Property Rows As SheetRows
        Public ReadOnly Property ColumnHeader As HeaderInfo
        Public ReadOnly Property RowHeader As HeaderInfo
        Public Property SheetName As String = "Sheet1"

        Public Property Models As DocumentModels
            Get
                Return mModels
            End Get
            Set(value As DocumentModels)
                mModels = value
                If value Is Nothing Then Return
                ColumnCount = Math.Max(value.ColumnCount, If(value.Columns Is Nothing, 0, value.Columns.Length))
                RowCount = value.RowCount
                If value.Columns Is Nothing Then Return
                For c = 0 To value.Columns.Length - 1
                    Dim cm = value.Columns(c)
                    If cm Is Nothing Then Continue For
                    Dim ci = Col(c, True)
                    ci.Label = cm.Label
                    ci.Width = cm.Width
                    ci.Visible = cm.Width > 0
                    ci.CellType = TypeFromKind(cm.Kind, cm.Items)
                Next
                Changed()
            End Set
        End Property

        Private Shared Function TypeFromKind(kind As String, items As String()) As BaseCellType
            Select Case If(kind, "").Trim().ToLowerInvariant()
                Case "number" : Return New NumberCellType
                Case "combo" : Return New ComboBoxCellType With {.Items = If(items, New String() {}), .EditorValue = EditorValue.Index}
                Case "combotext" : Return New ComboBoxCellType With {.Items = If(items, New String() {}), .EditorValue = EditorValue.String}
                Case "checkbox", "check" : Return New CheckBoxCellType
                Case "button" : Return New ButtonCellType
                Case Else : Return New TextCellType
            End Select
        End Function

        Public Property OperationMode As OperationMode
            Get
                Return mOperationMode
            End Get
            Set(value As OperationMode)
                mOperationMode = value : LayoutChanged()
            End Set
        End Property

        Public Property HorizontalGridLine As GridLine
            Get
                Return mHGrid
            End Get
            Set(value As GridLine)
                mHGrid = value : LayoutChanged()
            End Set
        End Property

        Public Property VerticalGridLine As GridLine
            Get
                Return mVGrid
            End Get
            Set(value As GridLine)
                mVGrid = value : LayoutChanged()
            End Set
        End Property

        Public Property ZoomFactor As Single
            Get
                Return mZoom
            End Get
            Set(value As Single)
                mZoom = Math.Max(0.1F, Math.Min(4.0F, value)) : LayoutChanged()
            End Set
        End Property

        Public Property RowCount As Integer
            Get
                Return mRowCount
            End Get
            Set(value As Integer)
                value = Math.Max(0, value)
                If value < mRowCount AndAlso value < rowsData.Count Then rowsData.RemoveRange(value, rowsData.Count - value)
                mRowCount = value
                Changed()
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return cols.Count
            End Get
            Set(value As Integer)
                value = Math.Max(0, value)
                If value < cols.Count Then
                    cols.RemoveRange(value, cols.Count - value)
                    For Each rd In rowsData
                        For Each k In rd.Cells.Keys.Where(Function(x) x >= value).ToList()
                            rd.Cells.Remove(k)
                        Next
                    Next
                End If
                While cols.Count < value
                    cols.Add(New ColumnInfo)
                End While
                Changed()
            End Set
        End Property

        Public Property ActiveRowIndex As Integer
            Get
                Return mActiveRow
            End Get
            Set(value As Integer)
                SetActiveCell(value, mActiveColumn)
            End Set
        End Property

        Public Property ActiveColumnIndex As Integer
            Get
                Return mActiveColumn
            End Get
            Set(value As Integer)
                SetActiveCell(mActiveRow, value)
            End Set
        End Property

        Public Sub SetActiveCell(row As Integer, column As Integer)
            mActiveRow = row : mActiveColumn = column
            If Owner IsNot Nothing Then Owner.ActiveCellChanged()
        End Sub

        ' Index of the last row holding any value; -1 when there is none.
        Public Function GetLastNonEmptyRow(flag As NonEmptyItemFlag) As Integer
            ' The flag argument is ignored and only cell values count, so a row that holds only a
            ' style or a tag is not found. Spread with NonEmptyItemFlag.Style or Tag counts those
            ' rows too.
            For r = rowsData.Count - 1 To 0 Step -1
                For Each d In rowsData(r).Cells.Values
                    If Not IsEmptyValue(d.Value) Then Return r
                Next
            Next
            Return -1
        End Function

        ' Removes rows; the rows below move up.
        Public Sub RemoveRows(row As Integer, count As Integer)
            If row < 0 OrElse count <= 0 Then Return
            If row < rowsData.Count Then rowsData.RemoveRange(row, Math.Min(count, rowsData.Count - row))
            Dim removed = Math.Max(0, Math.Min(row + count, mRowCount) - row)
            mRowCount -= removed
            If mActiveRow >= mRowCount Then mActiveRow = Math.Max(0, mRowCount - 1)
            Changed()
        End Sub

        ' Inserts empty rows before row; the rows from there move down.
        Public Sub AddRows(row As Integer, count As Integer)
            If row < 0 OrElse count <= 0 Then Return
            If row <= rowsData.Count Then
                For i = 1 To count
                    rowsData.Insert(row, New RowData)
                Next
            End If
            mRowCount = Math.Max(mRowCount, row) + count
            Changed()
        End Sub

        ' dataOnly = True clears values only; False also drops the cells' types and styles.
        Public Sub ClearRange(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer, dataOnly As Boolean)
            For r = Math.Max(0, row) To Math.Min(row + rowCount, rowsData.Count) - 1
                Dim rd = rowsData(r)
                For c = Math.Max(0, column) To column + columnCount - 1
                    Dim d As CellData = Nothing
                    If rd.Cells.TryGetValue(c, d) Then
                        If dataOnly Then d.Value = Nothing Else rd.Cells.Remove(c)
                    End If
                Next
            Next
            If dataOnly Then
                If Owner IsNot Nothing Then Owner.Repaint()
            Else
                Changed()
            End If
        End Sub

        ' Selection i; with no explicit selection, GetSelection(0) is the active cell.
        Public Function GetSelection(index As Integer) As Model.CellRange
            If index >= 0 AndAlso index < selectionList.Count Then Return selectionList(index)
            If index = 0 AndAlso selectionList.Count = 0 AndAlso mActiveRow >= 0 AndAlso mActiveRow < mRowCount AndAlso mActiveColumn >= 0 Then
                Return New Model.CellRange(mActiveRow, mActiveColumn, 1, 1)
            End If
            Return Nothing
        End Function

        Public Sub AddSelection(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer)
            selectionList.Add(New Model.CellRange(row, column, rowCount, columnCount))
            If Owner IsNot Nothing Then Owner.SelectionSet()
        End Sub

        Public Sub RemoveSelection(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer)
            selectionList.RemoveAll(Function(s) s.Row < row + rowCount AndAlso row < s.Row + s.RowCount AndAlso s.Column < column + columnCount AndAlso column < s.Column + s.ColumnCount)
            If Owner IsNot Nothing Then Owner.SelectionSet()
        End Sub

        ' row = -1: every row.
        Public Sub SetRowHeight(row As Integer, height As Integer)
            If row < 0 Then
                DefaultRowHeight = height
                For Each rd In rowsData
                    rd.Height = -1
                Next
                Changed()
            Else
                GetRowData(row, True).Height = height
                If Owner IsNot Nothing Then Owner.RowHeightChanged(row)
            End If
        End Sub

        Public Sub SetRowSizeable(row As Integer, sizeable As Boolean)
            ' Only a negative row, meaning every row, has an effect here; a row index of 0 or more
            ' is ignored. Spread makes that single row sizeable or fixed.
            If row < 0 Then RowsSizeable = sizeable : LayoutChanged()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ' ---- internals used by Cell/Column/Row and by FpSpread ----

        Friend ReadOnly Property Selections As List(Of Model.CellRange)
            Get
                Return selectionList
            End Get
        End Property

        Friend Sub SetActiveQuietly(row As Integer, column As Integer)
            mActiveRow = row : mActiveColumn = column
        End Sub

        Friend Sub SetSelectionQuietly(range As Model.CellRange)
            selectionList.Clear()
            If range IsNot Nothing Then selectionList.Add(range)
        End Sub

        Private Sub Changed()
            If Owner IsNot Nothing Then Owner.RequestSync()
        End Sub

        Private Sub LayoutChanged()
            If Owner IsNot Nothing Then Owner.LayoutChanged()
        End Sub

        Friend Function GetRowData(r As Integer, create As Boolean) As RowData
            If r < 0 Then Return Nothing
            If r >= rowsData.Count Then
                If Not create Then Return Nothing
                While rowsData.Count <= r
                    rowsData.Add(New RowData)
                End While
            End If
            Return rowsData(r)
        End Function

        Friend Function Data(r As Integer, c As Integer, create As Boolean) As CellData
            If c < 0 Then Return Nothing
            Dim rd = GetRowData(r, create)
            If rd Is Nothing Then Return Nothing
            Dim d As CellData = Nothing
            If Not rd.Cells.TryGetValue(c, d) AndAlso create Then
                d = New CellData
                rd.Cells(c) = d
                If c >= cols.Count Then ColumnCount = c + 1
            End If
            Return d
        End Function

        Friend Function Col(c As Integer, create As Boolean) As ColumnInfo
            If c < 0 Then Return If(create, New ColumnInfo, NoColumn)
            If c >= cols.Count Then
                If Not create Then Return NoColumn
                ColumnCount = c + 1
            End If
            Return cols(c)
        End Function

        Friend Sub ColumnChanged(c As Integer)
            If Owner IsNot Nothing Then Owner.ColumnChanged(c)
        End Sub

        Friend Sub ColumnTypeChanged()
            Changed()
        End Sub

        Friend Function OwnTypeOf(r As Integer, c As Integer) As BaseCellType
            Dim d = Data(r, c, False)
            Return If(d Is Nothing, Nothing, d.CellType)
        End Function

        Friend Function TypeAt(r As Integer, c As Integer) As BaseCellType
            Return If(OwnTypeOf(r, c), Col(c, False).CellType)
        End Function

        Friend Function ColumnTypeOf(c As Integer) As BaseCellType
            Return Col(c, False).CellType
        End Function

        Friend Function ColumnLabelOf(c As Integer) As String
            Dim l = Col(c, False).Label
            If l IsNot Nothing Then Return l
            Dim s = "", n = c + 1
            While n > 0
                s = Chr(65 + (n - 1) Mod 26) & s
                n = (n - 1) \ 26
            End While
            Return s
        End Function

        Friend Function ColumnWidthOf(c As Integer) As Integer
            Return Col(c, False).Width
        End Function

        Friend Function ColumnVisibleOf(c As Integer) As Boolean
            Return Col(c, False).Visible
        End Function

        Friend Function ColumnSortableOf(c As Integer) As Boolean
            Return Col(c, False).AllowAutoSort
        End Function

        Friend Function ColumnAlignOf(c As Integer) As CellHorizontalAlignment
            Return Col(c, False).Align
        End Function

        Friend Function RowHeightOf(r As Integer) As Integer
            Dim rd = GetRowData(r, False)
            If rd IsNot Nothing AndAlso rd.Height > 0 Then Return rd.Height
            Return DefaultRowHeight
        End Function

        Friend Iterator Function CellsWithOwnType() As IEnumerable(Of Point)
            For r = 0 To Math.Min(rowsData.Count, mRowCount) - 1
                For Each kv In rowsData(r).Cells
                    If kv.Value.CellType IsNot Nothing Then Yield New Point(r, kv.Key)
                Next
            Next
        End Function

        Friend Function IsLocked(r As Integer, c As Integer) As Boolean
            Dim d = Data(r, c, False)
            If d IsNot Nothing AndAlso d.Locked.HasValue Then Return d.Locked.Value
            Return Col(c, False).Locked
        End Function

        Friend Function BackColorAt(r As Integer, c As Integer) As Color
            Dim d = Data(r, c, False)
            If d IsNot Nothing AndAlso Not d.BackColor.IsEmpty Then Return d.BackColor
            Return Col(c, False).BackColor
        End Function

        Friend Function ForeColorAt(r As Integer, c As Integer) As Color
            Dim d = Data(r, c, False)
            Return If(d Is Nothing, Color.Empty, d.ForeColor)
        End Function

        Friend Shared Function KindOf(t As BaseCellType) As CellKind
            If TypeOf t Is ComboBoxCellType Then Return CellKind.Combo
            If TypeOf t Is CheckBoxCellType Then Return CellKind.Check
            If TypeOf t Is ButtonCellType Then Return CellKind.Button
            If TypeOf t Is NumberCellType Then Return CellKind.Number
            ' A GeneralCellType with a BackgroundImage becomes an image-only cell here: its text
            ' is not shown and edits are refused. Spread draws the picture behind an ordinary
            ' general cell that shows and edits its text.
            If TypeOf t Is GeneralCellType AndAlso DirectCast(t, GeneralCellType).BackgroundImage IsNot Nothing Then Return CellKind.Image
            Return CellKind.Text
        End Function

        Friend Shared Function SafeItems(t As ComboBoxCellType) As String()
            If t Is Nothing OrElse t.Items Is Nothing Then Return New String() {}
            Return t.Items.Select(Function(s) If(s, "")).ToArray()
        End Function

        Private Shared Function IsNumber(v As Object) As Boolean
            Return TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Short OrElse TypeOf v Is Byte OrElse
                   TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Decimal OrElse
                   TypeOf v Is UInteger OrElse TypeOf v Is ULong OrElse TypeOf v Is UShort OrElse TypeOf v Is SByte
        End Function

        Private Shared Function IsEmptyValue(v As Object) As Boolean
            Return v Is Nothing OrElse TypeOf v Is DBNull OrElse (TypeOf v Is String AndAlso DirectCast(v, String) = "")
        End Function

        Friend Shared Function Truthy(v As Object) As Boolean
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return False
            If TypeOf v Is Boolean Then Return DirectCast(v, Boolean)
            If IsNumber(v) Then Return Convert.ToDouble(v) <> 0
            Dim s = v.ToString().Trim()
            Dim b As Boolean
            If Boolean.TryParse(s, b) Then Return b
            Dim d As Double
            If Double.TryParse(s, NumberStyles.Any, CultureInfo.InvariantCulture, d) Then Return d <> 0
            Return False
        End Function

        Friend Function GetValue(r As Integer, c As Integer) As Object
            Dim d = Data(r, c, False)
            Return If(d Is Nothing, Nothing, d.Value)
        End Function

        Friend Function GetText(r As Integer, c As Integer) As String
            Dim v = GetValue(r, c)
            If IsEmptyValue(v) Then Return ""
            Dim t = TypeAt(r, c)
            Select Case KindOf(t)
                Case CellKind.Combo
                    Dim ct = DirectCast(t, ComboBoxCellType)
                    Dim items = SafeItems(ct)
                    Dim i As Long
                    ' A number is an item index; so is a numeric string in an Index combo
                    ' (values loaded from the database), unless it is an item's own text.
                    If IsNumber(v) OrElse (ct.EditorValue = EditorValue.Index AndAlso TypeOf v Is String AndAlso
                                           Array.IndexOf(items, v) < 0 AndAlso Long.TryParse(DirectCast(v, String), i)) Then
                        i = Convert.ToInt64(v)
                        Return If(i >= 0 AndAlso i < items.Length, items(CInt(i)), "")
                    End If
                Case CellKind.Number
                    If IsNumber(v) Then
                        Dim dp = Math.Max(0, Math.Min(15, DirectCast(t, NumberCellType).DecimalPlaces))
                        Return Convert.ToDouble(v).ToString("F" & dp, CultureInfo.CurrentCulture)
                    End If
            End Select
            Return Convert.ToString(v, CultureInfo.CurrentCulture)
        End Function

        Friend Sub SetText(r As Integer, c As Integer, s As String)
            If r < 0 OrElse c < 0 Then Return
            s = If(s, "")
            Dim t = TypeAt(r, c)
            Dim v As Object
            Select Case KindOf(t)
                Case CellKind.Combo
                    Dim ct = DirectCast(t, ComboBoxCellType)
                    Dim idx = Array.IndexOf(SafeItems(ct), s)
                    If s = "" Then
                        v = Nothing
                    ElseIf idx >= 0 AndAlso (ct.EditorValue = EditorValue.Index OrElse Col(c, False).IndexStyle) Then
                        v = idx
                    Else
                        v = s
                    End If
                Case CellKind.Number
                    Dim d As Double
                    If s.Trim() = "" Then
                        v = Nothing
                    ElseIf Double.TryParse(s, NumberStyles.Any, CultureInfo.CurrentCulture, d) Then
                        v = d
                    Else
                        v = s
                    End If
                Case CellKind.Check
                    Select Case s.Trim().ToLowerInvariant()
                        Case "" : v = Nothing
                        Case "true", "1" : v = True
                        Case "false", "0" : v = False
                        Case Else : v = s
                    End Select
                Case Else
                    v = If(s = "", Nothing, s)
            End Select
            StoreValue(r, c, v)
        End Sub

        Friend Sub SetValue(r As Integer, c As Integer, v As Object)
            If r < 0 OrElse c < 0 Then Return
            If TypeOf v Is DBNull Then v = Nothing
            Dim t = TypeAt(r, c)
            If TypeOf t Is ComboBoxCellType AndAlso IsNumber(v) Then Col(c, True).IndexStyle = True
            StoreValue(r, c, v)
        End Sub

        ' Value a pick of item text s stores in a combo cell (see the class comment).
        Friend Function ComboValueFor(r As Integer, c As Integer, ct As ComboBoxCellType, s As String, old As Object) As Object
            Dim idx = Array.IndexOf(SafeItems(ct), s)
            If ct.EditorValue = EditorValue.Index OrElse Col(c, False).IndexStyle OrElse IsNumber(old) Then
                Return If(idx >= 0, CObj(idx), Nothing)
            End If
            Return If(s = "", Nothing, s)
        End Function

        Friend Sub StoreValue(r As Integer, c As Integer, v As Object)
            Data(r, c, True).Value = v
            If Owner IsNot Nothing Then Owner.CellChanged(r, c, False)
        End Sub

        Friend Sub SetCellType(r As Integer, c As Integer, t As BaseCellType)
            If r < 0 OrElse c < 0 Then Return
            Data(r, c, True).CellType = t
            If Owner IsNot Nothing Then Owner.CellChanged(r, c, True)
        End Sub

        Friend Sub CellStyleChanged(r As Integer, c As Integer)
            If Owner IsNot Nothing Then Owner.CellChanged(r, c, False)
        End Sub

        Friend Sub RowHeightSet(r As Integer)
            If Owner IsNot Nothing Then Owner.RowHeightChanged(r)
        End Sub

        ' Header-click sort (columns with AllowAutoSort): whole rows move; empty cells go last.
        Friend Sub SortRows(c As Integer, ascending As Boolean)
            If mRowCount <= 1 Then Return
            GetRowData(mRowCount - 1, True)
            Dim keyed = Enumerable.Range(0, mRowCount).Select(Function(i) New With {.Row = rowsData(i), .Key = GetText(i, c)}).ToList()
            Dim filled = keyed.Where(Function(x) x.Key <> "").ToList()
            Dim cmp As Comparison(Of String) =
                Function(a, b)
                    Dim da, db As Double
                    If Double.TryParse(a, da) AndAlso Double.TryParse(b, db) Then Return da.CompareTo(db)
                    Return String.Compare(a, b, StringComparison.CurrentCultureIgnoreCase)
                End Function
            Dim ordered = If(ascending,
                filled.OrderBy(Function(x) x.Key, Comparer(Of String).Create(cmp)),
                filled.OrderByDescending(Function(x) x.Key, Comparer(Of String).Create(cmp))).ToList()
            ordered.AddRange(keyed.Where(Function(x) x.Key = ""))
            For i = 0 To ordered.Count - 1
                rowsData(i) = ordered(i).Row
            Next
            Changed()
        End Sub
    End Class

    Public Class SheetCells
        Private ReadOnly sheet As SheetView
        Friend Sub New(sheet As SheetView)
            Me.sheet = sheet
        End Sub
        Default Public ReadOnly Property Item(row As Integer, column As Integer) As Cell
            Get
                Return New Cell(sheet, row, column)
            End Get
        End Property
    End Class

    Public Class Cell
        Private ReadOnly sheet As SheetView
        Private ReadOnly r As Integer
        Private ReadOnly c As Integer

        Friend Sub New(sheet As SheetView, row As Integer, column As Integer)
            Me.sheet = sheet : r = row : c = column
        End Sub

        Public Property Text As String
            Get
                Return sheet.GetText(r, c)
            End Get
            Set(value As String)
                sheet.SetText(r, c, value)
            End Set
        End Property

        Public Property Value As Object
            Get
                Return sheet.GetValue(r, c)
            End Get
            Set(value As Object)
                sheet.SetValue(r, c, value)
            End Set
        End Property

        Public Property Locked As Boolean
            Get
                Return sheet.IsLocked(r, c)
            End Get
            Set(value As Boolean)
                Dim d = sheet.Data(r, c, True)
                If d IsNot Nothing Then d.Locked = value
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return sheet.BackColorAt(r, c)
            End Get
            Set(value As Color)
                Dim d = sheet.Data(r, c, True)
                If d Is Nothing Then Return
                d.BackColor = value
                sheet.CellStyleChanged(r, c)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return sheet.ForeColorAt(r, c)
            End Get
            Set(value As Color)
                Dim d = sheet.Data(r, c, True)
                If d Is Nothing Then Return
                d.ForeColor = value
                sheet.CellStyleChanged(r, c)
            End Set
        End Property

        ' The cell's own type, else the column's. Setting Nothing reverts to the column's.
        Public Property CellType As BaseCellType
            Get
                Return sheet.TypeAt(r, c)
            End Get
            Set(value As BaseCellType)
                sheet.SetCellType(r, c, value)
            End Set
        End Property

        Public Sub ResetValue()
            If sheet.Data(r, c, False) IsNot Nothing Then sheet.StoreValue(r, c, Nothing)
        End Sub
    End Class

    Public Class SheetColumns
        Private ReadOnly sheet As SheetView
        Friend Sub New(sheet As SheetView)
            Me.sheet = sheet
        End Sub
        Default Public ReadOnly Property Item(column As Integer) As Column
            Get
                Return New Column(sheet, column, column)
            End Get
        End Property
        ' Columns first..last together.
        Default Public ReadOnly Property Item(first As Integer, last As Integer) As Column
            Get
                Return New Column(sheet, first, last)
            End Get
        End Property
    End Class

    ' One column, or a range of columns (getters read the first; setters set all).
    Public Class Column
        Private ReadOnly sheet As SheetView
        Private ReadOnly c1 As Integer
        Private ReadOnly c2 As Integer

        Friend Sub New(sheet As SheetView, first As Integer, last As Integer)
            Me.sheet = sheet : c1 = first : c2 = Math.Max(first, last)
        End Sub

        Private Sub ForColumns(action As Action(Of SheetView.ColumnInfo), structural As Boolean)
            If c1 < 0 Then Return
            For c = c1 To c2
                action(sheet.Col(c, True))
                If Not structural Then sheet.ColumnChanged(c)
            Next
            If structural Then sheet.ColumnTypeChanged()
        End Sub

        Public Property Visible As Boolean
            Get
                Return sheet.Col(c1, False).Visible
            End Get
            Set(value As Boolean)
                ForColumns(Sub(ci) ci.Visible = value, False)
            End Set
        End Property

        Public Property Label As String
            Get
                Return sheet.ColumnLabelOf(c1)
            End Get
            Set(value As String)
                ForColumns(Sub(ci) ci.Label = value, False)
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return sheet.Col(c1, False).Width
            End Get
            Set(value As Integer)
                ForColumns(Sub(ci) ci.Width = Math.Max(0, value), False)
            End Set
        End Property

        Public Property Locked As Boolean
            Get
                Return sheet.Col(c1, False).Locked
            End Get
            Set(value As Boolean)
                ForColumns(Sub(ci) ci.Locked = value, False)
            End Set
        End Property

        Public Property AllowAutoSort As Boolean
            Get
                Return sheet.Col(c1, False).AllowAutoSort
            End Get
            Set(value As Boolean)
                ForColumns(Sub(ci) ci.AllowAutoSort = value, False)
            End Set
        End Property

        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return sheet.Col(c1, False).Align
            End Get
            Set(value As CellHorizontalAlignment)
                ForColumns(Sub(ci) ci.Align = value, False)
            End Set
        End Property

        Public Property CellType As BaseCellType
            Get
                Return sheet.Col(c1, False).CellType
            End Get
            Set(value As BaseCellType)
                ForColumns(Sub(ci) ci.CellType = value, True)
            End Set
        End Property

        Public Sub ResetBackColor()
            ForColumns(Sub(ci) ci.BackColor = Color.Empty, False)
        End Sub
    End Class

    Public Class SheetRows
        Private ReadOnly sheet As SheetView
        Friend Sub New(sheet As SheetView)
            Me.sheet = sheet
        End Sub

        Public Property Count As Integer
            Get
                Return sheet.RowCount
            End Get
            Set(value As Integer)
                sheet.RowCount = value
            End Set
        End Property

        Default Public ReadOnly Property Item(row As Integer) As Row
            Get
                Return New Row(sheet, row)
            End Get
        End Property

        Public Sub Remove(row As Integer, count As Integer)
            sheet.RemoveRows(row, count)
        End Sub
    End Class

    Public Class Row
        Private ReadOnly sheet As SheetView
        Private ReadOnly r As Integer

        Friend Sub New(sheet As SheetView, row As Integer)
            Me.sheet = sheet : r = row
        End Sub

        Public Property Height As Integer
            Get
                Return sheet.RowHeightOf(r)
            End Get
            Set(value As Integer)
                Dim rd = sheet.GetRowData(r, True)
                If rd Is Nothing Then Return
                rd.Height = value
                sheet.RowHeightSet(r)
            End Set
        End Property
    End Class
End Namespace
