' Two setup routines prepare this control for a selection screen and a question screen. Both first
' call TraIndexSet, then use the shared fields TraCategoryInt and TraMaruNoInt to pick the menu
' and section bitmaps and the section index sent to the database helpers. ModeSet92 sets the
' section's question count in Tra33syutudaiMax, resets Tra33qcnt to 0, fills TraSeiHiBox with a
' mark per question from the user database, and starts looping background music. ModeSet93 reads
' Tra33qcnt and Tra33syutudaiMax for its retry image and last-question flag, stops that music, and
' hands off to one of two game-setup routines. So ModeSet92's count must be set before ModeSet93
' runs.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Builds the selection screen: background, menu and section images, three start buttons and a
    ''' check box image, then a per-question result table. It ends by requesting a repaint and
    ''' starting music.
    ''' </summary>
    Private Sub ModeSet92()
        ' Local, so it starts at 0 on each call; a question with no matching case below keeps the
        ' previous question's value.
        Dim TraGetAns As Integer
        TraIndexSet()

        '初期設定画面
        BakpicBmp = My.Resources._9_2_bak

        ' Category 1 maps sections 1–14 to their images, with anything else falling back to maruA.
        ' Category 2 maps 1–7, and every other value, such as 8, falls to maruW. Any other
        ' category sets only the menu1 image and leaves TramenuMaruNoBMP as it was.
        Select Case TraCategoryInt
            Case 1
                TraMenuBmp = My.Resources._9_2_menu1
                Select Case TraMaruNoInt
                    Case 1
                        TramenuMaruNoBMP = My.Resources._9_2_maruA
                    Case 2
                        TramenuMaruNoBMP = My.Resources._9_2_maruB
                    Case 3
                        TramenuMaruNoBMP = My.Resources._9_2_maruC
                    Case 4
                        TramenuMaruNoBMP = My.Resources._9_2_maruD
                    Case 5
                        TramenuMaruNoBMP = My.Resources._9_2_maruE_F
                    Case 6
                        TramenuMaruNoBMP = My.Resources._9_2_maruG
                    Case 7
                        TramenuMaruNoBMP = My.Resources._9_2_maruH
                    Case 8
                        TramenuMaruNoBMP = My.Resources._9_2_maruI_L
                    Case 9
                        TramenuMaruNoBMP = My.Resources._9_2_maruM
                    Case 10
                        TramenuMaruNoBMP = My.Resources._9_2_maruO_P
                    Case 11
                        TramenuMaruNoBMP = My.Resources._9_2_maruR
                    Case 12
                        TramenuMaruNoBMP = My.Resources._9_2_maruS
                    Case 13
                        TramenuMaruNoBMP = My.Resources._9_2_maruT
                    Case 14
                        TramenuMaruNoBMP = My.Resources._9_2_maruU_W
                    Case Else
                        TramenuMaruNoBMP = My.Resources._9_2_maruA
                End Select
            Case 2
                TraMenuBmp = My.Resources._9_2_menu2
                Select Case TraMaruNoInt
                    Case 1
                        TramenuMaruNoBMP = My.Resources._9_2_maruA
                    Case 2
                        TramenuMaruNoBMP = My.Resources._9_2_maruB
                    Case 3
                        TramenuMaruNoBMP = My.Resources._9_2_maruC_F
                    Case 4
                        TramenuMaruNoBMP = My.Resources._9_2_maruH_I
                    Case 5
                        TramenuMaruNoBMP = My.Resources._9_2_maruN
                    Case 6
                        TramenuMaruNoBMP = My.Resources._9_2_maruO
                    Case 7
                        TramenuMaruNoBMP = My.Resources._9_2_maruR_U
                    Case Else
                        TramenuMaruNoBMP = My.Resources._9_2_maruW
                End Select
            Case Else
                TraMenuBmp = My.Resources._9_2_menu1
        End Select
        ' The menu rectangle takes its size from whichever bitmap the Select above chose, so it
        ' must come after that choice.
        TraMenuRect.Width = TraMenuBmp.Width
        TraMenuRect.Height = TraMenuBmp.Height
        TraMenuRect.X = 8
        TraMenuRect.Y = 26


        Tra32StartMBMP = My.Resources._9_2_bubun_def
        Tra32StartFBMP = My.Resources._9_2_zenbun_def
        Tra322StartBMP = My.Resources._9_2_gaid_def

        ' The check box image mirrors Tra92RndChakSW, so the screen shows the flag's state when
        ' the mode is entered.
        If Tra92RndChakSW = True Then
            TraNaviBMP = My.Resources._9_2_ChakBox_on
        Else
            TraNaviBMP = My.Resources._9_2_ChakBox_off
        End If

        ' The button rectangles sit at fixed pixel positions, and each takes its size from its own
        ' default bitmap.
        Tra32StartMRect.X = 156
        Tra32StartMRect.Y = 214
        Tra32StartMRect.Width = Tra32StartMBMP.Width
        Tra32StartMRect.Height = Tra32StartMBMP.Height

        Tra32StartFRect.X = 406
        Tra32StartFRect.Y = 214
        Tra32StartFRect.Width = Tra32StartFBMP.Width
        Tra32StartFRect.Height = Tra32StartFBMP.Height

        Tra322StartRect.X = 653
        Tra322StartRect.Y = 461
        Tra322StartRect.Width = Tra322StartBMP.Width
        Tra322StartRect.Height = Tra322StartBMP.Height

        TraNaviRect.X = 324
        TraNaviRect.Y = 329
        TraNaviRect.Width = TraNaviBMP.Width
        TraNaviRect.Height = TraNaviBMP.Height


        '正否表示の初期化
        '今回の問題数をゲット
        Tra33qcnt = 0

        Dim uDB As userDB.structLearn



        Dim i As Integer, j As Integer
        ' Clears indices 0 through 300, which is 301 entries, so TraSeiHiBox needs at least that
        ' many elements or this throws.
        For i = 0 To 300
            TraSeiHiBox(i) = ""
        Next

        '丸ぶんだけ
        Select Case TraCategoryInt
            ' Here the last argument is the category and the second is the section as a 0-based
            ' index. For example, category 2, section 3 calls GetQuestionNum(3, 2, -1, -1, 2).
            ' Sections outside 1–14 in category 1 or 1–8 in category 2, or any other category,
            ' leave Tra33syutudaiMax at its earlier value.
            Case 1

                Select Case TraMaruNoInt
                    Case 1
                        Tra33syutudaiMax = gKitrDBUtil.GetQuestionNum(3, 0, -1, -1, 1)
                    Case 2
                        Tra33syutudaiMax = gKitrDBUtil.GetQuestionNum(3, 1, -1, -1, 1)
                    Case 3
                        Tra33syutudaiMax = gKitrDBUtil.GetQuestionNum(3, 2, -1, -1, 1)
                    Case 4
                        Tra33syutudaiMax = gKitrDBUtil.GetQuestionNum(3, 3, -1, -1, 1)
                    Case 5
                        Tra33syutudaiMax = gKitrDBUtil.GetQuestionNum(3, 4, -1, -1, 1)
                    Case 6
                        Tra33syutudaiMax = gKitrDBUtil.GetQuestionNum(3, 5, -1, -1, 1)
                    Case 7
                        Tra33syutudaiMax = gKitrDBUtil.GetQuestionNum(3, 6, -1, -1, 1)
                    Case 8
                        Tra33syutudaiMax = gKitrDBUtil.GetQuestionNum(3, 7, -1, -1, 1)
                    Case 9
                        Tra33syutudaiMax = gKitrDBUtil.GetQuestionNum(3, 8, -1, -1, 1)
                    Case 10
                        Tra33syutudaiMax = gKitrDBUtil.GetQuestionNum(3, 9, -1, -1, 1)
                    Case 11
                        Tra33syutudaiMax = gKitrDBUtil.GetQuestionNum(3, 10, -1, -1, 1)
                    Case 12
                        Tra33syutudaiMax = gKitrDBUtil.GetQuestionNum(3, 11, -1, -1, 1)
                    Case 13
                        Tra33syutudaiMax = gKitrDBUtil.GetQuestionNum(3, 12, -1, -1, 1)
                    Case 14
                        Tra33syutudaiMax = gKitrDBUtil.GetQuestionNum(3, 13, -1, -1, 1)
                End Select

            Case 2

                Select Case TraMaruNoInt
                    Case 1
                        Tra33syutudaiMax = gKitrDBUtil.GetQuestionNum(3, 0, -1, -1, 2)
                    Case 2
                        Tra33syutudaiMax = gKitrDBUtil.GetQuestionNum(3, 1, -1, -1, 2)
                    Case 3
                        Tra33syutudaiMax = gKitrDBUtil.GetQuestionNum(3, 2, -1, -1, 2)
                    Case 4
                        Tra33syutudaiMax = gKitrDBUtil.GetQuestionNum(3, 3, -1, -1, 2)
                    Case 5
                        Tra33syutudaiMax = gKitrDBUtil.GetQuestionNum(3, 4, -1, -1, 2)
                    Case 6
                        Tra33syutudaiMax = gKitrDBUtil.GetQuestionNum(3, 5, -1, -1, 2)
                    Case 7
                        Tra33syutudaiMax = gKitrDBUtil.GetQuestionNum(3, 6, -1, -1, 2)
                    Case 8
                        Tra33syutudaiMax = gKitrDBUtil.GetQuestionNum(3, 7, -1, -1, 2)
                End Select

        End Select

        ' Runs Tra33syutudaiMax times, and not at all if the count is 0 or less. Row j of
        ' TraDB2str and slot j of TraSeiHiBox belong to the same question.
        For j = 0 To Tra33syutudaiMax - 1
            'Tra33syutudaiに対応する正否を取得
            TraSeiHiBox(j) = ""

            ' The category and section pick the same 0-based section index as the count query. If
            ' nothing matches, TraGetAns is not assigned for this question.
            Select Case TraCategoryInt
                Case 1

                    Select Case TraMaruNoInt
                        Case 1
                            ' The question number comes from TraDB2str(j, 13, 4) through CInt,
                            ' which throws InvalidCastException if that text is not numeric. The
                            ' fifth argument passes TraMaruNoInt itself, while the second passes
                            ' it minus one.
                            TraGetAns = CInt(gUserDB.GetAnswered(3, 0, -1, -1, TraMaruNoInt, CInt(TraDB2str(j, 13, 4))))
                        Case 2
                            TraGetAns = CInt(gUserDB.GetAnswered(3, 1, -1, -1, TraMaruNoInt, CInt(TraDB2str(j, 13, 4))))
                        Case 3
                            TraGetAns = CInt(gUserDB.GetAnswered(3, 2, -1, -1, TraMaruNoInt, CInt(TraDB2str(j, 13, 4))))
                        Case 4
                            TraGetAns = CInt(gUserDB.GetAnswered(3, 3, -1, -1, TraMaruNoInt, CInt(TraDB2str(j, 13, 4))))
                        Case 5
                            TraGetAns = CInt(gUserDB.GetAnswered(3, 4, -1, -1, TraMaruNoInt, CInt(TraDB2str(j, 13, 4))))
                        Case 6
                            TraGetAns = CInt(gUserDB.GetAnswered(3, 5, -1, -1, TraMaruNoInt, CInt(TraDB2str(j, 13, 4))))
                        Case 7
                            TraGetAns = CInt(gUserDB.GetAnswered(3, 6, -1, -1, TraMaruNoInt, CInt(TraDB2str(j, 13, 4))))
                        Case 8
                            TraGetAns = CInt(gUserDB.GetAnswered(3, 7, -1, -1, TraMaruNoInt, CInt(TraDB2str(j, 13, 4))))
                        Case 9
                            TraGetAns = CInt(gUserDB.GetAnswered(3, 8, -1, -1, TraMaruNoInt, CInt(TraDB2str(j, 13, 4))))
                        Case 10
                            TraGetAns = CInt(gUserDB.GetAnswered(3, 9, -1, -1, TraMaruNoInt, CInt(TraDB2str(j, 13, 4))))
                        Case 11
                            TraGetAns = CInt(gUserDB.GetAnswered(3, 10, -1, -1, TraMaruNoInt, CInt(TraDB2str(j, 13, 4))))
                        Case 12
                            TraGetAns = CInt(gUserDB.GetAnswered(3, 11, -1, -1, TraMaruNoInt, CInt(TraDB2str(j, 13, 4))))
                        Case 13
                            TraGetAns = CInt(gUserDB.GetAnswered(3, 12, -1, -1, TraMaruNoInt, CInt(TraDB2str(j, 13, 4))))
                        Case 14
                            TraGetAns = CInt(gUserDB.GetAnswered(3, 13, -1, -1, TraMaruNoInt, CInt(TraDB2str(j, 13, 4))))
                    End Select

                Case 2

                    Select Case TraMaruNoInt
                        Case 1
                            TraGetAns = CInt(gUserDB.GetAnswered(3, 0, -1, -1, TraMaruNoInt, CInt(TraDB2str(j, 13, 4))))
                        Case 2
                            TraGetAns = CInt(gUserDB.GetAnswered(3, 1, -1, -1, TraMaruNoInt, CInt(TraDB2str(j, 13, 4))))
                        Case 3
                            TraGetAns = CInt(gUserDB.GetAnswered(3, 2, -1, -1, TraMaruNoInt, CInt(TraDB2str(j, 13, 4))))
                        Case 4
                            TraGetAns = CInt(gUserDB.GetAnswered(3, 3, -1, -1, TraMaruNoInt, CInt(TraDB2str(j, 13, 4))))
                        Case 5
                            TraGetAns = CInt(gUserDB.GetAnswered(3, 4, -1, -1, TraMaruNoInt, CInt(TraDB2str(j, 13, 4))))
                        Case 6
                            TraGetAns = CInt(gUserDB.GetAnswered(3, 5, -1, -1, TraMaruNoInt, CInt(TraDB2str(j, 13, 4))))
                        Case 7
                            TraGetAns = CInt(gUserDB.GetAnswered(3, 6, -1, -1, TraMaruNoInt, CInt(TraDB2str(j, 13, 4))))
                        Case 8
                            TraGetAns = CInt(gUserDB.GetAnswered(3, 7, -1, -1, TraMaruNoInt, CInt(TraDB2str(j, 13, 4))))
                    End Select

            End Select

            ' An answer state of 2 shows ○ and 1 shows ×. Any other value, including the initial
            ' 0, leaves the slot blank. For example, a question whose state is 1 gets × in its
            ' slot.
            Select Case TraGetAns
                Case 2
                    TraSeiHiBox(j) = "○"
                Case 1
                    TraSeiHiBox(j) = "×"
                Case Else
                    TraSeiHiBox(j) = ""
            End Select
        Next

        ' Read after the loop because only the guide flag is needed from the learning record.
        uDB = gUserDB.GetLearn()

        '初回のみ表示
        TraGuidChkSWInstance = (uDB.popupGuide(0) <> 0)

        ' Requests a repaint so the bitmaps and marks set above are drawn on the next paint.
        Invalidate()

        ' The file name is appended straight onto BGMWavFolderStr, so that string must already end
        ' with a path separator. The music plays on the Bgm1 buffer, which ModeSet93 stops.
        PlaySound(BGMWavFolderStr & "10idiomstart.wav", SoundBuffer.Bgm1, True, -1)

    End Sub


    ''' <summary>
    ''' Builds the question screen, lays out every image rectangle, sets the last-question flag,
    ''' then starts either of two game setups and calls TraPichcont last.
    ''' </summary>
    Private Sub ModeSet93()
        TraIndexSet()

        '画像関連の設定
        BakpicBmp = My.Resources._9_3_bak

        Tra33ReplayBMP = My.Resources._3_3_1_Replay_def
        Tra33QBMP(0) = My.Resources._9_3_HitAndWayakuBase
        Tra33QBMP(1) = My.Resources._9_3_hint_def
        Tra33QBMP(2) = My.Resources._9_3_wayaku_def

        Tra94seiseki_miniBmp = My.Resources._9_4_toSeiseki2_def

        Tra35NextTryBmp = My.Resources._9_3_next_def
        ' Tra33qcnt is 0 right after ModeSet92, so on the first question the retry image is the
        ' grey one. From the second question on, it is the normal image.
        If Tra33qcnt < 1 Then
            Tra35ReTryBmp = My.Resources._9_3_retren_gry
        Else
            Tra35ReTryBmp = My.Resources._9_3_retren_def
        End If

        Tra33qcntBMP = My.Resources._3_3_qcnt

        TraNaviBMP = My.Resources._9_3_enterHint

        Tra341ReverBMP = My.Resources._3_4_1_PichRever

        MaruBmp = My.Resources.TraQmaru
        BatuBmp = My.Resources.TraQbatu

        ' The same category and section image choice as ModeSet92, so the menu strip looks the
        ' same on both screens.
        Select Case TraCategoryInt
            Case 1
                TraMenuBmp = My.Resources._9_2_menu1
                Select Case TraMaruNoInt
                    Case 1
                        TramenuMaruNoBMP = My.Resources._9_2_maruA
                    Case 2
                        TramenuMaruNoBMP = My.Resources._9_2_maruB
                    Case 3
                        TramenuMaruNoBMP = My.Resources._9_2_maruC
                    Case 4
                        TramenuMaruNoBMP = My.Resources._9_2_maruD
                    Case 5
                        TramenuMaruNoBMP = My.Resources._9_2_maruE_F
                    Case 6
                        TramenuMaruNoBMP = My.Resources._9_2_maruG
                    Case 7
                        TramenuMaruNoBMP = My.Resources._9_2_maruH
                    Case 8
                        TramenuMaruNoBMP = My.Resources._9_2_maruI_L
                    Case 9
                        TramenuMaruNoBMP = My.Resources._9_2_maruM
                    Case 10
                        TramenuMaruNoBMP = My.Resources._9_2_maruO_P
                    Case 11
                        TramenuMaruNoBMP = My.Resources._9_2_maruR
                    Case 12
                        TramenuMaruNoBMP = My.Resources._9_2_maruS
                    Case 13
                        TramenuMaruNoBMP = My.Resources._9_2_maruT
                    Case 14
                        TramenuMaruNoBMP = My.Resources._9_2_maruU_W
                    Case Else
                        TramenuMaruNoBMP = My.Resources._9_2_maruA
                End Select
            Case 2
                TraMenuBmp = My.Resources._9_2_menu2
                Select Case TraMaruNoInt
                    Case 1
                        TramenuMaruNoBMP = My.Resources._9_2_maruA
                    Case 2
                        TramenuMaruNoBMP = My.Resources._9_2_maruB
                    Case 3
                        TramenuMaruNoBMP = My.Resources._9_2_maruC_F
                    Case 4
                        TramenuMaruNoBMP = My.Resources._9_2_maruH_I
                    Case 5
                        TramenuMaruNoBMP = My.Resources._9_2_maruN
                    Case 6
                        TramenuMaruNoBMP = My.Resources._9_2_maruO
                    Case 7
                        TramenuMaruNoBMP = My.Resources._9_2_maruR_U
                    Case Else
                        TramenuMaruNoBMP = My.Resources._9_2_maruW
                End Select
            Case Else
                TraMenuBmp = My.Resources._9_2_menu1
        End Select
        TraMenuRect.Width = TraMenuBmp.Width
        TraMenuRect.Height = TraMenuBmp.Height
        TraMenuRect.X = 8
        TraMenuRect.Y = 26

        Tra33qcntBMP = My.Resources._3_3_qcnt

        ' The count base and its four number rectangles all take their size from the one count
        ' bitmap. Only their positions differ.
        TraQcntBaseRect.X = 635
        TraQcntBaseRect.Y = 26
        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height

        TraQcntRect(0).X = 606
        TraQcntRect(0).Y = 32
        TraQcntRect(0).Width = Tra33qcntBMP.Width
        TraQcntRect(0).Height = Tra33qcntBMP.Height

        TraQcntRect(1).X = 685
        TraQcntRect(1).Y = 31
        TraQcntRect(1).Width = Tra33qcntBMP.Width
        TraQcntRect(1).Height = Tra33qcntBMP.Height

        TraQcntRect(2).X = 763
        TraQcntRect(2).Y = 31
        TraQcntRect(2).Width = Tra33qcntBMP.Width
        TraQcntRect(2).Height = Tra33qcntBMP.Height

        TraQcntRect(3).X = 720
        TraQcntRect(3).Y = 88
        TraQcntRect(3).Width = Tra33qcntBMP.Width
        TraQcntRect(3).Height = Tra33qcntBMP.Height

        ' Rectangle 0 holds the base image. Rectangles 1 and 2 sit inside it at Y 290 and 324,
        ' which are also the heights used by Tra33HRect below.
        Tra33QRect(0).X = 73
        Tra33QRect(0).Y = 286
        Tra33QRect(0).Width = Tra33QBMP(0).Width
        Tra33QRect(0).Height = Tra33QBMP(0).Height

        Tra33QRect(1).X = 84
        Tra33QRect(1).Y = 290
        Tra33QRect(1).Width = Tra33QBMP(1).Width
        Tra33QRect(1).Height = Tra33QBMP(1).Height

        Tra33QRect(2).X = 84
        Tra33QRect(2).Y = 324
        Tra33QRect(2).Width = Tra33QBMP(2).Width
        Tra33QRect(2).Height = Tra33QBMP(2).Height

        Tra33ReplayRect.X = 334
        Tra33ReplayRect.Y = 383
        Tra33ReplayRect.Width = Tra33ReplayBMP.Width
        Tra33ReplayRect.Height = Tra33ReplayBMP.Height

        Tra35ReTryRect.X = 642
        Tra35ReTryRect.Y = 460
        Tra35ReTryRect.Width = Tra35ReTryBmp.Width
        Tra35ReTryRect.Height = Tra35ReTryBmp.Height

        Tra35NextTryRect.X = 713
        Tra35NextTryRect.Y = 460
        Tra35NextTryRect.Width = Tra35NextTryBmp.Width
        Tra35NextTryRect.Height = Tra35NextTryBmp.Height

        ' Centres the image on the point (400, 472). CInt rounds halves to even, so a width of 101
        ' gives 400 − 50.5 = 349.5, which becomes X 350.
        Tra341ReverRect.X = CInt(400 - (Tra341ReverBMP.Width / 2))
        Tra341ReverRect.Y = CInt(472 - (Tra341ReverBMP.Height / 2))
        Tra341ReverRect.Width = Tra341ReverBMP.Width
        Tra341ReverRect.Height = Tra341ReverBMP.Height

        TraNaviRect.X = 30
        TraNaviRect.Y = 431
        TraNaviRect.Width = TraNaviBMP.Width
        TraNaviRect.Height = TraNaviBMP.Height

        ' Covers the right half of the control at the width it has when this runs. For example, a
        ' width of 800 gives X 400 and width 400. A later resize does not update it.
        Tra33MusikuiRect.X = CInt(Width / 2)
        Tra33MusikuiRect.Y = 138
        Tra33MusikuiRect.Width = CInt(Width / 2)
        Tra33MusikuiRect.Height = 40

        ' Text areas that share Y 290 and 324 with Tra33QRect(1) and (2), start at X 156, and have
        ' heights 40 and 80.
        Tra33HRect(1).Width = Width
        Tra33HRect(1).Height = 40
        Tra33HRect(1).X = 156
        Tra33HRect(1).Y = 290

        Tra33HRect(2).Width = Width
        Tra33HRect(2).Height = 80
        Tra33HRect(2).X = 156
        Tra33HRect(2).Y = 324

        'タイムアップ時入力不可
        TraiKeyPos = 0

        'BGMを流すフラグ（ヒントなどでランダム再生を止めないため）
        Tra95playSW = True

        ' Cleared first, then set only on the last section (14 in category 1, 8 in category 2)
        ' when the 0-based Tra33qcnt equals Tra33syutudaiMax − 1. For example, category 2, section
        ' 8 with 12 questions sets it when Tra33qcnt is 11.
        Tra94endSW = False
        Select Case TraCategoryInt
            Case 1
                If TraMaruNoInt = 14 Then
                    '最終出題なら
                    If Tra33qcnt = (Tra33syutudaiMax - 1) Then
                        Tra94endSW = True
                    End If
                End If
            Case 2
                Tra94endSW = False
                If TraMaruNoInt = 8 Then
                    '最終出題なら
                    If Tra33qcnt = (Tra33syutudaiMax - 1) Then
                        Tra94endSW = True
                    End If
                End If
        End Select


        ' Stops the loop started on Bgm1 by ModeSet92 before the game setup runs.
        StopSound(SoundBuffer.Bgm1)

        'ゲームのセット
        If Tra93ZenbunSW <> True Then
            ' Tra93ZenbunSW set to True picks TypeingGameSet932, and any other value picks
            ' TypeingGameSet931. Either runs after all rectangles and flags above are set.
            TypeingGameSet931()
        Else
            TypeingGameSet932()
        End If

        TraTrackValue = 0 'ト書き表示制御
        ' Called last, after TraTrackValue is reset to 0 and every bitmap and rectangle of this
        ' screen is in place.
        TraPichcont()

    End Sub

End Class
