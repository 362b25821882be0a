''' <summary>
''' The first test follows one patch: a first Change click opens the SD and HD boxes holding the
''' current numbers, an out-of-range number is refused, valid numbers make one patch, changing the
''' same channel again overwrites that patch, and Restore empties the list. The second test checks
''' that, in demo mode, each file function raises only the demo alert and leaves the user file
''' unchanged.
''' </summary>
Public Class ChangeTests

    <Fact>
    Public Sub ChangeRecordsReplacesAndRestoresPatches()
        Using h As New Harness()
            Dim chg = CType(h.F("ChgBtn"), Button)
            h.Pick(7, 2)
            chg.PerformClick()
            Assert.True(h.C("ChSDbox").Visible)
            Assert.Equal({"16", "516"}, {h.C("ChSDbox").Text, h.C("ChHDbox").Text})
            h.C("ChSDbox").Text = "10000"
            chg.PerformClick()
            Assert.Equal({"Action Denied!: invalid channel number"}, h.Alerts)
            h.C("ChSDbox").Text = "300"
            h.C("ChHDbox").Text = "800"
            chg.PerformClick()
            Assert.Equal({"300", "800"}, {h.C("SDnum").Text, h.C("HDnum").Text})
            Assert.Equal(1, CInt(h.F("plen")))
            Assert.True(h.C("SavBtn").Enabled)
            Assert.True(h.C("RestBtn").Enabled)
            h.Pick(7, 0)
            h.Pick(7, 2)
            chg.PerformClick()
            h.C("ChSDbox").Text = "301"
            chg.PerformClick()
            Assert.Equal(1, CInt(h.F("plen")))
            ' Column 1 of a patch row is the SD number, the same layout PrintFav reads, so 301
            ' shows the old row was overwritten.
            Assert.Equal(301, CType(h.F("pnum"), Short(,))(0, 1))
            CType(h.F("RestBtn"), Button).PerformClick()
            Assert.Equal(0, CInt(h.F("plen")))
        End Using
    End Sub

    <Fact>
    Public Sub DemoGateRefusesFileFunctionsAndWritesNothing()
        Using h As New Harness()
            Dim userFile = Path.Combine(h.Dir, "chan88-User-FiOS.telrenex")
            Dim before = File.ReadAllText(userFile)
            h.Pick(4, 1, 2)
            CType(h.F("AddBton"), Button).PerformClick()
            CType(h.F("SavBtn"), Button).PerformClick()
            For Each item In {"MenuItemF2", "MenuItemF1_2", "MenuItemF3_1", "MenuItemF3_2"}
                h.Click(item)
            Next
            ' Five alerts: one for Save and one per menu item, so the Add click raises none.
            Assert.Equal(Enumerable.Repeat("DEMO Alert: Demo does not include this File function", 5), h.Alerts)
            Assert.Equal(before, File.ReadAllText(userFile))
        End Using
    End Sub

End Class
