' Builds plain-text reports from the favorites and patch tables and handles the database-size and
' help menu items. PrintFav writes its report into the shared printstr field, and the
' print-preview handler then shows that text. The database-size handlers overwrite printstr with
' their own messages. The help items open a form only when its text file exists in the current
' working directory.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub PrintFav()

        printstr = "FAVORITES (SD, HD)" + vbCrLf + "===============" + vbCrLf

        If favlen > 0 Then
            ' Each fav row holds four indices. The first two select the channel in genam, genumSD
            ' and genumHD. The last two select the variant numbers used when the name starts with
            ' "%".
            For i = 0 To favlen - 1
                ix = fav(i, 0)
                k = fav(i, 1)
                m = fav(i, 2)
                n = fav(i, 3)
                ' A favorite is a variant when its channel name starts with "%", as in FavBox.
                If genam(ix, k).StartsWith("%") Then zstr = varnumSD(m, n) & "   " & varnumHD(m, n) Else zstr = genumSD(ix, k) & "   " & genumHD(ix, k)
                len = favnam(i).Length
                ' Names shorter than 8 characters get a tab before the numbers to keep the columns
                ' aligned.
                If len < 8 Then ystr = vbTab & "  " Else ystr = "  "
                printstr = printstr & favnam(i) & ystr & zstr & vbCrLf
            Next i
        End If

        xstr = "PATCHES (SD, HD)" + vbCrLf + "==============" + vbCrLf

        If plen > 0 Then
            For i = 0 To plen - 1
                ' A nonzero value in column 0 marks a variant. Columns 1 and 2 are the SD and HD
                ' numbers, and a negative value prints as "--", so x=5, y=-1 gives "5 --".
                Var = (pnum(i, 0) <> 0)
                x = pnum(i, 1)
                y = pnum(i, 2)
                m = pnum(i, 3)
                n = pnum(i, 4)
                If Var Then wstr = varnam(m, n) Else wstr = genam(m, n)
                If x >= 0 Then zstr = x Else zstr = "--"
                If y >= 0 Then ystr = y Else ystr = "--"
                zstr = zstr & " " & ystr
                ' Names shorter than 10 characters get a tab so the numbers line up.
                If wstr.Length < 10 Then ystr = vbTab Else ystr = ""
                xstr = xstr & wstr & ystr & " " & zstr & vbCrLf
            Next i
        End If

        ' The patches section is appended after the favorites section, separated by a blank line.
        printstr = printstr + vbCrLf + vbLf + xstr

    End Sub

    Private Sub MenuItemF4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemF4.Click
        PrintFav()
        MsgBox(printstr, MsgBoxStyle.OkOnly, "Print Preview")
    End Sub

    Private Sub MenuItemD1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemD1.Click
        printstr = "No. of Channels = " & gvlen
        MsgBox(printstr, MsgBoxStyle.OkOnly, "Database Size")
    End Sub

    Private Sub MenuItemD2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemD2.Click
        printstr = "No. of Shows = " & shlen
        MsgBox(printstr, MsgBoxStyle.OkOnly, "Database Size")
    End Sub

    Private Sub MenuItemH1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemH1.Click
        Dim UserG As New FormH
        ' The relative file name is resolved against the current working directory, not the
        ' program's own folder.
        If File.Exists("Chan88-user_guide.txt") Then
            UserG.Show()
        Else
            Falert("User Guide file not found; please read the User Guide on the Dr Elsavex web site")
        End If
    End Sub

    Private Sub MenuItemH2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemH2.Click
        Dim EULA As New FormL
        If File.Exists("DrElsavex-EULA.txt") Then
            EULA.Show()
        Else
            Falert("EULA file not found; please read the license on the Dr Elsavex web site")
        End If
    End Sub

    Private Sub MenuItemH3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemH3.Click
        IntroBox_Init()
    End Sub

End Class
