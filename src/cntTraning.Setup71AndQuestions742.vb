' Prepares the mode 7.1 screen for one chosen category and loads that category's word list with
' matching video paths. ModeSet71 raises TraCategoryInt to 1 if it is 0 or less and resets
' TraMaruNoInt to 1. It then lays out the six-item category list, the three-row detail panel, the
' target icons and the navigation button, and fills the detail texts and last-study dates from
' gUserDB. It also works out completion flags, repaints the control and starts background music.
' DB742set reads the same TraCategoryInt and TraMaruNoInt to pull words from gKitrDB into
' TraDB2str and sets Tra33syutudaiMax to their count, using the same category-to-key mapping as
' ModeSet71: 1 to 4 become group 1 with the category as sub-key, 5 becomes group 2 sub 1, and 6
' becomes group 2 sub 2.
Partial Public Class cntTraning
    Inherits UserControl

    '描画リソース

    'グローバル変数

    Private Sub ModeSet71()

        '前もって
        If TraCategoryInt <= 0 Then TraCategoryInt = 1 '選択中大カテゴリなし：1を初期値とする
        ' Entering this mode always starts at the first small item, so anything that reads
        ' TraMaruNoInt after this, including DB742set, sees 1 until it is changed.
        TraMaruNoInt = 1     '小カテゴリを初期化

        'Index部
        TraIndexSet() '「トレーニング」直下の書き方も全部書いてある　共通項目

        ' The index band takes the control's width at the moment of this call and is not
        ' recomputed here if the control is resized later.
        TraIndexRect.Width = Me.Width
        TraIndexRect.Height = 48
        TraIndexRect.X = 8
        TraIndexRect.Y = 4

        '背景設定
        BakpicBmp = My.Resources._7_1_bak

        '一覧部
        '選択項目の表示で用いるビットマップを把握しておく
        Tra31ListBmp(1) = My.Resources._3_1_list_1_def
        Tra31ListBmp(2) = My.Resources._3_1_list_2_def
        Tra31ListBmp(3) = My.Resources._3_1_list_3_def
        Tra31ListBmp(4) = My.Resources._3_1_list_4_def
        Tra31ListBmp(5) = My.Resources._4_1_list_1_def
        Tra31ListBmp(6) = My.Resources._4_1_list_2_def

        '選択済みの項目はビットマップを差し替える
        Select Case TraCategoryInt
            ' Slots 1 to 6 first hold every item's plain picture. The chosen category's slot is
            ' then swapped for its highlighted _ent picture, and slot 0 gets the plain picture of
            ' that same item for the header. A category above 6 falls to Case Else and highlights
            ' item 1, which matches what the clamp to 1 gives for values of 0 or less.
            Case 1
                Tra31ListBmp(1) = My.Resources._3_1_list_1_ent
                Tra31ListBmp(0) = My.Resources._3_1_list_1_def
            Case 2
                Tra31ListBmp(2) = My.Resources._3_1_list_2_ent
                Tra31ListBmp(0) = My.Resources._3_1_list_2_def
            Case 3
                Tra31ListBmp(3) = My.Resources._3_1_list_3_ent
                Tra31ListBmp(0) = My.Resources._3_1_list_3_def
            Case 4
                Tra31ListBmp(4) = My.Resources._3_1_list_4_ent
                Tra31ListBmp(0) = My.Resources._3_1_list_4_def
            Case 5
                Tra31ListBmp(5) = My.Resources._4_1_list_1_ent
                Tra31ListBmp(0) = My.Resources._4_1_list_1_def
            Case 6
                Tra31ListBmp(6) = My.Resources._4_1_list_2_ent
                Tra31ListBmp(0) = My.Resources._4_1_list_2_def
            Case Else
                Tra31ListBmp(1) = My.Resources._3_1_list_1_ent
                Tra31ListBmp(0) = My.Resources._3_1_list_1_def
        End Select

        Dim tempint As Integer

        '画像ファイルより該当のRectを作成する
        tempint = 0
        ' Slot 0 sits at a fixed point in the top right. Its size, like that of every list slot,
        ' comes from the bitmap chosen above, so this layout must run after the Select.
        Tra31ListRect(tempint).X = 624
        Tra31ListRect(tempint).Y = 32
        Tra31ListRect(tempint).Width = Tra31ListBmp(0).Width
        Tra31ListRect(tempint).Height = Tra31ListBmp(0).Height

        ' Rows 1 to 4 step down by 22 + 10 = 32 pixels from Y 106, which gives Y values of 106,
        ' 138, 170 and 202.
        tempint = 1
        Tra31ListRect(tempint).X = 24
        Tra31ListRect(tempint).Y = 106 + (1 - 1) * 22 + (1 - 1) * 10
        Tra31ListRect(tempint).Width = Tra31ListBmp(1).Width
        Tra31ListRect(tempint).Height = Tra31ListBmp(1).Height

        tempint = 2
        Tra31ListRect(tempint).X = 24
        Tra31ListRect(tempint).Y = 106 + (2 - 1) * 22 + (2 - 1) * 10
        Tra31ListRect(tempint).Width = Tra31ListBmp(2).Width
        Tra31ListRect(tempint).Height = Tra31ListBmp(2).Height

        tempint = 3
        Tra31ListRect(tempint).X = 24
        Tra31ListRect(tempint).Y = 106 + (3 - 1) * 22 + (3 - 1) * 10
        Tra31ListRect(tempint).Width = Tra31ListBmp(3).Width
        Tra31ListRect(tempint).Height = Tra31ListBmp(3).Height

        tempint = 4
        Tra31ListRect(tempint).X = 24
        Tra31ListRect(tempint).Y = 106 + (4 - 1) * 22 + (4 - 1) * 10
        Tra31ListRect(tempint).Width = Tra31ListBmp(4).Width
        Tra31ListRect(tempint).Height = Tra31ListBmp(4).Height

        ' Rows 5 and 6 form a second block that starts 96 pixels below row 4 and alternate through
        ' (n - 1) Mod 2. Row 5 gets 202 + 96 + 0 = 298, and row 6 gets 202 + 96 + 32 = 330.
        tempint = 5
        Tra31ListRect(tempint).X = 24
        Tra31ListRect(tempint).Y = 106 + (4 - 1) * 22 + (4 - 1) * 10 + 96 + ((5 - 1) Mod 2) * 22 + ((5 - 1) Mod 2) * 10
        Tra31ListRect(tempint).Width = Tra31ListBmp(5).Width
        Tra31ListRect(tempint).Height = Tra31ListBmp(5).Height

        tempint = 6
        Tra31ListRect(tempint).X = 24
        Tra31ListRect(tempint).Y = 106 + (4 - 1) * 22 + (4 - 1) * 10 + 96 + ((6 - 1) Mod 2) * 22 + ((6 - 1) Mod 2) * 10
        Tra31ListRect(tempint).Width = Tra31ListBmp(6).Width
        Tra31ListRect(tempint).Height = Tra31ListBmp(6).Height

        ' All mark rectangles share this one bitmap's size and sit at X 272 on the same Y values
        ' as list rows 1 to 6, shifted down by one index, so mark 0 lines up with row 1 and mark 5
        ' with row 6.
        Dim tempbmp As Bitmap = My.Resources._3_1_sakura_off
        tempint = 0
        Tra31ListMarkRect(tempint).X = 272
        Tra31ListMarkRect(tempint).Y = 106 + (1 - 1) * 22 + (1 - 1) * 10
        Tra31ListMarkRect(tempint).Width = tempbmp.Width
        Tra31ListMarkRect(tempint).Height = tempbmp.Height

        tempint = 1
        Tra31ListMarkRect(tempint).X = 272
        Tra31ListMarkRect(tempint).Y = 106 + (2 - 1) * 22 + (2 - 1) * 10
        Tra31ListMarkRect(tempint).Width = tempbmp.Width
        Tra31ListMarkRect(tempint).Height = tempbmp.Height

        tempint = 2
        Tra31ListMarkRect(tempint).X = 272
        Tra31ListMarkRect(tempint).Y = 106 + (3 - 1) * 22 + (3 - 1) * 10
        Tra31ListMarkRect(tempint).Width = tempbmp.Width
        Tra31ListMarkRect(tempint).Height = tempbmp.Height

        tempint = 3
        Tra31ListMarkRect(tempint).X = 272
        Tra31ListMarkRect(tempint).Y = 106 + (4 - 1) * 22 + (4 - 1) * 10
        Tra31ListMarkRect(tempint).Width = tempbmp.Width
        Tra31ListMarkRect(tempint).Height = tempbmp.Height

        tempint = 4
        Tra31ListMarkRect(tempint).X = 272
        Tra31ListMarkRect(tempint).Y = 106 + (4 - 1) * 22 + (4 - 1) * 10 + 96 + ((5 - 1) Mod 2) * 22 + ((5 - 1) Mod 2) * 10
        Tra31ListMarkRect(tempint).Width = tempbmp.Width
        Tra31ListMarkRect(tempint).Height = tempbmp.Height

        tempint = 5
        Tra31ListMarkRect(tempint).X = 272
        Tra31ListMarkRect(tempint).Y = 106 + (4 - 1) * 22 + (4 - 1) * 10 + 96 + ((6 - 1) Mod 2) * 22 + ((6 - 1) Mod 2) * 10
        Tra31ListMarkRect(tempint).Width = tempbmp.Width
        Tra31ListMarkRect(tempint).Height = tempbmp.Height

        ' Slots 6 and 7 are set to an empty rectangle at the origin, so they cover no area.
        tempint = 6
        Tra31ListMarkRect(tempint).X = 0
        Tra31ListMarkRect(tempint).Y = 0
        Tra31ListMarkRect(tempint).Width = 0
        Tra31ListMarkRect(tempint).Height = 0

        tempint = 7
        Tra31ListMarkRect(tempint).X = 0
        Tra31ListMarkRect(tempint).Y = 0
        Tra31ListMarkRect(tempint).Width = 0
        Tra31ListMarkRect(tempint).Height = 0

        '詳細画面関連
        redNijyumaruBMP = My.Resources.Nijyu_maru_Long
        whNijyumaruBMP = My.Resources.Nijyu_maru_Long_def

        ' Each category has its own three circle pictures for the detail rows, and values above 6
        ' reuse category 1's set, just as the list does.
        Select Case TraCategoryInt
            Case 1
                Tra31subBMP(0) = My.Resources._7_1_1_maru1_def
                Tra31subBMP(1) = My.Resources._7_1_1_maru2_def
                Tra31subBMP(2) = My.Resources._7_1_1_maru3_def
            Case 2
                Tra31subBMP(0) = My.Resources._7_1_2_maru1_def
                Tra31subBMP(1) = My.Resources._7_1_2_maru2_def
                Tra31subBMP(2) = My.Resources._7_1_2_maru3_def
            Case 3
                Tra31subBMP(0) = My.Resources._7_1_3_maru1_def
                Tra31subBMP(1) = My.Resources._7_1_3_maru2_def
                Tra31subBMP(2) = My.Resources._7_1_3_maru3_def
            Case 4
                Tra31subBMP(0) = My.Resources._7_1_4_maru1_def
                Tra31subBMP(1) = My.Resources._7_1_4_maru2_def
                Tra31subBMP(2) = My.Resources._7_1_4_maru3_def
            Case 5
                Tra31subBMP(0) = My.Resources._7_1_5_maru1_def
                Tra31subBMP(1) = My.Resources._7_1_5_maru2_def
                Tra31subBMP(2) = My.Resources._7_1_5_maru3_def
            Case 6
                Tra31subBMP(0) = My.Resources._7_1_6_maru1_def
                Tra31subBMP(1) = My.Resources._7_1_6_maru2_def
                Tra31subBMP(2) = My.Resources._7_1_6_maru3_def
            Case Else
                Tra31subBMP(0) = My.Resources._7_1_1_maru1_def
                Tra31subBMP(1) = My.Resources._7_1_1_maru2_def
                Tra31subBMP(2) = My.Resources._7_1_1_maru3_def
        End Select

        ' Index 0 holds the explanation text. Only category 5 looks at TraMaruNoInt, and because
        ' that was set to 1 at the top of this method, the first Siin text is taken. No case here
        ' covers values above 6, so for those index 0 keeps whatever it held before.
        Select Case TraCategoryInt
            Case 1
                Tra31subStr(0) = My.Resources.TraKaisetuBoin1Str
            Case 2
                Tra31subStr(0) = My.Resources.TraKaisetuBoin2Str
            Case 3
                Tra31subStr(0) = My.Resources.TraKaisetuBoin3Str
            Case 4
                Tra31subStr(0) = My.Resources.TraKaisetuBoin4Str
            Case 5
                Select Case TraMaruNoInt
                    Case 1
                        Tra31subStr(0) = My.Resources.TraKaisetuSiin1Str
                    Case 2
                        Tra31subStr(0) = My.Resources.TraKaisetuSiin2Str
                    Case 3
                        Tra31subStr(0) = My.Resources.TraKaisetuSiin3Str
                End Select
            Case 6
                Tra31subStr(0) = My.Resources.TraKaisetuSiin4Str
        End Select

        '3.1.1の日付を得る
        Dim lastdate As DateTime = Nothing
        ' Indexes 1 to 3 receive the last study date of each of the three rounds. The key follows
        ' the shared mapping: categories 1 to 4 pass group 1 and the category itself, while 5 and
        ' 6 pass group 2 with sub 1 or 2. For values above 6 the three date strings are left
        ' untouched.
        Select Case TraCategoryInt
            Case 1, 2, 3, 4

                '解説学習　第1回　　解説
                lastdate = gUserDB.GetStudyDay(2, 0, 1, TraCategoryInt, 1)
                ' A DateTime compared with Nothing is compared with its default value,
                ' DateTime.MinValue, so a default date returned by GetStudyDay is shown as a dash
                ' instead of being formatted as yyyy.MM.dd.
                If lastdate = Nothing Then
                    Tra31subStr(1) = "－"
                Else
                    Tra31subStr(1) = lastdate.ToString("yyyy.MM.dd")
                End If

                '解説学習　第2回　　解説
                lastdate = gUserDB.GetStudyDay(2, 0, 1, TraCategoryInt, 2)
                If lastdate = Nothing Then
                    Tra31subStr(2) = "－"
                Else
                    Tra31subStr(2) = lastdate.ToString("yyyy.MM.dd")
                End If

                '解説学習　第3回　　解説
                lastdate = gUserDB.GetStudyDay(2, 0, 1, TraCategoryInt, 3)
                If lastdate = Nothing Then
                    Tra31subStr(3) = "－"
                Else
                    Tra31subStr(3) = lastdate.ToString("yyyy.MM.dd")
                End If

            Case 5
                '解説学習　第1回　　解説
                lastdate = gUserDB.GetStudyDay(2, 0, 2, 1, 1)
                If lastdate = Nothing Then
                    Tra31subStr(1) = "－"
                Else
                    Tra31subStr(1) = lastdate.ToString("yyyy.MM.dd")
                End If

                '解説学習　第2回　　解説
                lastdate = gUserDB.GetStudyDay(2, 0, 2, 1, 2)
                If lastdate = Nothing Then
                    Tra31subStr(2) = "－"
                Else
                    Tra31subStr(2) = lastdate.ToString("yyyy.MM.dd")
                End If

                '解説学習　第3回　　解説
                lastdate = gUserDB.GetStudyDay(2, 0, 2, 1, 3)
                If lastdate = Nothing Then
                    Tra31subStr(3) = "－"
                Else
                    Tra31subStr(3) = lastdate.ToString("yyyy.MM.dd")
                End If

            Case 6
                '解説学習　第1回　　解説
                lastdate = gUserDB.GetStudyDay(2, 0, 2, 2, 1)
                If lastdate = Nothing Then
                    Tra31subStr(1) = "－"
                Else
                    Tra31subStr(1) = lastdate.ToString("yyyy.MM.dd")
                End If

                '解説学習　第2回　　解説
                lastdate = gUserDB.GetStudyDay(2, 0, 2, 2, 2)
                If lastdate = Nothing Then
                    Tra31subStr(2) = "－"
                Else
                    Tra31subStr(2) = lastdate.ToString("yyyy.MM.dd")
                End If

                '解説学習　第3回　　解説
                lastdate = gUserDB.GetStudyDay(2, 0, 2, 2, 3)
                If lastdate = Nothing Then
                    Tra31subStr(3) = "－"
                Else
                    Tra31subStr(3) = lastdate.ToString("yyyy.MM.dd")
                End If
        End Select


        ' This pass sets index 0 again from the category alone. For category 5 it gives the same
        ' first Siin text as above, since TraMaruNoInt is 1 at this point.
        Select Case TraCategoryInt
            Case 1
                Tra31subStr(0) = My.Resources.TraKaisetuBoin1Str
            Case 2
                Tra31subStr(0) = My.Resources.TraKaisetuBoin2Str
            Case 3
                Tra31subStr(0) = My.Resources.TraKaisetuBoin3Str
            Case 4
                Tra31subStr(0) = My.Resources.TraKaisetuBoin4Str
            Case 5
                Tra31subStr(0) = My.Resources.TraKaisetuSiin1Str
            Case 6
                Tra31subStr(0) = My.Resources.TraKaisetuSiin4Str
        End Select


        TargtIocnSet() '共通項目

        '本筋
        'メニュー的選択画面部
        For tempint = 0 To 7 Step +1
            ' Icons are spaced by the width of icon 0, not by each icon's own width: if icon 0 is
            ' 40 pixels wide, icon 3 starts at 424 + 3 × 40 = 544. All eight entries of
            ' TraTargetIconBMP must be set by now, or reading Width fails.
            TraTargetIconRect(tempint).X = 424 + TraTargetIconBMP(0).Width * tempint
            TraTargetIconRect(tempint).Y = 80
            TraTargetIconRect(tempint).Width = TraTargetIconBMP(tempint).Width
            TraTargetIconRect(tempint).Height = TraTargetIconBMP(tempint).Height
        Next

        'Rectの設定は出題順序にしたがう
        tempint = 0
        ' Slot 0 is the fixed 400 by 300 area for the explanation text, and slots 1 to 3 are the
        ' round rows, 60 pixels apart at Y values of 325, 385 and 445.
        Tra31subRect(tempint).X = 352
        Tra31subRect(tempint).Y = 114
        Tra31subRect(tempint).Height = 300
        Tra31subRect(tempint).Width = 400

        tempint = 1
        Tra31subRect(tempint).X = 351
        Tra31subRect(tempint).Y = 325
        ' Row slot n takes its size from Tra31subBMP(n - 1), because the pictures are stored from
        ' index 0 while these rectangles start at index 1.
        Tra31subRect(tempint).Width = Tra31subBMP(0).Width
        Tra31subRect(tempint).Height = Tra31subBMP(0).Height

        tempint = 2
        Tra31subRect(tempint).X = 351
        Tra31subRect(tempint).Y = 385
        Tra31subRect(tempint).Width = Tra31subBMP(1).Width
        Tra31subRect(tempint).Height = Tra31subBMP(1).Height

        tempint = 3
        Tra31subRect(tempint).X = 351
        Tra31subRect(tempint).Y = 445
        Tra31subRect(tempint).Width = Tra31subBMP(2).Width
        Tra31subRect(tempint).Height = Tra31subBMP(2).Height


        'ナビボタン部
        '流れ的必須ナビボタン(※必要なければ描画時BMPを入れない)
        TraNaviBMP = My.Resources.ClickBtnNavi_Video
        ' The navigation button sits at a fixed spot near the bottom, and its size follows the
        ' video button bitmap.
        TraNaviRect.X = 464
        TraNaviRect.Y = 506
        TraNaviRect.Width = TraNaviBMP.Width
        TraNaviRect.Height = TraNaviBMP.Height

        '4.4連勝中フラグの取得
        Dim trueFalse As Boolean
        ' Holds one counter per category, with indexes 0 to 5 standing for categories 1 to 6. Each
        ' counter starts at 0 because a new Integer array is zero-filled.
        Dim tempintAry(5) As Integer

        ' Completion of each round of the chosen category goes into TraNijyumaruCompleteSW_BOX
        ' indexes 1 to 3, using the same keys as the dates above plus a trailing 1. Index 0 is not
        ' written here, and for category values above 6 none of the entries are written.
        Select Case TraCategoryInt
            Case 1, 2, 3, 4

                '解説学習　第1回　　解説
                trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 1, TraCategoryInt, 1, 1)
                TraNijyumaruCompleteSW_BOX(1) = trueFalse

                '解説学習　第2回　　解説
                trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 1, TraCategoryInt, 2, 1)
                TraNijyumaruCompleteSW_BOX(2) = trueFalse

                '解説学習　第3回　　解説
                trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 1, TraCategoryInt, 3, 1)
                TraNijyumaruCompleteSW_BOX(3) = trueFalse

            Case 5
                '解説学習　第1回　　解説
                trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 2, 1, 1, 1)
                TraNijyumaruCompleteSW_BOX(1) = trueFalse

                '解説学習　第2回　　解説
                trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 2, 1, 2, 1)
                TraNijyumaruCompleteSW_BOX(2) = trueFalse

                '解説学習　第3回　　解説
                trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 2, 1, 3, 1)
                TraNijyumaruCompleteSW_BOX(3) = trueFalse

            Case 6
                '解説学習　第1回　　解説
                trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 2, 2, 1, 1)
                TraNijyumaruCompleteSW_BOX(1) = trueFalse

                '解説学習　第2回　　解説
                trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 2, 2, 2, 1)
                TraNijyumaruCompleteSW_BOX(2) = trueFalse

                '解説学習　第3回　　解説
                trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 2, 2, 3, 1)
                TraNijyumaruCompleteSW_BOX(3) = trueFalse
        End Select

        '詳細説明画面における二重丸カラー切替の処理分
        trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 1, 1, 1, 1)
        ' Every category is checked here, not only the chosen one, and each counter records how
        ' many of that category's three rounds report the flag.
        If trueFalse = True Then tempintAry(0) = tempintAry(0) + 1
        trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 1, 1, 2, 1)
        If trueFalse = True Then tempintAry(0) = tempintAry(0) + 1
        trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 1, 1, 3, 1)
        If trueFalse = True Then tempintAry(0) = tempintAry(0) + 1

        trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 1, 2, 1, 1)
        If trueFalse = True Then tempintAry(1) = tempintAry(1) + 1
        trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 1, 2, 2, 1)
        If trueFalse = True Then tempintAry(1) = tempintAry(1) + 1
        trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 1, 2, 3, 1)
        If trueFalse = True Then tempintAry(1) = tempintAry(1) + 1

        trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 1, 3, 1, 1)
        If trueFalse = True Then tempintAry(2) = tempintAry(2) + 1
        trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 1, 3, 2, 1)
        If trueFalse = True Then tempintAry(2) = tempintAry(2) + 1
        trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 1, 3, 3, 1)
        If trueFalse = True Then tempintAry(2) = tempintAry(2) + 1

        trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 1, 4, 1, 1)
        If trueFalse = True Then tempintAry(3) = tempintAry(3) + 1
        trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 1, 4, 2, 1)
        If trueFalse = True Then tempintAry(3) = tempintAry(3) + 1
        trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 1, 4, 3, 1)
        If trueFalse = True Then tempintAry(3) = tempintAry(3) + 1

        trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 2, 1, 1, 1)
        If trueFalse = True Then tempintAry(4) = tempintAry(4) + 1
        trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 2, 1, 2, 1)
        If trueFalse = True Then tempintAry(4) = tempintAry(4) + 1
        trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 2, 1, 3, 1)
        If trueFalse = True Then tempintAry(4) = tempintAry(4) + 1

        trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 2, 2, 1, 1)
        If trueFalse = True Then tempintAry(5) = tempintAry(5) + 1
        trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 2, 2, 2, 1)
        If trueFalse = True Then tempintAry(5) = tempintAry(5) + 1
        trueFalse = gUserDB.CheckStudyDayFlag(2, 0, 2, 2, 3, 1)
        If trueFalse = True Then tempintAry(5) = tempintAry(5) + 1

        ' A category counts as complete only when all three of its rounds are flagged, so a count
        ' of 2, for example, sets False. Every call rewrites all six entries, so no True value
        ' left over from an earlier call survives.
        If tempintAry(0) = 3 Then
            Me.TraCategoryCompleteSW_BOX(0) = True
        Else
            Me.TraCategoryCompleteSW_BOX(0) = False
        End If

        If tempintAry(1) = 3 Then
            Me.TraCategoryCompleteSW_BOX(1) = True
        Else
            Me.TraCategoryCompleteSW_BOX(1) = False
        End If

        If tempintAry(2) = 3 Then
            Me.TraCategoryCompleteSW_BOX(2) = True
        Else
            Me.TraCategoryCompleteSW_BOX(2) = False
        End If

        If tempintAry(3) = 3 Then
            Me.TraCategoryCompleteSW_BOX(3) = True
        Else
            Me.TraCategoryCompleteSW_BOX(3) = False
        End If

        If tempintAry(4) = 3 Then
            Me.TraCategoryCompleteSW_BOX(4) = True
        Else
            Me.TraCategoryCompleteSW_BOX(4) = False
        End If

        If tempintAry(5) = 3 Then
            Me.TraCategoryCompleteSW_BOX(5) = True
        Else
            Me.TraCategoryCompleteSW_BOX(5) = False
        End If

        ' Invalidate asks Windows Forms to repaint the control, and the repaint happens after this
        ' method returns, so all the state set above is already in place when it runs.
        Me.Invalidate()

        ' The track path is built by plain concatenation, so BGMWavFolderStr must already end in a
        ' path separator for 7visual.wav to be found.
        Call PlaySound(BGMWavFolderStr & "7visual.wav", SoundBuffer.Bgm1, True, -1)

    End Sub

    ''' <summary>
    ''' DB74のセットを行う(解説学習)
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub DB742set()

        '第4層　→　第2層

        Dim wordList As ArrayList
        Dim i As Integer


        Dim random As New Random()

        ' Only indexes 0 to 4 are cleared, whatever the number of words read below.
        For i = 0 To 4   '数が合わなくても、表示しない
            TraSeiHiBox(i) = ""
        Next

        Dim newTango As ArrayList
        ' The database key follows the category mapping shared with ModeSet71, and TraMaruNoInt
        ' picks the round, so this reads round 1 whenever it runs right after ModeSet71. Category
        ' values outside 1 to 6 fall back to group 1, sub 1.
        Select Case TraCategoryInt
            Case 1, 2, 3, 4
                'ArrayList型の配列に格納する
                newTango = gKitrDB.ReadKisoTango(1, TraCategoryInt, TraMaruNoInt)

            Case 5
                newTango = gKitrDB.ReadKisoTango(2, 1, TraMaruNoInt)
            Case 6
                newTango = gKitrDB.ReadKisoTango(2, 2, TraMaruNoInt)

            Case Else
                newTango = gKitrDB.ReadKisoTango(1, 1, TraMaruNoInt)
        End Select

        ' An empty result gives 0, in which case the loop below writes nothing and earlier rows of
        ' TraDB2str keep their old contents.
        Tra33syutudaiMax = newTango.Count

        ' The first dimension of TraDB2str must hold every word returned, or the writes below
        ' raise an index error.
        For i = 0 To Tra33syutudaiMax - 1

            '第2層　→　第4層

            TraDB2str(i, 4, 0) = newTango(i).word.ToString

            ' newTango holds Object entries, so .word is resolved at run time through late
            ' binding. Each word is then looked up again by its text, and only the first match's
            ' file name is used, so an empty match list makes wordList(0) throw.
            wordList = gKitrDB.GetKisoTangoForWord(TraDB2str(i, 4, 0))
            ' The path is relative, for example a file named abc gives .\kiTR\3visual\abc.wmv, so
            ' it resolves against the process's current directory.
            TraDB2str(i, 7, 0) = ".\kiTR\3visual\" & wordList(0).file.ToString & ".wmv"

        Next

    End Sub

End Class
