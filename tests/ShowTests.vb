''' <summary>
''' Checks the search box in show mode: matching at word starts, moving the category and channel
''' lists to the chosen show's station, refusing to search when the show table did not load, and
''' limiting both the channel and show search lists to sixty entries.
''' </summary>
Public Class ShowTests

    <Fact>
    Public Sub ShowSearchMatchesWordStartsAndPicksTheStation()
        Using h As New Harness()
            Assert.Equal("No. Shows =13", h.C("NshoLab").Text)
            CType(h.F("RadioShow"), RadioButton).Checked = True
            h.C("srchbox").Text = "sun"
            ' "sun" matches the start of any word, so a title that begins with it and one where it
            ' starts a later word are both listed.
            Assert.Equal({"Sunday Night Drama", "The Sun Rises"}, h.Items("srchListBox"))
            h.Lst("srchListBox").SelectedIndex = 1
            ' Choosing the second match moves the lists to category 4, channel 1, where that
            ' show's station sits in the shipped data.
            Assert.Equal({4, 1}, {h.Lst("CatBox").SelectedIndex, h.Lst("ChNamBox").SelectedIndex})
            Assert.Empty(h.Alerts)
        End Using
    End Sub

    <Fact>
    Public Sub ShowSearchRefusesAStationIndexOfFewerThanFive()
        Dim cut = Sub(d As String)
                      Dim f = Path.Combine(d, "chan88-Main-FiOS.telrenex")
                      Dim lines = File.ReadAllLines(f).ToList()
                      ' Keeps the file only up to the *** line and the four lines after it, then
                      ' ends it with ##.
                      Dim st = lines.IndexOf("***")
                      File.WriteAllLines(f, lines.Take(st + 5).Concat({"##"}))
                  End Sub
        Using h As New Harness(edit:=cut)
            ' The shortened file loads with no alert; the refusal appears only once a show search
            ' runs.
            Assert.Empty(h.Alerts)
            CType(h.F("RadioShow"), RadioButton).Checked = True
            h.C("srchbox").Text = "sun"
            Assert.Equal({"File Error!: can't search Shows: table not loaded"}, h.Alerts)
        End Using
    End Sub

    <Fact>
    Public Sub SearchesListNoMoreThanSixtyMatches()
        Dim many = Sub(d As String)
                       Dim main = Path.Combine(d, "chan88-Main-FiOS.telrenex")
                       ' Each call yields 31 names, from Ch a to Ch a+30, so the two replacements
                       ' add 62 channels starting with "ch", two more than the list shows.
                       Dim names = Function(a As Integer) String.Join(vbLf, Enumerable.Range(a, 31).Select(Function(i) "Ch" & i))
                       File.WriteAllText(main, File.ReadAllText(main).Replace("Bravo", names(1)).Replace("Nickelodeon", names(32)))
                       Dim shows = Path.Combine(d, "chan88-Shows.telrenex")
                       ' Appends 61 shows whose titles start with "Th" before the end marker, at
                       ' least one more than the list holds.
                       File.WriteAllText(shows, File.ReadAllText(shows).Replace("##", String.Concat(Enumerable.Range(1, 61).Select(Function(i) "The Show " & i & ",HBO" & vbLf)) & "##"))
                   End Sub
        Using h As New Harness(edit:=many)
            h.C("srchbox").Text = "ch"
            Assert.Equal(60, h.Items("srchListBox").Length)
            CType(h.F("RadioShow"), RadioButton).Checked = True
            h.C("srchbox").Text = "th"
            Assert.Equal(60, h.Items("srchListBox").Length)
            Assert.False(h.C("NomLab").Visible)
        End Using
    End Sub

End Class
