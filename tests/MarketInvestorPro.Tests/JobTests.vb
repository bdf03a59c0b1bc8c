''' <summary>One test per job of the program, driven from its entry as a user drives it.</summary>
Public Class JobTests
    <Fact>
    Public Sub Start_Unlicensed_ShowsLicenceDialogAndLocksFeatures()
        Run(Sub()
                Reply(Sub(f) f.Close())
                Dim main = StartApp(licensed:=False)
                Assert.Contains("|   Not Licensed", main.Text)
                Assert.Equal("AAPL", main.WorkbookView1.ActiveWorkbook.Worksheets(0).Cells(2, 0).Text)
                Assert.Equal("Apple Inc.", main.WorkbookView1.ActiveWorkbook.Worksheets(0).Cells(2, 1).Text)
                Assert.False(main.rbpWatch.Enabled)
                Assert.True(main.rbpApp.Enabled)
            End Sub)
    End Sub
End Class
