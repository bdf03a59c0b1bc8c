' Stand-in for the SpreadsheetGear library (not served here): only the members MarketInvestorPro calls.
' The public surface: interfaces, enums, colours and the factory. The work is done over ClosedXML.
Namespace SpreadsheetGear

    Public NotInheritable Class Factory
        Private Sub New()
        End Sub

        Public Shared Function GetWorkbook(filename As String) As IWorkbook
            Return GetWorkbook(filename, CultureInfo.GetCultureInfo("en-US"))
        End Function

        ' Reads the whole file at once, so the file is free again on return.
        Public Shared Function GetWorkbook(filename As String, culture As CultureInfo) As IWorkbook
            Return New Workbook(File.ReadAllBytes(filename), filename, culture)
        End Function
    End Class

    Public Interface IWorkbook
        ReadOnly Property Worksheets As IWorksheets
        ReadOnly Property ActiveWorksheet As IWorksheet
        Sub Save()
        Sub SaveAs(filename As String, fileFormat As FileFormat)
        Sub Close()
    End Interface

    Public Interface IWorksheets
        Inherits IEnumerable
        Default ReadOnly Property Item(index As Integer) As IWorksheet
        Default ReadOnly Property Item(name As String) As IWorksheet
        ReadOnly Property Count As Integer
    End Interface

    Public Interface IWorksheet
        ReadOnly Property Cells As IRange
        ReadOnly Property UsedRange As IRange
        Property Name As String
        Sub Protect(password As String)
        Sub Unprotect(password As String)
        Sub CopyAfter(sheet As IWorksheet)
        Sub [Select]()
    End Interface

    Public Interface IRange
        Default ReadOnly Property Item(row As Integer, column As Integer) As IRange
        Default ReadOnly Property Item(address As String) As IRange
        ReadOnly Property Text As String
        Property Value As Object
        ReadOnly Property Row As Integer
        ReadOnly Property RowCount As Integer
        ReadOnly Property ColumnCount As Integer
        ReadOnly Property EntireRow As IRange
        ReadOnly Property EntireColumn As IRange
        Sub Delete(shift As DeleteShiftDirection)
        Sub Insert(shift As InsertShiftDirection)
        Sub AutoFit()
        Property ColumnWidth As Double
        ReadOnly Property Font As IFont
        ReadOnly Property Interior As IInterior
        Sub [Select]()
    End Interface

    Public Interface IFont
        Property Color As Color
    End Interface

    Public Interface IInterior
        Property Color As Color
    End Interface

    ' Plain ARGB values, so they compare equal to the colours read back from cells.
    Public NotInheritable Class Colors
        Private Sub New()
        End Sub

        Public Shared ReadOnly Black As Color = Color.FromArgb(Color.Black.ToArgb())
        Public Shared ReadOnly Blue As Color = Color.FromArgb(Color.Blue.ToArgb())
        Public Shared ReadOnly Red As Color = Color.FromArgb(Color.Red.ToArgb())
        Public Shared ReadOnly DarkGray As Color = Color.FromArgb(Color.DarkGray.ToArgb())
        Public Shared ReadOnly LightGreen As Color = Color.FromArgb(Color.LightGreen.ToArgb())
    End Class

    ' Excel8 is written as OpenXML too; files are told apart by their content when read.
    Public Enum FileFormat
        OpenXMLWorkbook
        CSV
        Excel8
    End Enum

    Public Enum DeleteShiftDirection
        Up
    End Enum

    Public Enum InsertShiftDirection
        Down
    End Enum

    Public Enum ValueError
        Value
    End Enum

End Namespace

Namespace SpreadsheetGear.CustomFunctions

    ' A worksheet function written in .NET; MarketInvestorPro declares one and never registers it.
    Public MustInherit Class [Function]
        Protected Sub New(name As String, volatility As Volatility, returnType As ValueType)
        End Sub

        Public MustOverride Sub Evaluate(arguments As IArguments, result As IValue)
    End Class

    Public Interface IArguments
        ReadOnly Property Count As Integer
        Function GetNumber(index As Integer) As Double
    End Interface

    Public Interface IValue
        Property Number As Double
        Property [Error] As ValueError
    End Interface

    Public Enum Volatility
        Invariant
    End Enum

    Public Enum ValueType
        Number
    End Enum

End Namespace
