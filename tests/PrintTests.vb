''' <summary>
''' Patches one channel's numbers through the change button, then runs print preview and checks that
''' the favorites keep their shipped numbers, while the patched channel is listed under PATCHES with
''' 300 and 800.
''' </summary>
Public Class PrintTests

    <Fact>
    Public Sub PrintPreviewListsFavoritesAndPatchesWithTheirOwnNumbers()
        Using h As New Harness()
            h.Pick(7, 2)
            Dim chg = CType(h.F("ChgBtn"), Button)
            chg.PerformClick()
            h.C("ChSDbox").Text = "300"
            h.C("ChHDbox").Text = "800"
            chg.PerformClick()
            h.Click("MenuItemF4")
            Dim preview = Assert.Single(h.Alerts)
            Assert.StartsWith("Print Preview: FAVORITES (SD, HD)", preview)
            Assert.Contains("CNN" & vbTab & "  100   600" & vbCrLf, preview)
            Assert.Contains("ESPN2" & vbTab & "  74   574" & vbCrLf, preview)
            Assert.Contains("PATCHES (SD, HD)" & vbCrLf & "==============" & vbCrLf & "MSNBC" & vbTab & " 300 800" & vbCrLf, preview)
        End Using
    End Sub

End Class
