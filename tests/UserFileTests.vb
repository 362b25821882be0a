''' <summary>
''' Tests loading and saving the user data file, which holds favorites, checks and channel patches.
''' A save round trip compares the saved file with the shipped one line by line and then reloads it.
''' Other tests corrupt the header, a favorite or the checks section, fill the patch table, or make
''' a save fail partway. Every test runs with the DEMO gate turned off.
''' </summary>
Public Class UserFileTests

    Private Shared Function UserFile(dir As String) As String
        Return Path.Combine(dir, "chan88-User-FiOS.telrenex")
    End Function

    ''' <summary>
    ''' Builds an edit action for the Harness that rewrites the copied user file before the form
    ''' reads it.
    ''' </summary>
    Private Shared Function EditUser(change As Func(Of String, String)) As Action(Of String)
        Return Sub(d) File.WriteAllText(UserFile(d), change(File.ReadAllText(UserFile(d))))
    End Function

    <Fact>
    Public Sub SavedUserDataLoadsBackTheSame()
        Dim saved As String()
        Dim shipped As String()
        Using h As New Harness(demo:=False)
            shipped = File.ReadAllLines(UserFile(h.Dir))
            ' Adds variant 1 of category 4, channel 1 to the favorites, then patches category 7,
            ' channel 2; ChgBtn is clicked once before and once after the numbers are typed.
            h.Pick(4, 1, 1)
            CType(h.F("AddBton"), Button).PerformClick()
            h.Pick(7, 2)
            CType(h.F("ChgBtn"), Button).PerformClick()
            h.C("ChSDbox").Text = "300"
            h.C("ChHDbox").Text = "800"
            CType(h.F("ChgBtn"), Button).PerformClick()
            CType(h.F("SavBtn"), Button).PerformClick()
            Assert.Equal({"Action Performed: Data  Saved"}, h.Alerts)
            saved = File.ReadAllLines(UserFile(h.Dir))
        End Using
        ' Only index 6 and the lines from index 25 on may differ from the shipped file: the
        ' favorites line gains the new entry and the patch section gains one row.
        Assert.Equal(shipped.Take(6), saved.Take(6))
        Assert.Equal("""$0700"",""%11000101"",""%04010001"",""##""", saved(6))
        Assert.Equal(shipped.Skip(7).Take(18), saved.Skip(7).Take(18))
        ' The new patch row holds the numbers 300 and 800, then category 7 and channel 2, and the
        ' section's end marker follows it.
        Assert.Equal({"0,300,800,7,2,""#""", """##"""}, saved.Skip(25).Take(2))
        Using h As New Harness(demo:=False, edit:=Sub(d) File.WriteAllLines(UserFile(d), saved))
            Assert.Empty(h.Alerts)
            ' Reloading the saved file brings back three favorites with the new one third, and fav
            ' row 2 holds its category 4 and channel 1.
            Assert.Equal({"CNN", "ESPN2", "HBO2"}, h.Items("FavBox"))
            Dim fav = CType(h.F("fav"), Byte(,))
            Assert.Equal({4, 1, 0, 1}, {fav(2, 0), fav(2, 1), fav(2, 2), fav(2, 3)})
            Assert.Equal(1, CInt(h.F("plen")))
            Assert.Equal(300, CType(h.F("genumSD"), Short(,))(7, 2))
            Assert.Equal(1, CType(h.F("chex"), Byte(,))(14, 1))
            h.Pick(7, 2)
            ' Selecting the patched channel shows its patched numbers instead of the shipped ones.
            Assert.Equal({"300", "800"}, {h.C("SDnum").Text, h.C("HDnum").Text})
        End Using
    End Sub

    <Theory>
    <InlineData("""TELRENEX File/Channel 88""", """Other File""")>
    <InlineData("Fid=User", "Fid=Main")>
    Public Sub BadHeaderIsRefused(part As String, other As String)
        ' Each replacement breaks one part of the header, either the file-type text or the Fid
        ' field, so nothing from the user file is kept and both lengths stay zero.
        Using h As New Harness(demo:=False, edit:=EditUser(Function(t) t.Replace(part, other)))
            Assert.Contains("File Error!: error: User Data not loaded", h.Alerts)
            Assert.Equal({0, 0}, {CInt(h.F("favlen")), CInt(h.F("plen"))})
        End Using
    End Sub

    <Fact>
    Public Sub FavoriteOutsideTheCategoriesIsRefused()
        Using h As New Harness(demo:=False, edit:=EditUser(Function(t) t.Replace("$0700", "$1500")))
            Assert.Contains("File Error!: invalid Fav data: cat", h.Alerts)
        End Using
    End Sub

    <Fact>
    Public Sub MissingChecksComeBackChecked()
        ' Removes everything from the <chex> marker up to, but not including, the <patches>
        ' marker, so the file has no checks section.
        Dim noChex = Function(t As String)
                         Dim a = t.IndexOf("""<chex>""")
                         Return t.Remove(a, t.IndexOf("""<patches>""") - a)
                     End Function
        Using h As New Harness(demo:=False, edit:=EditUser(noChex))
            Assert.Contains("File Error!: missing checks", h.Alerts)
            Dim chex = CType(h.F("chex"), Byte(,))
            Dim genlen = CType(h.F("genlen"), Byte())
            ' With the section gone, every channel in all 15 categories must come back checked;
            ' genlen gives each category's channel count.
            For i = 0 To 14
                For j = 0 To genlen(i) - 1
                    Assert.Equal(1, chex(i, j))
                Next
            Next
        End Using
    End Sub

    <Fact>
    Public Sub AFullPatchTableLoadsEveryRow()
        ' Builds 100 patch rows, each with its own number, category i Mod 15 and channel i \ 15;
        ' for example i = 31 gives number 32, category 1, channel 2.
        Dim rows = String.Concat(Enumerable.Range(0, 100).Select(Function(i) vbLf & "0," & (i + 1) & ",-1," & (i Mod 15) & "," & (i \ 15) & ",""#"""))
        Using h As New Harness(demo:=False, edit:=EditUser(Function(t) t.Replace("""<patches>""", """<patches>""" & rows)))
            Assert.Empty(h.Alerts)
            ' All 100 rows must be kept, none dropped at the table's end.
            Assert.Equal(100, CInt(h.F("plen")))
        End Using
    End Sub

    <Fact>
    Public Sub ASaveThatFailsPartwayIsReportedNotSaved()
        ' A category of 40 channels, the most it holds, has no slot for the extra check savdata writes.
        Dim full = Sub(d As String)
                       Dim main = Path.Combine(d, "chan88-Main-FiOS.telrenex")
                       ' One channel name becomes 38 lines, which adds 37 channels.
                       File.WriteAllText(main, File.ReadAllText(main).Replace("Bravo", String.Join(vbLf, Enumerable.Range(1, 38).Select(Function(i) "Ch" & i))))
                   End Sub
        Using h As New Harness(demo:=False, edit:=full)
            h.Pick(7, 1)
            CType(h.F("AddBton"), Button).PerformClick()
            CType(h.F("SavBtn"), Button).PerformClick()
            ' The failed save is reported in the last alert, after any that came before it.
            Assert.Equal("Action Performed: Data NOT Saved", h.Alerts.Last())
        End Using
    End Sub

End Class
