''' <summary>
''' Runs Form1's menu commands through the Harness: loading an edited copy of the main lineup file,
''' opening the two help text windows with their files present or deleted, and hiding and reshowing
''' the intro picture. Each test checks the outcome by reading private fields, control texts and the
''' message-box alerts the Harness collects.
''' </summary>
Public Class MenuTests

    ''' <summary>
    ''' Reads the main data copied into the test folder, applies change to the whole text and saves
    ''' the result as a separate file, so the copy the form loaded at startup stays untouched and
    ''' the returned path can be handed to loadM.
    ''' </summary>
    Private Shared Function MainCopy(dir As String, change As Func(Of String, String)) As String
        Dim drj = Path.Combine(dir, "chan88-Main-Test.drj")
        File.WriteAllText(drj, change(File.ReadAllText(Path.Combine(dir, "chan88-Main-FiOS.telrenex"))))
        Return drj
    End Function

    <Fact>
    Public Sub OpenMainLoadsALineupFile()
        Using h As New Harness()
            ' The replacements rename the channel at category 7, slot 2, change its number pair to
            ' 333 and 833, and change the SPlab label, so the checks below can only pass if the
            ' new file was read.
            h.Run("loadM", MainCopy(h.Dir, Function(t) t.Replace("MSNBC", "MSNBC West").Replace("103,603", "333,833").Replace("SPlab=FiOS TV", "SPlab=Test TV")))
            Assert.Empty(h.Alerts)
            Assert.Equal("MSNBC West", CType(h.F("genam"), String(,))(7, 2))
            Assert.Equal(333, CType(h.F("genumSD"), Short(,))(7, 2))
            Assert.Equal("Test TV", h.C("idLab").Text)
            ' Replacing the header marker makes the file fail the format check; the load reports
            ' this in a message box.
            h.Run("loadM", MainCopy(h.Dir, Function(t) t.Replace("TELRENEX", "OTHER")))
            Assert.Contains("Action Performed: Main data file not found or bad format -- loading stopped", h.Alerts)
        End Using
    End Sub

    <Fact>
    Public Sub HelpItemsShowTheirFiles()
        Using h As New Harness()
            h.Click("MenuItemH1")
            h.Click("MenuItemH2")
            ' Both help windows match TypeOf FormH, so FormL derives from FormH, and the order of
            ' OpenForms follows the order of the two clicks.
            Dim shown = Application.OpenForms.Cast(Of Form).Where(Function(f) TypeOf f Is Channel88.FormH).ToArray()
            Assert.Equal({"FormH", "FormL"}, shown.Select(Function(f) f.GetType().Name))
            Assert.Equal(File.ReadAllText("Chan88-user_guide.txt"), shown(0).Controls(0).Text)
            Assert.Equal(File.ReadAllText("DrElsavex-EULA.txt"), shown(1).Controls(0).Text)
            Assert.Contains("Copyright(c) 2009-12", shown(1).Controls(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub HelpItemsWithTheFileMissingOpenNoWindow()
        Using h As New Harness(edit:=Sub(d)
                                         File.Delete(Path.Combine(d, "Chan88-user_guide.txt"))
                                         File.Delete(Path.Combine(d, "DrElsavex-EULA.txt"))
                                     End Sub)
            h.Click("MenuItemH1")
            h.Click("MenuItemH2")
            Assert.Equal({"File Alert!: User Guide file not found; please read the User Guide on the Dr Elsavex web site",
                          "File Alert!: EULA file not found; please read the license on the Dr Elsavex web site"}, h.Alerts)
            ' Only the main form remains open, so neither item created a window once its file was
            ' gone.
            Assert.Equal(1, Application.OpenForms.Count)
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTheIntroPictureAndAClickHidesIt()
        Using h As New Harness()
            Dim intro = h.C("IntroBox")
            ' OnClick is protected, so reflection is used to raise the picture box's Click event
            ' as a user click would.
            Dim click = GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            ' A click hides the intro picture; the About item must then bring it back, and a
            ' second click hides it again.
            click.Invoke(intro, {EventArgs.Empty})
            Assert.False(intro.Visible)
            h.Click("MenuItemH3")
            Assert.True(intro.Visible)
            click.Invoke(intro, {EventArgs.Empty})
            Assert.False(intro.Visible)
        End Using
    End Sub

End Class
