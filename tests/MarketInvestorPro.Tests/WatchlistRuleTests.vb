''' <summary>The checks that guard the watchlist jobs and the closing of the window.</summary>
Public Class WatchlistRuleTests
    <Fact>
    Public Sub Watchlist_Guards_RefuseDuplicatesEndsOfListAndCancelledRemovals()
        Run(Sub()
                Dim main = StartApp()
                main.btnMark.PerformClick()
                Assert.NotEqual(SpreadsheetGear.Colors.LightGreen, Watch(main)("A3:E3").Interior.Color)
                ' The reply is queued before the button is pressed, so the new-stock form is
                ' answered when it opens.
                Reply(Sub(f)
                          Dim dlg = CType(f, frmNewStock)
                          dlg.txtSymbol.Text = "MSFT"
                          ' Wait until the lookup lists exactly one match before pressing OK.
                          WaitFor(Function() dlg.dgStocks.Rows.Count = 1)
                          Reply("OK")
                          Click(dlg.btnOK)
                          dlg.Close()
                      End Sub)
                main.btnNewStock.PerformClick()
                Assert.Equal("This item already exists in Watchlist", Seen.Last())
                ' Row 7 is the row after GSAT, the last of the five stocks in rows 2 to 6, so it
                ' stays blank when the duplicate is refused.
                Assert.Equal("", Watch(main)(7, 0).Text)

                ' A header row selects nothing.
                Settle(main)
                Dim before = currSym
                Watch(main)(1, 0).Select()
                Assert.Equal(before, currSym)
                ' The fetch timer staying off shows that no data load was started either.
                Assert.False(main.tmrFetchData.Enabled)
                SelectStock(main, 2)
                Reply("OK")
                main.btnMoveUp.PerformClick()
                Assert.Equal("This is the top of the list already", Seen.Last())
                ' Row 6 holds GSAT, the last stock.
                SelectStock(main, 6)
                Reply("OK")
                main.btnMoveDown.PerformClick()
                Assert.Equal("This is the bottom of the list already", Seen.Last())
                Assert.Equal("GSAT", Watch(main)(6, 0).Text)

                ' No declines the removal, and OK closes the cancellation notice.
                Reply("No")
                Reply("OK")
                main.btnRemStock.PerformClick()
                Assert.Equal("Operation Cancelled", Seen.Last())
                ShowPortfolio(main)
                ' An open GSAT trade makes the removal ask the open-trade question too.
                Trade(main, True, 100, 10, "Yes")
                main.tabMain.SelectedTab = main.MetroSetSetTabPage1
                ' Answers are used in order: Yes to the first prompt, No to the open-trade
                ' question, OK to the cancellation notice.
                Reply("Yes")
                Reply("No")
                Reply("OK")
                main.btnRemStock.PerformClick()
                Assert.Equal({"GSAT is currently an open trade in Portfolio, are you sure you want to remove it from the Watchlist?", "Operation Cancelled"}, Seen.Skip(Seen.Count - 2))
                Assert.Equal("GSAT", Watch(main)(6, 0).Text)
                Assert.DoesNotContain(Seen, Function(s) s.StartsWith("UNEXPECTED"))
            End Sub)
    End Sub

    <Fact>
    Public Sub Close_Offline_SaysTheLicenceCannotBeReleased()
        Run(Sub()
                Dim main = StartApp()
                Offline()
                ' The connection is restored in Finally even if closing throws.
                Try
                    ' OK answers the licence message shown on close.
                    Reply("OK")
                    main.Close()
                Finally
                    Online()
                End Try
                Assert.StartsWith("Could not release CumulusGate license - no internet connection could be established.", Seen.Last())
            End Sub)
    End Sub
End Class
