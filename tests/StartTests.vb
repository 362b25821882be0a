Public Class StartTests

    <Fact>
    Public Sub LoadsTheShippedDataWithNoAlert()
        Using h As New Harness()
            Assert.Empty(h.Alerts)
            Assert.Equal(15, h.Lst("CatBox").Items.Count)
            Assert.Equal("FiOS TV", h.C("idLab").Text)
            Assert.Equal("Chan Data Ver 2016.06", h.C("DverLab").Text)
            Assert.Equal("Show Ver 2016.06", h.C("ShverLab").Text)
            Assert.Equal("No. Channels =" & CStr(h.F("gvlen")), h.C("NchLab").Text)
            Assert.True(CShort(h.F("gvlen")) > 0)
            Assert.Equal("No. Shows =" & CStr(h.F("shlen")), h.C("NshoLab").Text)
            Assert.Equal({"CNN", "ESPN2"}, h.Items("FavBox"))
        End Using
    End Sub

End Class
