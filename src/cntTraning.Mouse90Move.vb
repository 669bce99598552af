' Gives the buttons of several screens a highlighted look when the point in pos is over them, with
' the string TraMode choosing the screen. On each call, inSwichTra90_MouseMove first puts every
' button bitmap of the active screen back to its _def image. It then tests pos against that
' screen's rectangles, swaps in the _ovr image for the one rectangle it falls in, and calls
' Invalidate so the control is redrawn. The rectangles, bitmap fields, counters (Tra33qcnt,
' Tra33syutudaiMax, TraCategoryInt) and switches are shared fields of cntTraning, so they must
' already be set when this runs. On screens 93, 94 and 96 the same pass also drags Tra341ReverRect
' with the pointer, derives TraTrackValue and then calls TraPichcont, and screen 96 can also call
' TrascrollBarMoveObj. A TraMode value matching no case changes nothing and requests no repaint.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl


    '------------------------------------------------------------------------------
    ' Sub          : inSwichTra90_MouseMove
    ' Description  : ★補助モード★　画面のイベントを判定する
    ' Argument     :
    ' Return       :
    '------------------------------------------------------------------------------
    Private Sub inSwichTra90_MouseMove()
        Dim bm As Boolean = True
        ' Row counter, used only by the icon loops of screen 96.
        Dim i As Integer
        ' Integer on purpose: with Option Strict Off, the Double that comes from the / divisions
        ' is narrowed without a cast when it is stored here and in Tra341ReverRect.X. VB rounds
        ' half to even, so 40.5 becomes 40 and 41.5 becomes 42.
        Dim reverpos As Integer

        '## 9-1
        Select Case TraMode
            ' Screen 911 puts every list and circle button back to its resting image, then applies
            ' at most one _ovr image. VB Select Case stops at the first Case whose inclusive range
            ' holds the value. So where two column spans overlap, only the first listed column's
            ' rows are tested, and a point on a shared edge pixel belongs to the earlier row.
            Case "911"
                ' TraCategoryInt picks which of the two list entries shows its _ent image. Any
                ' value other than 1 or 2 leaves Tra31ListBmp(1) and (2) as the previous call left
                ' them.
                Select Case TraCategoryInt
                    Case 1  '選択
                        '## 変数定義
                        Tra31ListBmp(1) = My.Resources._9_1_list_1_ent
                        Tra31ListBmp(2) = My.Resources._9_1_list_2_def
                    Case 2  '記入
                        '## 変数定義
                        Tra31ListBmp(1) = My.Resources._9_1_list_1_def
                        Tra31ListBmp(2) = My.Resources._9_1_list_2_ent
                End Select

                ' Slots 3 and 4 use the same _9_1_seiseki image pair and differ only in their
                ' rectangles.
                Tra31ListBmp(3) = My.Resources._9_1_seiseki_def
                Tra31ListBmp(4) = My.Resources._9_1_seiseki_def

                ' Fourteen circle images, indexes 0 to 13, are all reset before hit-testing, so a
                ' button the pointer has just left loses its _ovr image on this move.
                Tra31subBMP(0) = My.Resources._9_1_maruA_def
                Tra31subBMP(1) = My.Resources._9_1_maruB_def
                Tra31subBMP(2) = My.Resources._9_1_maruC_def
                Tra31subBMP(3) = My.Resources._9_1_maruD_def
                Tra31subBMP(4) = My.Resources._9_1_maruE_F_def
                Tra31subBMP(5) = My.Resources._9_1_maruG_def
                Tra31subBMP(6) = My.Resources._9_1_maruH_def
                Tra31subBMP(7) = My.Resources._9_1_maruI_L_def
                Tra31subBMP(8) = My.Resources._9_1_maruM_def
                Tra31subBMP(9) = My.Resources._9_1_maruO_P_def
                Tra31subBMP(10) = My.Resources._9_1_maruR_def
                Tra31subBMP(11) = My.Resources._9_1_maruS_def
                Tra31subBMP(12) = My.Resources._9_1_maruT_def
                Tra31subBMP(13) = My.Resources._9_1_maruU_W_def
                ' Column first, then row: pos.X picks a column of rectangles and pos.Y picks the
                ' row within it. Ranges include both ends, so a rectangle 40 wide at X 100 matches
                ' X from 100 to 140, one pixel more than Rectangle.Contains would.
                Select Case pos.X
                    ' Both list entries are tested against the horizontal span of
                    ' Tra31ListRect(2), while their vertical spans come from entries 1 and 2
                    ' separately.
                    Case Tra31ListRect(2).X To Tra31ListRect(2).X + Tra31ListRect(2).Width  'せ
                        Select Case pos.Y 'ぜ
                            Case Tra31ListRect(1).Y To Tra31ListRect(1).Y + Tra31ListRect(1).Height
                                Tra31ListBmp(1) = My.Resources._9_1_list_1_ovr
                            Case Tra31ListRect(2).Y To Tra31ListRect(2).Y + Tra31ListRect(2).Height
                                Tra31ListBmp(2) = My.Resources._9_1_list_2_ovr
                        End Select
                    ' Slots 3 and 4 share the horizontal span of Tra31ListRect(3) and are told
                    ' apart by Y.
                    Case Tra31ListRect(3).X To Tra31ListRect(3).X + Tra31ListRect(3).Width  'せ
                        Select Case pos.Y 'ぜ
                            Case Tra31ListRect(3).Y To Tra31ListRect(3).Y + Tra31ListRect(3).Height
                                Tra31ListBmp(3) = My.Resources._9_1_seiseki_ovr
                            Case Tra31ListRect(4).Y To Tra31ListRect(4).Y + Tra31ListRect(4).Height
                                Tra31ListBmp(4) = My.Resources._9_1_seiseki_ovr
                        End Select
                    ' The left column, indexes 0 to 6, uses the X span of Tra31subRect(0); each
                    ' row uses the Y span of its own rectangle.
                    Case Tra31subRect(0).X To Tra31subRect(0).X + Tra31subRect(0).Width 'A-G
                        Select Case pos.Y 'ぜ
                            Case Tra31subRect(0).Y To Tra31subRect(0).Y + Tra31subRect(0).Height
                                Tra31subBMP(0) = My.Resources._9_1_maruA_ovr
                            Case Tra31subRect(1).Y To Tra31subRect(1).Y + Tra31subRect(1).Height
                                Tra31subBMP(1) = My.Resources._9_1_maruB_ovr
                            Case Tra31subRect(2).Y To Tra31subRect(2).Y + Tra31subRect(2).Height
                                Tra31subBMP(2) = My.Resources._9_1_maruC_ovr
                            Case Tra31subRect(3).Y To Tra31subRect(3).Y + Tra31subRect(3).Height
                                Tra31subBMP(3) = My.Resources._9_1_maruD_ovr
                            Case Tra31subRect(4).Y To Tra31subRect(4).Y + Tra31subRect(4).Height
                                Tra31subBMP(4) = My.Resources._9_1_maruE_F_ovr
                            Case Tra31subRect(5).Y To Tra31subRect(5).Y + Tra31subRect(5).Height
                                Tra31subBMP(5) = My.Resources._9_1_maruG_ovr
                            Case Tra31subRect(6).Y To Tra31subRect(6).Y + Tra31subRect(6).Height
                                Tra31subBMP(6) = My.Resources._9_1_maruH_ovr
                        End Select
                    ' The right column, indexes 7 to 13, shares the X span of Tra31subRect(7).
                    Case Tra31subRect(7).X To Tra31subRect(7).X + Tra31subRect(7).Width 'H-W
                        Select Case pos.Y 'ぜ
                            Case Tra31subRect(7).Y To Tra31subRect(7).Y + Tra31subRect(7).Height
                                Tra31subBMP(7) = My.Resources._9_1_maruI_L_ovr
                            Case Tra31subRect(8).Y To Tra31subRect(8).Y + Tra31subRect(8).Height
                                Tra31subBMP(8) = My.Resources._9_1_maruM_ovr
                            Case Tra31subRect(9).Y To Tra31subRect(9).Y + Tra31subRect(9).Height
                                Tra31subBMP(9) = My.Resources._9_1_maruO_P_ovr
                            Case Tra31subRect(10).Y To Tra31subRect(10).Y + Tra31subRect(10).Height
                                Tra31subBMP(10) = My.Resources._9_1_maruR_ovr
                            Case Tra31subRect(11).Y To Tra31subRect(11).Y + Tra31subRect(11).Height
                                Tra31subBMP(11) = My.Resources._9_1_maruS_ovr
                            Case Tra31subRect(12).Y To Tra31subRect(12).Y + Tra31subRect(12).Height
                                Tra31subBMP(12) = My.Resources._9_1_maruT_ovr
                            Case Tra31subRect(13).Y To Tra31subRect(13).Y + Tra31subRect(13).Height
                                Tra31subBMP(13) = My.Resources._9_1_maruU_W_ovr
                        End Select
                        '//
                End Select
                ' Requests a repaint on every move in this screen, whether or not any image
                ' changed, so a hover image cleared by the reset above is redrawn too.
                Me.Invalidate()

                '//
            Case "912"
                Select Case TraCategoryInt
                    Case 1  '選択
                        '## 変数定義
                        Tra31ListBmp(1) = My.Resources._9_1_list_1_ent
                        Tra31ListBmp(2) = My.Resources._9_1_list_2_def
                    Case 2  '記入
                        '## 変数定義
                        Tra31ListBmp(1) = My.Resources._9_1_list_1_def
                        Tra31ListBmp(2) = My.Resources._9_1_list_2_ent
                End Select
                Tra31ListBmp(3) = My.Resources._9_1_seiseki_def
                Tra31ListBmp(4) = My.Resources._9_1_seiseki_def

                Tra31subBMP(0) = My.Resources._9_1_2maruA_def
                Tra31subBMP(1) = My.Resources._9_1_2maruB_def
                Tra31subBMP(2) = My.Resources._9_1_2maruC_F_def
                Tra31subBMP(3) = My.Resources._9_1_2maruH_I_def
                Tra31subBMP(4) = My.Resources._9_1_2maruN_def
                Tra31subBMP(5) = My.Resources._9_1_2maruO_def
                Tra31subBMP(6) = My.Resources._9_1_2maruR_U_def
                Tra31subBMP(7) = My.Resources._9_1_2maruW_def
                Select Case pos.X
                    ' Unlike 911, the horizontal span of the list column here comes from
                    ' Tra31ListRect(1).
                    Case Tra31ListRect(1).X To Tra31ListRect(1).X + Tra31ListRect(1).Width  'せ
                        Select Case pos.Y 'ぜ
                            Case Tra31ListRect(1).Y To Tra31ListRect(1).Y + Tra31ListRect(1).Height
                                Tra31ListBmp(1) = My.Resources._9_1_list_1_ovr
                            Case Tra31ListRect(2).Y To Tra31ListRect(2).Y + Tra31ListRect(2).Height
                                Tra31ListBmp(2) = My.Resources._9_1_list_2_ovr
                        End Select
                    Case Tra31ListRect(3).X To Tra31ListRect(3).X + Tra31ListRect(3).Width  'せ
                        Select Case pos.Y 'ぜ
                            Case Tra31ListRect(3).Y To Tra31ListRect(3).Y + Tra31ListRect(3).Height
                                Tra31ListBmp(3) = My.Resources._9_1_seiseki_ovr
                            Case Tra31ListRect(4).Y To Tra31ListRect(4).Y + Tra31ListRect(4).Height
                                Tra31ListBmp(4) = My.Resources._9_1_seiseki_ovr
                        End Select
                    ' The left column holds indexes 0 to 3 under the X span of Tra31subRect(0);
                    ' the right column holds 4 to 7 under that of Tra31subRect(4).
                    Case Tra31subRect(0).X To Tra31subRect(0).X + Tra31subRect(0).Width 'A-C
                        Select Case pos.Y 'ぜ
                            Case Tra31subRect(0).Y To Tra31subRect(0).Y + Tra31subRect(0).Height
                                Tra31subBMP(0) = My.Resources._9_1_2maruA_ovr
                            Case Tra31subRect(1).Y To Tra31subRect(1).Y + Tra31subRect(1).Height
                                Tra31subBMP(1) = My.Resources._9_1_2maruB_ovr
                            Case Tra31subRect(2).Y To Tra31subRect(2).Y + Tra31subRect(2).Height
                                Tra31subBMP(2) = My.Resources._9_1_2maruC_F_ovr
                            Case Tra31subRect(3).Y To Tra31subRect(3).Y + Tra31subRect(3).Height
                                Tra31subBMP(3) = My.Resources._9_1_2maruH_I_ovr
                        End Select
                    Case Tra31subRect(4).X To Tra31subRect(4).X + Tra31subRect(4).Width 'N-W
                        Select Case pos.Y 'ぜ
                            Case Tra31subRect(4).Y To Tra31subRect(4).Y + Tra31subRect(4).Height
                                Tra31subBMP(4) = My.Resources._9_1_2maruN_ovr
                            Case Tra31subRect(5).Y To Tra31subRect(5).Y + Tra31subRect(5).Height
                                Tra31subBMP(5) = My.Resources._9_1_2maruO_ovr
                            Case Tra31subRect(6).Y To Tra31subRect(6).Y + Tra31subRect(6).Height
                                Tra31subBMP(6) = My.Resources._9_1_2maruR_U_ovr
                            Case Tra31subRect(7).Y To Tra31subRect(7).Y + Tra31subRect(7).Height
                                Tra31subBMP(7) = My.Resources._9_1_2maruW_ovr
                        End Select
                        '//
                End Select
                Me.Invalidate()
            ' Screen 92 has three start buttons plus a TraNaviBMP image that mirrors
            ' Tra92RndChakSW and has no hover state.
            Case "92"
                Tra322StartBMP = My.Resources._9_2_gaid_def
                Tra32StartMBMP = My.Resources._9_2_bubun_def
                Tra32StartFBMP = My.Resources._9_2_zenbun_def

                ' Select Case on a Boolean acts as If/Else here. The image is rebuilt on every
                ' move, so it follows the switch as soon as the pointer moves after the switch
                ' changes.
                Select Case Tra92RndChakSW
                    Case True
                        TraNaviBMP = My.Resources._9_2_ChakBox_on
                        '/
                    Case False
                        TraNaviBMP = My.Resources._9_2_ChakBox_off
                        '/
                End Select
                ' Row first, then column here; for a single rectangle the order of the two tests
                ' does not change the outcome.
                Select Case pos.Y
                    Case Tra322StartRect.Y To Tra322StartRect.Y + Tra322StartRect.Height 'ぜ
                        Select Case pos.X
                            Case Tra322StartRect.X To Tra322StartRect.X + Tra322StartRect.Width
                                Tra322StartBMP = My.Resources._9_2_gaid_ovr
                                '/
                        End Select
                End Select
                ' Tra32StartMRect and Tra32StartFRect are only reached when pos.Y lies inside the
                ' vertical span of Tra32StartMRect, so the two are handled as sitting on one row.
                ' Where their X spans meet, the M button wins.
                Select Case pos.Y
                    Case Tra32StartMRect.Y To Tra32StartMRect.Y + Tra32StartMRect.Height 'ぜ
                        Select Case pos.X
                            Case Tra32StartMRect.X To Tra32StartMRect.X + Tra32StartMRect.Width
                                Tra32StartMBMP = My.Resources._9_2_bubun_ovr
                                '/
                            Case Tra32StartFRect.X To Tra32StartFRect.X + Tra32StartFRect.Width
                                Tra32StartFBMP = My.Resources._9_2_zenbun_ovr
                                '/
                        End Select
                End Select

                Me.Invalidate()
                '//
            Case "931", "932", "93"
                ' Screens 931, 932 and 93 share this branch: a replay button, two Tra33QBMP
                ' buttons, retry and next, plus the knob.
                Tra33ReplayBMP = My.Resources._3_3_1_Replay_def
                Tra33QBMP(1) = My.Resources._9_3_hint_def
                Tra33QBMP(2) = My.Resources._9_3_wayaku_def
                ' Tra33qcnt is compared with Tra33syutudaiMax - 1, so the counter counts from
                ' zero. With Tra33syutudaiMax 10, a Tra33qcnt of 9 resets Tra94seiseki_miniBmp,
                ' while 0 to 8 reset Tra35NextTryBmp. Whichever of the two is not chosen keeps its
                ' previous image.
                If Tra33qcnt >= Tra33syutudaiMax - 1 Then
                    Tra94seiseki_miniBmp = My.Resources._9_4_toSeiseki2_def
                Else
                    Tra35NextTryBmp = My.Resources._9_3_next_def
                End If
                ' Retry is grey while Tra33qcnt is below 1 and normal from 1 upward.
                If Tra33qcnt < 1 Then
                    Tra35ReTryBmp = My.Resources._9_3_retren_gry
                Else
                    Tra35ReTryBmp = My.Resources._9_3_retren_def
                End If
                ' Replay hit test; screen 94 uses the same rectangle and image pair.
                Select Case pos.Y
                    Case Tra33ReplayRect.Y To Tra33ReplayRect.Y + Tra33ReplayRect.Height 'ぜ
                        Select Case pos.X
                            Case Tra33ReplayRect.X To Tra33ReplayRect.X + Tra33ReplayRect.Width
                                Tra33ReplayBMP = My.Resources._3_3_1_replay_ovr
                        End Select
                End Select
                ' Tra33QRect(1) and (2) share the X span of entry 1; where their Y ranges meet,
                ' entry 1 wins.
                Select Case pos.X
                    Case Tra33QRect(1).X To Tra33QRect(1).X + Tra33QRect(1).Width 'ぜ
                        Select Case pos.Y
                            Case Tra33QRect(1).Y To Tra33QRect(1).Y + Tra33QRect(1).Height
                                Tra33QBMP(1) = My.Resources._9_3_hint_ovr
                            Case Tra33QRect(2).Y To Tra33QRect(2).Y + Tra33QRect(2).Height
                                Tra33QBMP(2) = My.Resources._9_3_wayaku_ovr
                        End Select
                End Select
                ' Retry and next share the row of Tra35ReTryRect, so the next button only gets its
                ' hover image while pos.Y is inside the retry button's Y span.
                Select Case pos.Y 'ぜ
                    Case Tra35ReTryRect.Y To Tra35ReTryRect.Y + Tra35ReTryRect.Height
                        Select Case pos.X
                            Case Tra35ReTryRect.X To Tra35ReTryRect.X + Tra35ReTryRect.Width
                                ' The grey image stays even under the pointer, so retry shows no
                                ' hover while Tra33qcnt is 0.
                                If Tra33qcnt < 1 Then
                                    Tra35ReTryBmp = My.Resources._9_3_retren_gry
                                Else
                                    Tra35ReTryBmp = My.Resources._9_3_retren_ovr
                                End If
                            Case Tra35NextTryRect.X To Tra35NextTryRect.X + Tra35NextTryRect.Width
                                ' Next gets its _ovr image only while Tra33qcnt is below
                                ' Tra33syutudaiMax - 1. At that final count the same spot causes
                                ' no hover change in this screen.
                                If Tra33qcnt < Tra33syutudaiMax - 1 Then
                                    Tra35NextTryBmp = My.Resources._9_3_next_ovr
                                End If
                                '/
                        End Select
                End Select
                ' Knob drag: while TraReverOn is True, the knob rectangle follows the pointer
                ' horizontally and TraTrackValue comes from its offset from the control's centre.
                ' TraPichcont runs only after both stops below, so it is reached with the final
                ' position and value of this move.
                If TraReverOn = True Then
                    '■リバーシブル処理
                    Tra341ReverRect.X = pos.X - Tra341ReverRect.Width / 2
                    ' The knob is centred on the pointer (left edge = pos.X - half its width), and
                    ' reverpos is that left edge minus half the control width. Example with
                    ' Me.Width 800 and a knob 20 wide: pos.X 450 gives a left edge of 440,
                    ' reverpos 40, and TraTrackValue 40 / 2.5 = 16.
                    reverpos = Tra341ReverRect.X - Me.Width / 2
                    '/
                    TraTrackValue = reverpos / 2.5
                    ' Left stop: the knob's left edge may not go below centre - 96 - half the knob
                    ' width. With the numbers above the stop is 400 - 96 - 10 = 294, so pos.X 200
                    ' (left edge 190) is pulled back to 294 and TraTrackValue is forced to -40,
                    ' replacing the computed value.
                    If Tra341ReverRect.X < Me.Width / 2 - 96 - Tra341ReverRect.Width / 2 Then
                        Tra341ReverRect.X = Me.Width / 2 - 96 - Tra341ReverRect.Width / 2
                        TraTrackValue = -40
                    End If
                    ' Right stop: centre + 100 - half the knob width, which is 490 in the example.
                    ' pos.X 600 (left edge 590) is pulled back to 490 and TraTrackValue becomes
                    ' 40. The two stops sit at different distances from the centre.
                    If Tra341ReverRect.X > Me.Width / 2 + (100 - Tra341ReverRect.Width / 2) Then
                        Tra341ReverRect.X = Me.Width / 2 + (100 - Tra341ReverRect.Width / 2)
                        TraTrackValue = 40
                    End If
                    '/
                    TraPichcont()


                End If

                ' Repaints after knob movement as well as after hover changes.
                Me.Invalidate()
                '//
            Case "94"
                ' Screen 94: slot 0 of Tra33QBMP gets a fixed image with no hover variant, and
                ' slots 1 and 2 take the _9_4_retry and _9_4_myforder pairs, reusing Tra33QRect(1)
                ' and (2).
                Tra33QBMP(0) = My.Resources._9_4_hintAndSeikai
                Tra33QBMP(1) = My.Resources._9_4_retry_def
                Tra33QBMP(2) = My.Resources._9_4_myforder_def
                ' Same rule as screen 93: Tra94seiseki_miniBmp is reset once Tra33qcnt reaches
                ' Tra33syutudaiMax - 1, and Tra35NextTryBmp is reset otherwise.
                If Tra33qcnt >= Tra33syutudaiMax - 1 Then
                    Tra94seiseki_miniBmp = My.Resources._9_4_toSeiseki2_def
                Else
                    Tra35NextTryBmp = My.Resources._9_3_next_def
                End If
                If Tra33qcnt < 1 Then
                    Tra35ReTryBmp = My.Resources._9_3_retren_gry
                Else
                    Tra35ReTryBmp = My.Resources._9_3_retren_def
                End If
                ' These three buttons are stacked under the X span of Tra93NextQRect and get their
                ' resting images back on every move.
                Tra93NextQBmp = My.Resources._9_4_nextQ_def
                Tra93seisekiBmp = My.Resources._9_4_toSeiseki_def
                Tra93ReIdeomBmp = My.Resources._9_4_toIdeon_def
                Tra33ReplayBMP = My.Resources._3_3_1_Replay_def
                Select Case pos.Y
                    Case Tra33ReplayRect.Y To Tra33ReplayRect.Y + Tra33ReplayRect.Height 'ぜ
                        Select Case pos.X
                            Case Tra33ReplayRect.X To Tra33ReplayRect.X + Tra33ReplayRect.Width
                                Tra33ReplayBMP = My.Resources._3_3_1_replay_ovr
                        End Select
                End Select
                Select Case pos.X
                    Case Tra33QRect(1).X To Tra33QRect(1).X + Tra33QRect(1).Width 'Retry
                        Select Case pos.Y
                            Case Tra33QRect(1).Y To Tra33QRect(1).Y + Tra33QRect(1).Height
                                Tra33QBMP(1) = My.Resources._9_4_retry_ovr
                            Case Tra33QRect(2).Y To Tra33QRect(2).Y + Tra33QRect(2).Height
                                Tra33QBMP(2) = My.Resources._9_4_myforder_ovr
                                '/
                        End Select
                End Select
                ' Within that column, the first Y range that holds pos.Y decides which of the
                ' three buttons shows its _ovr image.
                Select Case pos.X
                    Case Tra93NextQRect.X To Tra93NextQRect.X + Tra93NextQRect.Width
                        Select Case pos.Y
                            Case Tra93NextQRect.Y To Tra93NextQRect.Y + Tra93NextQRect.Height
                                Tra93NextQBmp = My.Resources._9_4_nextQ_ovr
                            Case Tra93seisekiRect.Y To Tra93seisekiRect.Y + Tra93seisekiRect.Height
                                Tra93seisekiBmp = My.Resources._9_4_toSeiseki_ovr
                            Case Tra93ReIdeomRect.Y To Tra93ReIdeomRect.Y + Tra93ReIdeomRect.Height
                                Tra93ReIdeomBmp = My.Resources._9_4_toIdeon_ovr
                                '/
                        End Select
                End Select
                Select Case pos.Y 'ぜ
                    Case Tra35ReTryRect.Y To Tra35ReTryRect.Y + Tra35ReTryRect.Height
                        Select Case pos.X
                            Case Tra35ReTryRect.X To Tra35ReTryRect.X + Tra35ReTryRect.Width
                                ' Retry shows its _ovr image only when Tra33qcnt is above 0;
                                ' otherwise the grey image set above stays.
                                If Tra33qcnt > 0 Then
                                    Tra35ReTryBmp = My.Resources._9_3_retren_ovr
                                End If
                            Case Tra35NextTryRect.X To Tra35NextTryRect.X + Tra35NextTryRect.Width
                                ' At the final count this spot shows the _ovr image of
                                ' Tra94seiseki_miniBmp instead, whereas screen 93 shows nothing
                                ' there.
                                If Tra33qcnt >= Tra33syutudaiMax - 1 Then
                                    Tra94seiseki_miniBmp = My.Resources._9_4_toSeiseki2_ovr
                                Else
                                    Tra35NextTryBmp = My.Resources._9_3_next_ovr
                                End If
                                '/
                        End Select
                End Select

                ' Same knob drag, stops and TraPichcont call as in screen 93; the worked numbers
                ' there apply unchanged.
                If TraReverOn = True Then
                    '■リバーシブル処理
                    Tra341ReverRect.X = pos.X - Tra341ReverRect.Width / 2
                    reverpos = Tra341ReverRect.X - Me.Width / 2
                    '/
                    TraTrackValue = reverpos / 2.5
                    If Tra341ReverRect.X < Me.Width / 2 - 96 - Tra341ReverRect.Width / 2 Then
                        Tra341ReverRect.X = Me.Width / 2 - 96 - Tra341ReverRect.Width / 2
                        TraTrackValue = -40

                    End If
                    If Tra341ReverRect.X > Me.Width / 2 + (100 - Tra341ReverRect.Width / 2) Then
                        Tra341ReverRect.X = Me.Width / 2 + (100 - Tra341ReverRect.Width / 2)
                        TraTrackValue = 40

                    End If
                    '/
                    TraPichcont()


                End If
                '/
                Me.Invalidate()


            Case "95"
                ' Screen 95: the Tra93NextQBmp, next, menu and select buttons, plus a grid of
                ' circle buttons whose image set and count depend on TraCategoryInt.
                Tra93NextQBmp = My.Resources._3_4_2_return_def
                ' TraCategoryInt 1 selects the _9_5_toFukusi pair for the next button. Every other
                ' value, not only 2, selects _9_5_toDousi, and the hover test further down follows
                ' the same split.
                If TraCategoryInt = 1 Then
                    Tra35NextTryBmp = My.Resources._9_5_toFukusi_def
                Else
                    Tra35NextTryBmp = My.Resources._9_5_toDousi_def
                End If

                Tra95ToMenuBmp = My.Resources._9_5_toKatuyou_def
                Tra95ToSelectBmp = My.Resources._9_4_toIdeon_def

                ' Category 1 uses 14 circle images (indexes 0 to 13). Any other value uses 8
                ' (indexes 0 to 7) and leaves indexes 8 to 13 as they were.
                If TraCategoryInt = 1 Then
                    Tra31subBMP(0) = My.Resources._9_5_maruA_def
                    Tra31subBMP(1) = My.Resources._9_5_maruB_def
                    Tra31subBMP(2) = My.Resources._9_5_maruC_def
                    Tra31subBMP(3) = My.Resources._9_5_maruD_def
                    Tra31subBMP(4) = My.Resources._9_5_maruE_F_def
                    Tra31subBMP(5) = My.Resources._9_5_maruG_def
                    Tra31subBMP(6) = My.Resources._9_5_maruH_def
                    Tra31subBMP(7) = My.Resources._9_5_maruI_L_def
                    Tra31subBMP(8) = My.Resources._9_5_maruM_def
                    Tra31subBMP(9) = My.Resources._9_5_maruO_P_def
                    Tra31subBMP(10) = My.Resources._9_5_maruR_def
                    Tra31subBMP(11) = My.Resources._9_5_maruS_def
                    Tra31subBMP(12) = My.Resources._9_5_maruT_def
                    Tra31subBMP(13) = My.Resources._9_5_maruU_W_def
                Else
                    Tra31subBMP(0) = My.Resources._9_5_2maruA_def
                    Tra31subBMP(1) = My.Resources._9_5_2maruB_def
                    Tra31subBMP(2) = My.Resources._9_5_2maruC_F_def
                    Tra31subBMP(3) = My.Resources._9_5_2maruH_I_def
                    Tra31subBMP(4) = My.Resources._9_5_2maruN_def
                    Tra31subBMP(5) = My.Resources._9_5_2maruO_def
                    Tra31subBMP(6) = My.Resources._9_5_2maruR_U_def
                    Tra31subBMP(7) = My.Resources._9_5_2maruW_def
                End If
                ' The Tra93NextQBmp button reacts to the pointer only while Tra95playSW is True;
                ' otherwise it keeps its resting image.
                If Tra95playSW = True Then
                    Select Case pos.Y
                        Case Tra93NextQRect.Y To Tra93NextQRect.Y + Tra93NextQRect.Height
                            Select Case pos.X
                                Case Tra93NextQRect.X To Tra93NextQRect.X + Tra93NextQRect.Width
                                    Tra93NextQBmp = My.Resources._3_4_2_return_ovr


                            End Select
                    End Select
                End If

                ' The next button swaps to the _ovr image of whichever pair TraCategoryInt chose
                ' above.
                Select Case pos.Y
                    Case Tra35NextTryRect.Y To Tra35NextTryRect.Y + Tra35NextTryRect.Height
                        Select Case pos.X
                            Case Tra35NextTryRect.X To Tra35NextTryRect.X + Tra35NextTryRect.Width
                                If TraCategoryInt = 1 Then
                                    Tra35NextTryBmp = My.Resources._9_5_toFukusi_ovr
                                Else

                                    Tra35NextTryBmp = My.Resources._9_5_toDousi_ovr
                                End If
                        End Select
                End Select
                ' Menu and select share the X span of Tra95ToMenuRect and are told apart by Y;
                ' menu wins where their ranges meet.
                Select Case pos.X
                    Case Tra95ToMenuRect.X To Tra95ToMenuRect.X + Tra95ToMenuRect.Width
                        Select Case pos.Y
                            Case Tra95ToMenuRect.Y To Tra95ToMenuRect.Y + Tra95ToMenuRect.Height
                                Tra95ToMenuBmp = My.Resources._9_5_toKatuyou_ovr
                            Case Tra95ToSelectRect.Y To Tra95ToSelectRect.Y + Tra95ToSelectRect.Height
                                Tra95ToSelectBmp = My.Resources._9_4_toIdeon_ovr
                        End Select
                End Select
                ' Tra95subRect is a grid indexed by column (first index, 0 to 2), then row (second
                ' index, 0 to 4). For category 1 the bitmap index is row * 3 + column: column 1,
                ' row 2 gives index 7. The other category fills the grid in the same order but
                ' stops at index 7, so cells past it have empty Else branches and show no hover.
                Select Case pos.X
                    ' Each column takes its X span from its row-0 rectangle, while each row uses
                    ' the Y span of its own rectangle.
                    Case Tra95subRect(0, 0).X To Tra95subRect(0, 0).X + Tra95subRect(0, 0).Width
                        Select Case pos.Y
                            Case Tra95subRect(0, 0).Y To Tra95subRect(0, 0).Y + Tra95subRect(0, 0).Height
                                If TraCategoryInt = 1 Then
                                    Tra31subBMP(0) = My.Resources._9_5_maruA_ovr
                                Else
                                    Tra31subBMP(0) = My.Resources._9_5_2maruA_ovr
                                End If
                            Case Tra95subRect(0, 1).Y To Tra95subRect(0, 1).Y + Tra95subRect(0, 1).Height
                                If TraCategoryInt = 1 Then
                                    Tra31subBMP(3) = My.Resources._9_5_maruD_ovr
                                Else

                                    Tra31subBMP(3) = My.Resources._9_5_2maruH_I_ovr
                                End If
                            Case Tra95subRect(0, 2).Y To Tra95subRect(0, 2).Y + Tra95subRect(0, 2).Height
                                If TraCategoryInt = 1 Then
                                    Tra31subBMP(6) = My.Resources._9_5_maruH_ovr
                                Else
                                    Tra31subBMP(6) = My.Resources._9_5_2maruR_U_ovr
                                End If
                            ' Rows 3 and 4 only have images in category 1; for the other category
                            ' this cell has nothing to highlight.
                            Case Tra95subRect(0, 3).Y To Tra95subRect(0, 3).Y + Tra95subRect(0, 3).Height
                                If TraCategoryInt = 1 Then
                                    Tra31subBMP(9) = My.Resources._9_5_maruO_P_ovr
                                Else
                                End If
                            Case Tra95subRect(0, 4).Y To Tra95subRect(0, 4).Y + Tra95subRect(0, 4).Height
                                If TraCategoryInt = 1 Then
                                    Tra31subBMP(12) = My.Resources._9_5_maruT_ovr
                                Else
                                End If
                        End Select
                    Case Tra95subRect(1, 0).X To Tra95subRect(1, 0).X + Tra95subRect(1, 0).Width
                        Select Case pos.Y
                            Case Tra95subRect(1, 0).Y To Tra95subRect(1, 0).Y + Tra95subRect(1, 0).Height
                                If TraCategoryInt = 1 Then
                                    Tra31subBMP(1) = My.Resources._9_5_maruB_ovr
                                Else
                                    Tra31subBMP(1) = My.Resources._9_5_2maruB_ovr
                                End If
                            Case Tra95subRect(1, 1).Y To Tra95subRect(1, 1).Y + Tra95subRect(1, 1).Height
                                If TraCategoryInt = 1 Then
                                    Tra31subBMP(4) = My.Resources._9_5_maruE_F_ovr
                                Else
                                    Tra31subBMP(4) = My.Resources._9_5_2maruN_ovr
                                End If
                            Case Tra95subRect(1, 2).Y To Tra95subRect(1, 2).Y + Tra95subRect(1, 2).Height
                                If TraCategoryInt = 1 Then
                                    Tra31subBMP(7) = My.Resources._9_5_maruI_L_ovr
                                Else
                                    Tra31subBMP(7) = My.Resources._9_5_2maruW_ovr
                                End If
                            Case Tra95subRect(1, 3).Y To Tra95subRect(1, 3).Y + Tra95subRect(1, 3).Height
                                If TraCategoryInt = 1 Then
                                    Tra31subBMP(10) = My.Resources._9_5_maruR_ovr
                                Else
                                End If
                            Case Tra95subRect(1, 4).Y To Tra95subRect(1, 4).Y + Tra95subRect(1, 4).Height
                                If TraCategoryInt = 1 Then
                                    Tra31subBMP(13) = My.Resources._9_5_maruU_W_ovr
                                Else
                                End If
                        End Select
                    Case Tra95subRect(2, 0).X To Tra95subRect(2, 0).X + Tra95subRect(2, 0).Width
                        Select Case pos.Y
                            Case Tra95subRect(2, 0).Y To Tra95subRect(2, 0).Y + Tra95subRect(2, 0).Height
                                If TraCategoryInt = 1 Then
                                    Tra31subBMP(2) = My.Resources._9_5_maruC_ovr
                                Else
                                    Tra31subBMP(2) = My.Resources._9_5_2maruC_F_ovr
                                End If
                            Case Tra95subRect(2, 1).Y To Tra95subRect(2, 1).Y + Tra95subRect(2, 1).Height
                                If TraCategoryInt = 1 Then
                                    Tra31subBMP(5) = My.Resources._9_5_maruG_ovr
                                Else
                                    Tra31subBMP(5) = My.Resources._9_5_2maruO_ovr
                                End If
                            Case Tra95subRect(2, 2).Y To Tra95subRect(2, 2).Y + Tra95subRect(2, 2).Height
                                If TraCategoryInt = 1 Then
                                    Tra31subBMP(8) = My.Resources._9_5_maruM_ovr
                                Else
                                End If
                            ' Cell (2, 3) maps to index 11, and this column has no row-4 case.
                            ' That gives category 1 fourteen live cells: 5, 5 and 4 per column.
                            Case Tra95subRect(2, 3).Y To Tra95subRect(2, 3).Y + Tra95subRect(2, 3).Height
                                If TraCategoryInt = 1 Then
                                    Tra31subBMP(11) = My.Resources._9_5_maruS_ovr
                                End If
                        End Select
                End Select
                ' One repaint after all hover decisions of screen 95.
                Me.Invalidate()
                '//
            Case "96" '確認と評価
                ' Screen 96: a scrolling list of rows, each with a Tra35VoiceIconBmp and a
                ' Tra35MyFolderIconBmp icon, plus the menu, select, Tra93NextQBmp and next
                ' buttons, the knob, and scroll buttons.
                Tra95ToMenuBmp = My.Resources._9_5_toKatuyou_def
                Tra95ToSelectBmp = My.Resources._9_4_toIdeon_def
                Tra93NextQBmp = My.Resources._3_4_2_return_def
                Tra35NextTryBmp = My.Resources._9_5_toSeiseki_def
                ' The loop runs from 0 to Tra33syutudaiMax - 1, so both icon arrays need at least
                ' Tra33syutudaiMax slots. With Tra33syutudaiMax 0 it runs zero times.
                For i = 0 To Tra33syutudaiMax - 1
                    Tra35VoiceIconBmp(i) = My.Resources._3_5_voiceIcon_def
                    Tra35MyFolderIconBmp(i) = My.Resources._3_5_MyFolder_def
                Next

                Select Case pos.X
                    Case Tra93NextQRect.X To Tra93NextQRect.X + Tra93NextQRect.Width
                        Select Case pos.Y
                            Case Tra93NextQRect.Y To Tra93NextQRect.Y + Tra93NextQRect.Height
                                Tra93NextQBmp = My.Resources._3_4_2_return_ovr


                        End Select
                End Select
                Select Case pos.Y
                    Case Tra35NextTryRect.Y To Tra35NextTryRect.Y + Tra35NextTryRect.Height
                        Select Case pos.X
                            Case Tra35NextTryRect.X To Tra35NextTryRect.X + Tra35NextTryRect.Width
                                Tra35NextTryBmp = My.Resources._9_5_toSeiseki_ovr
                        End Select
                End Select
                Select Case pos.X
                    Case Tra95ToMenuRect.X To Tra95ToMenuRect.X + Tra95ToMenuRect.Width
                        Select Case pos.Y
                            Case Tra95ToMenuRect.Y To Tra95ToMenuRect.Y + Tra95ToMenuRect.Height
                                Tra95ToMenuBmp = My.Resources._9_5_toKatuyou_ovr
                            Case Tra95ToSelectRect.Y To Tra95ToSelectRect.Y + Tra95ToSelectRect.Height
                                Tra95ToSelectBmp = My.Resources._9_4_toIdeon_ovr
                        End Select
                End Select
                ' For each row, the icons are live only when TraSeiHiBox(i) holds "○" or "×". Any
                ' other content, including an empty entry, greys both icons and blocks their _ovr
                ' images.
                For i = 0 To Tra33syutudaiMax - 1
                    Select Case TraSeiHiBox(i)
                        Case "○", "×"

                            Tra35VoiceIconBmp(i) = My.Resources._3_5_voiceIcon_def
                            Tra35MyFolderIconBmp(i) = My.Resources._3_5_MyFolder_def
                        Case Else
                            Tra35VoiceIconBmp(i) = My.Resources._3_5_voiceIcon_gry
                            Tra35MyFolderIconBmp(i) = My.Resources._3_5_MyFolder_gry
                    End Select
                    ' Row rectangles are kept in list coordinates, so TraSclBarPos.Y is added to
                    ' their Y bounds before comparing with pos.Y; X is not shifted. Example: a row
                    ' at Y 100 with height 30 and TraSclBarPos.Y of -60 is hit for pos.Y from 40
                    ' to 70.
                    Select Case pos.Y 'ぜ

                        Case Tra35VoiceIconRect(i).Y + TraSclBarPos.Y To Tra35VoiceIconRect(i).Y + Tra35VoiceIconRect(i).Height + TraSclBarPos.Y
                            Select Case pos.X

                                ' The voice icon is tested before the folder icon, so the voice
                                ' icon wins where their X spans meet.
                                Case Tra35VoiceIconRect(i).X To Tra35VoiceIconRect(i).X + Tra35VoiceIconRect(i).Width
                                    Select Case TraSeiHiBox(i)
                                        Case "○", "×"
                                            Tra35VoiceIconBmp(i) = My.Resources._3_5_voiceIcon_ovr
                                    End Select
                                Case Tra35MyFolderIconRect(i).X To Tra35MyFolderIconRect(i).X + Tra35MyFolderIconRect(i).Width
                                    Select Case TraSeiHiBox(i)
                                        Case "○", "×"
                                            Tra35MyFolderIconBmp(i) = My.Resources._3_5_MyFolder_ovr
                                    End Select
                            End Select
                    End Select

                Next
                ' Same knob handling as screen 93, run after the row loop and before the scroll
                ' buttons.
                If TraReverOn = True Then
                    '■リバーシブル処理
                    Tra341ReverRect.X = pos.X - Tra341ReverRect.Width / 2
                    reverpos = Tra341ReverRect.X - Me.Width / 2
                    '/
                    TraTrackValue = reverpos / 2.5
                    If Tra341ReverRect.X < Me.Width / 2 - 96 - Tra341ReverRect.Width / 2 Then
                        Tra341ReverRect.X = Me.Width / 2 - 96 - Tra341ReverRect.Width / 2
                        TraTrackValue = -40

                    End If
                    If Tra341ReverRect.X > Me.Width / 2 + (100 - Tra341ReverRect.Width / 2) Then
                        Tra341ReverRect.X = Me.Width / 2 + (100 - Tra341ReverRect.Width / 2)
                        TraTrackValue = 40

                    End If
                    '/
                    TraPichcont()


                End If

                ' Scroll buttons are handled only when there are more than five rows. With five or
                ' fewer, TraSclBarBaseBMP is left untouched and TrascrollBarMoveObj is not called
                ' from here.
                If Tra33syutudaiMax > 5 Then
                    TraSclBarBaseBMP(1) = My.Resources.ScloolBar_UP_def
                    TraSclBarBaseBMP(2) = My.Resources.ScloolBar_DW_def
                    ' Up and down share the X span of TraSclBarBaseRect(0) and use entries 1 and 2
                    ' for their rows.
                    Select Case pos.X
                        Case TraSclBarBaseRect(0).X To TraSclBarBaseRect(0).X + TraSclBarBaseRect(0).Width
                            Select Case pos.Y
                                Case TraSclBarBaseRect(1).Y To TraSclBarBaseRect(1).Y + TraSclBarBaseRect(1).Height
                                    TraSclBarBaseBMP(1) = My.Resources.ScloolBar_UP_ovr
                                Case TraSclBarBaseRect(2).Y To TraSclBarBaseRect(2).Y + TraSclBarBaseRect(2).Height
                                    TraSclBarBaseBMP(2) = My.Resources.ScloolBar_DW_ovr
                            End Select
                    End Select

                    ' While TraSclBarOn is True, every move also calls TrascrollBarMoveObj before
                    ' the repaint below.
                    If TraSclBarOn = True Then
                        TrascrollBarMoveObj()
                    End If
                End If
                ' One repaint covers hover, knob and scroll changes for screen 96.
                Me.Invalidate()
                '///
            Case "97"
                ' Screen 97 has a single button whose image pair depends on TraCompretSW; the _ovr
                ' image always comes from the same pair as the resting image.
                If TraCompretSW = True Then
                    Tra37seisekiBmp = My.Resources._3_7_seiseki_def
                Else
                    Tra37seisekiBmp = My.Resources._3_7_retrnRireki_def
                End If
                Select Case pos.Y
                    Case Tra37seisekiRect.Y To Tra37seisekiRect.Y + Tra37seisekiRect.Height 'ぜ
                        Select Case pos.X
                            Case Tra37seisekiRect.X To Tra37seisekiRect.X + Tra37seisekiRect.Width
                                If TraCompretSW = True Then
                                    Tra37seisekiBmp = My.Resources._3_7_seiseki_ovr
                                Else
                                    Tra37seisekiBmp = My.Resources._3_7_retrnRireki_ovr


                                End If


                        End Select

                End Select
                ' Requests the repaint for screen 97; as in the other screens, it runs even when
                ' the pointer is over no button, so a just-cleared hover image is redrawn.
                Me.Invalidate()
        End Select
    End Sub

End Class
