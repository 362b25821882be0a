''' <summary>
''' Clicks the two Database menu items and checks that each reports its count in a message box, and
''' that the main menu keeps its three top-level entries.
''' </summary>
Public Class DatabaseTests

    <Fact>
    Public Sub DatabaseMenuShowsTheLoadedCounts()
        Using h As New Harness()
            h.Click("MenuItemD1")
            h.Click("MenuItemD2")
            Assert.Equal({"Database Size: No. of Channels = 46", "Database Size: No. of Shows = 13"}, h.Alerts)
            Assert.Equal({"File", "Database", "Help"}, CType(h.F("MainMenu1"), MainMenu).MenuItems.Cast(Of MenuItem).Select(Function(mi) mi.Text))
        End Using
    End Sub

End Class
