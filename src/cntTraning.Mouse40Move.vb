' Drives hover feedback and drag start for the mode 4 screens of a user control that paints
' itself. inSwichTra40_MouseMove picks a branch from the string TraMode. It puts each button
' bitmap of that screen back to its default image, swaps in an _ovr (hover) image for whichever
' rectangle contains pos, and then calls Me.Invalidate so the paint code redraws with the chosen
' bitmaps. inSwichTra40_MouseDown only arms drags: it sets TraReverOn, Tra342PlogON, Tra342VolmON
' or TraSclBarOn when a press lands on a knob or bar, and MouseMove reads those flags to move the
' knob. Both routines take the cursor from the shared pos field, which neither assigns, so pos
' must hold the current point before either is called.
Imports System.Net.Mime.MediaTypeNames
Imports System.Media

Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

#Region "マウスムーブ"

    'マウスムーブ
    Private Sub inSwichTra40_MouseMove()

        ' Hit tests use Select Case ranges of the form X To X + Width, which include both ends, so
        ' a point one pixel past the right or bottom edge still counts. When ranges overlap, the
        ' first matching Case wins and later ones are never tested. Modes not listed here, such as
        ' 46, get no hover handling and no repaint.
        Select Case TraMode

            Case "41"

                ' The three list entries are reset to default first, so only one entry keeps its
                ' _ent (selected) image: the one for the current TraCategoryInt.
                Tra31ListBmp(1) = My.Resources._4_1_list_1_def
                Tra31ListBmp(2) = My.Resources._4_1_list_2_def
                Tra31ListBmp(3) = My.Resources._4_1_list_3_def

                Select Case TraCategoryInt
                    Case 1
                        Tra31ListBmp(1) = My.Resources._4_1_list_1_ent
                    Case 2
                        Tra31ListBmp(2) = My.Resources._4_1_list_2_ent
                    Case 3
                        Tra31ListBmp(3) = My.Resources._4_1_list_3_ent
                    ' Any category other than 1, 2 or 3, including 0, marks entry 1 as selected.
                    Case Else
                        Tra31ListBmp(1) = My.Resources._4_1_list_1_ent
                End Select





                ' Tra31subBMP and Tra31subMarkBMP are indexed 0 to 5, while the hit rectangles
                ' Tra31subRect run 1 to 6. Rectangle n therefore drives bitmap n - 1: indices 0 to
                ' 2 form the first column and 3 to 5 the second.
                Tra31subBMP(0) = My.Resources._3_1_daybtn1_def
                Tra31subBMP(1) = My.Resources._3_1_daybtn2_def
                Tra31subBMP(2) = My.Resources._3_1_daybtn3_def

                Tra31subBMP(3) = My.Resources._3_1_daybtn1_def
                Tra31subBMP(4) = My.Resources._3_1_daybtn2_def
                Tra31subBMP(5) = My.Resources._3_1_daybtn3_def


                Tra31subMarkBMP(0) = My.Resources._3_1_daybtn1_def_conp
                Tra31subMarkBMP(1) = My.Resources._3_1_daybtn2_def_conp
                Tra31subMarkBMP(2) = My.Resources._3_1_daybtn3_def_conp

                Tra31subMarkBMP(3) = My.Resources._3_1_daybtn1_def_conp
                Tra31subMarkBMP(4) = My.Resources._3_1_daybtn2_def_conp
                Tra31subMarkBMP(5) = My.Resources._3_1_daybtn3_def_conp

                ' In category 3 the top button of each column shows the Fuku image instead of the
                ' day image. The lower buttons keep their day images but get no hover below.
                If TraCategoryInt = 3 Then
                    Tra31subBMP(0) = My.Resources._3_1_Fukubtn1_def
                    Tra31subBMP(3) = My.Resources._3_1_Fukubtn1_def
                End If

                ' The outer test on X picks a column and the inner test on Y picks the row. The
                ' list column is taken from Tra31ListRect(3) alone, so all three list entries must
                ' share its X and width; likewise each sub column uses only the X of rectangle 1
                ' or 4.
                Select Case pos.X
                    Case Tra31ListRect(3).X To Tra31ListRect(3).X + Tra31ListRect(3).Width

                        Select Case pos.Y
                            Case Tra31ListRect(1).Y To Tra31ListRect(1).Y + Tra31ListRect(1).Height
                                Tra31ListBmp(1) = My.Resources._4_1_list_1_ovr
                            Case Tra31ListRect(2).Y To Tra31ListRect(2).Y + Tra31ListRect(2).Height
                                Tra31ListBmp(2) = My.Resources._4_1_list_2_ovr
                            Case Tra31ListRect(3).Y To Tra31ListRect(3).Y + Tra31ListRect(3).Height
                                Tra31ListBmp(3) = My.Resources._4_1_list_3_ovr
                        End Select

                    Case Tra31subRect(1).X To Tra31subRect(1).X + Tra31subRect(1).Width

                        Select Case pos.Y
                            Case Tra31subRect(1).Y To Tra31subRect(1).Y + Tra31subRect(1).Height

                                If TraCategoryInt = 3 Then
                                    Tra31subBMP(0) = My.Resources._3_1_Fukubtn1_ovr
                                Else
                                    Tra31subBMP(0) = My.Resources._3_1_daybtn1_ovr
                                End If
                                Tra31subMarkBMP(0) = My.Resources._3_1_daybtn1_ovr_conp

                            ' In category 3 the second and third rows return before Me.Invalidate.
                            ' This move then causes no repaint, and the defaults set above only
                            ' show at the next repaint from elsewhere.
                            Case Tra31subRect(2).Y To Tra31subRect(2).Y + Tra31subRect(2).Height
                                If TraCategoryInt = 3 Then
                                    Exit Sub
                                End If

                                Tra31subBMP(1) = My.Resources._3_1_daybtn2_ovr
                                Tra31subMarkBMP(1) = My.Resources._3_1_daybtn1_ovr_conp


                            Case Tra31subRect(3).Y To Tra31subRect(3).Y + Tra31subRect(3).Height
                                If TraCategoryInt = 3 Then
                                    Exit Sub
                                End If
                                Tra31subBMP(2) = My.Resources._3_1_daybtn3_ovr
                                Tra31subMarkBMP(2) = My.Resources._3_1_daybtn1_ovr_conp


                        End Select


                    ' The second sub column mirrors the first, with rectangles 4 to 6 driving
                    ' bitmaps 3 to 5 and the same category 3 rule.
                    Case Tra31subRect(4).X To Tra31subRect(4).X + Tra31subRect(4).Width

                        Select Case pos.Y
                            Case Tra31subRect(4).Y To Tra31subRect(4).Y + Tra31subRect(4).Height
                                If TraCategoryInt = 3 Then
                                    Tra31subBMP(3) = My.Resources._3_1_Fukubtn1_ovr
                                Else
                                    Tra31subBMP(3) = My.Resources._3_1_daybtn1_ovr
                                End If
                                Tra31subMarkBMP(3) = My.Resources._3_1_daybtn1_ovr_conp

                            Case Tra31subRect(5).Y To Tra31subRect(5).Y + Tra31subRect(5).Height
                                If TraCategoryInt = 3 Then
                                    Exit Sub
                                End If

                                Tra31subBMP(4) = My.Resources._3_1_daybtn2_ovr
                                Tra31subMarkBMP(4) = My.Resources._3_1_daybtn1_ovr_conp

                            Case Tra31subRect(6).Y To Tra31subRect(6).Y + Tra31subRect(6).Height
                                If TraCategoryInt = 3 Then
                                    Exit Sub
                                End If
                                Tra31subBMP(5) = My.Resources._3_1_daybtn3_ovr
                                Tra31subMarkBMP(5) = My.Resources._3_1_daybtn1_ovr_conp
                        End Select
                End Select

                ' Repaint so the paint code draws the default, selected and hover bitmaps chosen
                ' above.
                Me.Invalidate()

            Case "42"

                ' Category 3 shows a single start button. Other categories show two start buttons
                ' that share the row of Tra32StartMRect, so the Y of Tra32StartFRect is never
                ' tested.
                If TraCategoryInt = 3 Then
                    Tra322StartBMP = My.Resources._3_2_2_start_def

                    Select Case pos.Y
                        Case Tra322StartRect.Y To Tra322StartRect.Y + Tra322StartRect.Height
                            Select Case pos.X
                                Case Tra322StartRect.X To Tra322StartRect.X + Tra322StartRect.Width
                                    Tra322StartBMP = My.Resources._3_2_2_start_ovr

                            End Select

                    End Select

                Else

                    Tra32StartMBMP = My.Resources._3_2_dansei_def
                    Tra32StartFBMP = My.Resources._3_2_jyosei_def

                    Select Case pos.Y
                        Case Tra32StartMRect.Y To Tra32StartMRect.Y + Tra32StartMRect.Height
                            Select Case pos.X
                                Case Tra32StartMRect.X To Tra32StartMRect.X + Tra32StartMRect.Width
                                    Tra32StartMBMP = My.Resources._3_2_dansei_ovr

                                Case Tra32StartFRect.X To Tra32StartFRect.X + Tra32StartFRect.Width
                                    Tra32StartFBMP = My.Resources._3_2_jyosei_ovr

                            End Select

                    End Select
                End If
                Me.Invalidate()

            Case "43"

                ' While TraPlaySW is on or TraMaruBatuTimer is running, the method returns before
                ' touching any bitmap or repainting, so the buttons keep whatever images they had.
                If TraPlaySW = True Then Exit Sub
                If TraMaruBatuTimer.Enabled = True Then Exit Sub

                Tra33ReplayBMP = My.Resources._3_3_1_Replay_def

                Tra33QBMP(0) = My.Resources._3_3_1_Abutton_def
                Tra33QBMP(1) = My.Resources._3_3_1_Abutton_def
                Tra33QBMP(2) = My.Resources._3_3_1_Abutton_def

                ' All three answer buttons are tested on the row of Tra33QRect(0) only, so they
                ' must share its Y. If that row overlaps the replay button's row, the answer row
                ' wins.
                Select Case pos.Y
                    Case Tra33QRect(0).Y To Tra33QRect(0).Y + Tra33QRect(0).Height
                        Select Case pos.X
                            Case Tra33QRect(0).X To Tra33QRect(0).X + Tra33QRect(0).Width
                                Tra33QBMP(0) = My.Resources._3_3_1_Abutton_ovr
                            Case Tra33QRect(1).X To Tra33QRect(1).X + Tra33QRect(1).Width
                                Tra33QBMP(1) = My.Resources._3_3_1_Abutton_ovr

                            Case Tra33QRect(2).X To Tra33QRect(2).X + Tra33QRect(2).Width
                                Tra33QBMP(2) = My.Resources._3_3_1_Abutton_ovr

                        End Select
                        Me.Invalidate()

                    Case Tra33ReplayRect.Y To Tra33ReplayRect.Y + Tra33ReplayRect.Height
                        Select Case pos.X
                            Case Tra33ReplayRect.X To Tra33ReplayRect.X + Tra33ReplayRect.Width

                                Tra33ReplayBMP = My.Resources._3_3_1_replay_ovr

                        End Select

                End Select

                Me.Invalidate()

            Case "44"

                ' The single voice coach button switches between its default and hover images.
                Tra34VoiceCochBMP = My.Resources._3_4_voicecoch_def
                Select Case pos.Y
                    Case Tra34VoiceCochRect.Y To Tra34VoiceCochRect.Y + Tra34VoiceCochRect.Height
                        Select Case pos.X
                            Case Tra34VoiceCochRect.X To Tra34VoiceCochRect.X + Tra34VoiceCochRect.Width
                                Tra34VoiceCochBMP = My.Resources._3_4_voicecoch_ovr
                        End Select
                End Select

                Me.Invalidate()

            Case "441"

                ' Three pairs of play buttons, M and F, are reset and then tested on the row of
                ' Tra341playMRect(0) only. The X cases are checked in the order M0, F0, M1, F1,
                ' M2, F2.
                For i = 0 To 2

                    Tra341playMBMP(i) = My.Resources._3_4_1_playM_def
                    Tra341playFBMP(i) = My.Resources._3_4_1_playF_def

                Next

                Tra34visualcochBMP = My.Resources._3_4_visualcoch_def
                Select Case pos.Y
                    Case Tra341playMRect(0).Y To Tra341playMRect(0).Y + Tra341playMRect(0).Height
                        Select Case pos.X
                            Case Tra341playMRect(0).X To Tra341playMRect(0).X + Tra341playMRect(0).Width
                                Tra341playMBMP(0) = My.Resources._3_4_1_playM_ovr
                            Case Tra341playFRect(0).X To Tra341playFRect(0).X + Tra341playFRect(0).Width
                                Tra341playFBMP(0) = My.Resources._3_4_1_playF_ovr

                            Case Tra341playMRect(1).X To Tra341playMRect(1).X + Tra341playMRect(1).Width
                                Tra341playMBMP(1) = My.Resources._3_4_1_playM_ovr
                            Case Tra341playFRect(1).X To Tra341playFRect(1).X + Tra341playFRect(1).Width
                                Tra341playFBMP(1) = My.Resources._3_4_1_playF_ovr

                            Case Tra341playMRect(2).X To Tra341playMRect(2).X + Tra341playMRect(2).Width
                                Tra341playMBMP(2) = My.Resources._3_4_1_playM_ovr
                            Case Tra341playFRect(2).X To Tra341playFRect(2).X + Tra341playFRect(2).Width
                                Tra341playFBMP(2) = My.Resources._3_4_1_playF_ovr

                        End Select

                    Case Tra34visualcochRect.Y To Tra34visualcochRect.Y + Tra34visualcochRect.Height
                        Select Case pos.X
                            Case Tra34visualcochRect.X To Tra34visualcochRect.X + Tra34visualcochRect.Width
                                Tra34visualcochBMP = My.Resources._3_4_visualcoch_ovr
                        End Select
                End Select

                ' While the lever knob is held (armed in MouseDown), the knob is centred on the
                ' cursor. TraTrackValue is derived from the offset of the knob's left edge from
                ' the control centre, divided by 2.5. Example: with Width 800, knob width 20 and
                ' pos.X 450, X becomes 440, pitmax 40 and TraTrackValue 16.
                If TraReverOn = True Then

                    Tra341ReverRect.X = pos.X - (Tra341ReverRect.Width / 2)

                    ' Me.Width / 2 is a Double, so this value and the rectangle X above are turned
                    ' back into Integer by implicit conversion, which rounds halves to even.
                    Dim pitmax As Integer = Tra341ReverRect.X - (Me.Width / 2)
                    TraTrackValue = pitmax / 2.5

                    ' Clamp the knob centre to 96 pixels either side of the control centre. Past
                    ' either limit the value is pinned to -40 or 40. With the numbers above, the
                    ' left limit for X is 400 - 96 - 10 = 294 and the right limit is 400 + 86 =
                    ' 486.
                    If Tra341ReverRect.X < (Me.Width / 2) - 96 - (Tra341ReverRect.Width / 2) Then
                        Tra341ReverRect.X = (Me.Width / 2) - 96 - (Tra341ReverRect.Width / 2)
                        TraTrackValue = -40
                    End If

                    If Tra341ReverRect.X > (Me.Width / 2) + (96 - (Tra341ReverRect.Width / 2)) Then
                        Tra341ReverRect.X = (Me.Width / 2) + (96 - (Tra341ReverRect.Width / 2))
                        TraTrackValue = 40
                    End If

                    'プレイ時のみ機能するピッチコントロール
                    TraPichcont()

                End If

                Me.Invalidate()

            Case "442"


                ' Progress drag: unlike the lever, the knob's left edge follows pos.X directly. It
                ' is then clamped so the knob's centre stays between the start and the end of
                ' TraVideoPlogRect.
                If Tra342PlogON = True Then
                    TraVideoPlogBtnRect.X = pos.X
                    If TraVideoPlogBtnRect.X < TraVideoPlogRect.X - (TraVideoPlogBtnRect.Width / 2) Then
                        TraVideoPlogBtnRect.X = TraVideoPlogRect.X - (TraVideoPlogBtnRect.Width / 2)
                    End If

                    If TraVideoPlogBtnRect.X > TraVideoPlogRect.X + TraVideoPlogRect.Width - (TraVideoPlogBtnRect.Width / 2) Then
                        TraVideoPlogBtnRect.X = TraVideoPlogRect.X + TraVideoPlogRect.Width - (TraVideoPlogBtnRect.Width / 2)
                    End If

                    ' The position value is only recomputed through KnobSeconds when the loaded
                    ' media reports a positive duration. With a zero duration the knob still
                    ' moves, but TraPlogValue keeps its previous value.
                    If AxWindowsMediaPlayer1.currentMedia.duration > 0 Then
                        TraPlogValue = KnobSeconds()
                    End If

                    Me.Invalidate()

                End If

                ' Volume drag uses the same clamp as the progress knob, keeping the knob centre
                ' within TraVideoVolmRect.
                If Tra342VolmON = True Then


                    TraVideoVolmBtnRect.X = pos.X

                    If TraVideoVolmBtnRect.X < TraVideoVolmRect.X - (TraVideoVolmBtnRect.Width / 2) Then
                        TraVideoVolmBtnRect.X = TraVideoVolmRect.X - (TraVideoVolmBtnRect.Width / 2)
                    End If

                    If TraVideoVolmBtnRect.X > TraVideoVolmRect.X + TraVideoVolmRect.Width - (TraVideoVolmBtnRect.Width / 2) Then
                        TraVideoVolmBtnRect.X = TraVideoVolmRect.X + TraVideoVolmRect.Width - (TraVideoVolmBtnRect.Width / 2)
                    End If

                    ' The volume comes from the knob's offset measured from 5 pixels left of the
                    ' bar start. At the left clamp that offset is 5 minus half the knob width. The
                    ' result is stored in gCurWMPMaxVolume and passed on to
                    ' frmVolume.SetMediaPlayerVolume.
                    gCurWMPMaxVolume = GetVoiceValueV(TraVideoVolmBtnRect.X - (TraVideoVolmRect.X - 5))
                    frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)
                    Me.Invalidate()

                End If

                ' All three play buttons are reset; while Tra342PlaySW is on, the button at
                ' Tra342PlayCnt shows the playing image. Tra342PlayCnt must then be 0 to 2, or the
                ' array access fails.
                Tra342ReturnBmp = My.Resources._3_4_2_return_def
                For i = 0 To 2
                    Tra342PlayBmp(i) = My.Resources._3_4_2_PlayButton_def
                Next

                If Tra342PlaySW = True Then
                    Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play
                End If

                Select Case pos.X
                    Case Tra342PlayRect(0).X To Tra342PlayRect(0).X + Tra342PlayRect(0).Width

                        ' Hovering row k shows its _ovr image. While playing, the playing button
                        ' is then set again: _Play if it is the hovered row, which overrides _ovr,
                        ' or _Play_def otherwise. Hovering another row therefore changes the
                        ' playing button's image as well.
                        Select Case pos.Y
                            Case Tra342PlayRect(0).Y To Tra342PlayRect(0).Y + Tra342PlayRect(0).Height
                                Tra342PlayBmp(0) = My.Resources._3_4_2_PlayButton_ovr

                                If Tra342PlaySW = True Then
                                    If Tra342PlayCnt = 0 Then
                                        Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play
                                    Else
                                        Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play_def
                                    End If
                                End If


                            Case Tra342PlayRect(1).Y To Tra342PlayRect(1).Y + Tra342PlayRect(1).Height
                                Tra342PlayBmp(1) = My.Resources._3_4_2_PlayButton_ovr

                                If Tra342PlaySW = True Then
                                    If Tra342PlayCnt = 1 Then
                                        Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play
                                    Else
                                        Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play_def
                                    End If
                                End If


                            Case Tra342PlayRect(2).Y To Tra342PlayRect(2).Y + Tra342PlayRect(2).Height

                                ' When Tra33qTaku is 2 the third button gets no hover, and the
                                ' method returns before the repaint below.
                                If Tra33qTaku = 2 Then
                                    Exit Sub
                                End If

                                Tra342PlayBmp(2) = My.Resources._3_4_2_PlayButton_ovr

                                If Tra342PlaySW = True Then
                                    If Tra342PlayCnt = 2 Then
                                        Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play
                                    Else
                                        Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play_def
                                    End If
                                End If

                        End Select

                    ' The return button shares the outer X test with the play column, so it is
                    ' only reached when pos.X is outside the play buttons' column.
                    Case Tra342ReturnRect.X To Tra342ReturnRect.X + Tra342ReturnRect.Width
                        Select Case pos.Y
                            Case Tra342ReturnRect.Y To Tra342ReturnRect.Y + Tra342ReturnRect.Height
                                Tra342ReturnBmp = My.Resources._3_4_2_return_ovr

                        End Select

                End Select

                Me.Invalidate()

            Case "45"

                ' Results screen: each button and icon is reset, and in category 3 the next button
                ' uses the otherTry images.
                Tra35ReTryBmp = My.Resources._3_5_retry_def
                Tra35NextTryBmp = My.Resources._3_5_nexttry_def
                Tra35toBoinmenuBmp = My.Resources._3_5_tosiinmenu_def
                Tra35toKisomenuBmp = My.Resources._3_5_tokisomenu_def

                If TraCategoryInt = 3 Then
                    Tra35NextTryBmp = My.Resources._3_5_otherTry_def
                Else
                    Tra35NextTryBmp = My.Resources._3_5_nexttry_def
                End If


                ' The icon arrays are reset for indices 0 to 9 whatever the number of questions,
                ' so each must hold at least ten entries. In category 3 the folder icons are shown
                ' greyed and never get a hover.
                For i = 0 To 9

                    Tra35VoiceIconBmp(i) = My.Resources._3_5_voiceIcon_def
                    Tra35VideoIconBmp(i) = My.Resources._3_5_videoIcon_def

                    If TraCategoryInt = 3 Then
                        Tra35MyFolderIconBmp(i) = My.Resources._3_5_MyFolder_gry
                    Else
                        Tra35MyFolderIconBmp(i) = My.Resources._3_5_MyFolder_def
                    End If


                Next


                Select Case pos.Y
                    Case Tra35ReTryRect.Y To Tra35ReTryRect.Y + Tra35ReTryRect.Height
                        Select Case pos.X
                            Case Tra35ReTryRect.X To Tra35ReTryRect.X + Tra35ReTryRect.Width
                                Tra35ReTryBmp = My.Resources._3_5_retry_ovr
                            Case Tra35NextTryRect.X To Tra35NextTryRect.X + Tra35NextTryRect.Width


                                ' This assignment is replaced right away by the category check
                                ' below, which picks otherTry_ovr for category 3.
                                Tra35NextTryBmp = My.Resources._3_5_nexttry_ovr

                                If TraCategoryInt = 3 Then
                                    Tra35NextTryBmp = My.Resources._3_5_otherTry_ovr
                                Else
                                    Tra35NextTryBmp = My.Resources._3_5_nexttry_ovr
                                End If

                        End Select
                End Select

                ' The two menu buttons share the X column of Tra35toKisomenuRect and differ only
                ' by row.
                Select Case pos.X
                    Case Tra35toKisomenuRect.X To Tra35toKisomenuRect.X + Tra35toKisomenuRect.Width
                        Select Case pos.Y
                            Case Tra35toKisomenuRect.Y To Tra35toKisomenuRect.Y + Tra35toKisomenuRect.Height
                                Tra35toKisomenuBmp = My.Resources._3_5_tokisomenu_ovr
                            Case Tra35toBoinmenuRect.Y To Tra35toBoinmenuRect.Y + Tra35toBoinmenuRect.Height
                                Tra35toBoinmenuBmp = My.Resources._3_5_tosiinmenu_ovr
                        End Select
                End Select

                ' Only the first Tra33syutudaiMax rows are hit tested, so that count must not
                ' exceed the icon arrays' size. Each row's Y is shifted by TraSclBarPos.Y, so the
                ' hover follows the list's scroll offset.
                For i = 0 To Tra33syutudaiMax - 1
                    Select Case pos.Y
                        Case Tra35VoiceIconRect(i).Y + TraSclBarPos.Y To Tra35VoiceIconRect(i).Y + Tra35VoiceIconRect(i).Height + TraSclBarPos.Y
                            Select Case pos.X
                                Case Tra35VoiceIconRect(i).X To Tra35VoiceIconRect(i).X + Tra35VoiceIconRect(i).Width
                                    Tra35VoiceIconBmp(i) = My.Resources._3_5_voiceIcon_ovr
                                Case Tra35VideoIconRect(i).X To Tra35VideoIconRect(i).X + Tra35VideoIconRect(i).Width
                                    Tra35VideoIconBmp(i) = My.Resources._3_5_videoIcon_ovr
                                Case Tra35MyFolderIconRect(i).X To Tra35MyFolderIconRect(i).X + Tra35MyFolderIconRect(i).Width

                                    ' Hovering a folder icon in category 3 returns at once. That
                                    ' skips the repaint, the remaining rows, the lever and the
                                    ' scroll bar handling for this move.
                                    If TraCategoryInt = 3 Then Exit Sub
                                    Tra35MyFolderIconBmp(i) = My.Resources._3_5_MyFolder_ovr

                            End Select
                    End Select
                Next


                ' This is the same lever drag as in mode 441, except that the right clamp uses 100
                ' instead of 96. With the earlier numbers the right limit becomes 490 rather than
                ' 486, while the left limit stays at 294.
                If TraReverOn = True Then

                    Tra341ReverRect.X = pos.X - (Tra341ReverRect.Width / 2)

                    Dim pitmax As Integer = Tra341ReverRect.X - (Me.Width / 2)
                    TraTrackValue = pitmax / 2.5

                    If Tra341ReverRect.X < (Me.Width / 2) - 96 - (Tra341ReverRect.Width / 2) Then
                        Tra341ReverRect.X = (Me.Width / 2) - 96 - (Tra341ReverRect.Width / 2)
                        TraTrackValue = -40
                    End If

                    If Tra341ReverRect.X > (Me.Width / 2) + (100 - (Tra341ReverRect.Width / 2)) Then
                        Tra341ReverRect.X = (Me.Width / 2) + (100 - (Tra341ReverRect.Width / 2))
                        TraTrackValue = 40
                    End If

                    'プレイ時のみ機能するピッチコントロール
                    TraPichcont()

                End If


                ' Scroll arrows and the thumb drag only exist when there are more than five
                ' questions. With five or fewer, the arrow bitmaps are left untouched and
                ' TraSclBarOn is ignored here.
                If Tra33syutudaiMax > 5 Then
                    TraSclBarBaseBMP(1) = My.Resources.ScloolBar_UP_def
                    TraSclBarBaseBMP(2) = My.Resources.ScloolBar_DW_def

                    Select Case pos.X
                        Case TraSclBarBaseRect(0).X To TraSclBarBaseRect(0).X + TraSclBarBaseRect(0).Width

                            Select Case pos.Y
                                Case TraSclBarBaseRect(1).Y To TraSclBarBaseRect(1).Y + TraSclBarBaseRect(1).Height
                                    TraSclBarBaseBMP(1) = My.Resources.ScloolBar_UP_ovr
                                Case TraSclBarBaseRect(2).Y To TraSclBarBaseRect(2).Y + TraSclBarBaseRect(2).Height
                                    TraSclBarBaseBMP(2) = My.Resources.ScloolBar_DW_ovr

                            End Select
                    End Select

                    ' TraSclBarOn is armed by a press on TraSclBarRect in MouseDown; the thumb
                    ' movement itself is done by TrascrollBarMoveObj.
                    If TraSclBarOn = True Then
                        TrascrollBarMoveObj()

                    End If
                End If

                Me.Invalidate()

            Case "47"


                ' The one button's image depends on TraCompretSW: seiseki images when it is true
                ' and retrnRireki images otherwise, in both the default and hover states.
                If TraCompretSW = True Then
                    Tra37seisekiBmp = My.Resources._3_7_seiseki_def
                Else
                    Tra37seisekiBmp = My.Resources._3_7_retrnRireki_def
                End If

                Select Case pos.Y
                    Case Tra37seisekiRect.Y To Tra37seisekiRect.Y + Tra37seisekiRect.Height
                        Select Case pos.X
                            Case Tra37seisekiRect.X To Tra37seisekiRect.X + Tra37seisekiRect.Width
                                If TraCompretSW = True Then
                                    Tra37seisekiBmp = My.Resources._3_7_seiseki_ovr
                                Else
                                    Tra37seisekiBmp = My.Resources._3_7_retrnRireki_ovr
                                End If
                        End Select

                End Select

                Me.Invalidate()

        End Select

    End Sub
#End Region

#Region "マウスダウン"

    ''' <summary>
    ''' Arms drags only: each flag is set when it is not already set and the press lands on its knob
    ''' or bar. The movement itself happens in inSwichTra40_MouseMove, and modes not listed here do
    ''' nothing on a press.
    ''' </summary>
    Private Sub inSwichTra40_MouseDown()

        Select Case TraMode

            Case "441"

                ' A press on the lever knob starts the pitch drag that mode 441's MouseMove
                ' applies.
                If TraReverOn = False Then

                    Select Case pos.Y
                        Case Tra341ReverRect.Y To Tra341ReverRect.Y + Tra341ReverRect.Height
                            Select Case pos.X
                                Case Tra341ReverRect.X To Tra341ReverRect.X + Tra341ReverRect.Width
                                    TraReverOn = True
                            End Select
                    End Select

                End If

            Case "442"

                ' Grabbing the progress knob pauses the player, clears Tra342PlaySW and disables
                ' Timer1. From then on MouseMove no longer shows the _Play image on any play
                ' button.
                If Tra342PlogON = False Then
                    Select Case pos.Y
                        Case TraVideoPlogBtnRect.Y To TraVideoPlogBtnRect.Y + TraVideoPlogBtnRect.Height
                            Select Case pos.X
                                Case TraVideoPlogBtnRect.X To TraVideoPlogBtnRect.X + TraVideoPlogBtnRect.Width
                                    Tra342PlogON = True
                                    AxWindowsMediaPlayer1.Ctlcontrols.pause()
                                    Tra342PlaySW = False
                                    Timer1.Enabled = False
                            End Select
                    End Select
                End If

                ' The volume drag arms on a press anywhere along the bar, including 20 extra
                ' pixels past its right end, not just on the knob. The knob then jumps to the
                ' cursor on the next move.
                If Tra342VolmON = False Then
                    Select Case pos.Y
                        Case TraVideoVolmRect.Y To TraVideoVolmRect.Y + TraVideoVolmRect.Height
                            Select Case pos.X
                                Case TraVideoVolmRect.X To TraVideoVolmRect.X + TraVideoVolmRect.Width + 20
                                    Tra342VolmON = True
                            End Select
                    End Select
                End If

            Case "45"
                ' Same lever arming as mode 441, for the lever drawn on the results screen.
                If TraReverOn = False Then

                    Select Case pos.Y
                        Case Tra341ReverRect.Y To Tra341ReverRect.Y + Tra341ReverRect.Height
                            Select Case pos.X
                                Case Tra341ReverRect.X To Tra341ReverRect.X + Tra341ReverRect.Width
                                    TraReverOn = True
                            End Select
                    End Select

                End If


                ' The scroll thumb is armed by a press on TraSclBarRect. MouseMove only acts on it
                ' when there are more than five questions.
                If TraSclBarOn = False Then
                    Select Case pos.Y
                        Case TraSclBarRect.Y To TraSclBarRect.Y + TraSclBarRect.Height
                            Select Case pos.X
                                Case TraSclBarRect.X To TraSclBarRect.X + TraSclBarRect.Width
                                    TraSclBarOn = True
                            End Select
                    End Select
                End If


        End Select


    End Sub
#End Region

End Class
