Imports System.Runtime.InteropServices
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing
Imports System.Drawing.Printing


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------------------------------

    Private Sub CatBox_SelectedIndexChanged(ByVal sender As System.Object, _
           ByVal e As System.EventArgs) Handles CatBox.SelectedIndexChanged
        Dim catlist(gmax) As String
        'this triggers as soon as there is any kind of update to the List!
        'WARNING changes to the code here may result in cascading updates
        ' so updates will be done only in block "cat_set()" where needed

        x = CatBox.SelectedIndex
        ' SelectedIndex is -1 whenever the selection is cleared in code.
        If x < 0 Then Exit Sub
        catnum = x
        CatNam.Text = CatBox.SelectedItem
        '---------------
        For i = 0 To gmax
            catlist(i) = genam(catnum, i)
        Next
        '---------------
        chg_box(catlist, genlen(catnum), ChNamBox)
        chg_box(catlist, 0, ChVarBox)
        '---------------
        CatNam.BackColor = catcolors(catnum)
        ChNam.BackColor = catcolors2(catnum)
        ChVar.BackColor = catcolors2(catnum)
        '---------------
        If catnum = 14 Then
            xcolor = Color.Red
            ycolor = Color.Red
        Else
            xcolor = Color.White
            ycolor = Color.Black
        End If
        ' This runs after the If, so category 8 changes only the category label colour.
        If catnum = 8 Then xcolor = Color.Chocolate
        CatNam.ForeColor = xcolor
        ChNam.ForeColor = ycolor
        ChVar.ForeColor = ycolor
        ChNam.Text = "channel"
        ChVar.Text = "variant"
        '---------------
        If cgv > 3 Then Exit Sub
        ' cgv 1 means only a category is chosen, and AddBton refuses to add it.
        cgv = 1
        resetFS()
        resetch()
        rstchbox()
        CatBox.BackColor = boxcolorY
        '---------------
        Exit Sub
    End Sub

    '-----------------------------------------------------------------------------

    Private Sub ChNamBox_SelectedIndexChanged(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles ChNamBox.SelectedIndexChanged

        'triggered when a channel is selected
        Dim varlist(vnumax) As String

        x = ChNamBox.SelectedIndex
        ' -1 occurs when ChNamBox is cleared in code.
        If x < 0 Then Exit Sub

        genum = x
        ChNam.Text = cleanx(ChNamBox.Items.Item(genum))
        ChVar.Text = "variant"
        '---------------
        ' A leading "%" marks a generic name whose code picks its variant group.
        Var = genam(catnum, genum).StartsWith("%")
        If Var Then
            vnum1 = getcode(genam(catnum, genum))
            For i = 0 To vnumax
                varlist(i) = varnam(vnum1, i)
            Next
            chg_box(varlist, varlen(vnum1), ChVarBox)
        Else
            chg_box(varlist, 0, ChVarBox)
        End If
        '---------------
        If cgv > 3 Then
            chgch()
            Exit Sub
        End If
        '---------------
        cgv = 2
        chgch()
        resetFS()
        '---------------
        Const state As Byte = 3
        ' With addel 1 the Add button adds this channel.
        addel = 1
        butn(state, AddBton)
        ChNamBox.BackColor = boxcolorY

        Exit Sub
    End Sub

    '-----------------------------------------------------------------------------

    Private Sub ChVarBox_SelectedIndexChanged(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles ChVarBox.SelectedIndexChanged

        'triggered when variant is selected

        x = ChVarBox.SelectedIndex
        ' -1 occurs when ChVarBox is cleared from search or favourites.
        If x < 0 Then Exit Sub

        vnum2 = x 'new var index #

        Try
            xstr = ChVarBox.Items.Item(vnum2)
            ChVar.Text = cleanx(xstr)
        Catch
            Palert("error in <ChVarBox>")
        End Try
        '---------------
        If cgv > 3 Then
            chgch()
            Exit Sub
        End If
        '---------------
        cgv = 3
        Var = True
        chgch()
        resetFS()
        '---------------
        Const state As Byte = 3
        ' With addel 1 the Add button adds this channel and variant.
        addel = 1
        butn(state, AddBton)
        ChVarBox.BackColor = boxcolorY

        Exit Sub
    End Sub

    '-----------------------------------------------------------------------------

    Private Sub FavBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FavBox.SelectedIndexChanged
        'sub when Fav is selected (to test if result is REPLICABLE)
        Const state As Byte = 4

        fnum = FavBox.SelectedIndex
        If fnum < 0 Then Exit Sub
        '---------------
        If fnum > fmax Then
            ' An index beyond fmax leaves cgv at 99, which AddBton's inner Select reports as an
            ' error and then disables the button.
            cgv = 99
            Exit Sub
        End If
        '---------------
        ix = fav(fnum, 0)
        l = fav(fnum, 1)
        m = fav(fnum, 2)
        n = fav(fnum, 3)
        ' This must be set before the three SelectedIndex assignments below, so that the CatBox
        ' and ChVarBox handlers take their cgv-above-3 path instead of resetting the screen.
        cgv = 4
        '---------------
        Try
            CatBox.SelectedIndex = ix
            ChNamBox.SelectedIndex = l
            ' A leading "%" marks a generic name that has variants. Other names get variant index
            ' -1, which clears ChVarBox.
            If genam(ix, l).StartsWith("%") Then
                Var = True
                x = n
            Else
                Var = False
                x = -1
            End If
            ChVarBox.SelectedIndex = x
        Catch
            Palert("error in <FavBox>")
        End Try
        '---------------
        addel = 2
        butn(state, AddBton)
        resetFS()
        rstcolors()
        ' cgv returns to 0 once the favourite is shown, so Add has nothing new to add.
        cgv = 0
        FavBox.BackColor = boxcolorY
        Exit Sub
    End Sub

    '-----------------------------------------------------------------------------

    Private Sub AddBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddBton.Click

        ' addel=0  means "NO action" : should not happen!
        ' addel=1 force ADD entry to Favorites list
        ' addel=2 force DELETE from Favorites 

        ' cc records whether an add or delete went through, and it decides the Save and Add button
        ' states at the end.
        cc = False '-1-

        Select Case addel

            Case 0 'no action

                If cgv = 1 Then
                    xstr = "can't add a Category"
                Else
                    xstr = "NO selection"
                End If
                actden(xstr)
                Exit Sub

            Case 1 'ADD entry

                err1 = False

                zstr = genam(catnum, genum)
                Var = zstr.StartsWith("%")

                ' Could not get the VB "Case <expr1> AND <expr2>" to work properly
                ' so fixed it using idiot code...

                Select Case cgv

                    Case 0
                        xstr = "NO selection"        'action denied
                        err1 = True
                    Case 1
                        xstr = "can't add a Category"  'action denied
                        err1 = True
                    Case 2
                        If Var Then
                            xstr = "Generic name - choose Variant" 'action denied
                            err1 = True
                        Else
                            ' A name without variants is stored with variant indices 0, 0.
                            vnum1 = 0 'ie ChxNam
                            vnum2 = 0
                        End If

                    Case 3 'prepare entry with variant
                        zstr = varnam(vnum1, vnum2)
                    Case 4
                        xstr = "already in Favorites" 'action denied
                        err1 = True
                    Case Else
                        Palert("Fav error: cgv=" & cgv)
                        btn_dis(AddBton) 'return cgv=0 on next select 
                        Exit Sub

                End Select

                ' check for max allowed fav entries
                If favlen >= fmax Then xstr = "max Favs exceeded" : err1 = True
                If err1 Then actden(xstr) : Exit Sub

                '----------- Proceed with ADD
                xstr = clean(zstr)
                xstr = cleanx(xstr)
                '----------- Check if record exists
                If favlen > 0 Then
                    ' The comparison is against the cleaned text as listed. A duplicate leaves cc
                    ' False, so the Add button is disabled.
                    For i = 0 To favlen - 1
                        If FavBox.Items.Item(i) = xstr Then
                            actden("already have " + xstr)
                            Exit Select '-1-
                        End If
                    Next
                End If
                '----------- Empty slot for target fav (unsorted)
                favnam(favlen) = xstr
                sortadd(favnam, FavBox, favlen)
                favlen += 1

                ' Above 8 entries the list is made taller. Deletion shrinks it back at exactly 8,
                ' so keep both thresholds equal.
                If favlen > 8 Then
                    FavBox.Size = New System.Drawing.Size(120, 214)
                End If

                cc = True '-1-

            Case 2 'DELETE entry

                If fnum < 0 Or fnum >= favlen Or favlen = 0 Then
                    Palert("Fav error: fav index=" & fnum)
                    Exit Sub
                End If
                ' fnum is saved around RemoveAt because removing the selected item can change the
                ' selection and raise FavBox_SelectedIndexChanged, which reassigns fnum.
                x = fnum
                FavBox.Items.RemoveAt(fnum)
                fnum = x
                favlen -= 1
                If favlen = 8 Then
                    FavBox.Size = New System.Drawing.Size(120, 124)
                End If
                cc = True '-1-

                'MOVE up the array... remove the deleted element
                If favlen = 0 Or fnum = favlen Then Exit Select

                ' Shifting up one leaves a stale copy in slot favlen, which the next add
                ' overwrites.
                For i = fnum To favlen - 1
                    favnam(i) = favnam(i + 1)
                    For j = 0 To 3
                        fav(i, j) = fav(i + 1, j)
                    Next
                Next

        End Select 'addel

        '============ FINISH ADD/DELETE ===================
        If cc Then
            butn(2, SavBtn) 'activate Save button
            ix = 1 'activate Favorites for next entry
        Else
            ix = 0 'disable next operation
        End If

        butn(ix, AddBton)

        Exit Sub

    End Sub

    '-------------------------------------------------------------------------------------------

    Private Sub srchbox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles srchbox.TextChanged
        'triggers on keypress after text in Box!
        'Does NOT need a "RETURN"!

        '-----------------------
        ' SEARCH options modified by radio button:
        '   radchan=TRUE:  search Chans only
        '   radchan=False:  search Shows only
        ' NOTE:  "Show" matches must be adjusted to match this logic

        ' radchan=TRUE:  Chans
        '   srchnam, srcatx, srgenx, srvarx
        ' radchan=False:  Shows
        '   srchnam, srcatx, srgenx, srvarx (via shoiX array)

        srchbox.BackColor = Color.Blue
        xstr = srchbox.Text
        len = xstr.Length
        ' Fewer than 2 characters runs no search and leaves the list as it was.
        If len < 2 Then Exit Sub
        cc = False  'm/s switch

        ' Matching is case-insensitive, and channels match only as a prefix.
        xstr = xstr.ToLower
        '-----------------
        srlen = 0 'no initial matches
        srchListBox.Items.Clear()
        '-----------------
        If radchan Then 'Chans

            For i = 0 To catmax
                ' The first category with no names ends the whole scan, so categories after an
                ' empty one are never searched.
                If genlen(i) < 1 Then Exit For
                For j = 0 To genlen(i) - 1
                    zstr = genam(i, j)
                    ' Returning here also skips the visibility update below, so any matches
                    ' already added stay in the list.
                    If zstr = "" Then
                        Palert("search error:  null genam")
                        Exit Sub
                    End If
                    '---------
                    xxstr = clnall(zstr) 'cleans entire string
                    ystr = xxstr
                    wstr = xxstr.ToLower
                    '---------
                    If wstr.StartsWith(xstr) And srlen <= stmax Then
                        'Get Gen name and all user-selected Var names
                        If zstr.EndsWith("+") Then ystr = ystr & " (" & CStr(i + 1) & ")"
                        ' The parallel arrays are filled at position srlen in match order, and
                        ' srlen is only advanced after sortadd.
                        l = srlen
                        srchnam(l) = ystr
                        srcatx(l) = i
                        srgenx(l) = j
                        srvarx(l) = 0
                        sortadd(srchnam, srchListBox, srlen)
                        cc = True
                        srlen += 1
                    End If

                    '----------------------------------
                    ' SEARCH VAR
                    If Not zstr.StartsWith("%") Then Continue For  '-2-

                    'loop VARs associated with this chan.GEN
                    vnum1 = getcode(zstr) 'gets key to varnumx name array
                    ' This Exit For leaves the j loop, so a bad key or an empty variant list also
                    ' skips the remaining names of this category.
                    If vnum1 < 0 Or vnum1 > vnumax Then Exit For
                    n = varlen(vnum1) 'get # of VARs associated with this GEN
                    If n < 1 Then Exit For

                    For k = 0 To n - 1
                        zstr = varnam(vnum1, k) 'now get VARs
                        ystr = clnall(zstr)
                        wstr = ystr.ToLower
                        '-------------------
                        If wstr.StartsWith(xstr) And srlen <= stmax Then
                            ' A variant whose cleaned text equals the generic name is skipped, so
                            ' the same entry is not listed twice.
                            If xxstr = ystr Then Continue For 'skip if same as GEN
                            If zstr.EndsWith("+") Then ystr = ystr & " (" & CStr(i + 1) & ")"
                            l = srlen
                            srchnam(l) = ystr
                            srcatx(l) = i
                            srgenx(l) = j
                            ' Variant hits record their index k, while generic hits record 0.
                            srvarx(l) = k
                            sortadd(srchnam, srchListBox, srlen)
                            cc = True
                            srlen += 1
                        End If

                    Next 'k
                Next 'j
            Next 'i

        Else 'Shows

            ' shxlen below 5 is treated as the Shows table not being loaded.
            If shxlen < 5 Then
                filerr("can't search Shows: table not loaded")
                Exit Sub
            End If

            If shlen < 1 Then 'NO shows loaded (should NOT happen)
                srchListBox.Visible = False
                NomLab.Visible = True
                Exit Sub
            End If

            For x = 0 To shlen - 1

                zstr = shonam(x)
                ystr = xstr.ToLower
                zstr = zstr.ToLower
                z = zstr.IndexOf(ystr)

                Select Case z

                    Case Is = -1
                        Continue For

                    Case Is = 0 'string starts with user search term 
                        matsh(shonam(x), shosta(x))
                        Continue For

                    ' A match in the middle of a name counts only at a word start, after a space,
                    ' dot or hyphen. So "sun" matches "the sun" but not "tsunami".
                    Case Is > 0  'search term not at start
                        wstr = zstr.Substring(z - 1, 1)
                        If " .-".IndexOf(wstr) >= 0 Then
                            matsh(shonam(x), shosta(x))
                        End If
                        Continue For

                End Select

            Next 'x

        End If  '==========================

        '-----------------
        If srlen > 0 Then  'successful search
            srchtxt = xstr '1 char longer than last search
            srchListBox.Visible = True
            NomLab.Visible = False
            rstcolors()
            srchbox.BackColor = Color.Blue
            ' The list colour shows which mode produced the results.
            If radchan Then xcolor = boxcolorY Else xcolor = boxcolorO
            srchListBox.BackColor = xcolor
            lastSw = True
            Exit Sub
        End If
        '----------------- NO matches
        srchListBox.Visible = False
        NomLab.Visible = True

        Exit Sub
    End Sub '-------------------------
    
    ''' <summary>
    ''' Adds one show match if its station is found in shostx, copying that station's category, name
    ''' and variant indices. Otherwise srlen is not advanced, so the slot is reused. The list holds
    ''' at most stmax + 1 matches.
    ''' </summary>
    Private Sub matsh(ByVal nam, ByVal sta)
        ' sets the Show Searl pointers -- cc=0: not found

        If srlen > stmax Then Exit Sub
        l = srlen
        srchnam(l) = nam
        cc = False

        For j = 0 To stmax
            If sta = shostx(j) Then
                cc = True
                Exit For
            End If
        Next

        If cc Then
            srcatx(l) = shoix(j, 0)
            srgenx(l) = shoix(j, 1)
            srvarx(l) = shoix(j, 2)
            sortadd(srchnam, srchListBox, srlen)
            srlen += 1
        Else
            filerr("bad/missing station name: " & sta)
        End If

    End Sub 'matsh ---------------
    '-------------------------------------------------------------------------------------------

    Private Sub srchListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles srchListBox.SelectedIndexChanged
        ' triggers as soon as there is any kind of update to the List

        x = srchListBox.SelectedIndex
        If x < 0 Then Exit Sub '2
        ' Set before the selections below for the same reason as in FavBox: the CatBox and
        ' ChVarBox handlers then skip their reset and keep this state.
        cgv = 5
        ix = limbyt(x)
        '---------------------------
        If ccx Then
            Palert("index error in <srchListBox>")
            Exit Sub
        End If
        '---------------------------
        ix = xar(ix)
        err1 = False
        '---------------------------
        Try

            x = srcatx(ix)
            If x >= 0 And x <= catmax Then
                CatBox.SelectedIndex = x '-1* ----> pulls in list list
            Else
                err1 = True
            End If
            ' Clearing to -1 first means the next assignment is always a change, so
            ' SelectedIndexChanged fires even when the same index is chosen again.
            ChNamBox.SelectedIndex = -1 'clear selection NOW
            '-----------------------------------------------
            x = srgenx(ix)
            If x >= 0 And x <= genlen(catnum) Then
                ChNamBox.SelectedIndex = x
            Else
                err1 = True
            End If
            ChVarBox.SelectedIndex = -1 'clear selection NOW
            '-----------------------------------------------
            If Var Then 'Var found -- try it
                x = srvarx(ix)
                If x >= 0 And x <= varlen(vnum1) Then
                    ChVarBox.SelectedIndex = x
                Else
                    err1 = True
                End If
                'this error actually means that vnum1 does not match the actual q array
                If err1 Then dialert("x=" + varlen(vnum1).ToString)
            End If
            '-----------------------------------------------
            If err1 Then Palert("Error in Search")

            resetFS()
            rstcolors()
            srchListBox.Visible = True 'restore this
            srchbox.BackColor = Color.Blue
            '-----------------
            AddBton.Text = ""
            btn_dis(AddBton)
            cgv = 0
            '-----------------

        Catch ex As Exception
            Palert("Error in Search: " + ex.Message)
        End Try
        '-----------------

        Exit Sub

    End Sub

    '-------------------------------------------------------------------------------------------

    Private Sub RadioChan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioChan.CheckedChanged
        'triggers on click () regardless of status change!
        'NO CHANGE if clicked on already-selected option

        radchan = RadioChan.Checked
        ' Switching mode clears the old results, because they came from the other table.
        resetSrch()
        rstcolors()

        If radchan Then xstr = "Chans" Else xstr = "Shows"

        Exit Sub

    End Sub

    '-------------------------------------------------------------------------------------------

    Private Sub SavBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavBtn.Click
        'common to Favorites and ChgBtn

        cc = True '-1-
        If favlen < 1 Then actok("Saving Empty Favorites") 'just alert
        If cc Then savall(LoadfilexU)

        Exit Sub

    End Sub

    '-------------------------------------------------------------------------------------------

    Private Sub ChgBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChgBtn.Click

        Dim vstr, dstr As String
        Dim q, r As Short

        ' The limit is checked before any step, so even opening the edit boxes is refused once
        ' pmax changes are recorded.
        If plen >= pmax Then
            actden("max channel changes = " + pmax.ToString)
            Exit Sub
        End If

        err1 = False

        ' chent steps 1 -> 2 -> 3 -> 4. Step 1 fills the edit boxes from the displayed numbers,
        ' step 2 validates and records them, and 3 and 4 do nothing.
        Select Case chent
            Case 1

                vstr = SDnum.Text : If vstr = "--" Then vstr = ""
                dstr = HDnum.Text : If dstr = "--" Then dstr = ""
                ChSDbox.Text = vstr
                ChHDbox.Text = dstr
                ChSDbox.Visible = True
                ChHDbox.Visible = True

            Case 2

                vstr = ChSDbox.Text
                dstr = ChHDbox.Text
                err1 = False

                q = csh0(vstr)
                ' A negative result is stored as "no number" and shown as "--". Values above 9999
                ' are rejected before anything is stored.
                If q < 0 Then vstr = "--" Else If q > 9999 Then err1 = True
                r = csh0(dstr)
                If r < 0 Then dstr = "--" Else If r > 9999 Then err1 = True

                If err1 Then actden("invalid channel number") : Exit Sub

                SDnum.Text = vstr
                HDnum.Text = dstr

                ' Row layout: 0 = Var flag, 1 = SD number, 2 = HD number, 3 = array key, 4 = index
                ' within it.
                pnum(plen, 0) = Var   'we do not need to check every time, but why bother trying to code it?
                pnum(plen, 1) = q     'SD num
                pnum(plen, 2) = r     'HD num
                If Var Then
                    pnum(plen, 3) = vnum1 'array key
                    pnum(plen, 4) = vnum2 'var index 0-n
                    varnumSD(vnum1, vnum2) = q
                    varnumHD(vnum1, vnum2) = r
                Else
                    pnum(plen, 3) = catnum 'array key
                    pnum(plen, 4) = genum  'index 0-n
                    genumSD(catnum, genum) = q
                    genumHD(catnum, genum) = r
                End If
                '---------------------------------------
                rstchbox()
                '---------------------------------------
                cond1 = True
                ' If a change for the same kind (Var), key and index is already recorded, the new
                ' row at plen overwrites it, and plen stays so that slot is reused.
                If plen > 0 Then
                    For i = 0 To plen - 1
                        If pnum(i, 0) = Var And pnum(i, 3) = pnum(plen, 3) And pnum(i, 4) = pnum(plen, 4) Then
                            cond1 = False : ix = i : Exit For
                        End If
                    Next
                End If

                '---------------------------------------
                If cond1 Then
                    plen += 1
                Else 'replace existing record
                    For i = 0 To 4
                        pnum(ix, i) = pnum(plen, i)
                    Next
                End If

            Case 3

            Case 4
                'cannot happen 


            Case Else
                Palert("error in <chgbtn>: " & chent)
                Exit Sub

        End Select

        cc = Not err1

        If cc And chent < 3 Then
            chent += 1
        Else
            chent = 4
        End If

        If Not cc Then
            ix = 0       ' results NOT OK
        ElseIf chent = 2 Then
            ' State 6 is used while the edit boxes are open and waiting for step 2.
            ix = 6    ' added ChgBtn if only one channel SD/HD
        Else
            ix = 1           ' results OK, enable ChgBtn for next iteration (disbuttons already handled)
        End If

        butn(ix, ChgBtn)

        If chent = 3 And cc Then

            butn(2, SavBtn) 'may be saved now
            butn(8, RestBtn) 'denied if plen=0

        End If

        Exit Sub

    End Sub

    '-------------------------------------------------------------------------------------------

    Private Sub RestBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestBtn.Click
        'force plen=0 without saving!  Patches must be reloaded with File.Open cmds

        plen = 0
        xstr = "All Patches deleted (but not saved)" + vbCrLf + "Use 'File/Open/Main' menu to reload data"
        actperf(xstr)
        '---------------------
        butn(1, RestBtn)
        butn(2, SavBtn)

        Exit Sub

    End Sub

    '------------------------------------------------------------------------------

    Private Sub Demo_sub(ByVal x) 'temp message indicating DEMO menu option

        Select Case x
            Case Is = 1
                xstr = "this File function"
        End Select
        MsgBox("Demo does not include " + xstr, MsgBoxStyle.OkOnly, "DEMO Alert")
        Exit Sub

    End Sub

    '------------------------------------------------------------------------------
    Private Sub MenuItemF1_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemF1_1.Click
        'opens Main data file

        OpenFileDialog1.Filter = "DRJ files(*.drj)|chan88-Main-*.drj"
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            LoadfilexM = OpenFileDialog1.FileName
        Else
            xstr = "Cancel"
            Falert("File " + xstr)
            Exit Sub
        End If

        loadM(LoadfilexM)

        '------------- derives MainID form LoadfilexM for User data file
        zstr = LoadfilexM
        ' MainID is the text after "Main-" with the 4-character extension dropped. For example,
        ' ...chan88-Main-04g.drj gives "04g". IndexOf takes the first "Main" in the full path, so
        ' no folder name may contain it.
        ix = zstr.IndexOf("Main")
        zstr = zstr.Substring(ix + 5)
        ix = zstr.Length - 4
        MainID = zstr.Substring(0, ix)
        '------------- should fit  e.g chan88-Main-04g.drj >> chan88-User-04g.drj
        FileOpen(1, Loadfilex0, OpenMode.Output)
        WriteLine(1, "MainID=" + MainID)
        dialert("MainID=" + MainID)
        FileClose(1)
        '-------------

        LoadfilexU = file_root + Loadfile + "-User-" + MainID + filext  'NEEDED for drj files Open/Main
        loadU(LoadfilexU)

        CatBox.SelectedIndex = 0
        SavBtn.Enabled = False
        RestBtn.Enabled = False
        resetch()
        '--------------
        CatBox.SelectedIndex = -1 'restores base User file

    End Sub

    '------------------------------------------------------------------------------

    Private Sub MenuItemF1_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemF1_2.Click
        'opens UserID patch file

        If DEMO Then
            Demo_sub(1)
            Exit Sub
        End If

        ' Answering No opens a dialog to pick another file. Yes loads the current one.
        If MsgBox("Load file=" + LoadfilexU + "?", MsgBoxStyle.YesNo, "Choose File") = MsgBoxResult.No Then
            OpenFileDialog1.Filter = "DRJ files(*.drj)|*.drj|text files(*.txt)|*.txt"
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                LoadfilexU = OpenFileDialog1.FileName
            Else
                xstr = "Cancel"
                Falert("File " + xstr)
                Exit Sub
            End If
        End If

        loadU(LoadfilexU)
        ' cc is tested right after loadU, and the channel display is refreshed only on success.
        If cc Then
            actperf("User data file loaded")
            chgch()
        End If

        Exit Sub

    End Sub

    '------------------------------------------------------------------------------

    Private Sub MenuItemF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemF2.Click
        'saves UserID patch file

        If DEMO Then
            Demo_sub(1)
            Exit Sub
        End If

        If MsgBox("Save as file " + LoadfilexU + "?", MsgBoxStyle.YesNo, "Choose File") = MsgBoxResult.No Then
            SaveFileDialog1.Filter = "DRJ files(*.drj)|*.drj|text files(*.txt)|*.txt"
            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                LoadfilexU = SaveFileDialog1.FileName
            Else
                xstr = "Cancel"
                Falert("File " + xstr)
                Exit Sub
            End If
        End If

        savall(LoadfilexU)

        Exit Sub

    End Sub

    '------------------------------------------------------------------------------
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, _
           ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' Type 1 captures the form at print time. Type 2 draws printstr, which PrintFav builds
        ' before Prints runs.
        Select Case Ptyp
            Case Is = 1
                CaptureScreen()
                e.Graphics.DrawImage(memoryImage, 0, 0)
            Case Is = 2
                ' Coordinates are in the printer page's default units, hundredths of an inch.
                Using prtFont As New Font("Courier New", 11)
                    e.Graphics.DrawString(printstr, prtFont, Brushes.Black, 35, 50)
                End Using

        End Select

        Exit Sub

    End Sub

    ''' <summary>
    ''' The bitmap takes the whole form size, but only the client rectangle is copied into it at
    ''' 0,0.
    ''' </summary>
    Private Sub CaptureScreen() 'copies screen for printing

        Dim myGraphics As Graphics = Me.CreateGraphics()
        Dim s As Size = Me.Size
        If memoryImage IsNot Nothing Then memoryImage.Dispose()
        memoryImage = New Bitmap(s.Width, s.Height, myGraphics)
        Dim memoryGraphics As Graphics = Graphics.FromImage(memoryImage)

        Dim dc1 As IntPtr = myGraphics.GetHdc
        Dim dc2 As IntPtr = memoryGraphics.GetHdc

        x = 0 : y = 0
        BitBlt(dc2, x, y, Me.ClientRectangle.Width, Me.ClientRectangle.Height, dc1, 0, 0, 13369376)
        ' Both device contexts must be released before either Graphics object is used again.
        myGraphics.ReleaseHdc(dc1)
        memoryGraphics.ReleaseHdc(dc2)
        memoryGraphics.Dispose()
        myGraphics.Dispose()
        Exit Sub

    End Sub

    Private Sub Prints() 'common sub

        Try
            PrintDialog1.PrinterSettings = New System.Drawing.Printing.PrinterSettings
            If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                PrintDocument1.Print()
                actperf("Print done")
            Else
                Palert("Print Cancel")
            End If
        Catch ex As Exception
            prterr(ex.Message)
            Exit Sub
        End Try


    End Sub
    '------------------------------------------------------------------------------

    Private Sub MenuItemF3_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemF3_1.Click
        'prints confirmation of changes to screen

        If DEMO Then
            Demo_sub(1)
            Exit Sub
        End If

        Ptyp = 1 'print from the screen

        Prints() 'common error trap

    End Sub

    '-----------------------------------------------------------------------------

    Private Sub MenuItemF3_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemF3_2.Click
        'prints contents of Favorites to screen

        If DEMO Then
            Demo_sub(1)
            Exit Sub
        End If

        PrintFav()

        Ptyp = 2 'print this special text

        Prints() 'common error trap

    End Sub

    '-----------------------------------------------------------------------------

End Class
