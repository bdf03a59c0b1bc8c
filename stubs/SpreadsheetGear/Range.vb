' Stand-in for the SpreadsheetGear library (not served here): only the members MarketInvestorPro calls.
' A block of cells, zero-based and inclusive, over a ClosedXML sheet; it is also its own Font and Interior.
' Strings written to Value are taken like typed input; formulas are worked out by ClosedXML when read.

Namespace SpreadsheetGear

    ''' <summary>
    ''' Each Range is an immutable set of zero-based bounds over a Worksheet's ClosedXML sheet,
    ''' turned into one-based ClosedXML calls on each access; every write reports to the workbook
    ''' through Book.OnChanged, and Select reports through Book.OnSelected.
    ''' </summary>
    Friend NotInheritable Class Range
        Implements IRange, IFont, IInterior

        Friend Const MaxRow = 1048575, MaxColumn = 16383
        Private Shared ReadOnly CellAddress As New Regex("^\$?([A-Z]+)\$?(\d+)(?::\$?([A-Z]+)\$?(\d+))?$", RegexOptions.IgnoreCase)
        ' A string literal, or a reference to a cell or block on the formula's own sheet.
        Private Shared ReadOnly Reference As New Regex("""(?:[^""]|"""")*""|(?<![\w$!.])\$?([A-Z]{1,3})\$?(\d+)(?::\$?([A-Z]{1,3})\$?(\d+))?(?![\w(!])", RegexOptions.IgnoreCase)
        Private Shared ReadOnly TypedDate As New Regex("^(\d{1,4})([-/.])(\d{1,2})\2(\d{1,4})$")
        Private Shared ReadOnly TypedTime As New Regex("^(\d{1,2}):(\d\d)(:(\d\d))?$")

        Private ReadOnly sheet As Worksheet
        Private ReadOnly top, left, bottom, right As Integer

        Friend Sub New(sheet As Worksheet, top As Integer, left As Integer, bottom As Integer, right As Integer)
            Me.sheet = sheet
            Me.top = top
            Me.left = left
            Me.bottom = bottom
            Me.right = right
        End Sub

        Private ReadOnly Property Cell As IXLCell
            Get
                Return sheet.XL.Cell(top + 1, left + 1)
            End Get
        End Property

        ' Whole rows and columns are styled as rows and columns, not cell by cell.
        Private ReadOnly Property Style As IXLStyle
            Get
                If left = 0 AndAlso right = MaxColumn Then Return sheet.XL.Rows(top + 1, bottom + 1).Style
                If top = 0 AndAlso bottom = MaxRow Then Return sheet.XL.Columns(left + 1, right + 1).Style
                Return sheet.XL.Range(top + 1, left + 1, bottom + 1, right + 1).Style
            End Get
        End Property

        Default Public ReadOnly Property Item(row As Integer, column As Integer) As IRange Implements IRange.Item
            Get
                Return New Range(sheet, top + row, left + column, top + row, left + column)
            End Get
        End Property

        ' "I5" or "A3:E3", counted from this range's top left cell.
        Default Public ReadOnly Property Item(address As String) As IRange Implements IRange.Item
            Get
                Dim m = CellAddress.Match(address)
                Dim r1 = CInt(m.Groups(2).Value) - 1, c1 = XLHelper.GetColumnNumberFromLetter(m.Groups(1).Value) - 1
                Dim r2 = If(m.Groups(3).Success, CInt(m.Groups(4).Value) - 1, r1)
                Dim c2 = If(m.Groups(3).Success, XLHelper.GetColumnNumberFromLetter(m.Groups(3).Value) - 1, c1)
                Return New Range(sheet, top + Math.Min(r1, r2), left + Math.Min(c1, c2), top + Math.Max(r1, r2), left + Math.Max(c1, c2))
            End Get
        End Property

        ' The value as displayed through the cell's number format.
        Public ReadOnly Property Text As String Implements IRange.Text
            Get
                Return TextOf(Cell, sheet.Book.Culture)
            End Get
        End Property

        Friend Shared Function TextOf(cell As IXLCell, culture As CultureInfo) As String
            Try
                Return cell.GetFormattedString(culture)
            Catch ex As InvalidOperationException ' a circle of formulas in a file that was read
                Return "#REF!"
            End Try
        End Function

        ' Double for numbers, dates and times, String for text, Nothing for an empty cell.
        Public Property Value As Object Implements IRange.Value
            Get
                Dim v As XLCellValue
                Try
                    v = Cell.Value
                Catch ex As InvalidOperationException
                    Return "#REF!"
                End Try
                Select Case v.Type
                    Case XLDataType.Blank : Return Nothing
                    Case XLDataType.Text : Return v.GetText()
                    Case XLDataType.Boolean : Return v.GetBoolean()
                    ' An error cell gives a string here, where SpreadsheetGear gives a ValueError
                    ' value.
                    Case XLDataType.Error : Return v.ToString()
                    Case Else : Return v.GetUnifiedNumber()
                End Select
            End Get
            Set(value As Object)
                If TypeOf value Is String Then
                    SetTyped(Cell, CStr(value), sheet.Book.Culture)
                Else
                    Cell.Value = XLCellValue.FromObject(value, sheet.Book.Culture)
                End If
                sheet.Book.OnChanged()
            End Set
        End Property

        ' Typed input: "=..." is a formula, "'..." is text, then a number, a date or a time, else text.
        ' A date or time gets a number format that shows it the way it was typed.
        Friend Shared Sub SetTyped(cell As IXLCell, text As String, culture As CultureInfo)
            Dim number As Double
            Dim look As String = Nothing
            If text = "" Then
                cell.Value = Blank.Value
            ElseIf text.StartsWith("=") AndAlso text.Length > 1 Then
                SetFormula(cell, text.Substring(1))
            ElseIf text.StartsWith("'") Then
                cell.Value = text.Substring(1)
            ElseIf Double.TryParse(text, NumberStyles.Float Or NumberStyles.AllowThousands, culture, number) AndAlso Not Double.IsNaN(number) AndAlso Not Double.IsInfinity(number) Then
                cell.Value = number
            Else
                Dim moment = DateOrTime(text, culture, look)
                If look Is Nothing Then
                    cell.Value = text
                Else
                    cell.Value = moment
                    cell.Style.NumberFormat.Format = look
                End If
            End If
        End Sub

        ' Dates in year-month-day order, or in the culture's order of day and month; times as h:mm[:ss].
        Private Shared Function DateOrTime(text As String, culture As CultureInfo, ByRef look As String) As XLCellValue
            Dim m = TypedTime.Match(text)
            If m.Success Then
                Dim h = CInt(m.Groups(1).Value), mi = CInt(m.Groups(2).Value), s = If(m.Groups(3).Success, CInt(m.Groups(4).Value), 0)
                If h > 23 OrElse mi > 59 OrElse s > 59 Then Return Nothing
                look = If(m.Groups(3).Success, "h:mm:ss", "h:mm")
                Return New TimeSpan(h, mi, s)
            End If
            m = TypedDate.Match(text)
            If Not m.Success Then Return Nothing
            Dim order = If(m.Groups(1).Length > 2, "ymd", If(culture.DateTimeFormat.ShortDatePattern.TrimStart().StartsWith("d"), "dmy", "mdy"))
            Dim digits = {m.Groups(1).Value, m.Groups(3).Value, m.Groups(4).Value}
            Dim parts(2) As String
            Dim y = 0, mo = 0, d = 0
            For i = 0 To 2
                Dim n = CInt(digits(i)), size = digits(i).Length
                If order(i) = "y"c Then
                    If size <> 2 AndAlso size <> 4 Then Return Nothing
                    y = If(size = 2, If(n < 30, 2000, 1900) + n, n)
                ElseIf size > 2 Then
                    Return Nothing
                ElseIf order(i) = "m"c Then
                    mo = n
                Else
                    d = n
                End If
                parts(i) = New String(order(i), size)
            Next
            If y < 1900 OrElse mo < 1 OrElse mo > 12 OrElse d < 1 OrElse d > DateTime.DaysInMonth(y, mo) Then Return Nothing
            look = String.Join(m.Groups(2).Value, parts)
            Return New DateTime(y, mo, d)
        End Function

        ' Reversed blocks are put in order. A formula that leads back to its own cell, directly or
        ' through other formulas, is circular and stands for 0.
        Private Shared Sub SetFormula(cell As IXLCell, formula As String)
            Dim text = Reference.Replace(formula,
                Function(m)
                    If Not m.Groups(3).Success Then Return m.Value
                    Dim r1 = CInt(m.Groups(2).Value), c1 = XLHelper.GetColumnNumberFromLetter(m.Groups(1).Value)
                    Dim r2 = CInt(m.Groups(4).Value), c2 = XLHelper.GetColumnNumberFromLetter(m.Groups(3).Value)
                    Return XLHelper.GetColumnLetterFromNumber(Math.Min(c1, c2)) & Math.Min(r1, r2) & ":" & XLHelper.GetColumnLetterFromNumber(Math.Max(c1, c2)) & Math.Max(r1, r2)
                End Function)
            If Reaches(cell.Worksheet, text, cell.Address, New HashSet(Of String)) Then
                ' The circular formula is replaced by the number 0, so its text is lost, while
                ' SpreadsheetGear keeps a circular formula in the cell.
                cell.Value = 0
            Else
                cell.FormulaA1 = text
            End If
        End Sub

        Private Shared Function Reaches(sheet As IXLWorksheet, formula As String, target As IXLAddress, seen As HashSet(Of String)) As Boolean
            For Each m As Match In Reference.Matches(formula)
                If Not m.Groups(1).Success Then Continue For
                Dim block = sheet.Range(m.Value.Replace("$", ""))
                Dim first = block.RangeAddress.FirstAddress, last = block.RangeAddress.LastAddress
                If target.RowNumber >= first.RowNumber AndAlso target.RowNumber <= last.RowNumber AndAlso target.ColumnNumber >= first.ColumnNumber AndAlso target.ColumnNumber <= last.ColumnNumber Then Return True
                For Each other In block.CellsUsed(Function(c) c.HasFormula)
                    If seen.Add(other.Address.RowNumber & ":" & other.Address.ColumnNumber) AndAlso Reaches(sheet, other.FormulaA1, target, seen) Then Return True
                Next
            Next
            Return False
        End Function

        Public ReadOnly Property Row As Integer Implements IRange.Row
            Get
                Return top
            End Get
        End Property

        Public ReadOnly Property RowCount As Integer Implements IRange.RowCount
            Get
                Return bottom - top + 1
            End Get
        End Property

        Public ReadOnly Property ColumnCount As Integer Implements IRange.ColumnCount
            Get
                Return right - left + 1
            End Get
        End Property

        Public ReadOnly Property EntireRow As IRange Implements IRange.EntireRow
            Get
                Return New Range(sheet, top, 0, bottom, MaxColumn)
            End Get
        End Property

        Public ReadOnly Property EntireColumn As IRange Implements IRange.EntireColumn
            Get
                Return New Range(sheet, 0, left, MaxRow, right)
            End Get
        End Property

        ' Cells below move up with their formats; ClosedXML shifts the formula references.
        Public Sub Delete(shift As DeleteShiftDirection) Implements IRange.Delete
            If left = 0 AndAlso right = MaxColumn Then
                sheet.XL.Rows(top + 1, bottom + 1).Delete()
            Else
                sheet.XL.Range(top + 1, left + 1, bottom + 1, right + 1).Delete(XLShiftDeletedCells.ShiftCellsUp)
            End If
            sheet.Book.OnChanged()
        End Sub

        Public Sub Insert(shift As InsertShiftDirection) Implements IRange.Insert
            If left = 0 AndAlso right = MaxColumn Then
                sheet.XL.Row(top + 1).InsertRowsAbove(bottom - top + 1)
            Else
                sheet.XL.Range(top + 1, left + 1, bottom + 1, right + 1).InsertRowsAbove(bottom - top + 1)
            End If
            sheet.Book.OnChanged()
        End Sub

        ' Each column gets as wide as its longest displayed text, in characters.
        Public Sub AutoFit() Implements IRange.AutoFit
            ' Widths come from counting characters rather than from measuring the text in its font
            ' as SpreadsheetGear does, and row heights are never fitted, even when this is an
            ' EntireRow range.
            For c = left + 1 To Math.Min(right + 1, sheet.UsedColumns)
                Dim widest = 0
                For r = top + 1 To Math.Min(bottom + 1, sheet.UsedRows)
                    widest = Math.Max(widest, TextOf(sheet.XL.Cell(r, c), sheet.Book.Culture).Length)
                Next
                If widest > 0 Then sheet.XL.Column(c).Width = widest + 1
            Next
            sheet.Book.OnChanged()
        End Sub

        ' In characters, as in Excel.
        Public Property ColumnWidth As Double Implements IRange.ColumnWidth
            Get
                Return sheet.XL.Column(left + 1).Width
            End Get
            Set(value As Double)
                sheet.XL.Columns(left + 1, right + 1).Width = value
                sheet.Book.OnChanged()
            End Set
        End Property

        Public ReadOnly Property Font As IFont Implements IRange.Font
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Interior As IInterior Implements IRange.Interior
            Get
                Return Me
            End Get
        End Property

        Private Property FontColor As Color Implements IFont.Color
            Get
                Return ToColor(Cell.Style.Font.FontColor)
            End Get
            Set(value As Color)
                Style.Font.FontColor = XLColor.FromColor(value)
                sheet.Book.OnChanged()
            End Set
        End Property

        ' Color.Empty (Nothing) is no fill.
        Private Property FillColor As Color Implements IInterior.Color
            Get
                Return FillOf(Cell)
            End Get
            Set(value As Color)
                Style.Fill.BackgroundColor = If(value.IsEmpty, XLColor.NoColor, XLColor.FromColor(value))
                sheet.Book.OnChanged()
            End Set
        End Property

        Friend Shared Function FillOf(cell As IXLCell) As Color
            Return If(cell.Style.Fill.PatternType = XLFillPatternValues.None, Color.Empty, ToColor(cell.Style.Fill.BackgroundColor))
        End Function

        ' Theme colours have no fixed value here and read as Empty.
        Friend Shared Function ToColor(c As XLColor) As Color
            Return If(c.ColorType = XLColorType.Theme, Color.Empty, Color.FromArgb(c.Color.ToArgb()))
        End Function

        ' Activates the sheet, makes this the selection and tells the views.
        Public Sub [Select]() Implements IRange.Select
            sheet.XL.SetTabActive()
            Cell.SetActive()
            sheet.Book.OnSelected(Me)
        End Sub
    End Class

End Namespace
