Partial Public Class Form1
    Inherits Form

#Region "CONSTS AND GLOBALS"

    'define other vars


    'Global errors

    'File handlers

    'Error Flags
    'file identifiers and such

    'work regions

#End Region

#Region "LOADS"
    Private Sub loadch(ByVal max1 As Int16, ByVal xlen As Byte(), ByRef numSD As Int16(,), _
                            ByRef numHD As Int16(,))

        cc = False
        Try
            'loadheader
            Input(1, xstr)
            If Not xstr.StartsWith("<start") Then
                filerr("missing start header in <loadch>")
                Return
            End If
            ' One pass beyond max1, so a missing "##" is reported instead of the loop just ending.
            ' The same extra step is used for k below.
            For ix = 0 To max1 + 1
                Input(1, xstr)
                If xstr = "##" Then
                    cc = True
                    Return
                End If
                If ix > max1 Then
                    filerr("missing ## in <loadch>; ix=" & ix)
                    Return
                End If
                If Not xstr.StartsWith("@") Then
                    filerr("missing @ index in <loadch>; ix=" & ix)
                    Return
                End If
                num = CByte(xstr.Remove(0, 1))
                For k = 0 To xlen(num) + 1
                    Input(1, xstr)
                    If xstr = "#" Then Exit For

                    If k > xlen(num) Then
                        filerr("missing # in <loadch>; num=" & num)
                        Exit For
                    End If
                    ' "-" stands for a whole entry: both numbers become -1 and no HD token
                    ' follows, so the GoTo skips the second read.
                    If xstr = "-" Then
                        numSD(num, k) = -1
                        numHD(num, k) = -1
                        GoTo NxtK
                    End If
                    ' Otherwise an entry is two tokens, SD then HD. A "#" between them ends the
                    ' group with that HD left as it was.
                    numSD(num, k) = CShort(xstr)

                    Input(1, xstr)
                    If xstr = "#" Then Exit For

                    If xstr = "-" Then
                        filerr("spurious '-' in <loadch>")
                        Return
                    End If
                    numHD(num, k) = CShort(xstr)
NxtK:
                Next
            Next
            cc = True
        Catch
            filerr("error in <loadch>, ix+k=" & ix & "+" & k)
        End Try
    End Sub

    Private Sub loadS(ByVal fnam As String)

        'Shows
        cc = True
        LoadErrS = False
        loadhead(fnam, "Shows", LoadErrS)
        If LoadErrS Then
            filerr("Error: Shows NOT loaded")
            Return
        End If
        Try
            cc = True
            err1 = False
            Input(1, xstr)            'label "Shows"
            Input(1, xstr)            'all-ident
            For x = 0 To shmax
                Input(1, xstr)          'show name
                If xstr = "##" Then Exit For
                ' After a "#" one token is skipped, and the one after it is taken as the show
                ' name.
                If xstr = "#" Then
                    Input(1, xstr)   'skip stn and proceed to ##'s
                    Input(1, xstr)
                End If

                shonam(x) = xstr        'load name
                Input(1, ystr)        'station

                If ystr = "##" Then                      'check for bad endings
                    filerr("Shows- miss stn at '##' for " & xstr)
                    Exit For
                End If

                If ystr = "#" Then
                    dialert("Shows- missing station for " & xstr)
                    Input(1, ystr)               'check again
                    ystr = "<error>"
                End If
                shosta(x) = ystr
            Next
            If DEMO Then
                ' The demo keeps at most 100 of the shows read.
                shlen = Math.Min(x, 100)
            Else
                ' On "##", x equals the number of shows read. Without it the loop ends with x =
                ' shmax + 1.
                shlen = x
            End If
            NshoLab.Text = "No. Shows =" & shlen.ToString

        Catch ex As Exception
            cc = False
            LoadErrS = True
            filerr("error in <loadshow>; xstr=" & xstr & "; " & ex.Message)
        End Try
        ' The channel is closed on success and failure alike.
        FileClose(1)

        If cc Then alertst = "Shows Loaded" Else alertst = "Shows NOT Loaded"
        ' A load with REL set shows no alert. Any failure, or a non-REL run, shows one.
        If cc And REL Then
        Else
            actperf(alertst)
        End If

    End Sub

    Private Sub load0()

        'loads MainID Only

        cc = True
        LoadErr0 = False
        Try
            FileOpen(1, Loadfilex0, OpenMode.Input)                       'indicate begin dataread
            Input(1, xstr)                        'label "MainID="
            FileClose(1)
            ' The token must begin with the 7-character "MainID="; e.g. "MainID=AB12" yields
            ' MainID "AB12". A shorter token also falls to the default below.
            If xstr.Length < 7 Then
                ystr = ""
                filerr("Main ID not valid")
            Else
                ystr = xstr.Substring(0, 7)
            End If

            If ystr = "MainID=" Then
                zstr = xstr.Substring(7)          'cut it off
            Else
                zstr = IDef
                filerr("Main ID not loaded; default used= " & IDef)
                LoadErr0 = True
            End If
            MainID = zstr

        Catch ex As Exception
            cc = False
            LoadErr0 = True
            filerr("error in <load ID>: " & ex.Message)
        End Try
    End Sub

    Private Sub loadU(ByVal fnam As String)

        'User.dat includes favorites, Checks, channel-pats
        cc = True
        LoadErrU = False
        xstr = "User"
        Try
            loadhead(fnam, xstr, LoadErrU)
            If LoadErrU Then
                favlen = 0
                plen = 0
                filerr("error: User Data not loaded")
                Return
            End If

            loadfav()                           'favorite presets and name
            If cc = False Then
                favlen = 0
                filerr("Favorites not loaded")
            End If

            loadchex()                          'checks (+local error flag)
            ' Keeps the checks result, since loadpat overwrites cc before it is tested below.
            ccx = cc
            If cc = False Then
                filerr("Checks not loaded")
            End If

            ' The three sections are read from the one open file in the order savdata writes them.
            ' Reordering either side breaks every section after the change.
            loadpat()                           'channel patches

            If cc = False Then
                plen = 0
                filerr("Channel patches not loaded")
            End If

            'load complete
            FileClose(1)

            'end CheckMark for post-1.2 versions
            If Not ccx Then             'if checks were not loaded
                'check all checks- post1.2 only
                For i = 0 To catmax
                    ' Runs only when the checks section failed: every category's genres are marked
                    ' checked instead of left unchecked.
                    k = genlen(i)                               'does not need limra here
                    k = limra0(k, gmax)                         'limra0= min
                    For j = 0 To k                              '123
                        chex(i, j) = 1
                    Next
                Next
            End If
            'end of create checks

        Catch ex As Exception
            cc = False
            LoadErrU = True
            filerr("error in <load User>: " & ex.Message)

        End Try

    End Sub

    Private Sub loadfav()
        '123 update for favorites

        cc = False

        Try
            Input(1, xstr)                        'label "Favorites"
            If xstr <> "<favs>" Then
                filerr("missing Favorites")
                Return
            End If

            FavBox.Items.Clear()
            For i = 0 To fmax
                Input(1, xstr)

                If xstr = "##" Then
                    ' i entries were read before "##", so favlen is a count, not a last index.
                    favlen = i                      'set length
                    If favlen > 8 Then              'if Favorites is more than 8
                        FavBox.Size = New System.Drawing.Size(120, 214)      'can take the entire size
                    End If
                    cc = True
                    Return
                End If


                'decode
                wstr = xstr.Substring(0, 1)             'code ($ or %)
                ystr = xstr.Substring(1, 2)             'cat
                zstr = xstr.Substring(3, 2)             'gen 

                'check validity
                If wstr <> "$" And wstr <> "%" Then
                    filerr("invalid Fav data: codesym")
                    Return
                End If

                y = CShort(ystr)                        'cat
                ' A two-character field such as "-1" parses to a negative number, so the lower
                ' bound is tested too.
                If y < 0 Or y > catmax Then
                    filerr("invalid Fav data: cat")
                    Return
                End If
                z = CShort(zstr)                        'gen
                If z < 0 Or z > gmax Then
                    filerr("invalid Fav data: gen")
                    Return
                End If
                Var = (wstr = "%")
                If Not Var Then                         '$=rep
                    u = 0
                    v = 0
                    xstr = genam(y, z)                    'name of footer
                Else
                    ystr = xstr.Substring(5, 2)         'varnum1
                    zstr = xstr.Substring(7, 2)         'varnum2
                    u = CShort(ystr)                    'vnum1
                    If u < 0 Or u > vnumax Then
                        filerr("invalid Fav data: vnum1")
                        Return
                    End If
                    v = CShort(zstr)                   'vnum2
                    If v < 0 Or v > vmax Then
                        filerr("invalid Fav data: vnum2")
                        Return
                    End If
                    xstr = varnam(u, v)
                End If
                favnam(i) = xstr                        'text for Listbox
                FavBox.Items.Add(xstr)                  'Add to list

                'pass the data I/O last since during loads, names are displayed before fav nums are read
                fav(i, 0) = y                           'cat
                fav(i, 1) = z                           'gen
                fav(i, 2) = u                           'vnum1
                fav(i, 3) = v                           'vnum2

            Next
            ' Reached only when fmax+1 entries appear without a closing "##".
            filerr("error 1 in <loadfav>")              ' never should get here
            Return

            'error exits only
        Catch ex As Exception
            filerr("error 2 in <loadfav>: " & ex.Message)              'error 2
            Return
        End Try

    End Sub

    Private Sub loadchex()

        'Checklist---
        cc = False

        Try
            Input(1, xstr)                        'label "Checks"
            If xstr <> "<chex>" Then
                filerr("missing checks")
                Return
            End If

            For i = 0 To catmax
                Input(1, xstr)                  'should be @
                If xstr = "##" Then
                    cc = True           'success
                    Return
                End If

                If Not xstr.StartsWith("@") Then
                    filerr("missing @ index in <loadchex>")
                    Return
                End If
                num = CByte(xstr.Remove(0, 1))
                ' Each row must carry exactly genlen(i)+1 values, as savdata writes them. A
                ' shorter row's "#" is consumed here, and the eol check below then reads the next
                ' row's "@".
                For j = 0 To genlen(i)
                    Input(1, xstr)
                    If xstr = "#" Then Exit For
                    chex(i, j) = CByte(xstr)
                Next
                Input(1, xstr)                              'should be # at end of each line
                If xstr <> "#" Then
                    filerr("missing eol# in <loadchex>")
                    Return
                End If
            Next

            Input(1, xstr)
            If xstr <> "##" Then
                filerr("missing eos## in <loadchex>")
            End If
        Catch ex As Exception
            filerr("error in <loadchex>: " & ex.Message)
            Return
        End Try
        cc = True
    End Sub

    Private Sub loadpat()
        'Channel Patches

        cc = False
        Try
            Input(1, xstr)                        'label "Patches"
            If xstr <> "<patches>" Then
                filerr("missing Patches")
                Return
            End If

            For i = 0 To pmax
                For j = 0 To 4                          'variable number of items
                    Input(1, xstr)
                    If xstr = "##" Then
                        ' Exit Try also skips the closing "##" check below, since this token was
                        ' that marker.
                        plen = i
                        Exit Try
                    End If
                    If xstr = "#" Then
                        filerr("missing data in <loadpat>")
                        Exit For
                    End If
                    x = csh0(xstr)
                    pnum(i, j) = x
                Next

                Input(1, xstr)        'skip to next line ending with #
                If xstr <> "#" Then
                    filerr("missing eol# in <loadpat>")
                Else
                    ' Column 0 is the table flag: any nonzero value selects the varnum tables,
                    ' zero the genum tables. Columns 1-4 are SD, HD and the two indexes, and the
                    ' row overwrites whatever that entry held.
                    Var = pnum(i, 0)
                    x = pnum(i, 1)
                    y = pnum(i, 2)
                    u = pnum(i, 3)
                    v = pnum(i, 4)
                    If Var Then
                        varnumSD(u, v) = x
                        varnumHD(u, v) = y
                    Else
                        genumSD(u, v) = x
                        genumHD(u, v) = y
                    End If
                End If
            Next
            plen = pmax + 1                       'a full table: every row was read

            Input(1, xstr)                        'should be ## at end
            If xstr <> "##" Then
                filerr("missing eos## in <loadpat>")
            End If

        Catch ex As Exception
            filerr("error in <loadpat>: " & ex.Message)
            Return
        End Try

        cc = True

    End Sub

    Private Sub clrdata(ByVal nn As Byte)                           'clears data: if ## comes earlier than advertised

        cc = False

        Try
            For i = 0 To nn
                ' Reads at most nn+1 tokens; cc is True only if "##" turns up among them.
                Input(1, xstr)                  'check for a data item labeled up to "##"
                If xstr = "##" Then
                    cc = True
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            filerr("error in <clrdata>: " & ex.Message)
        End Try

    End Sub

#End Region

#Region "SAVES"
    Private Sub savall(ByVal fnam As String)        'stores all data for User.dat
        btn_dis(AddBton)
        ' The demo build never writes the file and disables the save button instead.
        If DEMO Then
            Demo_sub(1)
            cc = True
            btn_dis(SavBtn)
            Return
        End If
        savhead(fnam)
        If cc Then
            savdata()                                   'stores globals
            SavErrU = Not cc
        Else
            SavErrU = True
        End If

        If SavErrU Then                       'if not properly saved
            xstr = "NOT"
            n = 0
        Else
            xstr = ""                          'if OK
            n = 1
        End If
        ' n is 1 after a good save and 0 otherwise.
        butn(n, SavBtn)
        actperf("Data " & xstr & " Saved")

        FileClose(1)
    End Sub

    Private Sub savhead(ByVal fnam As String)        'sub to create User.dat header

        cc = False                  'default for fail return
        Try
            FileClose(1)
            ' Output mode truncates the file, so a failure after this point leaves it incomplete.
            FileOpen(1, fnam, OpenMode.Output)
            ' Five header lines end with "===": filehead, Fid, SPid with MainID, version, marker.
            WriteLine(1, filehead)                        'write initial header line
            xstr = "Fid=User"                              'Fid=User
            WriteLine(1, xstr)
            xstr = "SPid=" & MainID
            WriteLine(1, xstr)                            'SPid=MainID
            xstr = "ver=1.2"                              'ver=1.2
            WriteLine(1, xstr)
            xstr = "==="
            WriteLine(1, xstr)                            'marker to end header
            cc = True
        Catch ex As Exception
            filerr("error in <save head>: " & ex.Message)
        End Try

    End Sub

    Private Sub savdata()                        'subs to store fav's and checks and channel patches to User.dat

        cc = False

        Try
            xstr = "<favs>"
            WriteLine(1, xstr)
            If favlen > 0 Then
                For i = 0 To favlen - 1
                    u = fav(i, 2)                            'v1
                    v = fav(i, 3)                            'v2
                    ' A favorite with both variant numbers zero is saved in "$" (genre) form,
                    ' except one named "ESPN", which keeps the "%" form.
                    If u = 0 And v = 0 And favnam(i) <> "ESPN" Then      'override Var so data can be saved
                        Var = False
                    Else
                        Var = True
                    End If
                    wstr = If(Var, "%", "$")                'wstr = code (%,$)

                    x = fav(i, 0)                        'cat
                    y = fav(i, 1)                        'gen
                    ' loadfav reads these at fixed offsets, so pad0 must give exactly two
                    ' characters. A value above 99 would shift the later fields.
                    xstr = pad0(x)                       'save both as justified 2-dig char strings
                    ystr = pad0(y)
                    zstr = wstr & xstr & ystr          'code reconstruct # = code+cat(2)+gen(2)
                    If Var Then                             'if '%'
                        xstr = pad0(u)
                        ystr = pad0(v)
                        zstr = zstr & xstr & ystr     'reconstruct
                    End If

                    ' Write separates items with commas and quotes strings, so Input reads each
                    ' favorite back as its own token.
                    Write(1, zstr)                         'save favor number (no eol)
                Next
            End If
            WriteLine(1, "##")                     'marks end of favstore


            ' get number of choices in each category
            '2014/02 change for multiple genres
            xstr = "<chex>"
            WriteLine(1, xstr)                                      'write '<chex>'
            For i = 0 To catmax
                xstr = "@" & pad0(i)
                Write(1, xstr)                                     'start of line
                For j = 0 To genlen(i)
                    ' Checks are stored as 1 or 0, whatever nonzero value chex holds.
                    n = If(chex(i, j), 1, 0)
                    Write(1, n)
                Next
                WriteLine(1, "#")                                   'ends the line
            Next
            WriteLine(1, "##")                                        'ends category
            'End Rev1.1 version

            'prepare and write channel presets to User.dat
            '-------------------------
            xstr = "<patches>"
            WriteLine(1, xstr)                                     'marks '<patches>'
            If plen > 0 Then
                For i = 0 To plen - 1
                    For j = 0 To 4
                        Write(1, pnum(i, j))                          'button number
                    Next
                    WriteLine(1, "#")
                Next
            End If
            WriteLine(1, "##")                                       'marks end of Table
            'End Rev1.1 version

            xstr = DateString                                        'timestamp
            ' Nothing in loadU reads past the patches' "##", so this line is not parsed back.
            WriteLine(1, "last " & xstr)

            cc = True

        Catch ex As Exception
            filerr("Data NOT saved: " & ex.Message)
            Return
        End Try

    End Sub

#End Region

#Region "CHGS"
    Private Sub chg_box(ByVal ar() As String, ByVal len As Byte, ByRef obj As Object)
        ' subroutine to load boxes from arrays

        'clear the box first, warning- can cause error if box has already been loaded with some data
        obj.Items.Clear()

        If len > 0 Then
            Try
                For i = 0 To len - 1
                    xstr = ar(i)
                    ' Empty names are skipped, so box positions follow the array only while no
                    ' entry is empty.
                    If xstr <> "" Then
                        obj.Items.Add(clean(xstr))       'filter out unwanted characters
                    End If
                Next
            Catch
                Palert("invalid box length in <chg_box>")
            End Try
            ' Check marks are applied after the items exist, since setchx indexes them.
            If obj Is ChNamBox Then
                setchx()                                    'checks values
            End If
        End If

    End Sub

    Private Sub chgch()

        'common to verifying () and SPchg
        '2014/02 change for multiple genres
        '123 changed for BigL
        '2016/6 note when opening VarBox only
        If cgv < 4 Then
            ' cgv below 4 picks the mode directly, so 0 and 1 fall to Case Else and show "--".
            ' Otherwise Var picks the variant (3) or genre (2) lookup.
            m = cgv
        ElseIf Var Then
            m = 3
        Else
            m = 2
        End If

        Select Case m
            Case 2          'old but still OK for Rev2
                x = genumSD(catnum, genum)
                y = genumHD(catnum, genum)
                If DEMO Then
                    ' Demo numbers are derived, not read: catnum 3 and genum 2 give SD 8 and HD
                    ' 508.
                    x = catnum * 2 + genum
                    y = x + 500
                End If
            Case 3
                ' Indexes outside the table show "--" rather than throwing.
                If vnum1 < 0 Or vnum1 > vnumax Or vnum2 < 0 Or vnum2 > vmax Then
                    x = 0
                    y = 0
                Else
                    x = varnumSD(vnum1, vnum2)
                    y = varnumHD(vnum1, vnum2)
                    If DEMO Then
                        ' E.g. vnum1 5 and vnum2 1 give SD 111 and HD 611.
                        x = vnum1 * 2 + vnum2 + 100
                        y = x + 500
                    End If
                End If
            Case Else
                x = 0
                y = 0
        End Select
        rstchbox()
        ' Zero and the -1 of a "-" entry both show "--".
        SDnum.Text = If(x > 0, x.ToString, "--")
        HDnum.Text = If(y > 0, y.ToString, "--")

        chent = 1
        butn(7, ChgBtn)
        If RestBtn.Text = "done" Then RestBtn.Visible = False      'finished saving new preset
        rstcolors()                 'colors depending on chgmode, other buttons

    End Sub

    'RESET AFTER SAVE
    Private Sub resetch()
        SDnum.Text = "--"
        HDnum.Text = "--"

        SDnum.Enabled = False
        HDnum.Enabled = False

        chent = 0                                        '2014/02

        btn_dis(AddBton)
        AddBton.Visible = False
        btn_dis(ChgBtn)
        ChgBtn.Visible = False
        ' The save and restore buttons stay visible only while enabled.
        SavBtn.Visible = SavBtn.Enabled
        RestBtn.Visible = RestBtn.Enabled

        rstcolors()     'colors depending on chgmode, other buttons

    End Sub

    Private Sub setchx()
        ' x is Int16, so a genlen of 0 gives -1 and the loop does not run, instead of a Byte
        ' overflow.
        x = genlen(catnum) - 1                                      'is >0 if loaded OK
        x = limra0(x, gmax)
        For i = 0 To x
            tf = chex(catnum, i) > 0
            ' Item i must be genre i. SetItemChecked throws if the box holds fewer than x+1 items.
            ChNamBox.SetItemChecked(i, tf)
        Next

    End Sub

#End Region

End Class 'form
