''' <summary>
''' Checks channel browsing through the form's controls: picking a channel fills its name, numbers
''' and variants, and turning the demo off changes the numbers. It also checks that favorites refuse
''' generic names and duplicates, and that search lists matching names and variants.
''' </summary>
Public Class ChannelTests

    ''' <summary>
    ''' Returns the SD and HD numbers in that order, as the text of the two labels.
    ''' </summary>
    Private Shared Function Numbers(h As Harness) As String()
        Return {h.C("SDnum").Text, h.C("HDnum").Text}
    End Function

    <Fact>
    Public Sub PickingAChannelShowsItsNumbersAndVariants()
        Using h As New Harness()
            h.Pick(7, 0)
            Assert.Equal("CNN", h.C("ChNam").Text)
            Assert.Equal({"14", "514"}, Numbers(h))
            ' CNN has no variants, so the variant list stays empty and the button offers ADD.
            Assert.Empty(h.Items("ChVarBox"))
            Assert.Equal("ADD", h.C("AddBton").Text)
            Assert.True(h.C("AddBton").Enabled)
            h.Pick(4, 1)
            Assert.Equal("HBO", h.C("ChNam").Text)
            Assert.Equal({"HBO", "HBO2", "HBO Family"}, h.Items("ChVarBox"))
            h.Lst("ChVarBox").SelectedIndex = 1
            Assert.Equal({"101", "601"}, Numbers(h))
            Assert.Empty(h.Alerts)
        End Using
    End Sub

    <Fact>
    Public Sub BehindTheDemoGateNumbersComeFromTheMainFile()
        Using h As New Harness(demo:=False)
            h.Pick(7, 0)
            ' With the demo off, CNN reads 100 and 600 instead of the demo's 14 and 514.
            Assert.Equal({"100", "600"}, Numbers(h))
            h.Pick(4, 1, 1)
            Assert.Equal({"401", "901"}, Numbers(h))
            h.Pick(13, 1)
            Assert.Equal({"--", "--"}, Numbers(h))
        End Using
    End Sub

    <Fact>
    Public Sub FavoritesAddRefusePickAndDelete()
        Using h As New Harness()
            h.Pick(4, 1)
            CType(h.F("AddBton"), Button).PerformClick()
            h.Lst("ChVarBox").SelectedIndex = 1
            CType(h.F("AddBton"), Button).PerformClick()
            ' Only HBO2 was added, because the first click, with the generic HBO picked, is
            ' refused, as the first alert below shows.
            Assert.Equal({"CNN", "ESPN2", "HBO2"}, h.Items("FavBox"))
            h.Pick(7, 0)
            CType(h.F("AddBton"), Button).PerformClick()
            Assert.Equal({"Action Denied!: Generic name - choose Variant", "Action Denied!: already have CNN"}, h.Alerts)
            h.Lst("FavBox").SelectedIndex = 1
            ' Selecting the ESPN2 favorite sets the category, name and variant lists to 11, 0 and
            ' 1, and the button turns into DELETE.
            Assert.Equal({11, 0, 1}, {h.Lst("CatBox").SelectedIndex, h.Lst("ChNamBox").SelectedIndex, h.Lst("ChVarBox").SelectedIndex})
            Assert.Equal("ESPN2", h.C("ChVar").Text)
            Assert.Equal("DELETE", h.C("AddBton").Text)
            CType(h.F("AddBton"), Button).PerformClick()
            Assert.Equal({"CNN", "HBO2"}, h.Items("FavBox"))
        End Using
    End Sub

    <Fact>
    Public Sub ChannelSearchListsNamesAndVariantsAndPicksOne()
        Using h As New Harness()
            h.C("srchbox").Text = "tl"
            Assert.Equal({"TLC (13)", "TLC (9)"}, h.Items("srchListBox"))
            h.C("srchbox").Text = "zz"
            Assert.True(h.C("NomLab").Visible)
            h.C("srchbox").Text = "es"
            Assert.Equal({"ESPN", "ESPN2", "ESPNews"}, h.Items("srchListBox"))
            Assert.False(h.C("NomLab").Visible)
            h.Lst("srchListBox").SelectedIndex = 1
            ' Picking ESPN2 from the results lands on the same indices as picking it from
            ' favorites.
            Assert.Equal({11, 0, 1}, {h.Lst("CatBox").SelectedIndex, h.Lst("ChNamBox").SelectedIndex, h.Lst("ChVarBox").SelectedIndex})
            Assert.Empty(h.Alerts)
        End Using
    End Sub

End Class
