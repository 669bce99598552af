Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' This is the single click handler for the whole training control. It branches on TraMode and
    ''' hit-tests the stored point pos against screen rectangles. Every test includes both edges, so
    ''' a point on a shared border goes to the rectangle tested first. Most branches set TraMode and
    ''' call the matching ModeSet routine, so the next click is handled by a different case.
    ''' </summary>
    Private Sub inSwichTraB0_MouseUP()

        ' frmpopup is local and receives the form returned by PopupScreen in the three B2 guide
        ' paths. Its reference ends when the handler returns. The object kept beyond this call is
        ' the event source copied into the hPopupEvent field.
        Dim frmpopup As frmGuide
        ' Q is only used as the box index in the B3 loop. The loop assigns it from 0, so the
        ' initial value here has no effect on the result.
        Dim Q As Integer = 0
        ' TraMode is compared as a string. A value that matches none of the cases makes the click
        ' do nothing at all. "81", which the B5 and B6 menu buttons assign, is one such value, so
        ' clicks in that mode are not handled by this routine.
        Select Case TraMode

            '－－－－－－－－－－－－－－－－－－－－－－－－－－－
            Case "B1"

                ' The left column holds five category rows and the right column holds the lesson
                ' rows. The lesson column is only tested when the click misses the category
                ' column's X range.
                If pos.X >= Tra31ListRect(1).X AndAlso pos.X <= Tra31ListRect(1).X + Tra31ListRect(1).Width Then
                    ' The five Y tests run in order from row 1 to row 5. A click inside the
                    ' column's X range that falls between rows matches none of them and does
                    ' nothing. Because this is the outer If, the lesson column is then not tested
                    ' either.
                    If pos.Y >= Tra31ListRect(1).Y AndAlso pos.Y <= Tra31ListRect(1).Y + Tra31ListRect(1).Height Then
                        ' Every row is first reset to its default image and then the chosen row is
                        ' swapped for its _ent image. Whatever row was highlighted before, exactly
                        ' one row ends up showing the alternate image.
                        Tra31ListBmp(1) = My.Resources.B_1_list_1_def
                        Tra31ListBmp(2) = My.Resources.B_1_list_2_def
                        Tra31ListBmp(3) = My.Resources.B_1_list_3_def
                        Tra31ListBmp(4) = My.Resources.B_1_list_4_def
                        Tra31ListBmp(5) = My.Resources.B_1_list_5_def
                        Tra31ListBmp(1) = My.Resources.B_1_list_1_ent
                        ' Slot 0 takes the chosen row's default image, and rect 0's width is
                        ' copied from that bitmap. Any drawing or test that uses Tra31ListRect(0)
                        ' then matches the new image's width, while its X, Y and height are left
                        ' unchanged.
                        Tra31ListBmp(0) = My.Resources.B_1_list_1_def
                        Tra31ListRect(0).Width = Tra31ListBmp(0).Width
                        ' TraCategoryInt is set here and read by the lesson rows below to pick the
                        ' lesson number.
                        TraCategoryInt = 1
                        ' TraMode stays "B1", so ModeSetB1 rebuilds the same screen and the next
                        ' click comes back to this case. The lesson rows then read the category
                        ' set just above. The click sound plays after the rebuild here, while the
                        ' lesson rows play it before changing mode.
                        ModeSetB1()
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                    ElseIf pos.Y >= Tra31ListRect(2).Y AndAlso pos.Y <= Tra31ListRect(2).Y + Tra31ListRect(2).Height Then
                        Tra31ListBmp(1) = My.Resources.B_1_list_1_def
                        Tra31ListBmp(2) = My.Resources.B_1_list_2_def
                        Tra31ListBmp(3) = My.Resources.B_1_list_3_def
                        Tra31ListBmp(4) = My.Resources.B_1_list_4_def
                        Tra31ListBmp(5) = My.Resources.B_1_list_5_def
                        Tra31ListBmp(2) = My.Resources.B_1_list_2_ent
                        Tra31ListBmp(0) = My.Resources.B_1_list_2_def
                        Tra31ListRect(0).Width = Tra31ListBmp(0).Width
                        ' With category 2, the lesson rows below map rows 0 to 6 to lessons 8 to
                        ' 14.
                        TraCategoryInt = 2
                        ModeSetB1()
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                    ElseIf pos.Y >= Tra31ListRect(3).Y AndAlso pos.Y <= Tra31ListRect(3).Y + Tra31ListRect(3).Height Then
                        Tra31ListBmp(1) = My.Resources.B_1_list_1_def
                        Tra31ListBmp(2) = My.Resources.B_1_list_2_def
                        Tra31ListBmp(3) = My.Resources.B_1_list_3_def
                        Tra31ListBmp(4) = My.Resources.B_1_list_4_def
                        Tra31ListBmp(5) = My.Resources.B_1_list_5_def
                        Tra31ListBmp(3) = My.Resources.B_1_list_3_ent
                        Tra31ListBmp(0) = My.Resources.B_1_list_3_def
                        Tra31ListRect(0).Width = Tra31ListBmp(0).Width
                        ' With category 3, the lesson rows map rows 0 to 6 to lessons 15 to 21.
                        TraCategoryInt = 3
                        ModeSetB1()
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                    ElseIf pos.Y >= Tra31ListRect(4).Y AndAlso pos.Y <= Tra31ListRect(4).Y + Tra31ListRect(4).Height Then
                        Tra31ListBmp(1) = My.Resources.B_1_list_1_def
                        Tra31ListBmp(2) = My.Resources.B_1_list_2_def
                        Tra31ListBmp(3) = My.Resources.B_1_list_3_def
                        Tra31ListBmp(4) = My.Resources.B_1_list_4_def
                        Tra31ListBmp(5) = My.Resources.B_1_list_5_def
                        Tra31ListBmp(4) = My.Resources.B_1_list_4_ent
                        Tra31ListBmp(0) = My.Resources.B_1_list_4_def
                        Tra31ListRect(0).Width = Tra31ListBmp(0).Width
                        ' With category 4, the lesson rows map rows 0 to 6 to lessons 22 to 28.
                        TraCategoryInt = 4
                        ModeSetB1()
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                    ElseIf pos.Y >= Tra31ListRect(5).Y AndAlso pos.Y <= Tra31ListRect(5).Y + Tra31ListRect(5).Height Then
                        Tra31ListBmp(1) = My.Resources.B_1_list_1_def
                        Tra31ListBmp(2) = My.Resources.B_1_list_2_def
                        Tra31ListBmp(3) = My.Resources.B_1_list_3_def
                        Tra31ListBmp(4) = My.Resources.B_1_list_4_def
                        Tra31ListBmp(5) = My.Resources.B_1_list_5_def
                        Tra31ListBmp(5) = My.Resources.B_1_list_5_ent
                        Tra31ListBmp(0) = My.Resources.B_1_list_5_def
                        Tra31ListRect(0).Width = Tra31ListBmp(0).Width
                        ' With category 5, only rows 0 to 3 map to a lesson, 29 to 32. Rows 4 to 6
                        ' take the silent exits further down.
                        TraCategoryInt = 5
                        ModeSetB1()
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                    End If
                ElseIf pos.X >= Tra31subRect(0).X AndAlso pos.X <= Tra31subRect(0).X + Tra31subRect(0).Width Then
                    ' Rows 0 to 6 are the lessons of the current category. Only rows 0 to 3 exist
                    ' for category 5.
                    If pos.Y >= Tra31subRect(0).Y AndAlso pos.Y <= Tra31subRect(0).Y + Tra31subRect(0).Height Then
                        ' Lesson number = (category - 1) * 7 + row + 1, with rows counted from 0.
                        ' For example, category 3 and row 2 give 2*7 + 3 = 17. If TraCategoryInt
                        ' is not 1 to 5, no case matches and the click does nothing, not even the
                        ' click sound.
                        Select Case TraCategoryInt
                            ' In every lesson row the order is the same. The sound plays, the
                            ' lesson number is stored, TraMode becomes "B2", and only then is
                            ' ModeSetB2 called, so it runs with both values already in place.
                            Case 1
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 1
                                TraMode = "B2"
                                ModeSetB2()
                            Case 2
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                ' Category 2, row 0: (2 - 1) * 7 + 0 + 1 = 8, the first lesson of
                                ' the second band.
                                TraMaruNoInt = 8
                                TraMode = "B2"
                                ModeSetB2()
                            Case 3
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 15
                                TraMode = "B2"
                                ModeSetB2()
                            Case 4
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 22
                                TraMode = "B2"
                                ModeSetB2()
                            Case 5
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                ' Category 5, row 0: 4 * 7 + 1 = 29, the first of the four lessons
                                ' in the last band.
                                TraMaruNoInt = 29
                                TraMode = "B2"
                                ModeSetB2()
                        End Select
                    ElseIf pos.Y >= Tra31subRect(1).Y AndAlso pos.Y <= Tra31subRect(1).Y + Tra31subRect(1).Height Then
                        ' Row 1 maps categories 1 to 5 to lessons 2, 9, 16, 23 and 30, each seven
                        ' apart.
                        Select Case TraCategoryInt
                            Case 1
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 2
                                TraMode = "B2"
                                ModeSetB2()
                            Case 2
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 9
                                TraMode = "B2"
                                ModeSetB2()
                            Case 3
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 16
                                TraMode = "B2"
                                ModeSetB2()
                            Case 4
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 23
                                TraMode = "B2"
                                ModeSetB2()
                            Case 5
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                ' Category 5, row 1: 4 * 7 + 1 + 1 = 30.
                                TraMaruNoInt = 30
                                TraMode = "B2"
                                ModeSetB2()
                        End Select
                    ElseIf pos.Y >= Tra31subRect(2).Y AndAlso pos.Y <= Tra31subRect(2).Y + Tra31subRect(2).Height Then
                        ' Row 2 maps categories 1 to 5 to lessons 3, 10, 17, 24 and 31.
                        Select Case TraCategoryInt
                            Case 1
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 3
                                TraMode = "B2"
                                ModeSetB2()
                            Case 2
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 10
                                TraMode = "B2"
                                ModeSetB2()
                            Case 3
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 17
                                TraMode = "B2"
                                ModeSetB2()
                            Case 4
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 24
                                TraMode = "B2"
                                ModeSetB2()
                            Case 5
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 31
                                TraMode = "B2"
                                ModeSetB2()
                        End Select
                    ElseIf pos.Y >= Tra31subRect(3).Y AndAlso pos.Y <= Tra31subRect(3).Y + Tra31subRect(3).Height Then
                        ' Row 3 is the last row that exists for every category. It maps to 4, 11,
                        ' 18, 25 and 32, and 32 is the highest lesson number assigned anywhere in
                        ' this handler.
                        Select Case TraCategoryInt
                            Case 1
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 4
                                TraMode = "B2"
                                ModeSetB2()
                            Case 2
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 11
                                TraMode = "B2"
                                ModeSetB2()
                            Case 3
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 18
                                TraMode = "B2"
                                ModeSetB2()
                            Case 4
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 25
                                TraMode = "B2"
                                ModeSetB2()
                            Case 5
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 32
                                TraMode = "B2"
                                ModeSetB2()
                        End Select
                    ElseIf pos.Y >= Tra31subRect(4).Y AndAlso pos.Y <= Tra31subRect(4).Y + Tra31subRect(4).Height Then
                        ' Category 5 holds only lessons 29 to 32, so rows 4 to 6 have no lesson
                        ' there. The exit comes before the click sound, so such a click is silent.
                        If TraCategoryInt = 5 Then Exit Sub
                        ' Category 5 has already left through the Exit Sub above, so only cases 1
                        ' to 4 can match here. A category outside 1 to 5 still falls through
                        ' silently.
                        Select Case TraCategoryInt
                            Case 1
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                ' Row 4 maps categories 1 to 4 to lessons 5, 12, 19 and 26.
                                TraMaruNoInt = 5
                                TraMode = "B2"
                                ModeSetB2()
                            Case 2
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 12
                                TraMode = "B2"
                                ModeSetB2()
                            Case 3
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 19
                                TraMode = "B2"
                                ModeSetB2()
                            Case 4
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 26
                                TraMode = "B2"
                                ModeSetB2()
                        End Select
                    ElseIf pos.Y >= Tra31subRect(5).Y AndAlso pos.Y <= Tra31subRect(5).Y + Tra31subRect(5).Height Then
                        ' Row 5 follows the same rule: category 5 exits silently, and categories 1
                        ' to 4 give lessons 6, 13, 20 and 27.
                        If TraCategoryInt = 5 Then Exit Sub
                        Select Case TraCategoryInt
                            Case 1
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 6
                                TraMode = "B2"
                                ModeSetB2()
                            Case 2
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 13
                                TraMode = "B2"
                                ModeSetB2()
                            Case 3
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 20
                                TraMode = "B2"
                                ModeSetB2()
                            Case 4
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 27
                                TraMode = "B2"
                                ModeSetB2()
                        End Select
                    ElseIf pos.Y >= Tra31subRect(6).Y AndAlso pos.Y <= Tra31subRect(6).Y + Tra31subRect(6).Height Then
                        ' Row 6 is the last row. For categories 1 to 4 it gives 7, 14, 21 and 28,
                        ' which is 7 times the category and the last lesson of each band.
                        If TraCategoryInt = 5 Then Exit Sub
                        Select Case TraCategoryInt
                            Case 1
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 7
                                TraMode = "B2"
                                ModeSetB2()
                            Case 2
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 14
                                TraMode = "B2"
                                ModeSetB2()
                            Case 3
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 21
                                TraMode = "B2"
                                ModeSetB2()
                            Case 4
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 28
                                TraMode = "B2"
                                ModeSetB2()
                        End Select
                    End If
                End If
                '－－－－－－－－－－－－－－－－－－－－－－－－－－－
            Case "B2"
                '－－－－－－－－－－－－－－－－－－－－－－－－－－－
                If pos.Y >= Tra322StartRect.Y AndAlso pos.Y <= Tra322StartRect.Y + Tra322StartRect.Height Then
                    ' This guide button does not change TraMode, so after the popup the next click
                    ' is still handled by the B2 case. The start row below is a separate If, not
                    ' an ElseIf, so it is still tested on the same click.
                    If pos.X >= Tra322StartRect.X AndAlso pos.X <= Tra322StartRect.X + Tra322StartRect.Width Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                        ' Both flags are assigned before PopupScreen is called, so they already
                        ' hold these values while the popup is being created.
                        TraGuidDspSWInstance = True
                        TraModeInstance = "B2"

                        frmpopup = PopupScreen(PopupType.Guide, "")
                        ' hPopupEvent is taken from popupEventInstance only after PopupScreen
                        ' returns.
                        hPopupEvent = popupEventInstance

                    End If
                End If
                '－－－－－－－－－－－－－－－－－－－－－－－－－－－
                If pos.Y >= Tra32StartMRect.Y AndAlso pos.Y <= Tra32StartMRect.Y + Tra32StartMRect.Height Then
                    ' The two start buttons share one row and differ only in Tra93ZenbunSW: False
                    ' for this one, True for Tra32StartFRect.
                    If pos.X >= Tra32StartMRect.X AndAlso pos.X <= Tra32StartMRect.X + Tra32StartMRect.Width Then
                        ' The click sound plays before the guide check, so a click that opens the
                        ' guide instead of starting still sounds.
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                        Tra93ZenbunSW = False
                        TraModeInstance = "B2"
                        ' Without the guide check flag, the guide popup opens instead and the
                        ' session does not start. The learner must press start again afterwards.
                        ' Tra93ZenbunSW is already set by then.
                        If TraGuidChkSWInstance = False Then

                            ' This is the same popup call as the guide button, but it is reached
                            ' without setting TraGuidDspSWInstance. Only TraModeInstance and
                            ' Tra93ZenbunSW have been assigned on this path.
                            frmpopup = PopupScreen(PopupType.Guide, "")
                            hPopupEvent = popupEventInstance

                            Exit Sub
                        Else
                            ' The wait cursor covers both DBB3set and ModeSetB3. stDate is taken
                            ' only after both finish, so loading time is not counted from it.
                            Cursor.Current = Cursors.WaitCursor
                            ' TraMode changes to "B3" before DBB3set and ModeSetB3 run, so both
                            ' see the new mode. The next click goes to the B3 case.
                            TraMode = "B3"
                            DBB3set()
                            ModeSetB3()
                            Cursor.Current = Cursors.Default
                            stDate = Now
                        End If

                    ElseIf pos.X >= Tra32StartFRect.X AndAlso pos.X <= Tra32StartFRect.X + Tra32StartFRect.Width Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                        ' Setting this to True is the only difference from the start button above;
                        ' the guide check, the loading order and the timing after it are
                        ' identical.
                        Tra93ZenbunSW = True
                        TraModeInstance = "B2"
                        If TraGuidChkSWInstance = False Then

                            frmpopup = PopupScreen(PopupType.Guide, "")
                            hPopupEvent = popupEventInstance

                            Exit Sub
                        Else
                            Cursor.Current = Cursors.WaitCursor
                            TraMode = "B3"
                            DBB3set()
                            ModeSetB3()
                            Cursor.Current = Cursors.Default
                            stDate = Now
                        End If

                    End If
                End If
                '－－－－－－－－－－－－－－－－－－－－－－－－－－－
            Case "B3"
                ' The loop runs from 0 to TraiKeyMax inclusive. Box X positions are relative to
                ' Tra93ZeroRect.X, while Y positions are absolute. The loop does not stop at a
                ' hit, so if boxes overlapped the last matching index would become TraiKeyPos.
                For Q = 0 To TraiKeyMax
                    ' Each box is tested on Y first and then on X, with both edges inclusive. A
                    ' point on the border between two adjacent boxes matches both, and the later
                    ' index wins because the loop keeps going.
                    If pos.Y >= Tra93BoxRect(Q).Y AndAlso pos.Y <= Tra93BoxRect(Q).Y + Tra93BoxRect(Q).Height Then
                        If pos.X >= Tra93ZeroRect.X + Tra93BoxRect(Q).X AndAlso pos.X <= Tra93ZeroRect.X + Tra93BoxRect(Q).X + Tra93BoxRect(Q).Width Then
                            ' A blank box or one showing "_" cannot be selected. Exit Sub also
                            ' skips every other B3 button for this click.
                            If Tra93BoxStr(Q) = " " Then Exit Sub
                            ' The second test reads TraABoxStr, a different array from the one
                            ' tested on the line above. A box is refused if either array holds its
                            ' blocking value at index Q.
                            If TraABoxStr(Q) = "_" Then Exit Sub
                            PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                            ' TraiKeyPos is the only state the box click changes. Invalidate only
                            ' queues a repaint, so the new selection is drawn after the handler
                            ' returns.
                            TraiKeyPos = Q
                            Me.Invalidate()
                        End If
                    End If
                Next Q
                '－－－－－－－－－－－－－－－－－－－－－－－－－－－
                If pos.Y >= Tra33ReplayRect.Y AndAlso pos.Y <= Tra33ReplayRect.Y + Tra33ReplayRect.Height Then
                    ' The replay test is a separate If after the box loop. A click that selected a
                    ' box still reaches this test and the hint tests below on the same click.
                    If pos.X >= Tra33ReplayRect.X AndAlso pos.X <= Tra33ReplayRect.X + Tra33ReplayRect.Width Then
                        ' Replay is refused while the player is transitioning, ready or playing,
                        ' and while TraMaruBatuTimer runs. Every refusal exits before any sound,
                        ' so a refused replay click is silent.
                        If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsTransitioning Then Exit Sub
                        '2011.10.26
                        If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsReady Then Exit Sub '2011.10.26
                        If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then Exit Sub '2011.10.26
                        If TraMaruBatuTimer.Enabled = True Then Exit Sub '2011.10.26
                        ' The audible playback is the second play() call. The first play/stop pair
                        ' on the new URL comes before TraPichcont and before the rewind to 0.
                        AxWindowsMediaPlayer1.URL = TraVoiceTmp
                        ' The URL is set from TraVoiceTmp on every replay, so the player always
                        ' reloads the current question's audio and does not resume an earlier
                        ' position.
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        AxWindowsMediaPlayer1.Ctlcontrols.stop()
                        ' TraPichcont is called while the player is stopped on the new URL and
                        ' before the position is reset to zero.
                        TraPichcont()
                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0.0# '2011.10.26 中〜
                        ' Volume is forced to 100 through frmVolume on every replay. This
                        ' overrides any lower level held in gCurWMPMaxVolume.
                        gCurWMPMaxVolume = 100
                        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)
                        ' The wait cursor is set just before the audible play() call, after the
                        ' volume has been applied.
                        Cursor.Current = Cursors.WaitCursor
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        '2011.10.26 ～
                    End If
                End If
                '－－－－－－－－－－－－－－－－－－－－－－－－－－－
                If pos.X >= Tra33QRect(1).X AndAlso pos.X <= Tra33QRect(1).X + Tra33QRect(1).Width Then
                    ' The hint, toggle and TraA3kaisetuRect buttons are only reached when pos.X
                    ' lies inside Tra33QRect(1)'s X range. Their own X values are never tested.
                    If pos.Y >= Tra33QRect(1).Y AndAlso pos.Y <= Tra33QRect(1).Y + Tra33QRect(1).Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                        ' This marks the hint at the current index as shown, then advances. The
                        ' count is clamped to TraQuestCnt, not TraQuestCnt - 1. Once all hints are
                        ' shown, later clicks keep setting TraHintSW(TraQuestCnt). For example,
                        ' with TraQuestCnt = 3, clicks reveal indexes 0, 1 and 2, then stay on 3.
                        ' TraHintSW therefore needs TraQuestCnt + 1 entries.
                        If TraHintSW(TraHintCnt) = False Then TraHintSW(TraHintCnt) = True
                        TraHintCnt = TraHintCnt + 1
                        If TraHintCnt >= TraQuestCnt Then TraHintCnt = TraQuestCnt
                        Me.Invalidate()
                    ElseIf pos.Y >= Tra33QRect(2).Y AndAlso pos.Y <= Tra33QRect(2).Y + Tra33QRect(2).Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                        ' Each click flips Tra93HintSW(1), so two clicks bring back the first
                        ' state. The repaint shows whichever state results.
                        Select Case Tra93HintSW(1) '2012.03.28　漢字ひらがな切り替え
                            Case False : Tra93HintSW(1) = True
                            Case True : Tra93HintSW(1) = False
                        End Select
                        Me.Invalidate()
                    ElseIf pos.Y >= TraA3kaisetuRect.Y AndAlso pos.Y <= TraA3kaisetuRect.Y + TraA3kaisetuRect.Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                        ' This flips Tra93HintSW(2) independently of index 1, so the two toggles
                        ' can be in any combination.
                        Select Case Tra93HintSW(2) '2012.04.10
                            Case False : Tra93HintSW(2) = True
                            Case True : Tra93HintSW(2) = False
                        End Select
                        Me.Invalidate()
                    End If
                End If
                '－－－－－－－－－－－－－－－－－－－－－－－－－－－
                If pos.Y >= Tra35ReTryRect.Y AndAlso pos.Y <= Tra35ReTryRect.Y + Tra35ReTryRect.Height Then
                    ' The previous and next buttons share the Y band of Tra35ReTryRect. The next
                    ' button is hit-tested on its own X range but on the retry button's Y range,
                    ' never on Tra35NextTryRect's Y.
                    If pos.X >= Tra35ReTryRect.X AndAlso pos.X <= Tra35ReTryRect.X + Tra35ReTryRect.Width Then
                        ' The previous-question button only works when Debug2SW is True.
                        If Debug2SW = False Then Exit Sub '11.22
                        ' This decrements first and then clamps. On the first question, -1 becomes
                        ' 0 and nothing else happens: no sound, no stop and no screen rebuild.
                        Tra33qcnt = Tra33qcnt - 1
                        ' For example, on question 3 the count becomes 2, and the Case Else stops
                        ' audio, plays the click, disables Timer1 and rebuilds B3 for question 2.
                        Select Case Tra33qcnt
                            Case Is < 0
                                Tra33qcnt = 0
                            Case Else
                                ' In this B3 path the player is stopped before the click sound.
                                ' The B4 previous button plays the sound first.
                                AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                Timer1.Enabled = False
                                TraMode = "B3"
                                ModeSetB3()
                        End Select
                    ElseIf pos.X >= Tra35NextTryRect.X AndAlso pos.X <= Tra35NextTryRect.X + Tra35NextTryRect.Width Then
                        ' Se2 is stopped before anything else, even on a click that then exits.
                        StopSound(SoundBuffer.Se2)
                        ' Lesson 32 is the last lesson, so there is nothing to advance to. On its
                        ' last question the flag is set and the click ends here with no sound. On
                        ' any earlier question of lesson 32 the flag is cleared again.
                        If TraMaruNoInt = 32 Then '2012.10.24
                            ' Tra33syutudaiMax - 1 is the last question index. With 10 questions,
                            ' index 9 is the last one, and only that question ends lesson 32 here.
                            If Tra33qcnt >= Tra33syutudaiMax - 1 Then
                                TraB4endSW = True
                                Exit Sub
                            Else
                                ' Clearing the flag on earlier questions of lesson 32 keeps a
                                ' stale True from blocking the steps that follow within the
                                ' lesson.
                                TraB4endSW = False
                            End If
                        End If
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                        ' Moving past the last question index rolls over to the next lesson.
                        ' Staying inside the lesson only rebuilds the B3 screen for the new index.
                        Tra33qcnt = Tra33qcnt + 1
                        Select Case Tra33qcnt
                            ' For example, with 10 questions on index 9 the count becomes 10,
                            ' which is greater than 9, so this case rolls over to the next lesson.
                            Case Is > Tra33syutudaiMax - 1
                                ' While TraB4endSW is True, stepping past the last question does
                                ' nothing. This happens after the click sound has already played.
                                If TraB4endSW = True Then '2012.10.24
                                    ' Leaving here keeps the incremented count, so Tra33qcnt stays
                                    ' one past the last question index, equal to Tra33syutudaiMax.
                                    Exit Sub
                                End If
                                TraMode = "B3"
                                ' The lesson is capped at 32 so the category select below always
                                ' matches. The category is (lesson - 1) \ 7 + 1, with the last
                                ' band holding only four lessons. For example, finishing lesson 7
                                ' moves to lesson 8, which is category 2.
                                TraMaruNoInt = TraMaruNoInt + 1
                                ' For example, finishing lesson 28 gives 29, which falls in the
                                ' last band, so TraCategoryInt becomes 5.
                                If TraMaruNoInt > 32 Then TraMaruNoInt = 32
                                Select Case TraMaruNoInt
                                    Case 1, 2, 3, 4, 5, 6, 7
                                        TraCategoryInt = 1
                                    Case 8, 9, 10, 11, 12, 13, 14
                                        TraCategoryInt = 2
                                    Case 15, 16, 17, 18, 19, 20, 21
                                        TraCategoryInt = 3
                                    Case 22, 23, 24, 25, 26, 27, 28
                                        TraCategoryInt = 4
                                    Case 29, 30, 31, 32
                                        TraCategoryInt = 5
                                End Select
                                ' The new lesson always starts at its first question.
                                Tra33qcnt = 0
                                ' This clears a fixed 301 entries, whatever Tra33syutudaiMax is.
                                ' TraSeiHiBox must have at least indexes 0 to 300, and questions
                                ' beyond index 300 would keep stale marks.
                                For i = 0 To 300
                                    TraSeiHiBox(i) = ""
                                Next
                                ' DBB3set must run after TraMaruNoInt and TraCategoryInt are
                                ' updated and before ModeSetB3, so the new lesson's data is in
                                ' place when the screen is built.
                                DBB3set()
                                ModeSetB3()
                            ' Audio and Timer1 are stopped before the screen is rebuilt for the
                            ' next question of the same lesson.
                            Case Else
                                ' This case is taken while the new index is still inside the
                                ' lesson. The lesson number, the category and the answer marks are
                                ' kept, and only the screen for the new question is rebuilt.
                                AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                Timer1.Enabled = False
                                TraMode = "B3"
                                ModeSetB3()
                        End Select
                    End If
                End If
                '－－－－－－－－－－－－－－－－－－－－－－－－－－－
            Case "B4"
                '－－－－－－－－－－－－－－－－－－－－－－－－－－－
                If pos.Y >= Tra33ReplayRect.Y AndAlso pos.Y <= Tra33ReplayRect.Y + Tra33ReplayRect.Height Then
                    ' The answer view replays with the same guards and the same play, stop, rewind
                    ' and play sequence as B3. It uses TraVoiceTmp, the current question's audio.
                    If pos.X >= Tra33ReplayRect.X AndAlso pos.X <= Tra33ReplayRect.X + Tra33ReplayRect.Width Then
                        If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsTransitioning Then Exit Sub
                        '2011.10.26
                        If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsReady Then Exit Sub '2011.10.26
                        If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then Exit Sub '2011.10.26
                        If TraMaruBatuTimer.Enabled = True Then Exit Sub '2011.10.26
                        AxWindowsMediaPlayer1.URL = TraVoiceTmp
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        AxWindowsMediaPlayer1.Ctlcontrols.stop()
                        TraPichcont()
                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0.0# '2011.10.26 中〜
                        gCurWMPMaxVolume = 100
                        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)
                        Cursor.Current = Cursors.WaitCursor
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        '2011.10.26 ～
                    End If
                End If
                '－－－－－－－－－－－－－－－－－－－－－－－－－－－
                If pos.X >= Tra33QRect(1).X AndAlso pos.X <= Tra33QRect(1).X + Tra33QRect(1).Width Then
                    ' The three B4 side buttons share Tra33QRect(1)'s X range, and their Y bands
                    ' are tested in order.
                    If pos.Y >= Tra33QRect(1).Y AndAlso pos.Y <= Tra33QRect(1).Y + Tra33QRect(1).Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                        ' This returns to the question view for the same question, because
                        ' Tra33qcnt is left unchanged.
                        TraMode = "B3"
                        ModeSetB3()

                    ElseIf pos.Y >= Tra33QRect(2).Y AndAlso pos.Y <= Tra33QRect(2).Y + Tra33QRect(2).Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                        ' partNo and subPartNo are fixed at -1 for this item type. itemNo and no
                        ' come from column 13 of the current question's row through CInt, which
                        ' throws if that text is not numeric.
                        Dim str As New userDB.structMyFolder
                        ' These two enum values mark the entry as coming from this training
                        ' screen. partNo and subPartNo are not used for this item type.
                        str.studyItemGroup = userDB.studyItemGroup_Index.ITEM_MARU
                        str.studyItemDetail = userDB.studyItemDetail_Index.MARU_TRAIN
                        str.partNo = -1
                        str.subPartNo = -1
                        str.itemNo = CInt(TraDB2str(Tra33qcnt, 13, 1))
                        str.no = CInt(TraDB2str(Tra33qcnt, 13, 4))
                        ' The messages treat 1 as added, 2 as already in the folder, and any other
                        ' value as a failure. Each message is prefixed with the question's title
                        ' from column 1.
                        Select Case gUserDB.AddMyFolder(str)
                            Case 1
                                MsgBox(TraDB2str(Tra33qcnt, 1, 0) & vbCrLf & "をマイフォルダに登録しました", MsgBoxStyle.OkOnly, TraDialogTitle)
                            Case 2
                                MsgBox(TraDB2str(Tra33qcnt, 1, 0) & vbCrLf & "はすでに登録されています", MsgBoxStyle.OkOnly, TraDialogTitle)
                            Case Else
                                MsgBox(TraDB2str(Tra33qcnt, 1, 0) & vbCrLf & "の登録に失敗しました", MsgBoxStyle.OkOnly, TraDialogTitle)
                        End Select
                    End If
                End If
                '－－－－－－－－－－－－－－－－－－－－－－－－－－－
                If pos.Y >= Tra35ReTryRect.Y AndAlso pos.Y <= Tra35ReTryRect.Y + Tra35ReTryRect.Height Then
                    ' This previous button follows the B3 rules. On the first question the count
                    ' is clamped to 0 and nothing else happens.
                    If pos.X >= Tra35ReTryRect.X AndAlso pos.X <= Tra35ReTryRect.X + Tra35ReTryRect.Width Then
                        If Debug2SW = False Then Exit Sub '11.22
                        Tra33qcnt = Tra33qcnt - 1
                        Select Case Tra33qcnt
                            Case Is < 0
                                Tra33qcnt = 0
                            Case Else
                                ' In the answer view the click sound plays before the player is
                                ' stopped.
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                Timer1.Enabled = False
                                TraMode = "B3"
                                ModeSetB3()
                        End Select
                    ElseIf pos.X >= Tra35NextTryRect.X AndAlso pos.X <= Tra35NextTryRect.X + Tra35NextTryRect.Width Then
                        ' This is the last-question path in the answer view. Tra33qcnt is pinned
                        ' back to the final index. Category, lesson, question count, voice path
                        ' and the first 301 TraSeiHiBox marks are copied into the WK fields before
                        ' CompreteHanteiB0 runs. The B5 return button restores from these copies.
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                        ' Incrementing and then pinning back means that with 10 questions, index 9
                        ' goes to 10 and then back to 9. The answer view stays on the final
                        ' question while the results routine runs.
                        Tra33qcnt = Tra33qcnt + 1
                        Select Case Tra33qcnt
                            Case Is > Tra33syutudaiMax - 1
                                Tra33qcnt = Tra33syutudaiMax - 1
                                TraCategryWk = TraCategoryInt
                                TraMaruNoWK = TraMaruNoInt
                                TraSyutudaiMaxWK = Tra33syutudaiMax
                                TraVoiceWKStr = TraVoiceTmp
                                For i = 0 To 300
                                    TraSeihiBoxWK(i) = TraSeiHiBox(i)
                                Next
                                ' False means the B5 screen ignores its Tra93NextQRect return
                                ' button for this visit. The results button below sets True
                                ' instead.
                                TraB5playSW = False
                                ' CompreteHanteiB0 runs only after the snapshot is complete. The
                                ' Exit Sub keeps the remaining B4 buttons from acting on this same
                                ' click.
                                CompreteHanteiB0()

                                Exit Sub
                            Case Else
                                ' Before the last question, this moves on to the next question's
                                ' B3 view, stopping audio and Timer1 first.
                                AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                Timer1.Enabled = False
                                TraMode = "B3"
                                ModeSetB3()
                        End Select
                    End If
                End If
                '－－－－－－－－－－－－－－－－－－－－－－－－－－－
                If pos.X >= Tra93ReIdeomRect.X AndAlso pos.X <= Tra93ReIdeomRect.X + Tra93ReIdeomRect.Width Then
                    ' The return, next-lesson and results buttons share Tra93ReIdeomRect's X
                    ' range. The second and third are tested only on their own Y bands, in that
                    ' order.
                    If pos.Y >= Tra93ReIdeomRect.Y AndAlso pos.Y <= Tra93ReIdeomRect.Y + Tra93ReIdeomRect.Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                        ' Only the question index and the mode are reset. TraCategoryInt is kept,
                        ' so the B1 lesson rows map clicks using the category of the session just
                        ' left.
                        Tra33qcnt = 0
                        TraMode = "B1"
                        ModeSetB1()

                    ElseIf pos.Y >= Tra93NextQRect.Y AndAlso pos.Y <= Tra93NextQRect.Y + Tra93NextQRect.Height Then
                        ' Next lesson only acts on the last question. On any other question the
                        ' click does nothing and makes no sound. From lesson 32 with TraB4endSW
                        ' False, the cap reloads lesson 32 from its first question.
                        If Tra33qcnt >= Tra33syutudaiMax - 1 Then
                            ' A True TraB4endSW blocks this button silently, as it blocks the
                            ' rollover in the B3 next button.
                            If TraB4endSW = True Then
                                Exit Sub
                            End If
                            PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                            TraMode = "B3"
                            ' For example, on lesson 14's last question this gives lesson 15 and
                            ' category 3. It then clears the marks, loads with DBB3set and
                            ' rebuilds with ModeSetB3, in the same order as the B3 rollover.
                            TraMaruNoInt = TraMaruNoInt + 1
                            ' This uses the same lesson-to-category bands as the B3 next button:
                            ' seven lessons each, with four in category 5.
                            If TraMaruNoInt > 32 Then TraMaruNoInt = 32
                            Select Case TraMaruNoInt
                                Case 1, 2, 3, 4, 5, 6, 7
                                    TraCategoryInt = 1
                                Case 8, 9, 10, 11, 12, 13, 14
                                    TraCategoryInt = 2
                                Case 15, 16, 17, 18, 19, 20, 21
                                    TraCategoryInt = 3
                                Case 22, 23, 24, 25, 26, 27, 28
                                    TraCategoryInt = 4
                                Case 29, 30, 31, 32
                                    TraCategoryInt = 5
                            End Select
                            Tra33qcnt = 0
                            For i = 0 To 300
                                TraSeiHiBox(i) = ""
                            Next
                            DBB3set()
                            ModeSetB3()
                        End If

                    ElseIf pos.Y >= Tra93seisekiRect.Y AndAlso pos.Y <= Tra93seisekiRect.Y + Tra93seisekiRect.Height Then
                        ' Unlike the last-question path, the snapshot here is taken at whatever
                        ' question is showing, and Tra33qcnt is not changed.
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                        TraCategryWk = TraCategoryInt
                        TraMaruNoWK = TraMaruNoInt
                        TraSyutudaiMaxWK = Tra33syutudaiMax
                        TraVoiceWKStr = TraVoiceTmp
                        For i = 0 To 300
                            TraSeihiBoxWK(i) = TraSeiHiBox(i)
                        Next
                        ' True lets the B5 screen return to this lesson through Tra93NextQRect.
                        TraB5playSW = True
                        CompreteHanteiB0()
                        Exit Sub
                    End If
                End If
                '－－－－－－－－－－－－－－－－－－－－－－－－－－－
            Case "B5"

                ' Results pages come in three groups: categories 1–2, 3–4 and 5. The arrow images
                ' are reassigned on every B5 click, hit or miss. An arrow switches TraCategoryInt
                ' to the first category of the target group: 3, 1, 5 or 3.
                Select Case TraCategoryInt
                    Case 1, 2
                        Tra35NextTryBmp = My.Resources.B_5_Toscene15_28_R_def   '2012.04.27
                        ' Categories 1 and 2 have only a forward arrow on this page, so
                        ' Tra35ReTryRect is not tested in this case.
                        If pos.Y >= Tra35NextTryRect.Y AndAlso pos.Y <= Tra35NextTryRect.Y + Tra35NextTryRect.Height Then
                            If pos.X >= Tra35NextTryRect.X AndAlso pos.X <= Tra35NextTryRect.X + Tra35NextTryRect.Width Then
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraCategoryInt = 3
                                ModeSetB5()
                                Exit Sub
                            End If
                        End If
                    Case 3, 4
                        ' The middle group has both arrows. Back goes to category 1 and forward
                        ' goes to category 5, and each ends with ModeSetB5 and an exit.
                        Tra35ReTryBmp = My.Resources.B_5_Toscene1_14_def    '2012.04.27
                        Tra35NextTryBmp = My.Resources.B_5_Toscene29_32_def '2012.04.27
                        If pos.Y >= Tra35ReTryRect.Y AndAlso pos.Y <= Tra35ReTryRect.Y + Tra35ReTryRect.Height Then
                            If pos.X >= Tra35ReTryRect.X AndAlso pos.X <= Tra35ReTryRect.X + Tra35ReTryRect.Width Then
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraCategoryInt = 1
                                ModeSetB5()
                                Exit Sub
                            End If
                        End If
                        If pos.Y >= Tra35NextTryRect.Y AndAlso pos.Y <= Tra35NextTryRect.Y + Tra35NextTryRect.Height Then
                            If pos.X >= Tra35NextTryRect.X AndAlso pos.X <= Tra35NextTryRect.X + Tra35NextTryRect.Width Then
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraCategoryInt = 5
                                ModeSetB5()
                                Exit Sub
                            End If
                        End If
                    Case 5
                        ' The last group has only a back arrow, to category 3. Tra35NextTryRect is
                        ' not tested here.
                        Tra35ReTryBmp = My.Resources.B_5_Toscene15_28_L_def '2012.04.27
                        If pos.Y >= Tra35ReTryRect.Y AndAlso pos.Y <= Tra35ReTryRect.Y + Tra35ReTryRect.Height Then
                            If pos.X >= Tra35ReTryRect.X AndAlso pos.X <= Tra35ReTryRect.X + Tra35ReTryRect.Width Then
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraCategoryInt = 3
                                ModeSetB5()
                                Exit Sub
                            End If
                        End If
                End Select

                '－－－－－－－－－－－－－－－－－－－－－－－－－－－
                If TraB5playSW = True Then
                    If pos.Y >= Tra93NextQRect.Y AndAlso pos.Y <= Tra93NextQRect.Y + Tra93NextQRect.Height Then
                        If pos.X >= Tra93NextQRect.X AndAlso pos.X <= Tra93NextQRect.X + Tra93NextQRect.Width Then
                            PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                            TraMode = "B3"
                            ' The category, lesson, question count, voice path and marks come back
                            ' from the snapshot taken in B4. Tra33qcnt is not among them, so it
                            ' keeps its current value.
                            TraCategoryInt = TraCategryWk
                            TraMaruNoInt = TraMaruNoWK
                            Tra33syutudaiMax = TraSyutudaiMaxWK
                            TraVoiceTmp = TraVoiceWKStr
                            For i = 0 To 300
                                TraSeiHiBox(i) = TraSeihiBoxWK(i)
                            Next
                            ' ModeSetB3 is called without DBB3set here, unlike the lesson changes,
                            ' so the screen is rebuilt from the data already loaded.
                            ModeSetB3()
                            Exit Sub
                        End If
                    End If
                End If
                '－－－－－－－－－－－－－－－－－－－－－－－－－－－
                If pos.X >= Tra95ToMenuRect.X AndAlso pos.X <= Tra95ToMenuRect.X + Tra95ToMenuRect.Width Then
                    If pos.Y >= Tra95ToMenuRect.Y AndAlso pos.Y <= Tra95ToMenuRect.Y + Tra95ToMenuRect.Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                        ' CheckCongratulations runs before the mode change on both exit buttons,
                        ' so it sees the state of the screen being left.
                        Call CheckCongratulations()

                        TraMode = "81"
                        ModeSet81()

                        Exit Sub
                    ElseIf pos.Y >= Tra95ToSelectRect.Y AndAlso pos.Y <= Tra95ToSelectRect.Y + Tra95ToSelectRect.Height Then

                        Call CheckCongratulations()

                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                        ' TraCategoryInt is left as the arrows set it, 1, 3 or 5, so the B1 lesson
                        ' rows afterwards use the first category of the results page shown.
                        TraMode = "B1"

                        ModeSetB1()
                    End If
                End If
                '2012.12.05
                If pos.X >= Tra95subRect(0, 0).X AndAlso pos.X <= Tra95subRect(0, 0).X + Tra95subRect(0, 0).Width Then


                    If pos.Y >= Tra95subRect(0, 0).Y AndAlso pos.Y <= Tra95subRect(0, 0).Y + Tra95subRect(0, 0).Height Then
                        '(0,0)=第1章 第1回

                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                        ' The page's TraCategoryInt decides the lesson band. It is not changed
                        ' here, so returning from B6 shows the same results page.
                        Select Case TraCategoryInt
                            Case 1, 2
                                TraMaruNoInt = 1
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 3, 4
                                TraMaruNoInt = 15
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 5
                                TraMaruNoInt = 29
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                        End Select

                    ElseIf pos.Y >= Tra95subRect(0, 1).Y AndAlso pos.Y <= Tra95subRect(0, 1).Y + Tra95subRect(0, 1).Height Then
                        '(0,1)=第2章 第4回

                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                        Select Case TraCategoryInt
                            Case 1, 2
                                TraMaruNoInt = 4
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 3, 4
                                TraMaruNoInt = 18
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 5
                                ' Cell (0,1) with the 28 offset gives 3 * 1 + 0 + 1 + 28 = 32. It
                                ' is the last cell that has a lesson for category 5.
                                TraMaruNoInt = 32
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                        End Select

                    ElseIf pos.Y >= Tra95subRect(0, 2).Y AndAlso pos.Y <= Tra95subRect(0, 2).Y + Tra95subRect(0, 2).Height Then
                        '(0,2)=第1章 第7回

                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                        Select Case TraCategoryInt
                            Case 1, 2
                                TraMaruNoInt = 7
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 3, 4
                                TraMaruNoInt = 21
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            ' Category 5 has no lesson in this cell. The click sound has already
                            ' played and the handler goes on to repaint.
                            Case 5

                        End Select

                    ElseIf pos.Y >= Tra95subRect(0, 3).Y AndAlso pos.Y <= Tra95subRect(0, 3).Y + Tra95subRect(0, 3).Height Then
                        '(0,3)=第2章 第10回

                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                        Select Case TraCategoryInt
                            Case 1, 2
                                TraMaruNoInt = 10
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 3, 4
                                TraMaruNoInt = 24
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 5

                        End Select

                    ElseIf pos.Y >= Tra95subRect(0, 4).Y AndAlso pos.Y <= Tra95subRect(0, 4).Y + Tra95subRect(0, 4).Height Then
                        '(0,4)=第4章 第13回

                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                        Select Case TraCategoryInt
                            Case 1, 2
                                TraMaruNoInt = 13
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 3, 4
                                TraMaruNoInt = 27
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 5

                        End Select

                    End If
                    '－－

                ElseIf pos.X >= Tra95subRect(1, 0).X AndAlso pos.X <= Tra95subRect(1, 0).X + Tra95subRect(1, 0).Width Then

                    If pos.Y >= Tra95subRect(1, 0).Y AndAlso pos.Y <= Tra95subRect(1, 0).Y + Tra95subRect(1, 0).Height Then
                        '(1,0)=第1章 第2回

                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                        Select Case TraCategoryInt
                            Case 1, 2
                                TraMaruNoInt = 2
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 3, 4
                                TraMaruNoInt = 16
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 5
                                ' Cell (1,0) in category 5: 3 * 0 + 1 + 1 + 28 = 30.
                                TraMaruNoInt = 30
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                        End Select

                    ElseIf pos.Y >= Tra95subRect(1, 1).Y AndAlso pos.Y <= Tra95subRect(1, 1).Y + Tra95subRect(1, 1).Height Then
                        '(1,1)=第2章 第5回

                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                        Select Case TraCategoryInt
                            Case 1, 2
                                TraMaruNoInt = 5
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 3, 4
                                TraMaruNoInt = 19
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 5

                        End Select

                    ElseIf pos.Y >= Tra95subRect(1, 2).Y AndAlso pos.Y <= Tra95subRect(1, 2).Y + Tra95subRect(1, 2).Height Then
                        '(1,2)=第1章 第8回

                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                        Select Case TraCategoryInt
                            Case 1, 2
                                TraMaruNoInt = 8
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 3, 4
                                TraMaruNoInt = 22
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 5

                        End Select

                    ElseIf pos.Y >= Tra95subRect(1, 3).Y AndAlso pos.Y <= Tra95subRect(1, 3).Y + Tra95subRect(1, 3).Height Then
                        '(1,3)=第2章 第11回

                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                        Select Case TraCategoryInt
                            Case 1, 2
                                TraMaruNoInt = 11
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 3, 4
                                TraMaruNoInt = 25
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 5

                        End Select

                    ElseIf pos.Y >= Tra95subRect(1, 4).Y AndAlso pos.Y <= Tra95subRect(1, 4).Y + Tra95subRect(1, 4).Height Then
                        '(1,4)=第4章 第14回

                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                        Select Case TraCategoryInt
                            Case 1, 2
                                TraMaruNoInt = 14
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 3, 4
                                TraMaruNoInt = 28
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 5

                        End Select

                    End If
                    '－－

                ElseIf pos.X >= Tra95subRect(2, 0).X AndAlso pos.X <= Tra95subRect(2, 0).X + Tra95subRect(2, 0).Width Then
                    If pos.Y >= Tra95subRect(2, 0).Y AndAlso pos.Y <= Tra95subRect(2, 0).Y + Tra95subRect(2, 0).Height Then
                        '(2,0)=第1章 第3回

                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                        Select Case TraCategoryInt
                            Case 1, 2
                                TraMaruNoInt = 3
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 3, 4
                                TraMaruNoInt = 17
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 5
                                ' Cell (2,0) in category 5: 3 * 0 + 2 + 1 + 28 = 31.
                                TraMaruNoInt = 31
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                        End Select

                    ElseIf pos.Y >= Tra95subRect(2, 1).Y AndAlso pos.Y <= Tra95subRect(2, 1).Y + Tra95subRect(2, 1).Height Then
                        '(2,1)=第2章 第6回

                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                        Select Case TraCategoryInt
                            Case 1, 2
                                TraMaruNoInt = 6
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 3, 4
                                TraMaruNoInt = 20
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 5

                        End Select

                    ElseIf pos.Y >= Tra95subRect(2, 2).Y AndAlso pos.Y <= Tra95subRect(2, 2).Y + Tra95subRect(2, 2).Height Then
                        '(2,2)=第1章 第9回

                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                        Select Case TraCategoryInt
                            Case 1, 2
                                TraMaruNoInt = 9
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 3, 4
                                TraMaruNoInt = 23
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 5

                        End Select

                    ElseIf pos.Y >= Tra95subRect(2, 3).Y AndAlso pos.Y <= Tra95subRect(2, 3).Y + Tra95subRect(2, 3).Height Then
                        '(2,3)=第3章 第12回

                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                        Select Case TraCategoryInt
                            Case 1, 2
                                TraMaruNoInt = 12
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 3, 4
                                TraMaruNoInt = 26
                                TraMode = "B6"
                                ModeSetB6()
                                Exit Sub
                            Case 5

                        End Select

                    End If
                End If
                ' This repaint is reached only when no B5 button exited first.
                Me.Invalidate()
            Case "B6"
                '－－－－－－－－－－－－－－－－－－－－－－－－－－－
                If pos.Y >= Tra35NextTryRect.Y AndAlso pos.Y <= Tra35NextTryRect.Y + Tra35NextTryRect.Height Then
                    If pos.X >= Tra35NextTryRect.X AndAlso pos.X <= Tra35NextTryRect.X + Tra35NextTryRect.Width Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                        Call CheckCongratulations()

                        TraMode = "B5"
                        ModeSetB5()
                        Exit Sub
                    End If
                End If

                '－－－－－－－－－－－－－－－－－－－－－－－－－－－
                If pos.X >= Tra95ToMenuRect.X AndAlso pos.X <= Tra95ToMenuRect.X + Tra95ToMenuRect.Width Then
                    ' These exits mirror the B5 buttons, but here the selection button also plays
                    ' its sound before CheckCongratulations and ends with an explicit Exit Sub.
                    If pos.Y >= Tra95ToMenuRect.Y AndAlso pos.Y <= Tra95ToMenuRect.Y + Tra95ToMenuRect.Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                        Call CheckCongratulations()

                        TraMode = "81"
                        ModeSet81()
                        Exit Sub
                    ElseIf pos.Y >= Tra95ToSelectRect.Y AndAlso pos.Y <= Tra95ToSelectRect.Y + Tra95ToSelectRect.Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                        ' As with the menu button, CheckCongratulations runs before leaving for
                        ' lesson selection.
                        Call CheckCongratulations()

                        TraMode = "B1"
                        ModeSetB1()
                        Exit Sub
                    End If
                End If

                '－－－－－－－－－－－－－－－－－－－－－－－－－－－
                ' 答えが正解×不正解○の回答ボタン
                For i = 0 To Tra33syutudaiMax - 1

                    ' Only rows marked with one of these two symbols take part. A row with any
                    ' other text, including an empty one, is skipped and cannot block the click
                    ' with the band exits below.
                    Select Case TraSeiHiBox(i)
                        Case "○", "×"
                            ' Rows are tested only inside the visible list band, which runs 270
                            ' pixels down from TraSclFormRect.Y. A click outside that band on any
                            ' marked row exits the whole handler. This skips the scrollbar reset
                            ' and repaint below.
                            If pos.Y < TraSclFormRect.Y Then Exit Sub
                            If pos.Y > TraSclFormRect.Y + 270 Then Exit Sub
                            ' Icon Y positions are shifted by the scroll offset TraSclBarPos.Y,
                            ' but X positions are not. The voice icon is tested before the folder
                            ' icon on the same row.
                            If pos.Y >= Tra35VoiceIconRect(i).Y + TraSclBarPos.Y AndAlso pos.Y <= Tra35VoiceIconRect(i).Y + Tra35VoiceIconRect(i).Height + TraSclBarPos.Y Then
                                ' The voice icon is tested on its own X range. Its Y range was
                                ' already matched on the line above, shifted by the scroll offset.
                                If pos.X >= Tra35VoiceIconRect(i).X AndAlso pos.X <= Tra35VoiceIconRect(i).X + Tra35VoiceIconRect(i).Width Then
                                    ' As in B3 and B4, a player that is busy refuses the row's
                                    ' voice click silently.
                                    If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsTransitioning Then Exit Sub
                                    If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsReady Then Exit Sub
                                    If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then Exit Sub
                                    ' Each row plays its own audio from TraDB2str(i, 0, 0), not
                                    ' TraVoiceTmp. Unlike the B3/B4 replay, TraMaruBatuTimer is
                                    ' not checked here.
                                    AxWindowsMediaPlayer1.URL = TraDB2str(i, 0, 0)
                                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                                    AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                    TraPichcont()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0.0#
                                    gCurWMPMaxVolume = 100
                                    frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)
                                    Cursor.Current = Cursors.WaitCursor
                                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                                    ' TraDspWait is set only after playback has started, and the
                                    ' handler then exits without repainting.
                                    TraDspWait = 14
                                    Exit Sub
                                ElseIf pos.X >= Tra35MyFolderIconRect(i).X AndAlso pos.X <= Tra35MyFolderIconRect(i).X + Tra35MyFolderIconRect(i).Width Then
                                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                    ' This builds the same folder entry as the B4 save button, but
                                    ' for row i instead of the current question.
                                    Dim str As New userDB.structMyFolder
                                    str.studyItemGroup = userDB.studyItemGroup_Index.ITEM_MARU
                                    str.studyItemDetail = userDB.studyItemDetail_Index.MARU_TRAIN
                                    str.partNo = -1
                                    str.subPartNo = -1
                                    str.itemNo = CInt(TraDB2str(i, 13, 1))
                                    str.no = CInt(TraDB2str(i, 13, 4))
                                    ' The folder path does not exit. After the message box the
                                    ' loop keeps testing later rows, and the scrollbar reset and
                                    ' repaint below still run.
                                    Select Case gUserDB.AddMyFolder(str)
                                        Case 1
                                            MsgBox(TraDB2str(i, 1, 0) & vbCrLf & "をマイフォルダに登録しました", MsgBoxStyle.OkOnly, TraDialogTitle)
                                        Case 2
                                            MsgBox(TraDB2str(i, 1, 0) & vbCrLf & "はすでに登録されています", MsgBoxStyle.OkOnly, TraDialogTitle)
                                        Case Else
                                            MsgBox(TraDB2str(i, 1, 0) & vbCrLf & "の登録に失敗しました", MsgBoxStyle.OkOnly, TraDialogTitle)
                                    End Select
                                End If
                            End If
                    End Select

                Next
                '－－－－－－－－－－－－－－－－－－－－－－－－－－－
                If Tra33syutudaiMax > 5 Then
                    ' マウス操作がスクロールバー範囲外の初期化
                    TraScrollBerUpDownObj() '2013.03.25　ダブルタップ対応
                    '2013.01.08　正誤表示中にリプレイをタッチしたときに、リプレイのアイコンから戻ってしまう事象
                    TraSclBarOn = False
                    TraReverOn = False
                End If
                ' Every B6 click that does not exit earlier ends with a repaint, including a
                ' folder-icon click.
                Me.Invalidate()
                '－－－－－－－－－－－－－－－－－－－－－－－－－－－
            Case "B7"
                ' TraRirekiRootSW is cleared on either path. With TraCompretSW False this goes to
                ' the previous screen. Otherwise ALLComp_Hantei runs once and the flag is cleared,
                ' so the next click takes the previous-screen path.
                If pos.Y >= Tra37seisekiRect.Y AndAlso pos.Y <= Tra37seisekiRect.Y + Tra37seisekiRect.Height Then
                    ' Both paths end with Exit Sub, so a hit on this button never reaches the
                    ' repaint below.
                    If pos.X >= Tra37seisekiRect.X AndAlso pos.X <= Tra37seisekiRect.X + Tra37seisekiRect.Width Then
                        '2012.12.26
                        TraRirekiRootSW = False
                        If TraCompretSW = False Then
                            ChangePrevScreen()
                        Else
                            ' TraCompretSW is cleared only after ALLComp_Hantei returns, so the
                            ' routine still sees it as True while it runs.
                            Call ALLComp_Hantei()
                            TraCompretSW = False
                        End If
                        Exit Sub
                    End If
                End If
                ' Only a B7 click that misses the button reaches this repaint.
                Me.Invalidate()

        End Select

    End Sub

End Class
