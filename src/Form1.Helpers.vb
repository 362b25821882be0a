Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.Math
Imports System.IO
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "--Form_Load"
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DemoLab.Visible = DEMO
        ' These colors are copied from the designer settings before anything repaints. resetSrch
        ' and rstcolors restore srchbox from them.
        boxcolorY = SDnum.BackColor
        boxcolorO = SDlab.BackColor
        IntroBox.BringToFront()
        versionLabel.Text = Version
        versionLabel.BringToFront()
        DemoLab.BringToFront()
        copyrt.Text = "Copyright(c) 2009-12"
        copyrt.BringToFront()
        Call IntroBox_Init()
        ' With REL set, file names carry no root and resolve against the current working
        ' directory.
        If REL Then file_root = ""
        xxstr = file_root & Loadfile
        Loadfilex0 = xxstr & "-ID" & filext
        LoadfilexS = xxstr & "-Shows" & filext
        load0()
        ' These names are built after load0 runs, so they use whatever MainID holds then.
        LoadfilexM = xxstr & "-Main-" & MainID & filext
        LoadfilexU = xxstr & "-User-" & MainID & filext

        Call loadM(LoadfilexM)
        Call loadS(LoadfilexS)
        Call loadU(LoadfilexU)

        '    get the current date
        mnth = 0
        day31 = 0
        day7 = 0
        yr = 0
        Try
            mnth = Month(Today)
            day31 = Day(Today)
            day7 = Weekday(Today)
            ' Weekday counts Sunday as 1, so this maps Monday to 1 through Sunday to 7, the index
            ' used into dow().
            If day7 < 2 Then
                day7 = 7
            Else
                day7 -= 1
            End If
            yr = Year(Today)
            ' Mons is indexed from 0, hence mnth - 1.
            datestr = dow(day7) & "   " & Mons(mnth - 1) & " " & CStr(day31) _
                        & ", " & CStr(yr)
            DateLab.Text = datestr
        Catch ex As Exception
            ' The second If sits inside the Then part of the first, so day31 is defaulted only
            ' when mnth was also 0. The next line ties yr to day7 the same way.
            If mnth = 0 Then mnth = 1 : If day31 = 0 Then day31 = 1
            If day7 = 0 Then day7 = 1 : If yr = 0 Then yr = 2008
            DateLab.Text = "<<date error>>"
        End Try

        CatNam.ForeColor = Color.White
        ChNam.ForeColor = Color.Black
        ChVar.ForeColor = Color.Black
        'set all 4 selection combo boxes
        'CatBox
        CatBox.Items.Clear()
        For i = 0 To catmax
            CatBox.Items.Add(catnames(i))
        Next i
        CatBox.Enabled = True

        'ChNamBox
        'done automatically
        ChNamBox.Enabled = True
        'ChVarBox
        'done automatically
        ChVarBox.Enabled = True
        AddBton.Enabled = False
        '    enable the num boxes to be set to the true values
        ChSDbox.Enabled = True
        ChHDbox.Enabled = True
        ChSDbox.Location = New Point(438, 148)
        ChHDbox.Location = New Point(506, 148)

    End Sub
#End Region

#Region "--introbox"
    '@#)-_ introbox
    Private Sub IntroBox_Click( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs _
                ) Handles IntroBox.Click
        IntroBox.Visible = False
        versionLabel.Location = New Point(120, 4)
        versionLabel.ForeColor = Color.DarkGray
        DemoLab.Location = New Point(264, 0)
        copyrt.Location = New Point(448, 408)
    End Sub
    Private Sub IntroBox_Init()
        IntroBox.Visible = True
        versionLabel.Location = New Point(222, 310)
        versionLabel.ForeColor = Color.DarkRed
        DemoLab.Location = New Point(243, 330)
        copyrt.Location = New Point(172, 366)
    End Sub
#End Region

#Region "--misc functions"
    '-- misc functions
    '-- limit a short number to a byte (0-255) 
    Private Function limbyt(ByVal dd As Short)
        ' ccx records whether clamping happened, e.g. 300 gives 255 with ccx True and -5 gives 0.
        If dd < 0 Or dd > 255 Then ccx = True Else ccx = False
        If dd < 0 Then dd = 0
        If dd > 255 Then dd = 255
        Return dd
    End Function
    '-- limit a short to a byte as above, returning an Integer
    Private Function limrad(ByVal dd As Short)
        Dim x As Integer
        If dd < 0 Or dd > 255 Then ccx = True Else ccx = False
        If dd < 0 Then dd = 0
        If dd > 255 Then dd = 255
        x = dd
        Return x
    End Function
    '-- limit a signed short number to a signed byte, (from -x to x)
    Private Function limra(ByVal dd As Short, ByVal x As Byte)
        If dd < -x Then dd = -x
        If dd > x Then dd = x
        Return dd
    End Function
    '-- limit a short to a byte (0-x)
    Private Function limra0(ByVal dd As Short, ByVal x As Byte)
        If dd < 0 Then dd = 0
        If dd > x Then dd = x
        Return dd
    End Function
    '-- absolute of a short, return the sign in "sign"
    Private Function abs(ByVal dd As Short)
        ' Zero counts as positive with sign 1, and -7 gives 7 with sign -1. Inside Form1 this
        ' member is used instead of Math.Abs.
        If dd < 0 Then dd = -dd : sign = -1 Else sign = 1
        Return dd
    End Function
    '-- pad with a leading 0 for 00-09 values only
    Private Function pad0(ByVal dd)
        Dim ee As String
        ee = CStr(dd)
        ' Any value below 10 gets the 0, so 7 gives "07" and -3 gives "0-3".
        If dd < 10 Then ee = "0" & ee
        Return ee
    End Function
    '-- get only the code portion of an ID (1-99)
    Private Function getcode(ByVal xs As String)
        Dim x As Short
        ' Reads characters 1 and 2, skipping the first, so "A07" gives 7. A string shorter than 3
        ' characters makes Substring throw.
        x = csh0(xs.Substring(1, 2))
        Return x
    End Function
    '-- convert a string to short with error trap
    Private Function csh0(ByVal xs As String)
        Dim x As Short
        ' -3 marks an empty string and -2 a failed conversion, including values outside the Short
        ' range. A real "-2" or "-3" input reads the same.
        If xs = "" Then Return -3
        Try
            x = CShort(xs)
        Catch
            x = -2
        End Try
        Return x
    End Function
    '-- check if a string converts to a valid byte-integer (0-255).
    '-- return an byte & a boolean
    Private Function isByte(ByVal xs As String)
        Dim x As Byte
        Try
            x = CByte(xs)
            cc = True
            ' A failure returns 0, which is also a valid byte, so callers must test cc.
            Return x
        Catch
            cc = False
            Return 0
        End Try
    End Function
    '-- dimesional ration in time parameters
    Private Sub dimsh(ByVal a As Short, ByVal n As Short)
        If a = 0 Or n = 0 Then
            zz = 0
        Else
            If a < 0 Then
                a = -a
                sign = -1
            Else
                sign = 1
            End If
            ' zz = sign*(|a|+n)/(|a|*(n+1)), e.g. a=2, n=3 gives 5/8 = 0.625 and a=-2 gives
            ' -0.625.
            zz = CSng((sign * (a + n)) / (a * (n + 1)))
        End If
    End Sub
    '-- sum up a Byte array, ar(0 to n)
    Private Function sumar(ByVal ar() As Byte, ByVal n As Byte)
        ' x and i are class fields and are overwritten here. ar must hold n+1 entries.
        x = 0
        For i = 0 To n
            x = x + ar(i)
        Next
        Return x
    End Function
    '-- copy an array "ar()", return ar(0 to  ln)
    Private Function cpyarb(ByRef ar() As Byte, ByVal ln As Byte)
        Dim b() As Byte
        Dim i As Byte
        ReDim b(ln)
        ' With ln below 2 the caller's own array comes back, not a copy. Otherwise b has ln+1
        ' slots and only 0 to ln-1 are filled, e.g. ln=4 gives b(0..4) with b(4)=0.
        If ln < 2 Then Return ar
        For i = 0 To (ln - 1)
            b(i) = ar(i)
        Next
        Return b
    End Function
    Private Function cpyars(ByRef ar() As String, ByVal ln As Byte)
        Dim b() As String
        Dim i As Byte
        ReDim b(ln)
        ' Same rule as cpyarb, so b(ln) stays Nothing.
        If ln < 2 Then Return ar
        For i = 0 To (ln - 1)
            b(i) = ar(i)
        Next
        Return b
    End Function
    '-- convert a catgory name to the displayed version
    Private Function clean(ByVal xst As String)
        ' Drops "%" and the two characters after it, then adds "*", so "%ABNews" gives "News*". It
        ' needs at least 3 characters.
        If xst.StartsWith("%") Then xst = xst.Remove(0, 3) + "*"
        Return xst
    End Function
    '-- clear any extra symbols from end of name
    Private Function cleanx(ByVal xst As String)
        ' The "*" test runs first, so "Name+*" becomes "Name" but "Name*+" only loses the "+".
        ' TrimEnd removes every trailing copy.
        If xst.EndsWith("*") Then
            xst = xst.TrimEnd("*"c)
        End If
        If xst.EndsWith("+") Then
            xst = xst.TrimEnd("+"c)
        End If
        Return xst
    End Function
    '-- clean all (%, *, +) (not ! or ~)
    Private Function clnall(ByVal xst As String)
        If xst.StartsWith("%") Then
            xst = xst.Remove(0, 3)
        End If
        If xst.EndsWith("*") Then
            xst = xst.TrimEnd("*"c)
        End If
        If xst.EndsWith("+") Then
            xst = xst.TrimEnd("+"c)
        End If
        Return xst
    End Function
    '-- insert just-read names in order into listboxes
    '   set up the ix values into arrays of names
    Private Sub sortadd(ByRef nam() As String, ByRef box As Object, ByVal ln As Byte)
        Dim jx As Byte
        Dim j As Byte
        Dim m As Byte
        Dim xst As String
        Dim zst As String
        ' Precondition: nam(0..ln-1) is already sorted and box holds those ln items, with the new
        ' name in nam(ln). Example: {"abc","xyz"} plus "Lmn" gives m=1 and "xyz" moves to 2.
        xst = nam(ln)
        zst = xst.ToLower
        If xst = "" Then
            Palert("error in <sortadd>: null item")
        End If
        ' The empty item grows the box by one so the shift has a slot at index ln.
        box.items.add("")
        m = ln
        If ln > 0 Then
            For j = 0 To (ln - 1)
                ' The new name goes before the first name that sorts equal or higher, ignoring
                ' case, so a tie puts it first.
                If (zst <= nam(j).ToLower) Then m = j : Exit For
            Next
            If (m < ln) Then 'then not the first name: so shift others down
                For j = 0 To (ln - m - 1)
                    jx = ln - j
                    ' FavBox rows carry four fav values that must move with their names.
                    If box Is FavBox Then
                        For n = 0 To 3
                            fav(jx, n) = fav(jx - 1, n)
                        Next
                    End If
                    nam(jx) = nam(jx - 1)
                    box.Items(jx) = box.Items(jx - 1)
                    ' xar keeps each row's original read position, and the new row gets ln.
                    xar(jx) = xar(jx - 1)
                Next
            End If
        Else
            m = 0 'no data
        End If
        nam(m) = xst : box.Items(m) = xst : xar(m) = ln
        If box Is FavBox Then
            fav(m, 0) = catnum : fav(m, 1) = genum
            fav(m, 2) = vnum1 : fav(m, 3) = vnum2
        End If
    End Sub
    '-- look for a string in a listbox, and if found, set cc & return index
    Private Function searchlist(ByRef listx As Object, ByVal xx As String, ByVal ln As Byte)
        Dim j As Byte
        Dim m As Byte
        m = 255
        cc = False
        'find appropriate sort-array index for the ID
        If ln < 1 Then Return 255
        For j = 0 To (ln - 1)
            If xx = listx.Items(j) Then cc = True : m = j : Exit For
        Next
        If Not cc Then
            Palert("search list error: index=" & CStr(m))
        End If
        Return m
    End Function
    '-- search an Object array from 0 to ln for a matching string (xs)
    '   or until a null string (ln+1). Return array index if sucessful.
    '   Set cc: string found (T) or not found (F)
    '   A return of -1 indicates not found
    '   A return of -2 indicates a input error (ln  is < 1)
    Private Function search1D(ByVal ar() As Object, ByVal ln As Object, ByVal xs As Object)
        Dim j As Byte
        If ln < 1 Then cc = False : Return -2
        For j = 0 To (ln - 1)
            ' A match sets cc True and returns its index. A full pass with no match sets cc False,
            ' returning -1. An ln below 1 returns -2 with cc False.
            If ar(j) = xs Then cc = True : Return j
        Next
        cc = False
        Return -1
    End Function
#End Region

#Region "--misc object functions"
    '-- misc object functions
    '-- set back color and lab color for btn
    Private Sub btn_en(ByRef btn As Object)
        If btn Is SavBtn Then xcolor = Color.Salmon Else xcolor = Color.Bisque
        btn.BackColor = xcolor
        btn.ForeColor = Color.Black
        btn.Enabled = True
        btn.Visible = True
    End Sub
    '-- set disable color for a btn, and set whether canceled or done
    ' "done"/"not done" stay visible; other values hide the button.
    Private Sub btn_dis(ByRef btn As Object)
        Dim btx As String
        ' This local ccx hides the class field ccx, so nothing set here reaches the flag that
        ' limbyt and limrad write.
        Dim ccx As Boolean
        btx = btn.Text
        If btx = "done" Then
            xcolor = Color.LightGray : ycolor = Color.WhiteSmoke : ccx = True
        ElseIf btx = "not done" Then
            xcolor = Color.Black : ycolor = Color.Salmon : ccx = True
        Else
            xcolor = Color.Brown : ycolor = xcolor : ccx = False
        End If
        btn.ForeColor = xcolor : btn.BackColor = ycolor
        btn.Enabled = False : btn.Visible = ccx
    End Sub
    '-- set the button label text, and enable or disable
    Private Sub butn(ByVal nn As Byte, ByRef ob As Object)
        ob.Text = butxt(nn)
        ' Values 0 and 1 disable the button, and 2 and up enable it.
        If nn < 2 Then btn_dis(ob) Else btn_en(ob)
    End Sub
#End Region

#Region "--misc Reset Field functions"
    '-- misc Reset Field functions
    '-- reset box for FavBox, Search & disable NomLab
    Private Sub resetFS()
        ' cgv 4 keeps the FavBox selection and cgv 5 keeps the search field.
        If cgv <> 4 Then FavBox.SelectedIndex = -1
        If cgv <> 5 Then resetSrch()
        NomLab.Visible = False
    End Sub
    '-- reset Search field & box color
    Private Sub resetSrch()
        srchbox.Text = ""
        srchListBox.SelectedIndex = -1
        srchListBox.Visible = False
        If radchan Then xcolor = boxcolorY Else xcolor = boxcolorO
        srchbox.BackColor = xcolor
    End Sub
    '-- reset for  CGV list boxes
    Private Sub resetCGV()
        CatBox.SelectedIndex = -1
        ChNamBox.SelectedIndex = -1
        ChVarBox.SelectedIndex = -1
        ' 9 matches neither 4 nor 5, so a following resetFS clears both.
        cgv = 9
    End Sub
    '-- reset box and label colors for cat-gen-var, favbox;  make bright again
    Private Sub rstcolors()
        xcolor = Color.White
        CatBox.BackColor = xcolor
        ChNamBox.BackColor = xcolor
        ChVarBox.BackColor = xcolor
        FavBox.BackColor = xcolor
        If radchan Then xcolor = boxcolorY Else xcolor = boxcolorO
        srchbox.BackColor = xcolor
    End Sub
    '-- reset edit chan SD-HD data to default values
    Private Sub rstchbox()
        SDnum.Enabled = True
        HDnum.Enabled = True
        ChSDbox.Visible = False
        ChHDbox.Visible = False
    End Sub
#End Region

#Region "--misc alert boxes"
    '-- msglist raw alert, set cc=false
    '-- close file 1 if needed
    Private Sub filerr(ByVal msg As String)
        ' Every file error closes file number 1, so any later Input(1, ...) throws.
        MsgBox(msg, 0, "File Error!") : FileClose(1) : cc = False
    End Sub
    '-- msglist alert, set cc=false
    Private Sub Falert(ByVal msg As String)
        MsgBox(msg, 0, "File Alert!") : cc = False
    End Sub
    '-- msglist alert for a program alert (dev issue), set cc=false
    Private Sub Palert(ByVal msg As String)
        MsgBox(msg, 0, "Program Alert!") : cc = False
    End Sub
    '-- msglist alert for a printer error, set cc=false
    Private Sub prterr(ByVal msg As String)
        MsgBox(msg, 0, "Print Error!") : cc = False
    End Sub
    '-- msglist alert for a completed action, set cc=true
    Private Sub actperf(ByVal msg As String)
        MsgBox(msg, 0, "Action Performed") : cc = True
    End Sub
    '-- msglist alert for an attempt to violate application/processing rules, set cc=false
    Private Sub actden(ByVal msg As String)
        MsgBox(msg, 0, "Action Denied!") : cc = False
    End Sub
    '-- dialert - show a diagnostic alert
    Private Sub dialert(ByVal msg As String)
        MsgBox(msg, 0, "diagnostic")
    End Sub
    '-- pop up an action-alert and ask if the action should be done
    '   set cc=0 if denied, =1 if OK
    Private Sub actok(ByVal msg As String)
        ' cc is True only for OK. Cancel or closing the box gives False.
        cc = MsgBox(msg, MsgBoxStyle.OkCancel, "Do you want to do this?") = MsgBoxResult.Ok

    End Sub
#End Region

#Region "-- file read/write functions"
    '-- file read/write functions
    '-- note: numeric values are in the same units as stored, external use
    '   programs must convert

    '-- load Main Data
    Private Sub loadM(ByVal fnam As String)
        LoadErrM = False
        Try
            loadhead(fnam, "Main", LoadErrM)
            If LoadErrM Then
                actperf("Main data file not found or bad format -- loading stopped")
                Exit Sub
            End If
            idLab.Text = SPlab
            gvlen = 0
            ' Each step runs only while the one before left cc True, so the first failure skips
            ' the rest.
            If cc Then loadsect(1, catmax, gmax, genam)
            If cc Then loadsect(2, vnumax, vmax, varnam)
            If cc Then loadch(catmax, genlen, genumSD, genumHD)
            If cc Then loadch(vnumax, varlen, varnumSD, varnumHD)
            If cc Then
                alertst = "Main Data Loaded"
                LoadErrM = False
            Else
                alertst = "Main Data NOT Loaded"
                LoadErrM = True
            End If
            ' A successful load under REL shows no alert, and every other outcome does.
            If cc And REL Then
                'no alert
            Else
                actperf(alertst)
            End If
            NchLab.Text = "No. Channels =" & CStr(gvlen)
            'look for station index
            Input(1, xstr)
            ' The station index is a "***" line, then for each station a name with its leading "@"
            ' stripped and three values, "-" read as 0. It ends at "##", which sets shxlen.
            If Not xstr.StartsWith("***") Then filerr("error in <loadM>: bad station index header") : Exit Sub
            For ix = 0 To stmax
                Input(1, xstr)
                If xstr = "##" Then shxlen = ix : Exit For
                xstr = xstr.TrimStart("@"c)
                shostx(ix) = xstr
                For j = 0 To 2
                    Input(1, xstr)
                    If xstr = "-" Then k = 0 Else k = CByte(xstr)
                    shoix(ix, j) = k
                Next
            Next
            FileClose(1)

        Catch ex As Exception
            LoadErrM = True
            filerr("error in <loadM>: " & ex.Message)
        End Try
    End Sub
    '-- load and error-check start of a data file
    '-- error-check the file id, the data version, the station id,
    '   and that the first line is "=="
    Private Sub loadhead(ByVal fnam As String, ByVal id As String, ByRef LdErr As Boolean)
        ' cc starts False so every early Exit Sub reports failure.
        cc = False
        If Not File.Exists(fnam) Then
            filerr(fnam & " - Data File Not Found") : LdErr = True : Exit Sub
        End If
        Try
            FileOpen(1, fnam, OpenMode.Input)
            Input(1, xstr)
            ' Header order is filehead, "Fid=", "SPid=" unless Shows, "SPlab=" for Main only,
            ' "ver=", then "==". On success file 1 stays open after "==" for the caller.
            If xstr <> filehead Then filerr(id & " Data File NOT" _
                                            & " Valid TELRENEX file - file not loaded") _
                                                        : LdErr = True : Exit Sub
            Input(1, xstr)
            If Not xstr.StartsWith("Fid=") Then filerr(id & " Data File missing" _
                                         & " id - file not loaded") _
                                                     : LdErr = True : Exit Sub
            Fid = xstr.Remove(0, 4)
            If Fid <> id Then filerr(id & " Data File invalid File id - file not loaded") _
                                        : LdErr = True : Exit Sub
            If Fid <> "Shows" Then
                Input(1, xstr)
                If xstr.StartsWith("SPid=") Then
                    SPid = xstr.Remove(0, 5)
                Else
                    SPid = "error"
                    filerr(id & " Data File missing SP id")
                End If
            End If
            If Fid = "Main" Then
                Input(1, xstr)
                If xstr.StartsWith("SPlab=") Then
                    SPlab = xstr.Remove(0, 6)
                Else
                    SPlab = "error"
                    filerr(id & " Data File missing SP lab")
                End If
            End If
            ' Both are reset so a missing version leaves "invalid", and only the one matching id
            ' gets the real value.
            DataVer = "invalid" : ShowVer = DataVer
            Input(1, xstr)
            ' A missing version exits with cc False but LdErr unset, so callers must test cc as
            ' well.
            If Not xstr.StartsWith("ver=") Then filerr(id & " Data File missing" _
                                                         & " data version") : Exit Sub
            If id = "Main" Then
                DataVer = xstr.Remove(0, 4)
                DverLab.Text = "Chan Data Ver " & DataVer
            End If
            If id = "Shows" Then
                ShowVer = xstr.Remove(0, 4)
                ShverLab.Text = "Show Ver " & ShowVer
            End If
            Input(1, xstr)
            ' A missing "==" alerts but still ends with cc True.
            If Not xstr.StartsWith("==") Then filerr(id & " Data File missing ==")
            cc = True
        Catch ex As Exception
            filerr("error in <load head> of " & id & "- " & ex.Message)
        End Try
    End Sub
    '-- load a primary classification section of the data file
    Private Sub loadsect(ByVal typ As Byte, ByVal max1 As Short, ByVal max2 As Byte,
                     ByRef nam(,) As String)
        'data elements are catdat(), gendat(), vardat()
        'for typ = 0, 1, 2, max1 = catmax, catmax, vnumax respectively
        cc = False
        Try
            ' A section holds at most max1+2 groups. Each is an "@n" line, up to max2+1 names and
            ' a "#", and "##" ends the section.
            For ix = 0 To max1 + 1  'catmax + 1 for typ=0 
                Input(1, xstr)    'end of section is marked by "##"
                If xstr = "##" Then Exit For
                If Not xstr.StartsWith("@") Then filerr("missing @ index in <loadsect>" _
                                 & ": str, typ=" & xstr & ", " & CStr(typ)) : Exit Sub
                num = CByte(xstr.Remove(0, 1))
                For k = 0 To max2 + 1
                    Input(1, xstr)
                    ' On "#", k equals the number of names read, e.g. three names then "#" gives
                    ' k=3.
                    If xstr = "#" Then Exit For
                    If k > max2 Then
                        filerr("error in <loadsect>: no entries > max channels=" _
                                & CStr(max2) & vbCrLf & "vnum=" & CStr(vnum2)) : Exit For
                    End If
                    nam(num, k) = xstr
                Next
                If k < 0 Then k = 0
                ' genlen and varlen are indexed by the group's place in the file (ix), while names
                ' go to nam(num, k) by the @ number. They line up only when groups come in number
                ' order.
                If typ = 1 Then genlen(ix) = k Else If typ = 2 Then varlen(ix) = k
                gvlen = gvlen + k
            Next
            ' xstr holds the last line read, so this fires when the group limit was reached
            ' without "##".
            If xstr <> "##" Then filerr("missing ## in <loadsect>")
            ' For variants the last @ number read is taken off the total, e.g. gvlen 40 with last
            ' group @5 leaves 35.
            If typ = 2 Then gvlen = gvlen - num
            cc = True
        Catch ex As Exception
            filerr("error in <loadsect>, typ=" & CStr(typ) & "- " & ex.Message)
        End Try
    End Sub
#End Region


End Class
'-----------File End----------------------
