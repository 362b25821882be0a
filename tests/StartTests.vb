''' <summary>
''' Checks Form1 right after it loads the shipped data: the category count, labels built from loaded
''' fields, the favorites list, and that the date label uses a fixed English month-name format even
''' under a day-first culture.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub LoadsTheShippedDataWithNoAlert()
        Using h As New Harness()
            Assert.Empty(h.Alerts)
            Assert.Equal(15, h.Lst("CatBox").Items.Count)
            Assert.Equal("FiOS TV", h.C("idLab").Text)
            Assert.Equal("Chan Data Ver 2016.06", h.C("DverLab").Text)
            Assert.Equal("Show Ver 2016.06", h.C("ShverLab").Text)
            ' The count labels must match the gvlen and shlen fields, so a label and the loaded
            ' table cannot drift apart.
            Assert.Equal("No. Channels =" & CStr(h.F("gvlen")), h.C("NchLab").Text)
            Assert.True(CShort(h.F("gvlen")) > 0)
            Assert.Equal("No. Shows =" & CStr(h.F("shlen")), h.C("NshoLab").Text)
            Assert.Equal({"CNN", "ESPN2"}, h.Items("FavBox"))
        End Using
    End Sub

    <Fact>
    Public Sub TheDateShowsUnderADayFirstCulture()
        ' The culture is saved here and restored in Finally so the change cannot reach the other
        ' tests, which the Harness makes run one at a time.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            Using h As New Harness()
                Assert.EndsWith(Today.ToString("MMM d, yyyy", Globalization.CultureInfo.InvariantCulture), h.C("DateLab").Text)
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

End Class
