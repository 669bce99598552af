' Gives the level-5 training screens their hover feedback, drag starts and drawing, all driven by
' TraMode. inSwichTra50_MouseMove compares the shared pointer position pos against each screen's
' rectangles and swaps the matching fields between their _def, _ovr, _ent and _gry resource
' bitmaps, then calls Invalidate. The paint routines imagDsp51 and imagDsp52 read those same
' bitmap and rectangle fields and compose them on an off-screen bitmap before copying it to the
' screen. inSwichTra50_MouseDown only raises the drag flags TraReverOn, TraSclBarOn, Tra342PlogON
' and Tra342VolmON, and nothing here clears them. Mode "55" is handled in both mouse routines:
' once MouseDown has set a flag, later moves drag the lever or scroll bar.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    '==5-1-list=================================================

    '==３-１-subBtm================================================   

    '==5-1============================================================

    '==３-2-2================================================================



    'プログレスバー


    Private Sub inSwichTra50_MouseMove()
        ' i and u index the per-row icon arrays in mode "55". TraVolmPointX is a scratch
        ' coordinate that holds pos.X or pos.Y, depending on which axis is being tested.
        Dim i As Integer
        Dim u As Integer
        Dim TraVolmPointX As Integer
        ' TraMode is a string code, and each case handles one screen. Modes without a case here,
        ' such as "56", get no hover handling from this routine.
        Select Case TraMode
            Case "51"
                ' Sets each list entry's default look from the unlocked level. Entry n is enabled
                ' when Tra51NowLvInt >= n-1. For example, Tra51NowLvInt = 2 leaves entries 1 to 3
                ' as _def and turns entries 4 and 5 _gry. A negative value greys out all five.
                If Tra51NowLvInt >= 0 Then
                    Tra31ListBmp(1) = My.Resources._5_1_list_1_def
                Else
                    Tra31ListBmp(1) = My.Resources._5_1_list_1_gry
                End If
                If Tra51NowLvInt >= 1 Then
                    Tra31ListBmp(2) = My.Resources._5_1_list_2_def
                Else
                    Tra31ListBmp(2) = My.Resources._5_1_list_2_gry
                End If
                If Tra51NowLvInt >= 2 Then
                    Tra31ListBmp(3) = My.Resources._5_1_list_3_def
                Else
                    Tra31ListBmp(3) = My.Resources._5_1_list_3_gry
                End If
                If Tra51NowLvInt >= 3 Then
                    Tra31ListBmp(4) = My.Resources._5_1_list_4_def
                Else
                    Tra31ListBmp(4) = My.Resources._5_1_list_4_gry
                End If
                If Tra51NowLvInt >= 4 Then
                    Tra31ListBmp(5) = My.Resources._5_1_list_5_def
                Else
                    Tra31ListBmp(5) = My.Resources._5_1_list_5_gry
                End If

                ' The selected category then overrides its own list entry with the _ent image and
                ' picks the matching level-detail image. Any category outside 1 to 5 falls back to
                ' entry 1 and the Lv1 image.
                Select Case TraCategoryInt
                    Case 1
                        Tra31ListBmp(1) = My.Resources._5_1_list_1_ent
                        Tra31subBMP(0) = My.Resources._5_1_Lv1_def
                    Case 2
                        Tra31ListBmp(2) = My.Resources._5_1_list_2_ent
                        Tra31subBMP(0) = My.Resources._5_1_Lv2_def
                    Case 3
                        Tra31ListBmp(3) = My.Resources._5_1_list_3_ent
                        Tra31subBMP(0) = My.Resources._5_1_Lv3_def
                    Case 4
                        Tra31ListBmp(4) = My.Resources._5_1_list_4_ent
                        Tra31subBMP(0) = My.Resources._5_1_Lv4_def
                    Case 5
                        Tra31ListBmp(5) = My.Resources._5_1_list_5_ent
                        Tra31subBMP(0) = My.Resources._5_1_Lv5_def
                    Case Else
                        Tra31ListBmp(1) = My.Resources._5_1_list_1_ent
                        Tra31subBMP(0) = My.Resources._5_1_Lv1_def
                End Select
                ' The six mark slots are reset to the three day-button images on every move,
                ' repeated once for indexes 3 to 5.
                Tra31subMarkBMP(0) = My.Resources._3_1_daybtn1_def_conp
                Tra31subMarkBMP(1) = My.Resources._3_1_daybtn2_def_conp
                Tra31subMarkBMP(2) = My.Resources._3_1_daybtn3_def_conp

                Tra31subMarkBMP(3) = My.Resources._3_1_daybtn1_def_conp
                Tra31subMarkBMP(4) = My.Resources._3_1_daybtn2_def_conp
                Tra31subMarkBMP(5) = My.Resources._3_1_daybtn3_def_conp

                TraVolmPointX = pos.X
                ' All list entries share the column of Tra31ListRect(1), so only its X range is
                ' tested. The Y test then picks the first entry whose band contains the pointer.
                If TraVolmPointX >= Tra31ListRect(1).X AndAlso TraVolmPointX <= Tra31ListRect(1).X + Tra31ListRect(1).Width Then
                    ' TraVolmPointX now holds pos.Y, so the ElseIf tests below compare it with
                    ' each entry's Y band.
                    TraVolmPointX = pos.Y
                    If TraVolmPointX >= Tra31ListRect(1).Y AndAlso TraVolmPointX <= Tra31ListRect(1).Y + Tra31ListRect(1).Height Then
                        ' Hovering shows _ovr only for an unlocked entry; a locked one stays _gry.
                        ' The hover image also replaces the _ent image of the selected entry while
                        ' the pointer is over it.
                        If Tra51NowLvInt >= 0 Then
                            Tra31ListBmp(1) = My.Resources._5_1_list_1_ovr
                        Else
                            Tra31ListBmp(1) = My.Resources._5_1_list_1_gry
                        End If
                    ElseIf TraVolmPointX >= Tra31ListRect(2).Y AndAlso TraVolmPointX <= Tra31ListRect(2).Y + Tra31ListRect(2).Height Then
                        If Tra51NowLvInt >= 1 Then
                            Tra31ListBmp(2) = My.Resources._5_1_list_2_ovr
                        Else
                            Tra31ListBmp(2) = My.Resources._5_1_list_2_gry
                        End If
                    ElseIf TraVolmPointX >= Tra31ListRect(3).Y AndAlso TraVolmPointX <= Tra31ListRect(3).Y + Tra31ListRect(3).Height Then
                        If Tra51NowLvInt >= 2 Then
                            Tra31ListBmp(3) = My.Resources._5_1_list_3_ovr
                        Else
                            Tra31ListBmp(3) = My.Resources._5_1_list_3_gry
                        End If
                    ElseIf TraVolmPointX >= Tra31ListRect(4).Y AndAlso TraVolmPointX <= Tra31ListRect(4).Y + Tra31ListRect(4).Height Then
                        If Tra51NowLvInt >= 3 Then
                            Tra31ListBmp(4) = My.Resources._5_1_list_4_ovr
                        Else
                            Tra31ListBmp(4) = My.Resources._5_1_list_4_gry
                        End If
                    ElseIf TraVolmPointX >= Tra31ListRect(5).Y AndAlso TraVolmPointX <= Tra31ListRect(5).Y + Tra31ListRect(5).Height Then
                        If Tra51NowLvInt >= 4 Then
                            Tra31ListBmp(5) = My.Resources._5_1_list_5_ovr
                        Else
                            Tra31ListBmp(5) = My.Resources._5_1_list_5_gry
                        End If
                    End If
                ElseIf TraVolmPointX >= Tra31subRect(1).X AndAlso TraVolmPointX <= Tra31subRect(1).X + Tra31subRect(1).Width Then
                    TraVolmPointX = pos.Y
                    If TraVolmPointX >= Tra31subRect(1).Y AndAlso TraVolmPointX <= Tra31subRect(1).Y + Tra31subRect(1).Height Then
                        ' The level-detail image gets its _ovr variant only for categories 1 to 5.
                        ' For any other value, the _def image chosen above stays.
                        Select Case TraCategoryInt
                            Case 1
                                Tra31subBMP(0) = My.Resources._5_1_Lv1_ovr
                            Case 2
                                Tra31subBMP(0) = My.Resources._5_1_Lv2_ovr
                            Case 3
                                Tra31subBMP(0) = My.Resources._5_1_Lv3_ovr
                            Case 4
                                Tra31subBMP(0) = My.Resources._5_1_Lv4_ovr
                            Case 5
                                Tra31subBMP(0) = My.Resources._5_1_Lv5_ovr
                        End Select
                    End If
                End If
                ' Queues a repaint so the bitmaps swapped above are drawn.
                Invalidate()
            Case "52"
                ' Both start and web-ranking images are reset, but only the start button reacts to
                ' hover in this mode.
                Tra322StartBMP = My.Resources._3_2_2_start_def
                Tra52webRnkingBmp = My.Resources._5_2_webRanking_def

                ' Tests the Y band first, then the X band. The pointer is inside when both hold,
                ' edges included.
                If pos.Y >= Tra322StartRect.Y AndAlso pos.Y <= Tra322StartRect.Y + Tra322StartRect.Height Then
                    If pos.X >= Tra322StartRect.X AndAlso pos.X <= Tra322StartRect.X + Tra322StartRect.Width Then
                        Tra322StartBMP = My.Resources._3_2_2_start_ovr
                    End If
                End If
                Invalidate()
            Case "53"
                ' While TraPlaySW is set or TraMaruBatuTimer is running, the routine returns
                ' before resetting anything. The answer and replay images then keep whatever state
                ' they had.
                If TraPlaySW = True Then
                    Exit Sub
                End If
                If TraMaruBatuTimer.Enabled = True Then
                    Exit Sub
                End If

                Tra33ReplayBMP = My.Resources._3_3_1_Replay_def

                Tra33QBMP(0) = My.Resources._3_3_1_Abutton_def
                Tra33QBMP(1) = My.Resources._3_3_1_Abutton_def
                Tra33QBMP(2) = My.Resources._3_3_1_Abutton_def
                ' The three answer buttons lie on one row, so only the Y band of Tra33QRect(0) is
                ' tested before choosing a button by X.
                TraVolmPointX = pos.Y

                If TraVolmPointX >= Tra33QRect(0).Y AndAlso TraVolmPointX <= Tra33QRect(0).Y + Tra33QRect(0).Height Then
                    TraVolmPointX = pos.X
                    If TraVolmPointX >= Tra33QRect(0).X AndAlso TraVolmPointX <= Tra33QRect(0).X + Tra33QRect(0).Width Then
                        Tra33QBMP(0) = My.Resources._3_3_1_Abutton_ovr
                    ElseIf TraVolmPointX >= Tra33QRect(1).X AndAlso TraVolmPointX <= Tra33QRect(1).X + Tra33QRect(1).Width Then
                        Tra33QBMP(1) = My.Resources._3_3_1_Abutton_ovr
                    ElseIf TraVolmPointX >= Tra33QRect(2).X AndAlso TraVolmPointX <= Tra33QRect(2).X + Tra33QRect(2).Width Then
                        Tra33QBMP(2) = My.Resources._3_3_1_Abutton_ovr
                    End If
                    ' The answer-row branch queues a repaint here as well as at the shared call
                    ' below.
                    Invalidate()

                ElseIf TraVolmPointX >= Tra33ReplayRect.Y AndAlso TraVolmPointX <= Tra33ReplayRect.Y + Tra33ReplayRect.Height Then
                    TraVolmPointX = pos.X
                    If TraVolmPointX >= Tra33ReplayRect.X AndAlso TraVolmPointX <= Tra33ReplayRect.X + Tra33ReplayRect.Width Then
                        Tra33ReplayBMP = My.Resources._3_3_1_replay_ovr
                    End If
                End If
                Invalidate()
            Case "54"
                ' The single results button is reset to _def and lit only when the pointer is
                ' inside its rectangle.
                Tra54toSeisekiBmp = My.Resources._5_4_seisekiBtn_def
                TraVolmPointX = pos.Y
                If TraVolmPointX >= Tra54toSeisekiRect.Y AndAlso TraVolmPointX <= Tra54toSeisekiRect.Y + Tra54toSeisekiRect.Height Then
                    TraVolmPointX = pos.X
                    If TraVolmPointX >= Tra54toSeisekiRect.X AndAlso TraVolmPointX <= Tra54toSeisekiRect.X + Tra54toSeisekiRect.Width Then
                        Tra54toSeisekiBmp = My.Resources._5_4_seisekiBtn_ovr
                    End If
                End If
                Invalidate()
            Case "55"
                ' Every button and all ten icon slots are reset to their idle images before hover
                ' tests run. Video icons are always set to the _gry image in this routine.
                Tra35toKisomenuBmp = My.Resources._3_5_tokisomenu_def
                Tra35toBoinmenuBmp = My.Resources._5_5_1_fukusyu_def
                Tra35ReTryBmp = My.Resources._5_5_1_Retry_Eqaul_def
                Tra35NextTryBmp = My.Resources._5_5_1_Retry_othe_def

                ' The icon arrays are reset for indexes 0 to 9, while the hover loop below runs to
                ' Tra33syutudaiMax - 1.
                For i = 0 To 9
                    Tra35VoiceIconBmp(i) = My.Resources._3_5_voiceIcon_def
                    Tra35VideoIconBmp(i) = My.Resources._3_5_videoIcon_gry
                    Tra35MyFolderIconBmp(i) = My.Resources._3_5_MyFolder_def
                Next i

                ' When Tra55compretSW is set, the next-level button is shown and the retry pair is
                ' not tested. Category n shows the button for level n+1. Category 5 has no case,
                ' so Tra55NextLvBmp keeps its previous image.
                If Tra55compretSW = True Then
                    '@個々次の階級へいける@
                    Select Case TraCategoryInt
                        Case 1
                            Tra55NextLvBmp = My.Resources._5_5_2_nextLv2_def
                        Case 2
                            Tra55NextLvBmp = My.Resources._5_5_2_nextLv3_def
                        Case 3
                            Tra55NextLvBmp = My.Resources._5_5_2_nextLv4_def
                        Case 4
                            Tra55NextLvBmp = My.Resources._5_5_2_nextLv5_def
                    End Select

                    TraVolmPointX = pos.Y
                    ' The vertical band runs from the top of the retry rectangle to the bottom of
                    ' the next-level rectangle. Only the X range of the next-level button is then
                    ' checked.
                    If TraVolmPointX >= Tra35ReTryRect.Y AndAlso TraVolmPointX <= Tra55NextLvRect.Y + Tra55NextLvRect.Height Then
                        TraVolmPointX = pos.X
                        If TraVolmPointX >= Tra55NextLvRect.X AndAlso TraVolmPointX <= Tra55NextLvRect.X + Tra55NextLvRect.Width Then
                            Select Case TraCategoryInt
                                Case 1
                                    Tra55NextLvBmp = My.Resources._5_5_2_nextLv2_ovr
                                Case 2
                                    Tra55NextLvBmp = My.Resources._5_5_2_nextLv3_ovr
                                Case 3
                                    Tra55NextLvBmp = My.Resources._5_5_2_nextLv4_ovr
                                Case 4
                                    Tra55NextLvBmp = My.Resources._5_5_2_nextLv5_ovr
                            End Select

                        End If
                    End If


                Else
                    TraVolmPointX = pos.Y
                    ' The two retry buttons share the Y band of Tra35ReTryRect. The first X match
                    ' wins, so the equal-retry button takes priority where the ranges overlap.
                    If TraVolmPointX >= Tra35ReTryRect.Y AndAlso TraVolmPointX <= Tra35ReTryRect.Y + Tra35ReTryRect.Height Then
                        TraVolmPointX = pos.X
                        If TraVolmPointX >= Tra35ReTryRect.X AndAlso TraVolmPointX <= Tra35ReTryRect.X + Tra35ReTryRect.Width Then
                            Tra35ReTryBmp = My.Resources._5_5_1_Retry_Eqaul_ovr
                        ElseIf TraVolmPointX >= Tra35NextTryRect.X AndAlso TraVolmPointX <= Tra35NextTryRect.X + Tra35NextTryRect.Width Then
                            Tra35NextTryBmp = My.Resources._5_5_1_Retry_othe_ovr
                        End If
                    End If
                End If

                ' Both menu buttons share the column of Tra35toKisomenuRect, and each is chosen by
                ' its own Y band.
                TraVolmPointX = pos.X
                If TraVolmPointX >= Tra35toKisomenuRect.X AndAlso TraVolmPointX <= Tra35toKisomenuRect.X + Tra35toKisomenuRect.Width Then
                    TraVolmPointX = pos.Y
                    If TraVolmPointX >= Tra35toKisomenuRect.Y AndAlso TraVolmPointX <= Tra35toKisomenuRect.Y + Tra35toKisomenuRect.Height Then
                        Tra35toKisomenuBmp = My.Resources._3_5_tokisomenu_ovr
                    ElseIf TraVolmPointX >= Tra35toBoinmenuRect.Y AndAlso TraVolmPointX <= Tra35toBoinmenuRect.Y + Tra35toBoinmenuRect.Height Then
                        Tra35toBoinmenuBmp = My.Resources._5_5_1_fukusyu_ovr
                    End If
                End If

                ' Each result row's icons are tested with the scroll offset added to Y. For
                ' example, with Tra35VoiceIconRect(u).Y = 200, Height = 30 and TraSclBarPos.Y =
                ' -60, the row is hit for pos.Y from 140 to 170.
                For u = 0 To Tra33syutudaiMax - 1
                    Dim ConDw As Integer
                    ConDw = pos.Y
                    If ConDw >= Tra35VoiceIconRect(u).Y + TraSclBarPos.Y AndAlso ConDw <= Tra35VoiceIconRect(u).Y + Tra35VoiceIconRect(u).Height + TraSclBarPos.Y Then

                        ConDw = pos.X
                        ' The voice icon is tested before the folder icon, and the row's video
                        ' icon has no hover state here.
                        If ConDw >= Tra35VoiceIconRect(u).X AndAlso ConDw <= Tra35VoiceIconRect(u).X + Tra35VoiceIconRect(u).Width Then
                            Tra35VoiceIconBmp(u) = My.Resources._3_5_voiceIcon_ovr

                        ElseIf ConDw >= Tra35MyFolderIconRect(u).X AndAlso ConDw <= Tra35MyFolderIconRect(u).X + Tra35MyFolderIconRect(u).Width Then
                            Tra35MyFolderIconBmp(u) = My.Resources._3_5_MyFolder_ovr
                        End If
                    End If
                Next u

                ' TraReverOn is raised by MouseDown when the press lands on the lever. While it is
                ' set, each move centers the lever on pos.X. The Double results are converted to
                ' Integer on assignment.
                If TraReverOn = True Then
                    Tra341ReverRect.X = (pos.X - Tra341ReverRect.Width / 2)

                    ' The track value is the lever's offset from the control's middle divided by
                    ' 2.5. For example, with Me.Width = 800, a lever width of 20 and pos.X = 450,
                    ' X becomes 440 and the offset 40, so TraTrackValue = 16.
                    TraVolmPointX = (Tra341ReverRect.X - Me.Width / 2)
                    TraTrackValue = CInt(TraVolmPointX / 2.5)

                    ' Clamps the lever to about 96 pixels left and 100 pixels right of the middle,
                    ' minus half its width, and pins TraTrackValue to -40 or 40 at each limit.
                    ' With the numbers above, the limits are X = 294 and X = 490.
                    If Tra341ReverRect.X < Me.Width / 2 - 96 - Tra341ReverRect.Width / 2 Then
                        Tra341ReverRect.X = (Me.Width / 2) - 96 - (Tra341ReverRect.Width / 2)
                        TraTrackValue = -40
                    End If
                    If Tra341ReverRect.X > (Me.Width / 2 + (100 - Tra341ReverRect.Width / 2)) Then
                        Tra341ReverRect.X = ((Me.Width / 2) + (100 - Tra341ReverRect.Width / 2))
                        TraTrackValue = 40
                    End If
                    ' TraPichcont is called after every lever move, using the updated
                    ' TraTrackValue.
                    Call TraPichcont()
                End If
                ' The scroll bar is handled only when there are more than five result rows. Its up
                ' and down arrows share the column of TraSclBarBaseRect(0).
                If Tra33syutudaiMax > 5 Then
                    TraSclBarBaseBMP(1) = My.Resources.ScloolBar_UP_def
                    TraSclBarBaseBMP(2) = My.Resources.ScloolBar_DW_def

                    If pos.X >= TraSclBarBaseRect(0).X AndAlso pos.X <= TraSclBarBaseRect(0).X + TraSclBarBaseRect(0).Width Then
                        If pos.Y >= TraSclBarBaseRect(1).Y AndAlso pos.Y <= TraSclBarBaseRect(1).Y + TraSclBarBaseRect(1).Height Then
                            'UP Btm
                            TraSclBarBaseBMP(1) = My.Resources.ScloolBar_UP_ovr
                        ElseIf pos.Y >= TraSclBarBaseRect(2).Y AndAlso pos.Y <= TraSclBarBaseRect(2).Y + TraSclBarBaseRect(2).Height Then
                            'Dw Btm
                            TraSclBarBaseBMP(2) = My.Resources.ScloolBar_DW_ovr
                        End If
                    End If
                    ' TraSclBarOn is raised by MouseDown on the scroll thumb. While it is set,
                    ' TrascrollBarMoveObj follows the pointer on every move.
                    If TraSclBarOn = True Then
                        Call TrascrollBarMoveObj()

                    End If

                End If

                Invalidate()

            Case "57"
                ' TraCompretSW chooses which label the single button carries, results or return to
                ' history. The hover test then swaps in the _ovr image of that same label.
                If TraCompretSW = True Then
                    Tra37seisekiBmp = My.Resources._3_7_seiseki_def
                Else
                    Tra37seisekiBmp = My.Resources._3_7_retrnRireki_def
                End If
                If pos.Y >= Tra37seisekiRect.Y AndAlso pos.Y <= Tra37seisekiRect.Y + Tra37seisekiRect.Height Then
                    If pos.X >= Tra37seisekiRect.X AndAlso pos.X <= Tra37seisekiRect.X + Tra37seisekiRect.Width Then
                        If TraCompretSW = True Then
                            Tra37seisekiBmp = My.Resources._3_7_seiseki_ovr
                        Else
                            Tra37seisekiBmp = My.Resources._3_7_retrnRireki_ovr
                        End If
                    End If
                End If
                Invalidate()

        End Select
    End Sub

    ''' <summary>
    ''' Only starts drags and does not end them. Each flag is raised only when it is clear and the
    ''' press falls inside the matching rectangle.
    ''' </summary>
    Private Sub inSwichTra50_MouseDown()
        Select Case TraMode
            Case "541"
                ' Starts a lever drag in mode "541". The flag is read by the move handling of
                ' other modes.
                If TraReverOn = False Then
                    Dim TraVolmPointX As Integer
                    TraVolmPointX = pos.Y
                    If TraVolmPointX >= Tra341ReverRect.Y AndAlso TraVolmPointX <= Tra341ReverRect.Y + Tra341ReverRect.Height Then
                        TraVolmPointX = pos.X
                        If TraVolmPointX >= Tra341ReverRect.X AndAlso TraVolmPointX <= Tra341ReverRect.X + Tra341ReverRect.Width Then
                            TraReverOn = True

                        End If
                    End If
                End If
            Case "542"
                Dim TraVolmPointX As Integer
                ' Grabbing the video progress button pauses the media player, clears Tra342PlaySW
                ' and stops Timer1, so playback and the timer don't move on while the user drags.
                If Tra342PlogON = False Then
                    TraVolmPointX = pos.Y
                    If TraVolmPointX >= TraVideoPlogBtnRect.Y AndAlso TraVolmPointX <= TraVideoPlogBtnRect.Y + TraVideoPlogBtnRect.Height Then
                        TraVolmPointX = pos.X
                        If TraVolmPointX >= TraVideoPlogBtnRect.X AndAlso TraVolmPointX <= TraVideoPlogBtnRect.X + TraVideoPlogBtnRect.Width Then
                            Tra342PlogON = True
                            AxWindowsMediaPlayer1.Ctlcontrols.pause()
                            Tra342PlaySW = False
                            Timer1.Enabled = False
                        End If
                    End If
                End If
                ' Tests the volume grab separately from the progress grab, so one press can set
                ' both flags if the rectangles overlap.
                If Tra342VolmON = False Then
                    TraVolmPointX = pos.Y
                    If TraVolmPointX >= TraVideoVolmRect.Y AndAlso TraVolmPointX <= TraVideoVolmRect.Y + TraVideoVolmRect.Height Then
                        TraVolmPointX = pos.X
                        If TraVolmPointX >= TraVideoVolmRect.X AndAlso TraVolmPointX <= TraVideoVolmRect.X + TraVideoVolmRect.Width Then
                            Tra342VolmON = True

                        End If
                    End If
                End If
            Case "55"
                ' In mode "55", the lever grab and the scroll-thumb grab are tested independently.
                ' These are the flags that mode "55" of the move routine acts on.
                If TraReverOn = False Then
                    Dim ConDw As Integer
                    ConDw = pos.Y
                    If ConDw >= Tra341ReverRect.Y AndAlso ConDw <= Tra341ReverRect.Y + Tra341ReverRect.Height Then
                        ConDw = pos.X
                        If ConDw >= Tra341ReverRect.X AndAlso ConDw <= Tra341ReverRect.X + Tra341ReverRect.Width Then
                            TraReverOn = True

                        End If
                    End If
                End If

                If TraSclBarOn = False Then '@プログレスOn　マウスCLICK　専用
                    Dim ConDw As Integer
                    ConDw = pos.Y
                    If ConDw >= TraSclBarRect.Y AndAlso ConDw <= TraSclBarRect.Y + TraSclBarRect.Height Then
                        ConDw = pos.X
                        If ConDw >= TraSclBarRect.X AndAlso ConDw <= TraSclBarRect.X + TraSclBarRect.Width Then

                            TraSclBarOn = True
                        End If
                    End If
                End If


        End Select
    End Sub

    ''' <summary>
    ''' Draws the level-selection screen into a bitmap the size of the control and then copies it to
    ''' the screen in one step. Layer order matters: the background comes first, and later images
    ''' cover earlier ones.
    ''' </summary>
    Private Sub imagDsp51(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim BackWorkBmp As Bitmap
        Dim pbga As SolidBrush
        Dim Wbrush As SolidBrush
        Dim Gbrush As SolidBrush
        Dim Gbrush2 As SolidBrush
        Dim sGrph As Graphics
        Dim Gra As Graphics
        Dim CouI As Integer
        Dim myPen As Pen

        Dim Font20 As Font
        Dim Font10 As Font
        Dim Font9 As Font
        Dim SF1 As New StringFormat()
        Dim SF2 As New StringFormat()
        ' PointToPixel turns each point size into the pixel size these fonts are created with,
        ' because GraphicsUnit.Pixel is used.
        Font20 = New Font("MS Pゴシック", PointToPixel(20.0!), FontStyle.Bold, GraphicsUnit.Pixel)
        Font10 = New Font("MS Pゴシック", PointToPixel(10.0!), FontStyle.Regular, GraphicsUnit.Pixel)
        Font9 = New Font("MS Pゴシック", PointToPixel(9.0!), FontStyle.Regular, GraphicsUnit.Pixel)
        myPen = New Pen(Color.Black)
        Wbrush = New SolidBrush(Color.White)
        pbga = New SolidBrush(Color.FromArgb(64, 64, 64))
        Gbrush = New SolidBrush(Color.LightGray)
        Gbrush2 = New SolidBrush(Color.LightGreen)

        BackWorkBmp = New Bitmap(Me.Width, Me.Height)
        Gra = Graphics.FromImage(BackWorkBmp)
        Gra.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        SF1.Alignment = StringAlignment.Center
        SF2.Alignment = StringAlignment.Far


        Gra.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)

        Gra.DrawString("説明", Font10, pbga, CSng(360), CSng(87))
        ' The level-detail image chosen in the move routine is drawn first. A completion overlay
        ' is then drawn over the same rectangle.
        Gra.DrawImage(Tra31subBMP(0), Tra31subRect(1))

        ' The completion flag for the current category picks the red or white overlay. Yellow
        ' pixels are made transparent so the detail image shows through.
        If TraNijyumaruCompleteSW_BOX(TraCategoryInt) = True Then
            ' MakeTransparent alters the shared bitmap in place, and is repeated on every paint.
            redNijyumaruBMP.MakeTransparent(Color.Yellow)  '色を設定
            Gra.DrawImage(redNijyumaruBMP, Tra31subRect(1))
        Else
            whNijyumaruBMP.MakeTransparent(Color.Yellow)  '色を設定
            Gra.DrawImage(whNijyumaruBMP, Tra31subRect(1))
        End If

        Dim RoadSize As SizeF
        RoadSize = New SizeF()


        RoadSize = Gra.MeasureString(Tra31subStr(1), Font10)
        ' The text is centered on a point 80 pixels left of the rectangle's right edge and
        ' centered vertically using its measured height. For example, with Y = 100, Height = 60
        ' and a text height of 14, it is drawn at y = 123.
        Gra.DrawString(Tra31subStr(1), Font10, pbga, CSng(Tra31subRect(1).X + Tra31subRect(1).Width - 80), CSng(Tra31subRect(1).Y + ((Tra31subRect(1).Height / 2) - RoadSize.Height / 2)), SF1)


        Gra.DrawImage(TraMenuBmp, TraMenuRect)

        ' Draws list slots 0 to 5, slot 0 included, while the move routine only swaps the images
        ' in slots 1 to 5.
        For CouI = 0 To 5
            Gra.DrawImage(Tra31ListBmp(CouI), Tra31ListRect(CouI))
        Next CouI

        Dim stamp As Bitmap
        ' One stamp per category, 0 to 4: the on image when that category's completion flag is
        ' set, otherwise the off image. The stamp is loaded from My.Resources on each pass, made
        ' transparent on yellow, drawn, and disposed.
        For CouI = 0 To 4
            If TraCategoryCompleteSW_BOX(CouI) = True Then
                stamp = My.Resources._3_1_sakura_on
                stamp.MakeTransparent(Color.Yellow)  '色を設定
                Gra.DrawImage(stamp, Tra31ListMarkRect(CouI))
            Else
                stamp = My.Resources._3_1_sakura_off
                stamp.MakeTransparent(Color.Yellow)  '色を設定
                Gra.DrawImage(stamp, Tra31ListMarkRect(CouI))
            End If
            stamp.Dispose()
        Next

        Gra.DrawImage(Tra51LvMeterBMP, Tra51LvMeterRect)


        Gra.DrawString(Tra31subStr(0), Font10, pbga, Tra31subRect(0))
        Gra.DrawImage(TraNaviBMP, TraNaviRect)
        sGrph = e.Graphics
        ' Copies the ClientRectangle part of the work bitmap to the control's origin in pixel
        ' units.
        sGrph.DrawImage(BackWorkBmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        sGrph.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        ' The menu is painted directly on e.Graphics after the copy, so it sits above everything
        ' composed in the work bitmap.
        scrContentsBase.PaintMenu(e, TraIndexStr)
        ' Every font, brush, pen, format and bitmap created for this paint is disposed, because
        ' the routine runs on every repaint.
        SF1.Dispose()
        SF2.Dispose()
        Font20.Dispose()
        Font10.Dispose()
        Font9.Dispose()
        Gbrush.Dispose()
        Gbrush2.Dispose()
        myPen.Dispose()
        Wbrush.Dispose()
        pbga.Dispose()
        BackWorkBmp.Dispose()
        Gra.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the start screen the same off-screen way: the background, then the start button in its
    ''' current hover state, the menu and the level meter, with the menu drawn last on top.
    ''' </summary>
    Private Sub imagDsp52(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim BackWorkBmp As Bitmap
        Dim Font9 As Font
        Dim pbga As SolidBrush
        Dim sGrph As Graphics
        Dim Gra As Graphics
        Font9 = New Font("MS Pゴシック", PointToPixel(9.0!), FontStyle.Bold, GraphicsUnit.Pixel)
        pbga = New SolidBrush(Color.FromArgb(64, 64, 64))
        sGrph = e.Graphics
        BackWorkBmp = New Bitmap(Me.Width, Me.Height)
        Gra = Graphics.FromImage(BackWorkBmp)
        Gra.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        Gra.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)

        ' Tra322StartBMP is the image the move routine swaps between _def and _ovr, so hover
        ' changes show after the next Invalidate.
        Gra.DrawImage(Tra322StartBMP, Tra322StartRect)
        Gra.DrawImage(TraMenuBmp, TraMenuRect)
        Gra.DrawImage(Tra51LvMeterBMP, Tra51LvMeterRect)

        ' Copies the composed bitmap to the screen before PaintMenu draws over it. The work bitmap
        ' and its Graphics are disposed afterwards.
        sGrph.DrawImage(BackWorkBmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        sGrph.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        scrContentsBase.PaintMenu(e, TraIndexStr)
        Font9.Dispose()
        pbga.Dispose()
        BackWorkBmp.Dispose()
        Gra.Dispose()
    End Sub

End Class
