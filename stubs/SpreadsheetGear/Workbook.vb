' Stand-in for the SpreadsheetGear library (not served here): only the members MarketInvestorPro calls.
' A workbook (also its own sheet collection) and a worksheet, over ClosedXML. CSV files become one sheet.

Namespace SpreadsheetGear

    Friend NotInheritable Class Workbook
        Implements IWorkbook, IWorksheets

        Friend ReadOnly XL As XLWorkbook
        Friend ReadOnly Culture As CultureInfo
        Private path As String
        Private format As FileFormat

        ' For the views that show this workbook.
        Friend Event Changed()
        Friend Event Selected(range As IRange)
        Friend Event Closed()

        ' No bytes gives a new workbook with one empty sheet.
        Friend Sub New(bytes As Byte(), path As String, culture As CultureInfo)
            Me.path = path
            Me.Culture = culture
            If bytes Is Nothing Then
                XL = New XLWorkbook()
                XL.AddWorksheet("Sheet1")
            ElseIf bytes.Length > 1 AndAlso bytes(0) = &H50 AndAlso bytes(1) = &H4B Then ' "PK": a zip, so OpenXML
                XL = New XLWorkbook(New MemoryStream(bytes))
            Else
                XL = New XLWorkbook()
                format = FileFormat.CSV
                ReadCsv(XL.AddWorksheet(IO.Path.GetFileNameWithoutExtension(path)), New StreamReader(New MemoryStream(bytes), True).ReadToEnd())
            End If
        End Sub

        ' Each field is taken as if typed into its cell.
        Private Sub ReadCsv(sheet As IXLWorksheet, text As String)
            Dim row = 1, column = 1, quoted = False
            Dim field As New StringBuilder()
            Dim put = Sub()
                          If field.Length > 0 Then Range.SetTyped(sheet.Cell(row, column), field.ToString(), Culture)
                          field.Clear()
                      End Sub
            For i = 0 To text.Length - 1
                Dim ch = text(i)
                If quoted Then
                    If ch <> """"c Then
                        field.Append(ch)
                    ElseIf i + 1 < text.Length AndAlso text(i + 1) = """"c Then
                        field.Append(ch)
                        i += 1
                    Else
                        quoted = False
                    End If
                ElseIf ch = """"c Then
                    quoted = True
                ElseIf ch = ","c Then
                    put()
                    column += 1
                ElseIf ch = ControlChars.Lf Then
                    put()
                    row += 1
                    column = 1
                ElseIf ch <> ControlChars.Cr Then
                    field.Append(ch)
                End If
            Next
            put()
        End Sub

        ' The active sheet as displayed text, quoted where needed.
        Private Sub WriteCsv()
            Dim sheet As New Worksheet(Me, ActiveSheet())
            Dim csv As New StringBuilder()
            For r = 1 To sheet.UsedRows
                For c = 1 To sheet.UsedColumns
                    Dim text = Range.TextOf(sheet.XL.Cell(r, c), Culture)
                    If text.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then text = """" & text.Replace("""", """""") & """"
                    csv.Append(If(c > 1, ",", "")).Append(text)
                Next
                csv.Append(vbCrLf)
            Next
            File.WriteAllText(path, csv.ToString())
        End Sub

        ' The stream stays open: ClosedXML reads the stream it last saved to when it saves again.
        Friend Function ToBytes() As Byte()
            Dim stream As New MemoryStream()
            XL.SaveAs(stream)
            Return stream.ToArray()
        End Function

        Friend Function ActiveSheet() As IXLWorksheet
            Return If(XL.Worksheets.FirstOrDefault(Function(s) s.TabActive), XL.Worksheet(1))
        End Function

        Friend Sub OnChanged()
            RaiseEvent Changed()
        End Sub

        Friend Sub OnSelected(range As IRange)
            RaiseEvent Selected(range)
        End Sub

        Public ReadOnly Property Worksheets As IWorksheets Implements IWorkbook.Worksheets
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property ActiveWorksheet As IWorksheet Implements IWorkbook.ActiveWorksheet
            Get
                Return New Worksheet(Me, ActiveSheet())
            End Get
        End Property

        ' Writes back to the file it came from (or was last saved as), in that format.
        Public Sub Save() Implements IWorkbook.Save
            If format = FileFormat.CSV Then
                WriteCsv()
            Else
                File.WriteAllBytes(path, ToBytes())
            End If
        End Sub

        Public Sub SaveAs(filename As String, fileFormat As FileFormat) Implements IWorkbook.SaveAs
            path = filename
            format = fileFormat
            Save()
        End Sub

        Public Sub Close() Implements IWorkbook.Close
            XL.Dispose()
            RaiseEvent Closed()
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As IWorksheet Implements IWorksheets.Item
            Get
                Return New Worksheet(Me, XL.Worksheet(index + 1))
            End Get
        End Property

        ' By name, ignoring case; Nothing when there is no such sheet.
        Default Public ReadOnly Property Item(name As String) As IWorksheet Implements IWorksheets.Item
            Get
                Dim sheet As IXLWorksheet = Nothing
                Return If(XL.TryGetWorksheet(name, sheet), New Worksheet(Me, sheet), Nothing)
            End Get
        End Property

        Public ReadOnly Property Count As Integer Implements IWorksheets.Count
            Get
                Return XL.Worksheets.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return XL.Worksheets.OrderBy(Function(s) s.Position).Select(Function(s) New Worksheet(Me, s)).GetEnumerator()
        End Function
    End Class

    Friend NotInheritable Class Worksheet
        Implements IWorksheet

        Friend ReadOnly Book As Workbook
        Friend ReadOnly XL As IXLWorksheet

        Friend Sub New(book As Workbook, sheet As IXLWorksheet)
            Me.Book = book
            XL = sheet
        End Sub

        ' The used range starts at A1 and ends at the last row and column holding something.
        Friend ReadOnly Property UsedRows As Integer
            Get
                Dim last = XL.LastRowUsed(XLCellsUsedOptions.Contents)
                Return If(last Is Nothing, 1, last.RowNumber())
            End Get
        End Property

        Friend ReadOnly Property UsedColumns As Integer
            Get
                Dim last = XL.LastColumnUsed(XLCellsUsedOptions.Contents)
                Return If(last Is Nothing, 1, last.ColumnNumber())
            End Get
        End Property

        Public ReadOnly Property Cells As IRange Implements IWorksheet.Cells
            Get
                Return New Range(Me, 0, 0, Range.MaxRow, Range.MaxColumn)
            End Get
        End Property

        ''' <summary>
        ''' Unlike SpreadsheetGear, whose UsedRange begins at the first used cell and also takes in
        ''' cells that carry only formatting, this stub counts cell contents alone.
        ''' </summary>
        Public ReadOnly Property UsedRange As IRange Implements IWorksheet.UsedRange
            Get
                Return New Range(Me, 0, 0, UsedRows - 1, UsedColumns - 1)
            End Get
        End Property

        Public Property Name As String Implements IWorksheet.Name
            Get
                Return XL.Name
            End Get
            Set(value As String)
                XL.Name = value
                Book.OnChanged()
            End Set
        End Property

        ' Protecting a protected sheet keeps its password.
        Public Sub Protect(password As String) Implements IWorksheet.Protect
            If Not XL.IsProtected Then XL.Protect(password)
        End Sub

        Public Sub Unprotect(password As String) Implements IWorksheet.Unprotect
            Try
                XL.Unprotect(password)
            Catch ex As ArgumentException ' another password: the sheet stays protected
            End Try
        End Sub

        ' A full copy (values, formulas, formats, widths) placed right after the given sheet.
        Public Sub CopyAfter(sheet As IWorksheet) Implements IWorksheet.CopyAfter
            Dim n = 1
            Do While Book.XL.Worksheets.Contains("Sheet" & n)
                n += 1
            Loop
            XL.CopyTo("Sheet" & n, DirectCast(sheet, Worksheet).XL.Position + 1)
            Book.OnChanged()
        End Sub

        Public Sub [Select]() Implements IWorksheet.Select
            XL.SetTabActive()
            Book.OnChanged()
        End Sub
    End Class

End Namespace
