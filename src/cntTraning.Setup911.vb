Partial Public Class cntTraning
    Inherits UserControl

    '****画面背景画像格納用変数
    'カテゴリータイトルバーの長方形格納用構造体

    '　3-1画面の変数
    'カテゴリーリスト部の長方形格納用構造体
    'カテゴリーリスト部の画像格納用変数
    'カテゴリーリスト部の２重丸の画像の座標格納用構造体
    'ナビゲーションボタンの画像格納用変数
    'ナビゲーションボタンの長方形格納用構造体

    'メニューボタンの「カテゴリー」変数
    '1:まる学習、2,さんま学習、
    'メニューボタンの「まる」変数
    '0:まるA,1:まるB,2:まるC ... 13:まるU/W,14:まるX/Y/Z

    'カテゴリー学習の学習全クリア判定フラグ
    'True:クリアした
    'False:クリアしていない
    'まる学習の二重丸表示 表示用フラグ
    'True:表示
    'False:消す判定

    '二重丸の赤色と白画像格納用変数

    '-----処理変数（レッスン画面とか処理をする画面で使用		09.03.03追加
    '正解数表示変数（ヘッダー表示用）
    '間違い数表示変数（ヘッダー表示用）
    '操作無効セット変数（True:無効,False:有効

    ''---------------------------------------------------------------
    'まる学習選択画面
    Private Sub ModeSet911()
        ' The header counters and the selected unit reset on every entry, so results from a
        ' previous screen are not shown. Unit 0 is まるA.
        TraSeikaiInt = 0                                                 '//変数初期化
        TraMatigaiInt = 0                                                '//変数初期化
        TraMaruNoInt = 0

        ' The header rectangle fields are written after this call returns, so the values below
        ' replace whatever TraIndexRect held when the call finished.
        TraIndexSet()                                                         '//ヘッダー帯索引表示
        ' The header band spans the control width, 48 px high, at offset (8, 4).
        TraIndexRect.Width = Me.Width                                           '//ヘッダー帯長方形設定
        TraIndexRect.Height = 48
        TraIndexRect.X = 8
        TraIndexRect.Y = 4

        ' BakpicBmp is the same field the video and certificate screens set, so this assignment
        ' replaces whatever background the previous screen left.
        BakpicBmp = My.Resources._9_1_bak                                        '//背景画像設定
        TraIndexRect.Width = Me.Width                                           '//ヘッダー帯長方形設定
        TraIndexRect.Height = 48
        TraIndexRect.X = 8
        TraIndexRect.Y = 4

        '---Tra31ListBmp設定
        Tra31ListBmp(0) = My.Resources._9_1_list_1_def
        ' Every slot gets its default image before the category switch, so a highlight from an
        ' earlier visit never survives. With TraCategoryInt 2, only slot 2 gets its entered image
        ' and slot 1 goes back to default.
        Tra31ListBmp(1) = My.Resources._9_1_list_1_def
        Tra31ListBmp(2) = My.Resources._9_1_list_2_def
        ' Slots 3 and 4 share one score-button image. Their rectangles below place them beside
        ' list rows 1 and 2.
        Tra31ListBmp(3) = My.Resources._9_1_seiseki_def
        Tra31ListBmp(4) = My.Resources._9_1_seiseki_def

        ' Values of TraCategoryInt other than 1 or 2 keep the default images set above.
        Select Case TraCategoryInt
            Case 1
                Tra31ListBmp(1) = My.Resources._9_1_list_1_ent    'まる学習
            Case 2
                Tra31ListBmp(2) = My.Resources._9_1_list_2_ent    'さんま学習
        End Select

        '---Tra31ListRect設定
        Tra31ListRect(0).X = 624
        ' Slot 0 has a fixed position near the top right, apart from the two list rows at X 24.
        Tra31ListRect(0).Y = 32
        ' Each rectangle takes its size from its bitmap, so changing an image resource resizes its
        ' hit and draw area without editing these lines.
        Tra31ListRect(0).Width = Tra31ListBmp(0).Width
        Tra31ListRect(0).Height = Tra31ListBmp(0).Height

        '１つ目の座標、幅、高さ
        Tra31ListRect(1).X = 24
        ' The two list rows are 32 px apart, at Y 74 and 106.
        Tra31ListRect(1).Y = 74
        Tra31ListRect(1).Width = Tra31ListBmp(1).Width
        Tra31ListRect(1).Height = Tra31ListBmp(1).Height
        '2つめの座標
        Tra31ListRect(2).X = 24
        Tra31ListRect(2).Y = 106
        Tra31ListRect(2).Width = Tra31ListBmp(2).Width
        Tra31ListRect(2).Height = Tra31ListBmp(2).Height
        'カテゴリー学習を実際にやった画面座標設定：成績表示ボタン（カテゴリー学習）
        Tra31ListRect(3).X = Tra31ListRect(2).X + Tra31ListRect(2).Width + 16
        ' Both score buttons take their X from slot 2's right edge plus a 16 px gap, so they line
        ' up in one column even if row 1's image is wider or narrower. If slot 2's image were 200
        ' px wide, X would be 24 + 200 + 16 = 240.
        Tra31ListRect(3).Y = Tra31ListRect(1).Y
        Tra31ListRect(3).Width = Tra31ListBmp(3).Width
        Tra31ListRect(3).Height = Tra31ListBmp(3).Height
        'さんま・総合学習
        Tra31ListRect(4).X = Tra31ListRect(2).X + Tra31ListRect(2).Width + 16
        ' This button shares slot 3's X and takes row 2's Y, so it sits directly below the first
        ' score button.
        Tra31ListRect(4).Y = Tra31ListRect(2).Y
        Tra31ListRect(4).Width = Tra31ListBmp(4).Width
        Tra31ListRect(4).Height = Tra31ListBmp(4).Height

        '桜マーク画像格納
        Dim TraOPCBmp As Bitmap
        ' This bitmap is used only for its size. Both mark rectangles take its width and height,
        ' and index 0 of Tra31ListMarkRect is not set here.
        TraOPCBmp = My.Resources._3_1_sakura_off                           '//まるOP桜マーク
        '完了まるOPの座標、幅、高さ
        Tra31ListMarkRect(1).X = 272
        ' Mark 1 sits at Y 72, 2 px above row 1 at 74, while mark 2 shares row 2's Y of 106. Both
        ' share X 272.
        Tra31ListMarkRect(1).Y = 72
        Tra31ListMarkRect(1).Width = TraOPCBmp.Width                        '//まるOP桜マーク幅
        Tra31ListMarkRect(1).Height = TraOPCBmp.Height

        Tra31ListMarkRect(2).X = 272
        Tra31ListMarkRect(2).Y = 106
        Tra31ListMarkRect(2).Width = TraOPCBmp.Width                        '//まるOP桜マーク幅
        Tra31ListMarkRect(2).Height = TraOPCBmp.Height
        ' Only Width and Height were read, and the mark rectangles hold their own integer copies
        ' of them, so those rectangles stay valid after the dispose.
        TraOPCBmp.Dispose()

        '****二重丸用赤色画像の設定
        redNijyumaruBMP = My.Resources.Nijyu_Maru
        '****二重丸用白色画像の設定
        whNijyumaruBMP = My.Resources.Nijyu_Maru_def

        '---Tra31subBMP設定(まるの画像)
        Tra31subBMP(0) = My.Resources._9_1_maruA_def
        ' Units 1 to 13 continue the sequence started at index 0. The index order here is the same
        ' one used by Tra31subStr, Tra31subRect and the second argument of the study-day queries.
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

        '成績表示ボタン横の日付を設定
        '//学習クリア日時を日付に変換し、文字列変数へ格納
        '//学習クリア日時が未設定なら"－"をセット
        Dim defdateDate As Date = Nothing
        ' GetStudyDay is reused for each of the 14 lookups. Each lookup overwrites it before its
        ' comparison, so no value carries from one unit to the next.
        Dim GetStudyDay As Date
        ' The second argument is the unit index, 0 to 13, and it matches the Tra31subStr slot.
        ' CDate throws InvalidCastException if the returned value cannot be read as a date.
        GetStudyDay = CDate(gUserDB.GetStudyDay(3, 0))
        ' A Nothing Date equals Date.MinValue, so a unit with no stored clear date shows the
        ' full-width dash "－" instead of the year 0001. Any other value prints as year.month.day
        ' with two-digit month and day.
        If GetStudyDay = defdateDate Then
            Tra31subStr(0) = "－"
        Else
            ' Only "/" and ":" are culture-dependent in a custom date format, so the dots print as
            ' written. For example, the fifth of March 2009 becomes "2009.03.05".
            Tra31subStr(0) = GetStudyDay.ToString("yyyy.MM.dd")
        End If

        ' Units 1 to 13 repeat the unit 0 check, each with its own index in the query and in
        ' Tra31subStr.
        GetStudyDay = CDate(gUserDB.GetStudyDay(3, 1))
        If GetStudyDay = defdateDate Then
            Tra31subStr(1) = "－"
        Else
            Tra31subStr(1) = GetStudyDay.ToString("yyyy.MM.dd")
        End If

        GetStudyDay = CDate(gUserDB.GetStudyDay(3, 2))
        If GetStudyDay = defdateDate Then
            Tra31subStr(2) = "－"
        Else
            Tra31subStr(2) = GetStudyDay.ToString("yyyy.MM.dd")
        End If

        GetStudyDay = CDate(gUserDB.GetStudyDay(3, 3))
        If GetStudyDay = defdateDate Then
            Tra31subStr(3) = "－"
        Else
            Tra31subStr(3) = GetStudyDay.ToString("yyyy.MM.dd")
        End If

        GetStudyDay = CDate(gUserDB.GetStudyDay(3, 4))
        If GetStudyDay = defdateDate Then
            Tra31subStr(4) = "－"
        Else
            Tra31subStr(4) = GetStudyDay.ToString("yyyy.MM.dd")
        End If

        GetStudyDay = CDate(gUserDB.GetStudyDay(3, 5))
        If GetStudyDay = defdateDate Then
            Tra31subStr(5) = "－"
        Else
            Tra31subStr(5) = GetStudyDay.ToString("yyyy.MM.dd")
        End If

        GetStudyDay = CDate(gUserDB.GetStudyDay(3, 6))
        If GetStudyDay = defdateDate Then
            Tra31subStr(6) = "－"
        Else
            Tra31subStr(6) = GetStudyDay.ToString("yyyy.MM.dd")
        End If

        GetStudyDay = CDate(gUserDB.GetStudyDay(3, 7))
        If GetStudyDay = defdateDate Then
            Tra31subStr(7) = "－"
        Else
            Tra31subStr(7) = GetStudyDay.ToString("yyyy.MM.dd")
        End If

        GetStudyDay = CDate(gUserDB.GetStudyDay(3, 8))
        If GetStudyDay = defdateDate Then
            Tra31subStr(8) = "－"
        Else
            Tra31subStr(8) = GetStudyDay.ToString("yyyy.MM.dd")
        End If

        GetStudyDay = CDate(gUserDB.GetStudyDay(3, 9))
        If GetStudyDay = defdateDate Then
            Tra31subStr(9) = "－"
        Else
            Tra31subStr(9) = GetStudyDay.ToString("yyyy.MM.dd")
        End If

        GetStudyDay = CDate(gUserDB.GetStudyDay(3, 10))
        If GetStudyDay = defdateDate Then
            Tra31subStr(10) = "－"
        Else
            Tra31subStr(10) = GetStudyDay.ToString("yyyy.MM.dd")
        End If

        GetStudyDay = CDate(gUserDB.GetStudyDay(3, 11))
        If GetStudyDay = defdateDate Then
            Tra31subStr(11) = "－"
        Else
            Tra31subStr(11) = GetStudyDay.ToString("yyyy.MM.dd")
        End If

        GetStudyDay = CDate(gUserDB.GetStudyDay(3, 12))
        If GetStudyDay = defdateDate Then
            Tra31subStr(12) = "－"
        Else
            Tra31subStr(12) = GetStudyDay.ToString("yyyy.MM.dd")
        End If

        GetStudyDay = CDate(gUserDB.GetStudyDay(3, 13))
        If GetStudyDay = defdateDate Then
            Tra31subStr(13) = "－"
        Else
            Tra31subStr(13) = GetStudyDay.ToString("yyyy.MM.dd")
        End If

        '---Tra31subRect設定
        Tra31subRect(0).X = 351
        ' The units sit in two columns of seven rows, 59 px apart. Units 0 to 6 use X 351, and
        ' units 7 to 13 use X 576. Both columns use Y 81, 140, 199, 258, 317, 376 and 435, where
        ' the last row is 81 + 6 * 59.
        Tra31subRect(0).Y = 81
        ' Each unit rectangle takes its size from its own bitmap, so the units in a column can
        ' differ in width and height while keeping the 59 px row pitch.
        Tra31subRect(0).Width = Tra31subBMP(0).Width
        Tra31subRect(0).Height = Tra31subBMP(0).Height
        Tra31subRect(1).X = Tra31subRect(0).X
        ' Each Y builds on the row above and each X copies unit 0's, so moving unit 0 moves units
        ' 1 to 6 together. Unit 3, for example, ends at 81 + 3 * 59 = 258.
        Tra31subRect(1).Y = Tra31subRect(0).Y + 59
        Tra31subRect(1).Width = Tra31subBMP(1).Width
        Tra31subRect(1).Height = Tra31subBMP(1).Height
        Tra31subRect(2).X = Tra31subRect(0).X
        Tra31subRect(2).Y = Tra31subRect(1).Y + 59
        Tra31subRect(2).Width = Tra31subBMP(2).Width
        Tra31subRect(2).Height = Tra31subBMP(2).Height
        Tra31subRect(3).X = Tra31subRect(0).X
        Tra31subRect(3).Y = Tra31subRect(2).Y + 59
        Tra31subRect(3).Width = Tra31subBMP(3).Width
        Tra31subRect(3).Height = Tra31subBMP(3).Height
        Tra31subRect(4).X = Tra31subRect(0).X
        Tra31subRect(4).Y = Tra31subRect(3).Y + 59
        Tra31subRect(4).Width = Tra31subBMP(4).Width
        Tra31subRect(4).Height = Tra31subBMP(4).Height
        Tra31subRect(5).X = Tra31subRect(0).X
        Tra31subRect(5).Y = Tra31subRect(4).Y + 59
        Tra31subRect(5).Width = Tra31subBMP(5).Width
        Tra31subRect(5).Height = Tra31subBMP(5).Height
        Tra31subRect(6).X = Tra31subRect(0).X
        Tra31subRect(6).Y = Tra31subRect(5).Y + 59
        Tra31subRect(6).Width = Tra31subBMP(6).Width
        Tra31subRect(6).Height = Tra31subBMP(6).Height
        ' The second column starts 225 px right of the first.
        Tra31subRect(7).X = 576
        ' Unit 7 restarts at Y 81 instead of chaining from unit 6. The two columns' tops line up
        ' only while unit 0's Y also stays 81.
        Tra31subRect(7).Y = 81
        Tra31subRect(7).Width = Tra31subBMP(7).Width
        Tra31subRect(7).Height = Tra31subBMP(7).Height
        Tra31subRect(8).X = Tra31subRect(7).X
        Tra31subRect(8).Y = Tra31subRect(7).Y + 59
        Tra31subRect(8).Width = Tra31subBMP(8).Width
        Tra31subRect(8).Height = Tra31subBMP(8).Height
        Tra31subRect(9).X = Tra31subRect(7).X
        Tra31subRect(9).Y = Tra31subRect(8).Y + 59
        Tra31subRect(9).Width = Tra31subBMP(9).Width
        Tra31subRect(9).Height = Tra31subBMP(9).Height
        Tra31subRect(10).X = Tra31subRect(7).X
        Tra31subRect(10).Y = Tra31subRect(9).Y + 59
        Tra31subRect(10).Width = Tra31subBMP(10).Width
        Tra31subRect(10).Height = Tra31subBMP(10).Height
        Tra31subRect(11).X = Tra31subRect(7).X
        Tra31subRect(11).Y = Tra31subRect(10).Y + 59
        Tra31subRect(11).Width = Tra31subBMP(11).Width
        Tra31subRect(11).Height = Tra31subBMP(11).Height
        Tra31subRect(12).X = Tra31subRect(7).X
        Tra31subRect(12).Y = Tra31subRect(11).Y + 59
        Tra31subRect(12).Width = Tra31subBMP(12).Width
        Tra31subRect(12).Height = Tra31subBMP(12).Height
        Tra31subRect(13).X = Tra31subRect(7).X
        Tra31subRect(13).Y = Tra31subRect(12).Y + 59
        Tra31subRect(13).Width = Tra31subBMP(13).Width
        Tra31subRect(13).Height = Tra31subBMP(13).Height

        'ナビゲーションボタン画像・座標設定
        TraNaviBMP = My.Resources.ClickBtnNavi
        ' The navigation button has a fixed position at (464, 506), with its size taken from the
        ' image.
        TraNaviRect.X = 464
        TraNaviRect.Y = 506
        TraNaviRect.Width = TraNaviBMP.Width
        TraNaviRect.Height = TraNaviBMP.Height

        'まる学習のリスト表示の判定に必要な情報を取得
        Dim tempStudyContents As userDBUtil.StudyContents
        ' Slot 0 counts cleared まる units and slot 1 counts cleared さんま units. Dim sets both to 0
        ' on every call, so the counts never carry over from an earlier visit.
        Dim TraBaseGCInt(1) As Integer
        ' TraCheckBl holds each query result in turn and is overwritten by the next call.
        Dim TraCheckBl As Boolean


        'まる学習のクリア状況チェック
        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 0)
        '---チェック結果を各々のフラグ配列にセット
        TraNijyumaruCompleteSW_BOX(1) = TraCheckBl
        ' Flag slots sit one above the query index: unit 1 goes to slot 2, and unit 13 goes to
        ' slot 14. Slot 0 of TraNijyumaruCompleteSW_BOX is not written here, and the array needs
        ' at least 15 elements.
        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 1)
        TraNijyumaruCompleteSW_BOX(2) = TraCheckBl
        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 2)
        TraNijyumaruCompleteSW_BOX(3) = TraCheckBl
        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 3)
        TraNijyumaruCompleteSW_BOX(4) = TraCheckBl
        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 4)
        TraNijyumaruCompleteSW_BOX(5) = TraCheckBl
        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 5)
        TraNijyumaruCompleteSW_BOX(6) = TraCheckBl
        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 6)
        TraNijyumaruCompleteSW_BOX(7) = TraCheckBl
        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 7)
        TraNijyumaruCompleteSW_BOX(8) = TraCheckBl
        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 8)
        TraNijyumaruCompleteSW_BOX(9) = TraCheckBl
        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 9)
        TraNijyumaruCompleteSW_BOX(10) = TraCheckBl
        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 10)
        TraNijyumaruCompleteSW_BOX(11) = TraCheckBl
        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 11)
        TraNijyumaruCompleteSW_BOX(12) = TraCheckBl
        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 12)
        TraNijyumaruCompleteSW_BOX(13) = TraCheckBl
        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 13)
        TraNijyumaruCompleteSW_BOX(14) = TraCheckBl

        'まる学習のカテゴリークリア状況のチェック
        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 0)
        ' The same 14 まる queries run again here, this time adding to a count. For example, 10
        ' cleared units leave TraBaseGCInt(0) at 10, which is below 14, so category 1 is marked
        ' unfinished further down.
        If TraCheckBl = True Then
            TraBaseGCInt(0) = TraBaseGCInt(0) + 1
        End If

        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 1)
        If TraCheckBl = True Then
            TraBaseGCInt(0) = TraBaseGCInt(0) + 1
        End If

        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 2)
        If TraCheckBl = True Then
            TraBaseGCInt(0) = TraBaseGCInt(0) + 1
        End If

        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 3)
        If TraCheckBl = True Then
            TraBaseGCInt(0) = TraBaseGCInt(0) + 1
        End If

        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 4)
        If TraCheckBl = True Then
            TraBaseGCInt(0) = TraBaseGCInt(0) + 1
        End If

        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 5)
        If TraCheckBl = True Then
            TraBaseGCInt(0) = TraBaseGCInt(0) + 1
        End If

        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 6)
        If TraCheckBl = True Then
            TraBaseGCInt(0) = TraBaseGCInt(0) + 1
        End If

        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 7)
        If TraCheckBl = True Then
            TraBaseGCInt(0) = TraBaseGCInt(0) + 1
        End If

        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 8)
        If TraCheckBl = True Then
            TraBaseGCInt(0) = TraBaseGCInt(0) + 1
        End If

        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 9)
        If TraCheckBl = True Then
            TraBaseGCInt(0) = TraBaseGCInt(0) + 1
        End If

        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 10)
        If TraCheckBl = True Then
            TraBaseGCInt(0) = TraBaseGCInt(0) + 1
        End If

        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 11)
        If TraCheckBl = True Then
            TraBaseGCInt(0) = TraBaseGCInt(0) + 1
        End If

        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 12)
        If TraCheckBl = True Then
            TraBaseGCInt(0) = TraBaseGCInt(0) + 1
        End If

        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 13)
        If TraCheckBl = True Then
            TraBaseGCInt(0) = TraBaseGCInt(0) + 1
        End If

        'さんま学習のカテゴリークリア状況のチェック
        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 0, , , 2, 1)
        If TraCheckBl = True Then
            TraBaseGCInt(1) = TraBaseGCInt(1) + 1
        End If

        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 1, , , 2, 1)
        If TraCheckBl = True Then
            TraBaseGCInt(1) = TraBaseGCInt(1) + 1
        End If

        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 2, , , 2, 1)
        If TraCheckBl = True Then
            TraBaseGCInt(1) = TraBaseGCInt(1) + 1
        End If

        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 3, , , 2, 1)
        If TraCheckBl = True Then
            TraBaseGCInt(1) = TraBaseGCInt(1) + 1
        End If

        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 4, , , 2, 1)
        If TraCheckBl = True Then
            TraBaseGCInt(1) = TraBaseGCInt(1) + 1
        End If

        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 5, , , 2, 1)
        If TraCheckBl = True Then
            TraBaseGCInt(1) = TraBaseGCInt(1) + 1
        End If

        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 6, , , 2, 1)
        If TraCheckBl = True Then
            TraBaseGCInt(1) = TraBaseGCInt(1) + 1
        End If

        TraCheckBl = gUserDB.CheckStudyDayFlag(3, 7, , , 2, 1)
        If TraCheckBl = True Then
            TraBaseGCInt(1) = TraBaseGCInt(1) + 1
        End If

        'まる学習が14すべてクリア済みなら、trueをセット
        If TraBaseGCInt(0) = 14 Then
            ' Slots 1 and 2 match the TraCategoryInt values 1 (まる) and 2 (さんま), so the array needs
            ' at least 3 elements.
            TraCategoryCompleteSW_BOX(1) = True
        Else
            ' The False branch is written explicitly, so a True left by an earlier visit is
            ' cleared. With 13 of 14 units cleared, the category reads as unfinished.
            TraCategoryCompleteSW_BOX(1) = False
        End If

        'さんま学習が8すべてクリア済みなら、trueをセット
        If TraBaseGCInt(1) = 8 Then
            ' This becomes True only when all eight さんま queries, units 0 to 7, return True. Seven
            ' of eight leaves it False.
            TraCategoryCompleteSW_BOX(2) = True
        Else
            ' As with slot 1, this resets any True left from an earlier visit when the count falls
            ' short of 8.
            TraCategoryCompleteSW_BOX(2) = False
        End If

        'ネジの再生フラグをfalse
        Tra95playSW = False
        ' Invalidate only queues a repaint. It comes after every rectangle, string and flag is
        ' set, so the next paint sees the complete state.
        Me.Invalidate()

        '//BGM再生（09.02.25追加
        Module1.PlaySound(BGMWavFolderStr & "4menu3Dr.wav", Module1.SoundBuffer.Bgm1)

    End Sub


End Class
