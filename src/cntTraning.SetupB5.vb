' Builds the state for the B5 results-list screen mode, which shows study dates, answered counts
' and completion marks per item. ModeSetB5 loads the background, button and digit bitmaps and
' positions their rectangles. TraCategoryInt picks which page buttons appear, which tile images
' fill Tra31subBMP and which study items (1–14, 15–28 or 29–32) are read from the user database.
' It then lays out a 3×5 grid of tile rectangles and sizes a progress meter from the answered and
' incorrect totals. Everything is stored in the control's fields, and the closing Invalidate
' requests a repaint only after all of them are set.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    '画面モード「B5トレーニング小正解一覧」にする
    Private Sub ModeSetB5()

        ' Reset to zero each time this mode is entered so no earlier count carries over; nothing
        ' later in this method raises it again.
        TraMaruNoInt = 0                                    '●の数

        'トレーニングインデックス一覧の作成
        TraIndexSet()

        'BMP設定
        '*************************************************************************
        BakpicBmp = My.Resources.Resources._9_5_bak                 '背景BMP取り込み
        ' The field named for the next-question button holds the one-question-back image in this
        ' mode. Tra93NextQRect below takes its width and height from this bitmap, so the bitmap
        ' must be assigned before that rectangle is sized.
        Tra93NextQBmp = My.Resources.Resources._3_4_2_return_def    '1問戻るBMP取り込み
        ' Loaded before Tra95ToSelectRect, which copies this bitmap's width and height; loading
        ' the image afterwards would size the rectangle from whatever image the field held before.
        Tra95ToSelectBmp = My.Resources.Resources.B_4_toKaiwa_def   '会話選択にもどるBMP取り込み
        ' Tra95ToMenuRect copies its size from this bitmap further down, so this assignment must
        ' stay ahead of it.
        Tra95ToMenuBmp = My.Resources.Resources._9_5_toKatuyou_def  '学習用例文選択BMP取り込み
        ' All five question-count rectangles below (the base and the four digit slots) take their
        ' width and height from this one bitmap, so it has to be loaded first.
        Tra33qcntBMP = My.Resources.Resources._3_3_qcnt             'Q-BMP取り込み
        ' TraMenuRect copies this bitmap's width and height, so the menu image decides how large
        ' the menu rectangle is.
        TraMenuBmp = My.Resources.Resources.B_5_menu                'BMP取り込み
        ' The title image for this mode; it is held in TramenuClassBMP and has no rectangle set in
        ' this method.
        TramenuClassBMP = My.Resources.Resources.B_5_kaiwa_Title        'BMP取り込み
        ' Assigns the same Q-count resource as the earlier load, so the digit rectangles that
        ' follow still size from that image.
        Tra33qcntBMP = My.Resources.Resources._3_3_qcnt                     'Q-BMP取り込み
        'Rect設定
        TraQcntBaseRect.X = 635                                             'トレーニング問題数Rectサイズ
        ' The base rectangle sits at (635, 26) and takes the full size of the Q-count bitmap
        ' rather than a fixed size.
        TraQcntBaseRect.Y = 26                                              'トレーニング問題数Rectサイズ
        ' Width and height come from the bitmap, so swapping the Q-count resource changes every
        ' count rectangle's size without touching these lines.
        TraQcntBaseRect.Width = Tra33qcntBMP.Width                          'トレーニング問題数Rectサイズ
        TraQcntBaseRect.Height = Tra33qcntBMP.Height                        'トレーニング問題数Rectサイズ

        ' Slot 0 is the tens digit at (606, 32); slot 1 is the ones digit 79 pixels to its right
        ' at (685, 31).
        TraQcntRect(0).X = 606                                              'トレーニング問題数Rectサイズ(10の位)
        TraQcntRect(0).Y = 32                                               'トレーニング問題数Rectサイズ(10の位)
        ' Every TraQcntRect slot shares the Q-count bitmap's size, so the four slots differ only
        ' in where they are placed.
        TraQcntRect(0).Width = Tra33qcntBMP.Width                           'トレーニング問題数Rectサイズ(10の位)
        TraQcntRect(0).Height = Tra33qcntBMP.Height                         'トレーニング問題数Rectサイズ(10の位)
        ' The ones-digit slot sits one pixel higher than the tens slot (Y 31 against 32).
        TraQcntRect(1).X = 685                                              'トレーニング問題数Rectサイズ(1の位)
        TraQcntRect(1).Y = 31                                               'トレーニング問題数Rectサイズ(1の位)
        TraQcntRect(1).Width = Tra33qcntBMP.Width                           'トレーニング問題数Rectサイズ(1の位)
        TraQcntRect(1).Height = Tra33qcntBMP.Height                         'トレーニング問題数Rectサイズ(1の位)
        ' Slot 2 marks the "Question" position at (763, 31), on the same row as the ones digit.
        TraQcntRect(2).X = 763                                              'トレーニング問題数Rectサイズ(Questionの位)
        TraQcntRect(2).Y = 31                                               'トレーニング問題数Rectサイズ(Questionの位)
        TraQcntRect(2).Width = Tra33qcntBMP.Width                           'トレーニング問題数Rectサイズ(Questionの位)
        TraQcntRect(2).Height = Tra33qcntBMP.Height                         'トレーニング問題数Rectサイズ(Questionの位)
        ' Slot 3 is the "/" position at (720, 88), well below the three slots on the digit row.
        TraQcntRect(3).X = 720                                              '"/"
        TraQcntRect(3).Y = 88                                               '"/"
        TraQcntRect(3).Width = Tra33qcntBMP.Width                           '"/"
        TraQcntRect(3).Height = Tra33qcntBMP.Height                         '"/"

        ' Size is taken from TraMenuBmp first and the position is fixed afterwards at (8, 26); the
        ' order does not matter here because X, Y, Width and Height are separate fields.
        TraMenuRect.Width = TraMenuBmp.Width                                'メニューRectサイズ
        TraMenuRect.Height = TraMenuBmp.Height                              'メニューRectサイズ
        TraMenuRect.X = 8                                                   'メニューRectサイズ
        TraMenuRect.Y = 26                                                  'メニューRectサイズ
        ' The return-to-conversation-select button is placed at (651, 454); the
        ' study-example-select button below shares X 651 and sits 29 pixels lower at Y 483.
        Tra95ToSelectRect.X = 651                                           '会話選択にもどるRect設定
        Tra95ToSelectRect.Y = 454                                           '会話選択にもどるRect設定
        ' Width and height follow the loaded bitmap, so only X and Y in this block are fixed
        ' numbers.
        Tra95ToSelectRect.Width = Tra95ToSelectBmp.Width                    '会話選択にもどるRect設定
        Tra95ToSelectRect.Height = Tra95ToSelectBmp.Height                  '会話選択にもどるRect設定
        ' Second button of the right-hand stack, placed directly under the conversation-select
        ' button.
        Tra95ToMenuRect.X = 651                                             '学習用例文選択Rect設定
        Tra95ToMenuRect.Y = 483                                             '学習用例文選択Rect設定
        Tra95ToMenuRect.Width = Tra95ToMenuBmp.Width                        '学習用例文選択Rect設定
        Tra95ToMenuRect.Height = Tra95ToMenuBmp.Height                      '学習用例文選択Rect設定
        ' The one-question-back button is placed at (12, 451) in the lower-left corner, sized from
        ' the image loaded into Tra93NextQBmp above.
        Tra93NextQRect.X = 12                                               '1問戻るRect設定
        Tra93NextQRect.Y = 451                                              '1問戻るRect設定
        Tra93NextQRect.Width = Tra93NextQBmp.Width                          '1問戻るRect設定
        Tra93NextQRect.Height = Tra93NextQBmp.Height                        '1問戻るRect設定

        'カテゴリー毎の設定
        Select Case TraCategoryInt


            ' Categories 1 and 2 set only the next-page button; Tra35ReTryBmp and Tra35ReTryRect
            ' are not written in this case and keep whatever they held before this call. A
            ' TraCategoryInt outside 1–5 matches no case, so neither page button is written.
            Case 1, 2          '中級カテゴリーの表示

                ' The next-page image for this category; its rectangle is sized from it on the
                ' lines that follow.
                Tra35NextTryBmp = My.Resources.Resources.B_5_Toscene15_28_R_def      '次のページへBMP設定
                Tra35NextTryRect.X = 592                                             '次のページへRect設定
                Tra35NextTryRect.Y = 87                                              '次のページへRect設定
                ' Both page buttons use Y 87. The next-page button is at X 592 and the
                ' previous-page button, where set, is at X 111.
                Tra35NextTryRect.Width = Tra35NextTryBmp.Width                       '次のページへRect設定
                Tra35NextTryRect.Height = Tra35NextTryBmp.Height                     '次のページへRect設定

            ' Categories 3 and 4 set both the previous-page and next-page buttons, each with its
            ' own image.
            Case 3, 4       '上級カテゴリーの表示

                ' Both bitmaps are assigned before either rectangle, and each rectangle then takes
                ' its size from its own bitmap.
                Tra35ReTryBmp = My.Resources.Resources.B_5_Toscene1_14_def          '前のページへBMP設定
                Tra35NextTryBmp = My.Resources.Resources.B_5_Toscene29_32_def       '次のページへBMP設定
                Tra35NextTryRect.X = 592                                            '次のページへRect設定
                Tra35NextTryRect.Y = 87                                             '次のページへRect設定
                Tra35NextTryRect.Width = Tra35NextTryBmp.Width                      '次のページへRect設定
                Tra35NextTryRect.Height = Tra35NextTryBmp.Height                    '次のページへRect設定
                ' The previous-page rectangle uses the same Y as the next-page one, so the two
                ' buttons sit on one row at X 111 and X 592.
                Tra35ReTryRect.X = 111                                              '前のページへRect設定
                Tra35ReTryRect.Y = 87                                               '前のページへRect設定
                Tra35ReTryRect.Width = Tra35ReTryBmp.Width                          '前のページへRect設定
                Tra35ReTryRect.Height = Tra35ReTryBmp.Height                        '前のページへRect設定

            ' Category 5 sets only the previous-page button; Tra35NextTryBmp and Tra35NextTryRect
            ' keep their earlier values.
            Case 5                                                                  '確認カテゴリーの表示

                ' The previous-page image for category 5, placed at the same (111, 87) spot as in
                ' categories 3 and 4.
                Tra35ReTryBmp = My.Resources.Resources.B_5_Toscene15_28_L_def       '前のページへBMP設定
                Tra35ReTryRect.X = 111                                              '前のページへRect設定
                Tra35ReTryRect.Y = 87                                               '前のページへRect設定
                Tra35ReTryRect.Width = Tra35ReTryBmp.Width                          '前のページへRect設定
                Tra35ReTryRect.Height = Tra35ReTryBmp.Height                        '前のページへRect設定

        End Select

        '２問正解の●BMP設定
        redNijyumaruBMP = My.Resources.Resources.Nijyu_Maru
        ' Both variants of the ● image (the red resource and the _def resource) are loaded for
        ' every category, before and independent of the category switch that follows.
        whNijyumaruBMP = My.Resources.Resources.Nijyu_Maru_def

        'カテゴリー毎の設定
        Select Case TraCategoryInt
            Case 1, 2          '中級カテゴリーの表示
                ' Tile images fill by category. For categories 1 and 2, slot k gets seiseki image
                ' k+1, so slot 0 holds image 1 and slot 13 holds image 14.
                Tra31subBMP(0) = My.Resources.Resources.B_5_seiseki1_def                  '日付（10日付）BMP設定
                Tra31subBMP(1) = My.Resources.Resources.B_5_seiseki2_def                  '日付（11日付）BMP設定
                Tra31subBMP(2) = My.Resources.Resources.B_5_seiseki3_def                  '日付（12日付）BMP設定
                Tra31subBMP(3) = My.Resources.Resources.B_5_seiseki4_def                  '日付（13日付）BMP設定
                Tra31subBMP(4) = My.Resources.Resources.B_5_seiseki5_def                  '日付（14日付）BMP設定
                Tra31subBMP(5) = My.Resources.Resources.B_5_seiseki6_def                  '日付（15日付）BMP設定
                Tra31subBMP(6) = My.Resources.Resources.B_5_seiseki7_def                  '日付（16日付）BMP設定
                Tra31subBMP(7) = My.Resources.Resources.B_5_seiseki8_def                  '日付（17日付）BMP設定
                Tra31subBMP(8) = My.Resources.Resources.B_5_seiseki9_def                  '日付（18日付）BMP設定
                Tra31subBMP(9) = My.Resources.Resources.B_5_seiseki10_def                 '日付（19日付）BMP設定
                Tra31subBMP(10) = My.Resources.Resources.B_5_seiseki11_def                '日付（20日付）BMP設定
                Tra31subBMP(11) = My.Resources.Resources.B_5_seiseki12_def                '日付（21日付）BMP設定
                Tra31subBMP(12) = My.Resources.Resources.B_5_seiseki13_def                '日付（22日付）BMP設定
                ' Slot 13 is the last slot filled for categories 1 and 2, giving fourteen tile
                ' images in all.
                Tra31subBMP(13) = My.Resources.Resources.B_5_seiseki14_def                '日付（23日付）BMP設定
            Case 3, 4       '上級カテゴリーの表示
                ' For categories 3 and 4, slot k gets seiseki image k+15, so slot 0 holds image 15
                ' and slot 13 holds image 28.
                Tra31subBMP(0) = My.Resources.Resources.B_5_seiseki15_def                 '日付（24日付）BMP設定
                Tra31subBMP(1) = My.Resources.Resources.B_5_seiseki16_def                 '日付（25日付）BMP設定
                Tra31subBMP(2) = My.Resources.Resources.B_5_seiseki17_def                 '日付（26日付）BMP設定
                Tra31subBMP(3) = My.Resources.Resources.B_5_seiseki18_def                 '日付（27日付）BMP設定
                Tra31subBMP(4) = My.Resources.Resources.B_5_seiseki19_def                 '日付（28日付）BMP設定
                Tra31subBMP(5) = My.Resources.Resources.B_5_seiseki20_def                 '日付（29日付）BMP設定
                Tra31subBMP(6) = My.Resources.Resources.B_5_seiseki21_def                 '日付（30日付）BMP設定
                Tra31subBMP(7) = My.Resources.Resources.B_5_seiseki22_def                 '日付（31日付）BMP設定
                Tra31subBMP(8) = My.Resources.Resources.B_5_seiseki23_def                 '日付（32日付）BMP設定
                Tra31subBMP(9) = My.Resources.Resources.B_5_seiseki24_def                 '日付（33日付）BMP設定
                Tra31subBMP(10) = My.Resources.Resources.B_5_seiseki25_def                '日付（34日付）BMP設定
                Tra31subBMP(11) = My.Resources.Resources.B_5_seiseki26_def                '日付（35日付）BMP設定
                Tra31subBMP(12) = My.Resources.Resources.B_5_seiseki27_def                '日付（36日付）BMP設定
                ' Image 28 in slot 13 closes this category's run of fourteen images.
                Tra31subBMP(13) = My.Resources.Resources.B_5_seiseki28_def                '日付（37日付）BMP設定
            Case 5          '確認カテゴリーの表示
                ' For category 5, slot k gets seiseki image k+29, covering images 29–32 in slots
                ' 0–3.
                Tra31subBMP(0) = My.Resources.Resources.B_5_seiseki29_def                 '日付（61日付）BMP設定
                Tra31subBMP(1) = My.Resources.Resources.B_5_seiseki30_def                 '日付（62日付）BMP設定
                Tra31subBMP(2) = My.Resources.Resources.B_5_seiseki31_def                 '日付（63日付）BMP設定
                ' Only slots 0–3 are written for category 5; slots 4–13 keep whatever images they
                ' held before this call.
                Tra31subBMP(3) = My.Resources.Resources.B_5_seiseki32_def                 '日付（64日付）BMP設定
        End Select

        'カテゴリー毎の設定
        Select Case TraCategoryInt
            ' For categories 1 and 2, study items 1–14 are read. Each item fills Tra31subStr at
            ' index item−1 with its date, Tra31sub2Str at index item−1 with its answered/total
            ' text, and TraNijyumaruCompleteSW_BOX at index item with its flag.
            Case 1, 2          '中級カテゴリーの表示

                '各日付設定（クリアしていないときは"－"と表記する）
                '日付（10日付）設定
                Dim datV As Date                                            '日付取得用変数
                ' In VB, Nothing assigned to a Date gives the type's default value, the minimum
                ' DateTime. Each comparison below therefore detects a GetStudyDay result equal to
                ' that default and shows "－" in place of a formatted date.
                Dim datNothing As Date = Nothing                            '初期化
                Dim datTempStr As String                                      '日付一時保存用変数
                Dim qNumStr As String                                         '問題数一時保存用変数
                ' The last argument is the study item number; item 1 lands in slot 0, so the slot
                ' is always the item number minus 1 in this case.
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 1)
                If datV = datNothing Then
                    Tra31subStr(0) = "－"
                Else
                    ' The "yyyy.MM.dd" pattern gives a four-digit year, then two-digit month and
                    ' day, with the dots written as literal characters.
                    Tra31subStr(0) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（11日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 2)
                If datV = datNothing Then
                    Tra31subStr(1) = "－"
                Else
                    Tra31subStr(1) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（12日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 3)
                If datV = datNothing Then
                    Tra31subStr(2) = "－"
                Else
                    Tra31subStr(2) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（13日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 4)
                If datV = datNothing Then
                    Tra31subStr(3) = "－"
                Else
                    Tra31subStr(3) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（14日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 5)
                If datV = datNothing Then
                    Tra31subStr(4) = "－"
                Else
                    Tra31subStr(4) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（15日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 6)
                If datV = datNothing Then
                    Tra31subStr(5) = "－"
                Else
                    Tra31subStr(5) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（16日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 7)
                If datV = datNothing Then
                    Tra31subStr(6) = "－"
                Else
                    Tra31subStr(6) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（17日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 8)
                If datV = datNothing Then
                    Tra31subStr(7) = "－"
                Else
                    Tra31subStr(7) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（18日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 9)
                If datV = datNothing Then
                    Tra31subStr(8) = "－"
                Else
                    Tra31subStr(8) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（19日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 10)
                If datV = datNothing Then
                    Tra31subStr(9) = "－"
                Else
                    Tra31subStr(9) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（20日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 11)
                If datV = datNothing Then
                    Tra31subStr(10) = "－"
                Else
                    Tra31subStr(10) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（21日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 12)
                If datV = datNothing Then
                    Tra31subStr(11) = "－"
                Else
                    Tra31subStr(11) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（22日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 13)
                If datV = datNothing Then
                    Tra31subStr(12) = "－"
                Else
                    Tra31subStr(12) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（23日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 14)
                If datV = datNothing Then
                    Tra31subStr(13) = "－"
                Else
                    ' Item 14 fills slot 13, the last date slot for categories 1 and 2.
                    Tra31subStr(13) = datV.ToString("yyyy.MM.dd")
                End If
                'X/X設定
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 1)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(1)
                ' The answered count and the question total are joined with "/"; for example, an
                ' answered text of "3" and a total of "10" give "3/10" in slot 0.
                Tra31sub2Str(0) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 2)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(2)
                ' Both calls use item 2, so the answered count and the total in each slot always
                ' refer to the same item.
                Tra31sub2Str(1) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 3)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(3)
                Tra31sub2Str(2) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 4)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(4)
                Tra31sub2Str(3) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 5)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(5)
                Tra31sub2Str(4) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 6)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(6)
                Tra31sub2Str(5) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 7)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(7)
                Tra31sub2Str(6) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 8)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(8)
                Tra31sub2Str(7) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 9)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(9)
                Tra31sub2Str(8) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 10)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(10)
                Tra31sub2Str(9) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 11)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(11)
                Tra31sub2Str(10) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 12)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(12)
                Tra31sub2Str(11) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 13)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(13)
                Tra31sub2Str(12) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 14)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(14)
                ' Item 14 fills Tra31sub2Str(13), completing fourteen answered/total strings.
                Tra31sub2Str(13) = datTempStr & "/" & qNumStr
                ' bufF only carries each flag from CheckStudyDayFlag into the flag array and holds
                ' no value between items.
                Dim bufF As Boolean                                      '１時保存用変数
                ' The fifth argument is the item number; the final 1 stays the same for every item
                ' in every category.
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 1, 1)    '●一時保存
                ' The flag array starts at index 1, so item 1's flag goes to box 1 while its date
                ' and count went to index 0 of the string arrays; an item at string slot k pairs
                ' with box k+1.
                TraNijyumaruCompleteSW_BOX(1) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 2, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(2) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 3, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(3) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 4, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(4) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 5, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(5) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 6, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(6) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 7, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(7) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 8, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(8) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 9, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(9) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 10, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(10) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 11, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(11) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 12, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(12) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 13, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(13) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 14, 1)    '●一時保存
                ' Item 14 fills box 14, the highest box index written by this method.
                TraNijyumaruCompleteSW_BOX(14) = bufF                                        '●格納
            ' Categories 3 and 4 repeat the same three passes for study items 15–28. Slots are the
            ' item number minus 15, and boxes are the item number minus 14. The locals are
            ' declared again because each Case block has its own scope in VB.
            Case 3, 4       '上級カテゴリーの表示
                '各日付設定（クリアしていないときは"－"と表記する）
                '日付（24日付）設定
                Dim datV As Date                                            '日付取得用変数
                ' The same default-Date sentinel as in the first case; a GetStudyDay result equal
                ' to it is shown as "－".
                Dim datNothing As Date = Nothing                            '初期化
                Dim datTempStr As String                                      '日付一時保存用変数
                Dim qNumStr As String                                         '問題数一時保存用変数
                ' Item 15 maps to slot 0; for example, item 22 maps to slot 7.
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 15)
                If datV = datNothing Then
                    Tra31subStr(0) = "－"
                Else
                    ' Dates use the same dotted year.month.day format as in categories 1 and 2.
                    Tra31subStr(0) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（25日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 16)
                If datV = datNothing Then
                    Tra31subStr(1) = "－"
                Else
                    Tra31subStr(1) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（26日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 17)
                If datV = datNothing Then
                    Tra31subStr(2) = "－"
                Else
                    Tra31subStr(2) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（27日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 18)
                If datV = datNothing Then
                    Tra31subStr(3) = "－"
                Else
                    Tra31subStr(3) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（28日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 19)
                If datV = datNothing Then
                    Tra31subStr(4) = "－"
                Else
                    Tra31subStr(4) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（29日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 20)
                If datV = datNothing Then
                    Tra31subStr(5) = "－"
                Else
                    Tra31subStr(5) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（30日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 21)
                If datV = datNothing Then
                    Tra31subStr(6) = "－"
                Else
                    Tra31subStr(6) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（31日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 22)
                If datV = datNothing Then
                    Tra31subStr(7) = "－"
                Else
                    Tra31subStr(7) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（32日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 23)
                If datV = datNothing Then
                    Tra31subStr(8) = "－"
                Else
                    Tra31subStr(8) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（33日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 24)
                If datV = datNothing Then
                    Tra31subStr(9) = "－"
                Else
                    Tra31subStr(9) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（34日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 25)
                If datV = datNothing Then
                    Tra31subStr(10) = "－"
                Else
                    Tra31subStr(10) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（35日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 26)
                If datV = datNothing Then
                    Tra31subStr(11) = "－"
                Else
                    Tra31subStr(11) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（36日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 27)
                If datV = datNothing Then
                    Tra31subStr(12) = "－"
                Else
                    Tra31subStr(12) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（37日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 28)
                If datV = datNothing Then
                    Tra31subStr(13) = "－"
                Else
                    ' Item 28 fills slot 13, the last date slot for categories 3 and 4.
                    Tra31subStr(13) = datV.ToString("yyyy.MM.dd")
                End If
                'X/X設定
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 15)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(15)
                ' Item 15's answered count and total fill slot 0, matching the date slot for that
                ' item.
                Tra31sub2Str(0) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 16)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(16)
                Tra31sub2Str(1) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 17)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(17)
                Tra31sub2Str(2) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 18)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(18)
                Tra31sub2Str(3) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 19)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(19)
                Tra31sub2Str(4) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 20)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(20)
                Tra31sub2Str(5) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 21)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(21)
                Tra31sub2Str(6) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 22)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(22)
                Tra31sub2Str(7) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 23)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(23)
                Tra31sub2Str(8) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 24)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(24)
                Tra31sub2Str(9) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 25)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(25)
                Tra31sub2Str(10) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 26)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(26)
                Tra31sub2Str(11) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 27)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(27)
                Tra31sub2Str(12) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 28)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(28)
                ' Item 28's answered/total text fills slot 13.
                Tra31sub2Str(13) = datTempStr & "/" & qNumStr
                Dim bufF As Boolean                                      '１時保存用変数
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 15, 1)    '●一時保存
                ' Item 15's flag goes to box 1, one index higher than its string slot, following
                ' the same 1-based pattern as the first case.
                TraNijyumaruCompleteSW_BOX(1) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 16, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(2) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 17, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(3) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 18, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(4) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 19, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(5) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 20, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(6) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 21, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(7) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 22, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(8) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 23, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(9) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 24, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(10) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 25, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(11) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 26, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(12) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 27, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(13) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 28, 1)    '●一時保存
                ' Item 28 fills box 14.
                TraNijyumaruCompleteSW_BOX(14) = bufF                                        '●格納
            ' Category 5 reads only items 29–32: slots 0–3 for dates and counts, and boxes 1–4 for
            ' flags. String slots 4–13 and boxes 5–14 are not written here and keep their values
            ' from before this call.
            Case 5          '確認カテゴリーの表示
                '各日付設定（クリアしていないときは"－"と表記する）
                '日付（61日付）設定
                Dim datV As Date                                            '日付取得用変数
                ' The default-Date sentinel again; only four items are tested against it in this
                ' case.
                Dim datNothing As Date = Nothing                            '初期化
                Dim datTempStr As String                                      '日付一時保存用変数
                Dim qNumStr As String                                         '問題数一時保存用変数
                ' Item 29 maps to slot 0, so the slot is always the item number minus 29 here.
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 29)
                If datV = datNothing Then
                    Tra31subStr(0) = "－"
                Else
                    Tra31subStr(0) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（62日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 30)
                If datV = datNothing Then
                    Tra31subStr(1) = "－"
                Else
                    Tra31subStr(1) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（63日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 31)
                If datV = datNothing Then
                    Tra31subStr(2) = "－"
                Else
                    Tra31subStr(2) = datV.ToString("yyyy.MM.dd")
                End If
                '日付（64日付）設定
                datV = gUserDB.GetStudyDay(userDB.StudyItemGroup.Casual, 1, -1, -1, 32)
                ' Item 32 fills slot 3, the last date written for category 5.
                If datV = datNothing Then
                    Tra31subStr(3) = "－"
                Else
                    Tra31subStr(3) = datV.ToString("yyyy.MM.dd")
                End If
                'X/X設定
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 29)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(29)
                ' Item 29's answered/total text fills slot 0.
                Tra31sub2Str(0) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 30)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(30)
                Tra31sub2Str(1) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 31)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(31)
                Tra31sub2Str(2) = datTempStr & "/" & qNumStr
                'X設定
                datTempStr = gUserDBUtil.GetAnsweredNum(userDB.StudyItemGroup.Casual, 1, -1, -1, 32)
                qNumStr = gKitrDB.GetCasualKaiwaQuestionNum(32)
                ' Item 32's answered/total text fills slot 3, the last count string written for
                ' category 5.
                Tra31sub2Str(3) = datTempStr & "/" & qNumStr
                Dim bufF As Boolean                                      '１時保存用変数
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 29, 1)    '●一時保存
                ' Item 29's flag goes to box 1, following the same 1-based box pattern.
                TraNijyumaruCompleteSW_BOX(1) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 30, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(2) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 31, 1)    '●一時保存
                TraNijyumaruCompleteSW_BOX(3) = bufF                                        '●格納
                bufF = gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Casual, 1, -1, -1, 32, 1)    '●一時保存
                ' Item 32's flag fills box 4, the last box written for category 5.
                TraNijyumaruCompleteSW_BOX(4) = bufF                                        '●格納
        End Select

        ' iv indexes the three grid columns.
        Dim iv As Integer
        ' kiv indexes the five grid rows.
        Dim kiv As Integer

        '座標設定
        '**************************************************************************
        'トレーニング小正解一覧の座標設定
        For iv = 0 To 2

            ' The nested loops set fifteen rectangles (3 columns × 5 rows), one more than the
            ' largest category fills. Every rectangle is written regardless of category.
            For kiv = 0 To 4

                ' Columns sit 200 pixels apart starting at X 104, so columns 0, 1 and 2 are at X
                ' 104, 304 and 504. Rows sit 60 pixels apart starting at Y 129, so row 4 is at Y
                ' 369 and cell (2, 4) sits at (504, 369).
                Tra95subRect(iv, kiv).X = 104 + (200 * iv)                        '座標設定
                ' Rows fall at Y 129, 189, 249, 309 and 369 for kiv 0 to 4.
                Tra95subRect(iv, kiv).Y = 129 + (60 * kiv)                        '座標設定
                ' Every cell takes its width and height from Tra31subBMP(0), so all tiles share
                ' the size of the first tile image. This depends on slot 0 having been filled by
                ' the category switch above.
                Tra95subRect(iv, kiv).Width = Tra31subBMP(0).Width                 '座標設定
                ' The height also comes from slot 0, not from each cell's own image.
                Tra95subRect(iv, kiv).Height = Tra31subBMP(0).Height                '座標設定

            Next kiv
        Next iv

        'メーターBMP取り込み
        Tra95MeterBmp(0) = My.Resources.Resources.B_5_meter_enpty
        ' Two meter images are loaded: index 0 is the empty meter and index 1 is the full meter,
        ' which is shortened below.
        Tra95MeterBmp(1) = My.Resources.Resources._9_5_meter_Full
        'メーターRect設定
        Tra95MeterRect(0).X = 225
        ' Both meters are placed at (225, 470), so the full meter is drawn over the same spot as
        ' the empty one.
        Tra95MeterRect(0).Y = 470
        ' The empty meter keeps its bitmap's full width.
        Tra95MeterRect(0).Width = Tra95MeterBmp(0).Width
        ' Height for the empty meter comes from its own bitmap.
        Tra95MeterRect(0).Height = Tra95MeterBmp(0).Height
        Tra95MeterRect(1).X = 225
        Tra95MeterRect(1).Y = 470
        Tra95MeterRect(1).Width = Tra95MeterBmp(1).Width
        ' The full meter's width set here is only a starting value; the proportional width
        ' computed below overwrites it.
        Tra95MeterRect(1).Height = Tra95MeterBmp(1).Height

        'メーター表示の為の計算
        Dim pers As Integer                 'パーセンテージ
        ' persSum is the correct count plus the incorrect count for the CasualKaiwa menu group.
        ' pers = CInt(100 / 230 * persSum), where VB's / divides in Double and CInt rounds to the
        ' nearest integer. The full meter's width then becomes CInt(bitmap width / 100 * pers).
        ' For example, a sum of 115 gives 50, and a 400-pixel bitmap is cut to 200; a sum of 1
        ' gives 0.43, which rounds to 0.
        Dim persSum As Integer              'パーセンテージ計算用

        '正解数取得
        TraSeikaiInt = gUserDBUtil.GetAnsweredNum(userDB.MenuItemGroup.CasualKaiwa)

        '不正解数取得
        TraMatigaiInt = gUserDBUtil.GetIncorrectAnsweredNum(userDB.MenuItemGroup.CasualKaiwa)

        '全問題数を求める
        persSum = TraSeikaiInt + TraMatigaiInt

        'パーセンテージを求める
        pers = CInt((100 / 230) * persSum)

        '長さを求める
        Tra95MeterRect(1).Width = CInt((Tra95MeterBmp(1).Width / 100) * pers)

        ' Requests a repaint of the control so that it draws from the bitmaps, rectangles, strings
        ' and flags set above; this call comes last so the repaint sees all of them.
        Me.Invalidate()

        ' Entering this mode stops whatever is playing in the Bgm1 sound buffer.
        StopSound(SoundBuffer.Bgm1)

    End Sub

End Class
