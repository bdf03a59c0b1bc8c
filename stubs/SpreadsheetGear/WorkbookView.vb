' Stand-in for the SpreadsheetGear library (not served here): only the members MarketInvestorPro calls.
' The workbook control: the active sheet of its workbook as a grid, with a tab for each sheet.

Namespace SpreadsheetGear.Windows.Forms

    ''' <summary>
    ''' Shows the active sheet of a workbook in a virtual-mode DataGridView, with a ToolStrip of
    ''' sheet tabs below it. The workbook's Changed and Selected events only set the dirty flag. A
    ''' 100 ms timer then calls Repaint, which, under the gate lock, copies each used cell's text,
    ''' font colour and fill into the texts, fores and fills arrays that the grid's value and
    ''' formatting handlers read. Typed edits are written back to the sheet under the same lock.
    ''' Moving the grid's current cell makes that cell the sheet's active one and raises
    ''' RangeSelectionChanged; the painting flag suppresses this while Repaint itself moves the
    ''' cell.
    ''' </summary>
    Public Class WorkbookView
        Inherits Control

        Private ReadOnly gate As New Object()
        Private ReadOnly grid As New DataGridView() With {.Dock = DockStyle.Fill, .VirtualMode = True, .AllowUserToAddRows = False,
            .AllowUserToDeleteRows = False, .AllowUserToResizeRows = False, .MultiSelect = False, .RowHeadersWidth = 50,
            .SelectionMode = DataGridViewSelectionMode.CellSelect, .BackgroundColor = SystemColors.Window}
        Private ReadOnly tabs As New ToolStrip() With {.Dock = DockStyle.Bottom, .GripStyle = ToolStripGripStyle.Hidden}
        Private ReadOnly timer As New System.Windows.Forms.Timer() With {.Interval = 100}
        Private book As Workbook
        Private dirty As Boolean = True, painting As Boolean, tabKey As String
        ' What the grid shows, taken from the sheet under the lock.
        Private texts(-1, -1) As String, fores(-1, -1), fills(-1, -1) As Color

        Public Event RangeSelectionChanged As EventHandler(Of RangeSelectionChangedEventArgs)

        Public Sub New()
            Controls.Add(grid)
            Controls.Add(tabs)
            AddHandler grid.CellValueNeeded, AddressOf GridCellValueNeeded
            AddHandler grid.CellFormatting, AddressOf GridCellFormatting
            AddHandler grid.CellPainting, AddressOf GridCellPainting
            AddHandler grid.CellBeginEdit, AddressOf GridCellBeginEdit
            AddHandler grid.CellValuePushed, AddressOf GridCellValuePushed
            AddHandler grid.CurrentCellChanged, AddressOf GridCurrentCellChanged
            AddHandler grid.RowPostPaint, AddressOf GridRowPostPaint
            AddHandler timer.Tick, Sub() If dirty Then Repaint()
            ActiveWorkbook = New Workbook(Nothing, Nothing, CultureInfo.CurrentCulture)
            timer.Start()
        End Sub

        ' Nested calls on one thread are fine; each GetLock needs its ReleaseLock.
        Public Sub GetLock()
            Monitor.Enter(gate)
        End Sub

        Public Sub ReleaseLock()
            If Monitor.IsEntered(gate) Then Monitor.Exit(gate)
        End Sub

        Public Property FormulaBar As FormulaBar

        Public Property ActiveWorkbook As IWorkbook
            Get
                Return book
            End Get
            Set(value As IWorkbook)
                If book IsNot Nothing Then
                    RemoveHandler book.Changed, AddressOf BookChanged
                    RemoveHandler book.Selected, AddressOf BookSelected
                    RemoveHandler book.Closed, AddressOf BookClosed
                End If
                book = DirectCast(value, Workbook)
                If book IsNot Nothing Then
                    AddHandler book.Changed, AddressOf BookChanged
                    AddHandler book.Selected, AddressOf BookSelected
                    AddHandler book.Closed, AddressOf BookClosed
                End If
                dirty = True
            End Set
        End Property

        ' The workbook as Base64 of its .xlsx bytes; "" is a new empty workbook.
        Public Property WorkbookSetState As String
            Get
                Return If(book Is Nothing, "", Convert.ToBase64String(book.ToBytes()))
            End Get
            Set(value As String)
                ActiveWorkbook = New Workbook(If(String.IsNullOrEmpty(value), Nothing, Convert.FromBase64String(value)), Nothing, CultureInfo.CurrentCulture)
            End Set
        End Property

        Private Sub BookChanged()
            dirty = True
        End Sub

        Private Sub BookSelected(range As IRange)
            dirty = True
            RaiseEvent RangeSelectionChanged(Me, New RangeSelectionChangedEventArgs(range))
        End Sub

        Private Sub BookClosed()
            ActiveWorkbook = Nothing
        End Sub

        Private Function ActiveSheet() As Worksheet
            Return New Worksheet(book, book.ActiveSheet())
        End Function

        ' Takes what the grid shows from the sheet. If another thread holds the lock, the next tick tries again.
        Private Sub Repaint()
            If Not Monitor.TryEnter(gate) Then Return
            painting = True
            Try
                dirty = False
                Dim rows = 0, columns = 0
                If book IsNot Nothing Then
                    Dim sheet = ActiveSheet()
                    rows = sheet.UsedRows
                    columns = sheet.UsedColumns
                    ReDim texts(rows - 1, columns - 1), fores(rows - 1, columns - 1), fills(rows - 1, columns - 1)
                    For r = 0 To rows - 1
                        For c = 0 To columns - 1
                            Dim cell = sheet.XL.Cell(r + 1, c + 1)
                            texts(r, c) = Range.TextOf(cell, book.Culture)
                            fores(r, c) = Range.ToColor(cell.Style.Font.FontColor)
                            fills(r, c) = Range.FillOf(cell)
                        Next
                    Next
                    ' Only the used range plus 10 spare columns and 30 spare rows get grid cells,
                    ' so in this stub a cell beyond them cannot be reached, unlike
                    ' SpreadsheetGear's view, which scrolls over the whole sheet.
                    grid.ColumnCount = columns + 10
                    For c = 0 To grid.ColumnCount - 1
                        grid.Columns(c).HeaderText = XLHelper.GetColumnLetterFromNumber(c + 1)
                        grid.Columns(c).Width = CInt(sheet.XL.Column(c + 1).Width * 7 + 5)
                        grid.Columns(c).SortMode = DataGridViewColumnSortMode.NotSortable
                    Next
                    grid.RowCount = rows + 30
                    Dim active = sheet.XL.ActiveCell
                    ' Mono's grid throws when it moves the current cell while it is too short to show
                    ' a whole row (the main window's small bell view, once Settings has moved the
                    ' active cell of the workbook they share).
                    If active IsNot Nothing AndAlso grid.DisplayedRowCount(False) > 0 AndAlso active.Address.RowNumber <= grid.RowCount AndAlso active.Address.ColumnNumber <= grid.ColumnCount Then
                        grid.CurrentCell = grid(active.Address.ColumnNumber - 1, active.Address.RowNumber - 1)
                    End If
                Else
                    grid.RowCount = 0
                    grid.ColumnCount = 0
                End If
                ShowTabs()
                grid.Invalidate()
            Finally
                painting = False
                Monitor.Exit(gate)
            End Try
        End Sub

        Private Sub ShowTabs()
            Dim sheets = If(book Is Nothing, New IXLWorksheet() {}, book.XL.Worksheets.OrderBy(Function(s) s.Position).ToArray())
            Dim key = String.Join("|", sheets.Select(Function(s) s.Name & s.TabActive))
            If key = tabKey Then Return
            tabKey = key
            tabs.Items.Clear()
            For Each s In sheets
                Dim sheet As New Worksheet(book, s)
                tabs.Items.Add(New ToolStripButton(s.Name, Nothing, Sub() sheet.Select()) With {.Checked = s.TabActive})
            Next
        End Sub

        Private Sub GridCellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs)
            If e.RowIndex < texts.GetLength(0) AndAlso e.ColumnIndex < texts.GetLength(1) Then e.Value = texts(e.RowIndex, e.ColumnIndex)
        End Sub

        Private Sub GridCellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse e.RowIndex >= texts.GetLength(0) OrElse e.ColumnIndex >= texts.GetLength(1) Then Return
            If Not fores(e.RowIndex, e.ColumnIndex).IsEmpty Then e.CellStyle.ForeColor = fores(e.RowIndex, e.ColumnIndex)
            If Not fills(e.RowIndex, e.ColumnIndex).IsEmpty Then e.CellStyle.BackColor = fills(e.RowIndex, e.ColumnIndex)
        End Sub

        ' Cell text is drawn as it is: the grid's own drawing takes "&" as a mnemonic prefix.
        Private Sub GridCellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            e.Paint(e.ClipBounds, e.PaintParts And Not DataGridViewPaintParts.ContentForeground)
            Dim selected = (e.State And DataGridViewElementStates.Selected) <> 0
            TextRenderer.DrawText(e.Graphics, CStr(e.FormattedValue), e.CellStyle.Font, New Rectangle(e.CellBounds.X, e.CellBounds.Y, e.CellBounds.Width - 2, e.CellBounds.Height - 2),
                                  If(selected, e.CellStyle.SelectionForeColor, e.CellStyle.ForeColor), TextFormatFlags.NoPrefix Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.TextBoxControl)
            e.Handled = True
        End Sub

        ' A protected sheet takes no edits.
        Private Sub GridCellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs)
            e.Cancel = book Is Nothing OrElse book.ActiveSheet().IsProtected
        End Sub

        ' The user's entry goes in as typed input.
        Private Sub GridCellValuePushed(sender As Object, e As DataGridViewCellValueEventArgs)
            GetLock()
            Try
                ActiveSheet().Cells(e.RowIndex, e.ColumnIndex).Value = If(e.Value Is Nothing, "", e.Value.ToString())
            Finally
                ReleaseLock()
            End Try
            Repaint()
        End Sub

        Private Sub GridCurrentCellChanged(sender As Object, e As EventArgs)
            If painting OrElse book Is Nothing OrElse grid.CurrentCell Is Nothing Then Return
            Dim sheet = ActiveSheet()
            Dim cell = sheet.XL.Cell(grid.CurrentCell.RowIndex + 1, grid.CurrentCell.ColumnIndex + 1)
            Dim active = If(sheet.XL.ActiveCell, sheet.XL.Cell(1, 1)).Address
            If cell.Address.RowNumber = active.RowNumber AndAlso cell.Address.ColumnNumber = active.ColumnNumber Then Return
            cell.SetActive()
            RaiseEvent RangeSelectionChanged(Me, New RangeSelectionChangedEventArgs(sheet.Cells(grid.CurrentCell.RowIndex, grid.CurrentCell.ColumnIndex)))
        End Sub

        ' Row numbers in the row headers.
        Private Sub GridRowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs)
            TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), grid.Font, New Rectangle(e.RowBounds.Left, e.RowBounds.Top, grid.RowHeadersWidth, e.RowBounds.Height), grid.ForeColor)
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            Repaint()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                timer.Dispose()
                ActiveWorkbook = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ' Declared by the forms; never shown.
    Public Class FormulaBar
        Inherits Control
    End Class

    Public Class RangeSelectionChangedEventArgs
        Inherits EventArgs

        Friend Sub New(range As IRange)
            RangeSelection = range
        End Sub

        Public ReadOnly Property RangeSelection As IRange
    End Class

End Namespace
