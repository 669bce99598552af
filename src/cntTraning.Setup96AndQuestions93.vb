' Builds the question-list screen for the four-choice idiom mode. ModeSet96 first has DB93set load
' the idiom records for the chosen category and initial-letter group into the shared TraDB2str
' table, optionally in shuffled order, and set Tra33syutudaiMax. It then looks up each question's
' past result in gUserDB by the record serial number stored in that table and turns it into a ○ or
' × mark in TraSeiHiBox. Those marks choose the row icons and give the correct and incorrect
' counts, while the category and group choose the menu bitmaps. Finally it lays out the rectangles
' for every screen element, sizes the progress meter, draws the totals, requests a repaint and
' plays a sound.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl




#Region " モード9-6,7 選択肢４択一覧タイプ "


#Region " トップメニューボックス "


#End Region

#Region " ４択問題数 "

#End Region

#Region " 8-1-4 "

#End Region

#Region " 9-5 "

    '       " 正解・不正解カウント用 "

#End Region

#Region " 9-5-5 "

#End Region

#Region " スクロールバー "

#End Region

#Region " SEファイル用 "
#End Region

#Region " モード9-6,7 出題選択画面 "

    '===================================================================================
    '
    '       モードセット
    '
    '===================================================================================
    Private Sub ModeSet96()
        ' ii is always set equal to i in the row-layout loop, so both index the same row.
        Dim ii As Integer

        Dim i, j As Integer
        Dim RtInt As Integer

        Call TraIndexSet()                                      ' Realの数値を配列にセット

        ' The wait cursor is shown only around DB93set, which reads the database and fills
        ' TraDB2str and Tra33syutudaiMax; everything below depends on those two.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Call DB93set()                                          ' DBから読み込んできた値を使いやすいように並べ替え
        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' The clamp makes the loops below run at least once even when DB93set found no records, so
        ' row 0 is always processed.
        If Tra33syutudaiMax < 1 Then Tra33syutudaiMax = 1

        ' For each question, the lookup passes the initial-letter group as TraMaruNoInt minus one
        ' (1 becomes 0, 14 becomes 13), the category as the fifth argument, and the record serial
        ' number that DB93set stored in TraDB2str(j, 13, 4). Category 1 accepts groups 1 to 14 and
        ' category 2 groups 1 to 8, matching the groups DB93set reads.
        For j = 0 To Tra33syutudaiMax - 1
            TraSeiHiBox(j) = ""
            Select Case TraCategoryInt
                Case 1
                    Select Case TraMaruNoInt
                        Case 1
                            RtInt = gUserDB.GetAnswered(3, 0, -1, -1, 1, TraDB2str(j, 13, 4))
                        Case 2
                            RtInt = gUserDB.GetAnswered(3, 1, -1, -1, 1, TraDB2str(j, 13, 4))
                        Case 3
                            RtInt = gUserDB.GetAnswered(3, 2, -1, -1, 1, TraDB2str(j, 13, 4))
                        Case 4
                            RtInt = gUserDB.GetAnswered(3, 3, -1, -1, 1, TraDB2str(j, 13, 4))
                        Case 5
                            RtInt = gUserDB.GetAnswered(3, 4, -1, -1, 1, TraDB2str(j, 13, 4))
                        Case 6
                            RtInt = gUserDB.GetAnswered(3, 5, -1, -1, 1, TraDB2str(j, 13, 4))
                        Case 7
                            RtInt = gUserDB.GetAnswered(3, 6, -1, -1, 1, TraDB2str(j, 13, 4))
                        Case 8
                            RtInt = gUserDB.GetAnswered(3, 7, -1, -1, 1, TraDB2str(j, 13, 4))
                        Case 9
                            RtInt = gUserDB.GetAnswered(3, 8, -1, -1, 1, TraDB2str(j, 13, 4))
                        Case 10
                            RtInt = gUserDB.GetAnswered(3, 9, -1, -1, 1, TraDB2str(j, 13, 4))
                        Case 11
                            RtInt = gUserDB.GetAnswered(3, 10, -1, -1, 1, TraDB2str(j, 13, 4))
                        Case 12
                            RtInt = gUserDB.GetAnswered(3, 11, -1, -1, 1, TraDB2str(j, 13, 4))
                        Case 13
                            RtInt = gUserDB.GetAnswered(3, 12, -1, -1, 1, TraDB2str(j, 13, 4))
                        Case 14
                            RtInt = gUserDB.GetAnswered(3, 13, -1, -1, 1, TraDB2str(j, 13, 4))
                    End Select
                Case 2
                    Select Case TraMaruNoInt
                        Case 1
                            RtInt = gUserDB.GetAnswered(3, 0, -1, -1, 2, TraDB2str(j, 13, 4))
                        Case 2
                            RtInt = gUserDB.GetAnswered(3, 1, -1, -1, 2, TraDB2str(j, 13, 4))
                        Case 3
                            RtInt = gUserDB.GetAnswered(3, 2, -1, -1, 2, TraDB2str(j, 13, 4))
                        Case 4
                            RtInt = gUserDB.GetAnswered(3, 3, -1, -1, 2, TraDB2str(j, 13, 4))
                        Case 5
                            RtInt = gUserDB.GetAnswered(3, 4, -1, -1, 2, TraDB2str(j, 13, 4))
                        Case 6
                            RtInt = gUserDB.GetAnswered(3, 5, -1, -1, 2, TraDB2str(j, 13, 4))
                        Case 7
                            RtInt = gUserDB.GetAnswered(3, 6, -1, -1, 2, TraDB2str(j, 13, 4))
                        Case 8
                            RtInt = gUserDB.GetAnswered(3, 7, -1, -1, 2, TraDB2str(j, 13, 4))
                    End Select
            End Select
            ' A GetAnswered result of 2 marks the question ○ and 1 marks it ×. Any other value
            ' leaves the cell blank, which later gives the row grey icons and keeps it out of both
            ' counts.
            Select Case RtInt '正解 
                Case 2 : TraSeiHiBox(j) = "○"
                Case 1 : TraSeiHiBox(j) = "×"
                Case Else : TraSeiHiBox(j) = ""     'なし 
            End Select
        Next j

        '------------------------------------------------------------------
        '       図形準備
        '------------------------------------------------------------------

        '----------------------------------------------------------------------------------
        '       図形準備 9-6,7 TOP
        '----------------------------------------------------------------------------------
        '           背景
        BakpicBmp = My.Resources.B_6_Bak
        '           Flont
        MaskpicBmp = My.Resources._3_5_2_Flont

        ' These four bitmaps are the same for both categories. TraMenuBmp is set here but then
        ' replaced in the Select below for every category value, including the Else branch.
        Tra35NextTryBmp = My.Resources._9_5_toSeiseki_def       ' 右上ボックス
        Tra95ToSelectBmp = My.Resources._9_4_toIdeon_def
        Tra95ToMenuBmp = My.Resources._9_5_toKatuyou_def
        TraMenuBmp = My.Resources._9_5_menu                     ' トップメニュー共通わく

        ' Category 1 offers 14 initial-letter groups and category 2 offers 8; some groups span a
        ' letter range, such as E–F, and use the matching combined bitmap. An unknown group falls
        ' back to A in category 1 but to W in category 2. An unknown category sets only the menu
        ' frame and leaves the title and group bitmaps as they were.
        Select Case TraCategoryInt                              ' トップメニュー
            Case 1
                TraMenuBmp = My.Resources._9_2_menu1
                TramenuClassBMP = My.Resources._9_5_title_dousiIdeomA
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
                TramenuClassBMP = My.Resources._9_5_title_fukusiIdeomA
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

        '------------------------------------------------------------------
        '           座標準備
        '------------------------------------------------------------------

        '----------------------------------------------------------------------------------
        '       座標準備 9-6,7　TOP　"正解数・不正解数用"
        '----------------------------------------------------------------------------------
        Tra33qcntBMP = My.Resources._9_6_seikai_fuseikai_Cnt

        ' 文字ベース
        With TraQcntBaseRect
            ' The count base and all four count-number rectangles take their size from the same
            ' Tra33qcntBMP; only their positions differ. TraQcntBaseRect is assigned again further
            ' down with X 636, and that later value is the one left in effect.
            .X = 635                     ' 座標
            .Y = 26
            .Width = Tra33qcntBMP.Width  ' 大きさ
            .Height = Tra33qcntBMP.Height
        End With

        ' 左合計数字
        With TraQcntRect(0)
            .X = 606
            .Y = 32            ' 表示座標
            .Width = Tra33qcntBMP.Width    ' 読み込み図形ファイルの大きさ
            .Height = Tra33qcntBMP.Height
        End With

        ' 中合計数字
        With TraQcntRect(1)
            .X = 685
            .Y = 31            ' 表示座標
            .Width = Tra33qcntBMP.Width    ' 読み込み図形ファイルの大きさ
            .Height = Tra33qcntBMP.Height
        End With

        ' 右合計数字
        With TraQcntRect(2)
            .X = 763
            .Y = 31            ' 表示座標
            .Width = Tra33qcntBMP.Width    ' 読み込み図形ファイルの大きさ
            .Height = Tra33qcntBMP.Height
        End With

        ' 下合計数字
        With TraQcntRect(3)
            .X = 720            ' 表示座標
            .Y = 88
            .Width = Tra33qcntBMP.Width    ' 読み込み図形ファイルの大きさ
            .Height = Tra33qcntBMP.Height
        End With

        ' トップメニュー座標
        With TraMenuRect
            ' The menu rectangle takes its size from whichever menu bitmap the category Select
            ' chose, so this block must come after that Select.
            .Width = TraMenuBmp.Width
            .Height = TraMenuBmp.Height
            .X = 8
            .Y = 26
        End With

        '----------------------------------------------------------------------------------
        '       座標準備 9-5　TOP　全件 4択画面
        '----------------------------------------------------------------------------------
        ' 選択画面へ戻るボタン座標
        With Tra95ToSelectRect
            ' The two navigation buttons share one X and are stacked 29 pixels apart (Y 454 and
            ' 483).
            .X = 651
            .Y = 454
            .Width = Tra95ToSelectBmp.Width
            .Height = Tra95ToSelectBmp.Height
        End With

        ' 本試験へ戻るボタン座標
        With Tra95ToMenuRect
            .X = 651
            .Y = 483
            .Width = Tra95ToMenuBmp.Width
            .Height = Tra95ToMenuBmp.Height
        End With

        ' 正解数・不正解用ボックス
        For j = 0 To Tra33syutudaiMax - 1
            ' Only questions that already have a ○ or × get the normal voice and my-folder icons;
            ' unanswered ones get the grey versions. Each row keeps its own bitmap, so the layout
            ' loop below sizes each icon from its own row's bitmap.
            Select Case TraSeiHiBox(j)
                Case "○", "×"
                    Tra35VoiceIconBmp(j) = My.Resources._3_5_voiceIcon_def
                    Tra35MyFolderIconBmp(j) = My.Resources._3_5_MyFolder_def
                Case Else
                    Tra35VoiceIconBmp(j) = My.Resources._3_5_voiceIcon_gry
                    Tra35MyFolderIconBmp(j) = My.Resources._3_5_MyFolder_gry

            End Select
        Next j
        '       丸・罰ボタン座標
        Tra35maruBmp = My.Resources._3_5_maru ' 丸読込元
        Tra35batuBmp = My.Resources._3_5_batu ' 罰読込元

        '----------------------------------------------------------------------------------
        '       座標準備 9-6,7　SUB　"8-1-4"
        '----------------------------------------------------------------------------------
        ' 答えリバーボックス
        Tra341ReverBMP = My.Resources._3_4_1_PichRever

        '----------------------------------------------------------------------------------
        '       座標準備 9-6.7 TOP 全件 3択画面
        '----------------------------------------------------------------------------------
        '   リストボックスボックスセル背景準備
        TraSclCellBMP = My.Resources._9_5_Cellbak

        ' Row i starts at Y = cell height × i, with no screen offset added here. With a 50-pixel
        ' cell, for example, row 3 starts at 150.
        For i = 0 To Tra33syutudaiMax - 1

            ii = i

            TraSclCellRect(ii).Width = TraSclCellBMP.Width                     ' 大きさ
            TraSclCellRect(ii).Height = TraSclCellBMP.Height
            TraSclCellRect(i).X = 60             ' 表示座標
            TraSclCellRect(i).Y = TraSclCellRect(ii).Height * i

            ' 丸バツのベース座標計算
            With Tra35maruBatuRect(i)
                .Width = Tra35maruBmp.Width                     ' 大きさ
                .Height = Tra35maruBmp.Height
                ' The ○/× mark is centred on X = cell X + 65. A 40-pixel-wide mark with the cell
                ' at X 60 gives 60 + 65 − 20 = 105. The `/` gives a Double that is rounded to
                ' Integer on assignment, so a 41-pixel width gives 104.5, which banker's rounding
                ' turns into 104.
                .X = TraSclCellRect(i).X + 65 - Tra35maruBmp.Width / 2
                ' This centres the mark vertically in its row: with a 50-pixel cell and a 30-pixel
                ' mark, row 2 gives 100 + 25 − 15 = 110. It reads the Height set just above in
                ' this With block, so Height must be assigned before Y.
                .Y = TraSclCellRect(ii).Height * i + TraSclCellRect(ii).Height / 2 - Tra35maruBatuRect(ii).Height / 2
            End With

            ' The voice and folder icons sit at fixed offsets 596 and 628 from the cell's left
            ' edge. Each is centred vertically in its row in the same way as the mark and sized
            ' from that row's own bitmap.
            With Tra35VoiceIconRect(ii)
                .Width = Tra35VoiceIconBmp(i).Width                     ' 大きさ
                .Height = Tra35VoiceIconBmp(i).Height
                .X = TraSclCellRect(i).X + 596             ' 表示座標
                .Y = TraSclCellRect(ii).Height * i + TraSclCellRect(ii).Height / 2 - Tra35VoiceIconRect(ii).Height / 2
            End With

            With Tra35MyFolderIconRect(ii)
                .Width = Tra35MyFolderIconBmp(i).Width                     ' 大きさ
                .Height = Tra35MyFolderIconBmp(i).Height
                .X = TraSclCellRect(i).X + 596 + 32       ' 表示座標
                .Y = TraSclCellRect(ii).Height * i + TraSclCellRect(ii).Height / 2 - Tra35MyFolderIconRect(ii).Height / 2
            End With

            ' The text area starts 87 pixels into the cell, to the right of the mark column, and
            ' covers the rest of the cell's width and its full height. Only index 0 of the second
            ' dimension is set here.
            With Tra35TxetRect(ii, 0)
                .X = TraSclCellRect(i).X + 87
                .Width = TraSclCellRect(i).Width - 87            ' 大きさ
                .Height = TraSclCellRect(i).Height
                .Y = TraSclCellRect(ii).Height * i       ' 表示座標
            End With


        Next i


        '----------------------------------------------------------------------------------
        '       座標準備 9-6,7 TOP 　　『右上の問題』用
        '----------------------------------------------------------------------------------

        ' 文字ベース
        With TraQcntBaseRect
            .X = 636                     ' 座標
            .Y = 26
            .Width = Tra33qcntBMP.Width  ' 大きさ
            .Height = Tra33qcntBMP.Height
        End With

        ' The next-try box is right-aligned, so its right edge sits at X 720 whatever the bitmap
        ' width.
        With Tra35NextTryRect
            .Width = Tra35NextTryBmp.Width
            .Height = Tra35NextTryBmp.Height
            .X = 720 - .Width
            .Y = 86
        End With

        ' 『答えを見る』ボックス座標
        With Tra341ReverRect
            ' The answer box is centred on an 800 × 824 area: a 200 × 100 bitmap lands at (300,
            ' 362).
            .X = 800 / 2 - Tra341ReverBMP.Width / 2
            .Y = 824 / 2 - Tra341ReverBMP.Height / 2
            .Width = Tra341ReverBMP.Width
            .Height = Tra341ReverBMP.Height
        End With

        '----------------------------------------------------------------------------------
        '       座標準備 9-6,7 TOP 　　スクロールバー用
        '----------------------------------------------------------------------------------
        If Tra33syutudaiMax <= 5 Then
            ' The grey scroll-bar base is chosen when there are five or fewer questions, and the
            ' plain one otherwise.
            TraSclBarBaseBMP(0) = My.Resources.ScloolBar_base_gry   ' スクロールバーベース読込元ＢＭＰ
        Else
            TraSclBarBaseBMP(0) = My.Resources.ScloolBar_base       ' スクロールバーベース読込元ＢＭＰ
        End If


        TraSclBarBMP = My.Resources.ScloolBar                   ' スクロールバー読込元ＢＭＰ

        TraSclBarBaseBMP(1) = My.Resources.ScloolBar_UP_def     ' スクロールバーベース読込元ＢＭＰ
        TraSclBarBaseBMP(2) = My.Resources.ScloolBar_DW_def     ' スクロールバーベース読込元ＢＭＰ

        ' スクロールバーフレーム
        With TraSclFormRect
            .X = 60             ' 表示座標
            .Y = 115
            .Width = 680        ' 読み込み図形ファイルの大きさ
            ' The frame height covers all rows, for example 12 questions with 50-pixel cells give
            ' 600. The scroll position starts at the frame's top-left corner.
            .Height = TraSclCellBMP.Height * Tra33syutudaiMax
        End With

        TraSclBarPos.X = TraSclFormRect.X
        TraSclBarPos.Y = TraSclFormRect.Y

        ' スクロールバー
        ' スクロールバーベース
        With TraSclBarBaseRect(0)
            .X = 724      ' 表示座標
            .Y = 115
            .Width = TraSclBarBaseBMP(0).Width    ' 読み込み図形ファイルの大きさ
            .Height = TraSclBarBaseBMP(0).Height
        End With

        ' スクロールバーベース上
        With TraSclBarBaseRect(1)
            ' The up arrow shares the base's top-left corner.
            .X = TraSclBarBaseRect(0).X
            .Y = TraSclBarBaseRect(0).Y
            .Width = TraSclBarBaseBMP(1).Width    ' 読み込み図形ファイルの大きさ
            .Height = TraSclBarBaseBMP(1).Height
        End With

        ' スクロールバーベース下
        With TraSclBarBaseRect(2)
            .X = TraSclBarBaseRect(0).X
            ' The down arrow is placed so its bottom edge meets the bottom of the base: a
            ' 300-pixel base and a 20-pixel arrow give Y = 115 + 280 = 395.
            .Y = TraSclBarBaseRect(0).Y + (TraSclBarBaseRect(0).Height - TraSclBarBaseBMP(2).Height)
            .Width = TraSclBarBaseBMP(2).Width
            .Height = TraSclBarBaseBMP(2).Height
        End With

        ' スクロールバー座標準備
        With TraSclBarRect
            .X = TraSclBarBaseRect(0).X           ' 表示座標
            ' The thumb starts directly below the up arrow, at the top of its travel, which
            ' matches TraTrackValue being reset to 0 further down.
            .Y = TraSclBarBaseRect(0).Y + TraSclBarBaseRect(1).Height
            .Width = TraSclBarBMP.Width     ' 読み込み図形ファイルの大きさ
            .Height = TraSclBarBMP.Height
        End With

        '----------------------------------------------------------------------------------
        '       座標準備 9-6-5 TOP  　２択３択練習問題用
        '----------------------------------------------------------------------------------

        ' メーターバー読込ＢＭＰ
        Tra95MeterBmp(0) = My.Resources._9_5_meter_enpty     ' 空メーター読込元
        Tra95MeterBmp(1) = My.Resources._9_5_meter_Full      ' 満タンメーター読込元


        ' メーターバー座標準備
        With Tra95MeterRect(0)
            ' Both meter rectangles share the same origin, so the full bar is drawn over the empty
            ' one. Only the full bar's width is changed below.
            .X = 225      ' 表示座標
            .Y = 470
            .Width = Tra95MeterBmp(0).Width    ' 読み込み図形ファイルの大きさ
            .Height = Tra95MeterBmp(0).Height
        End With


        With Tra95MeterRect(1)
            .X = 225       ' 表示座標
            .Y = 470
            .Width = Tra95MeterBmp(1).Width    ' 読み込み図形ファイルの大きさ
            .Height = Tra95MeterBmp(1).Height
        End With

        ' メーターバー色表示計算
        Dim MeterAllInt As Integer
        Dim WidthTemp As Integer

        ' These two counts come from gUserDBUtil and cover the whole idiom group; here they only
        ' size the meter. Both variables are overwritten afterwards with counts for the current
        ' list, so the meter must be worked out before the recount.
        TraSeikaiInt = gUserDBUtil.GetAnsweredNum(userDB.MenuItemGroup.Idiom)    ' 正解数
        TraMatigaiInt = gUserDBUtil.GetIncorrectAnsweredNum(userDB.MenuItemGroup.Idiom)    ' 不正解数

        ' WidthTemp is the number answered as a percentage of 301: 150 answered gives 100 / 301 ×
        ' 150 ≈ 49.8, stored as 50. The full bar is then cut to that percentage of its bitmap
        ' width, so a 300-pixel bitmap gives 300 / 100 × 50 = 150.
        MeterAllInt = TraSeikaiInt + TraMatigaiInt
        ' メーターバー大きさ計算
        WidthTemp = 100 / 301 * MeterAllInt

        ' メーターバー色座標
        Tra95MeterRect(1).Width = Tra95MeterBmp(1).Width / 100 * WidthTemp    ' 読み込み図形ファイルの大きさ

        ' 正解・不正解数再カウント
        ' 正解・不正解数セット
        TraSeikaiInt = 0
        TraMatigaiInt = 0
        ' After this recount, TraSeikaiInt and TraMatigaiInt hold the ○ and × counts for the
        ' questions in this list only, and TraPichcont draws those figures.
        For j = 0 To Tra33syutudaiMax - 1
            Select Case TraSeiHiBox(j)
                Case "○"
                    TraSeikaiInt = TraSeikaiInt + 1
                Case "×"
                    TraMatigaiInt = TraMatigaiInt + 1
                Case Else  ' なし
            End Select
        Next j


        ' トラックバー初期値セット
        TraTrackValue = 0

        ' 合計の数字を描く
        Call TraPichcont()

        ' Invalidate queues a repaint, so the painting code picks up all the bitmaps and
        ' rectangles set above. The sound below starts as soon as the repaint is requested.
        Me.Invalidate()


        ' The path is made by appending the file name straight to SEWavFolderStr, so that folder
        ' string must end with a path separator.
        PlaySound(SEWavFolderStr & "16score-in.wav", SoundBuffer.Se1, False, -1)   ' 効果音再生
    End Sub


    '**********************************************************************************
    '**********************************************************************************
    '
    '           1点集中用
    '
    '**********************************************************************************
    '**********************************************************************************

    ''' <summary>
    ''' 4択単語問題データ作成関数
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DB93set()
        Dim Ri, i, j, p2, p3 As Integer
        Dim My_Random As New System.Random()
        ' RanInta holds the slot order and has 100 entries (0 to 99), so one group may yield at
        ' most 100 records.
        Dim RanInta(99) As Integer

        Dim Rs As ArrayList

        ' 単語・イディオムデータ
        If TraCategoryInt = 1 Then ' イディオム

            ' Some groups pass a second letter to cover a range of initials, such as E–F or I–L.
            ' The groupings match the menu bitmaps chosen in ModeSet96.
            Select Case TraMaruNoInt   ' 頭文字
                Case 1 ' A
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "A", "")
                Case 2 ' B
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "B", "")
                Case 3 ' C
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "C", "")
                Case 4 ' D
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "D", "")
                Case 5 ' E
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "E", "F")
                Case 6 ' G
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "G", "")
                Case 7 ' H
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "H", "")
                Case 8 ' I
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "I", "L")
                Case 9 ' M
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "M", "")
                Case 10 ' O
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "O", "P")
                Case 11 ' R
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "R", "")
                Case 12 ' S
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "S", "")
                Case 13 ' T
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "T", "")
                Case 14 ' U
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "U", "W")
                Case Else
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "A", "")
            End Select

        Else

            ' Any category other than 1 uses these 8 groups. An out-of-range group reads A here,
            ' while ModeSet96 shows the W bitmap for it.
            Select Case TraMaruNoInt   ' 頭文字
                Case 1 ' A
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "A", "")
                Case 2 ' B
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "B", "")
                Case 3 ' C
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "C", "F")
                Case 4 ' H
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "H", "I")
                Case 5 ' N
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "N", "")
                Case 6 ' O
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "O", "")
                Case 7 ' R
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "R", "U")
                Case 8 ' W
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "W", "")
                Case Else
                    Rs = gKitrDB.ReadIdiomForInitial(TraCategoryInt, "A", "")
            End Select
        End If


        ' 　問題数セット
        Tra33syutudaiMax = Rs.Count                     ' 問題数

        '''''''''''''''''   ランダム序列作成　　ここから　　''''''''''''''''''''''''''''''''''''''''''''

        For Ri = 0 To Tra33syutudaiMax - 1
            ' The order starts as the identity, so with shuffling off, record j goes to slot j.
            RanInta(Ri) = Ri
        Next

        ' With Tra92RndChakSW set, 51 random pair swaps (j from 0 to 50) mix the slots. A swap may
        ' pick the same index twice and change nothing. Each step only exchanges two entries, so
        ' every slot still appears exactly once.
        If Tra92RndChakSW = True Then

            For j = 0 To 50

                p2 = My_Random.Next(Tra33syutudaiMax)
                System.Threading.Thread.Sleep(1)
                p3 = My_Random.Next(Tra33syutudaiMax)
                i = RanInta(p2)
                RanInta(p2) = RanInta(p3)
                RanInta(p3) = i
            Next j
        End If

        ''''''''''''''''''''''''''　ランダム序列作成　　ここまで　　'''''''''''''''''''''''''''''''''

        For j = 0 To Tra33syutudaiMax - 1

            ' Record j is written to slot RanInta(j), not to slot j: with RanInta = {2, 0, 1},
            ' record 0 fills slot 2 and gets display number 3. Category 1 audio comes from part1
            ' and every other category from part2.
            If TraCategoryInt = 1 Then ' イディオム

                TraDB2str(RanInta(j), 0, 0) = ".\kiTR\4idiom\part1\" & Rs(j).file.ToString & ".wma"
            Else

                TraDB2str(RanInta(j), 0, 0) = ".\kiTR\4idiom\part2\" & Rs(j).file.ToString & ".wma"
            End If


            ' Fields 1 and 3 both receive the sentence. The record's text fields fill indexes 0 to
            ' 6 of the middle dimension.
            TraDB2str(RanInta(j), 1, 0) = Rs(j).sentence.ToString          ' セリフ読込        ''''  ※＄転換
            TraDB2str(RanInta(j), 2, 0) = Rs(j).word.ToString              ' 問題             ''''  ※＄転換
            TraDB2str(RanInta(j), 3, 0) = Rs(j).sentence.ToString          ' 問題なまえ表示用 '''''  ※＄転換
            TraDB2str(RanInta(j), 4, 0) = Rs(j).hint.ToString              ' ヒントのろみ      ''''  ※＄転換
            TraDB2str(RanInta(j), 5, 0) = Rs(j).translation.ToString       ' 英語表記          '''''  ※＄転換
            TraDB2str(RanInta(j), 6, 0) = Rs(j).idiom.ToString             ' 解答             ''''''  ※＄転換

            '---------   メニュー画面持って行く特殊な問題分類

            TraDB2str(RanInta(j), 13, 0) = TraCategoryInt  ' 分類
            ' Index 13 holds the question's details: the category and group as they are now, the
            ' 1-based slot number (RanInta(j) + 1), and, at index 4, the DB serial number.
            ' ModeSet96 passes that serial number to GetAnswered to look up the question's past
            ' result. Index 3 is not written here.
            TraDB2str(RanInta(j), 13, 1) = TraMaruNoInt    ' 丸数字
            TraDB2str(RanInta(j), 13, 2) = RanInta(j) + 1
            TraDB2str(RanInta(j), 13, 4) = Rs(j).no.ToString     ' DBデータ通し番号

            '---------   メニュー画面持って行く特殊な問題分類　☆☆☆☆☆☆☆☆☆☆☆☆☆☆☆☆☆

        Next j
    End Sub

#End Region

#End Region

End Class
