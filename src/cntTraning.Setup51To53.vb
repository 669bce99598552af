' Lays out the screens of training steps 5-1, 5-2 and 5-3. Each ModeSet method calls TraIndexSet,
' loads background, title and button bitmaps from My.Resources, sizes Rectangle fields from those
' bitmaps at fixed pixel positions, calls Invalidate so the paint code redraws, and changes the
' music on the Bgm1 buffer. The methods share state through class fields rather than parameters.
' TraCategoryInt picks the category (1 to 5) in all three. Tra51NowLvInt drives the level meter in
' all three, but in this file only ModeSet51 reads it from gUserDB. ModeSet51 also reads study
' dates and completion flags for the list screen, ModeSet52 clears the question count and result
' marks before a run, and ModeSet53 places two or three answer buttons with hit areas below them,
' resets the timer and answer flags, and stops the music.
Partial Public Class cntTraning
    Inherits UserControl




#Region "Traning"


#Region "Common"




#End Region

#Region "5-1 開始"

    ''' <summary> ModeSet51 5-1 開始</summary>
    Private Sub ModeSet51()


        ' TraIndexSet runs before any assignment below, so any field it also sets is overwritten
        ' by this method.
        TraIndexSet()

        BakpicBmp = My.Resources._5_1_Bak

        TraMenuBmp = My.Resources._5_1_menu
        ' The menu rect takes its size from the bitmap so it matches the picture it frames; only
        ' its position at (8, 26) is fixed.
        TraMenuRect.Width = TraMenuBmp.Width
        TraMenuRect.Height = TraMenuBmp.Height
        TraMenuRect.X = 8
        TraMenuRect.Y = 26


        'リスト枠
        TraIndexRect.Width = Me.Width
        TraIndexRect.Height = 48
        TraIndexRect.X = 8
        TraIndexRect.Y = 4

        'レベル選択状況
        Dim LN As Object = gUserDB.GetLearn()    'データベース内容codeの取得
        ' LeB is reused for each of the five completion-flag reads further down.
        Dim LeB As Boolean

        Dim Ls As userDB.structLearn
        ' GetLearn returns Object, and assigning it to the structure unboxes it, so a value of
        ' another type would throw InvalidCastException here.
        Ls = LN
        ' The level is kept in a field because ModeSet52 and ModeSet53 read it for their level
        ' meters without querying the database again.
        Tra51NowLvInt = Ls.level '現在のレベル

        ' Each list row from 1 to 5 shows its normal picture when the stored level is at least the
        ' row number minus 1, and a grey picture otherwise. For level 2, rows 1 to 3 are normal
        ' and rows 4 and 5 are grey; a negative level greys all five.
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

        ' The current category's row is then overwritten with its highlighted picture, and slot 0
        ' and Tra31subBMP(0) get that category's header and explanation pictures. Any category
        ' outside 1 to 5 is shown as category 1. Every branch sets slot 0, which the Liste1 rect
        ' below needs for its size.
        Select Case TraCategoryInt
            Case 1
                Tra31ListBmp(1) = My.Resources._5_1_list_1_ent
                Tra31ListBmp(0) = My.Resources._5_1_list_1_def 'ヒアル
                Tra31subBMP(0) = My.Resources._5_1_Lv1_def '解説
            Case 2
                Tra31ListBmp(2) = My.Resources._5_1_list_2_ent
                Tra31ListBmp(0) = My.Resources._5_1_list_2_def 'ヒアル
                Tra31subBMP(0) = My.Resources._5_1_Lv2_def '解説

            Case 3
                Tra31ListBmp(3) = My.Resources._5_1_list_3_ent
                Tra31ListBmp(0) = My.Resources._5_1_list_3_def 'ヒアル
                Tra31subBMP(0) = My.Resources._5_1_Lv3_def '解説

            Case 4
                Tra31ListBmp(4) = My.Resources._5_1_list_4_ent
                Tra31ListBmp(0) = My.Resources._5_1_list_4_def 'ヒアル
                Tra31subBMP(0) = My.Resources._5_1_Lv4_def '解説

            Case 5
                Tra31ListBmp(5) = My.Resources._5_1_list_5_ent
                Tra31ListBmp(0) = My.Resources._5_1_list_5_def 'ヒアル
                Tra31subBMP(0) = My.Resources._5_1_Lv5_def '解説

            Case Else
                Tra31ListBmp(1) = My.Resources._5_1_list_1_ent
                Tra31ListBmp(0) = My.Resources._5_1_list_1_def 'ヒアル
                Tra31subBMP(0) = My.Resources._5_1_Lv1_def '解説

        End Select

        '入力位置設定
        Dim i As Integer
        i = Tra311.Liste1
        ' Liste1 is sized from slot 0 and right-aligned with a 22-pixel margin: on a control 800
        ' wide with a 200-wide picture, X is 800 - (200 + 22) = 578.
        Tra31ListRect(i).Width = Tra31ListBmp(0).Width
        Tra31ListRect(i).Height = Tra31ListBmp(0).Height
        Tra31ListRect(i).X = Me.Width - (Tra31ListRect(i).Width + 22)
        Tra31ListRect(i).Y = 32

        i = Tra311.Liste2
        ' Rows Liste2 to Liste6 are sized from list pictures 1 to 5, one slot lower than their own
        ' number, and stacked at X 24 every 32 pixels from Y 74 to Y 202.
        Tra31ListRect(i).X = 24
        Tra31ListRect(i).Y = 74
        Tra31ListRect(i).Width = Tra31ListBmp(1).Width
        Tra31ListRect(i).Height = Tra31ListBmp(1).Height

        i = Tra311.Liste3
        Tra31ListRect(i).X = 24
        Tra31ListRect(i).Y = 106
        Tra31ListRect(i).Width = Tra31ListBmp(2).Width
        Tra31ListRect(i).Height = Tra31ListBmp(2).Height

        i = Tra311.Liste4
        Tra31ListRect(i).X = 24
        Tra31ListRect(i).Y = 138
        Tra31ListRect(i).Width = Tra31ListBmp(3).Width
        Tra31ListRect(i).Height = Tra31ListBmp(3).Height

        i = Tra311.Liste5
        Tra31ListRect(i).X = 24
        Tra31ListRect(i).Y = 170
        Tra31ListRect(i).Width = Tra31ListBmp(4).Width
        Tra31ListRect(i).Height = Tra31ListBmp(4).Height

        i = Tra311.Liste6
        Tra31ListRect(i).X = 24
        Tra31ListRect(i).Y = 202
        Tra31ListRect(i).Width = Tra31ListBmp(5).Width
        Tra31ListRect(i).Height = Tra31ListBmp(5).Height

        'さくらマーク
        Dim sakuraBmp As Bitmap = My.Resources._3_1_sakura_off
        ' Only the size of this bitmap is used; the five mark rects sit at X 272 on the same Y
        ' values as the five rows, so each mark lines up beside its row.
        i = Tra311.Mark1
        Tra31ListMarkRect(i).X = 272
        Tra31ListMarkRect(i).Y = 74
        Tra31ListMarkRect(i).Width = sakuraBmp.Width
        Tra31ListMarkRect(i).Height = sakuraBmp.Height

        i = Tra311.Mark2
        Tra31ListMarkRect(i).X = 272
        Tra31ListMarkRect(i).Y = 106
        Tra31ListMarkRect(i).Width = sakuraBmp.Width
        Tra31ListMarkRect(i).Height = sakuraBmp.Height

        i = Tra311.Mark3
        Tra31ListMarkRect(i).X = 272
        Tra31ListMarkRect(i).Y = 138
        Tra31ListMarkRect(i).Width = sakuraBmp.Width
        Tra31ListMarkRect(i).Height = sakuraBmp.Height

        i = Tra311.Mark4
        Tra31ListMarkRect(i).X = 272
        Tra31ListMarkRect(i).Y = 170
        Tra31ListMarkRect(i).Width = sakuraBmp.Width
        Tra31ListMarkRect(i).Height = sakuraBmp.Height

        i = Tra311.Mark5
        Tra31ListMarkRect(i).X = 272
        Tra31ListMarkRect(i).Y = 202
        Tra31ListMarkRect(i).Width = sakuraBmp.Width
        Tra31ListMarkRect(i).Height = sakuraBmp.Height

        'レベルメーター

        Select Case Tra51NowLvInt
            ' The meter picture is one step ahead of the stored level, so level 0 shows Lv1 and
            ' level 3 shows Lv4. Levels 4 and 5 both show Lv5, and any other value, including a
            ' negative one, shows Lv0.
            Case 0
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv1
            Case 1
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv2
            Case 2
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv3
            Case 3
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv4
            Case 4
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv5
            Case 5
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv5
            Case Else
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv0
        End Select
        Tra51LvMeterRect.Width = Tra51LvMeterBMP.Width
        Tra51LvMeterRect.Height = Tra51LvMeterBMP.Height
        ' The meter sits left of the Liste1 header with a 4-pixel gap and 3 pixels higher, so it
        ' must be computed after Liste1's rect. With Liste1 at (578, 32) and a 100-wide meter, it
        ' lands at (474, 29).
        Tra51LvMeterRect.X = Tra31ListRect(Tra311.Liste1).X - Tra51LvMeterRect.Width - 4
        Tra51LvMeterRect.Y = Tra31ListRect(Tra311.Liste1).Y - 3

        '二重丸
        redNijyumaruBMP = My.Resources.Nijyu_maru_Long
        whNijyumaruBMP = My.Resources.Nijyu_maru_Long_def

        '解説
        Tra31subStr(Trad311.Kaisetu) = My.Resources.TraFukusyuSetumeiStr
        '学習日の取得
        Dim day As DateTime
        ' A new DateTime is the default value and stands for "no date" here; a category outside 0
        ' to 5 also gets it.
        Dim daynothing As New DateTime
        Select Case TraCategoryInt
            ' Category 0 reads the date of Category1, which matches how the list pictures above
            ' treat unknown categories as category 1.
            Case 0, 1
                day = gUserDB.GetStudyDay(ContentsCode.Training, TrainingOrder.Category1, -1, -1, -1)  'データベース内容codeの取得
            Case 2
                day = gUserDB.GetStudyDay(ContentsCode.Training, TrainingOrder.Category2, -1, -1, -1)  'データベース内容codeの取得
            Case 3
                day = gUserDB.GetStudyDay(ContentsCode.Training, TrainingOrder.Category3, -1, -1, -1)  'データベース内容codeの取得
            Case 4
                day = gUserDB.GetStudyDay(ContentsCode.Training, TrainingOrder.Category4, -1, -1, -1)  'データベース内容codeの取得
            Case 5
                day = gUserDB.GetStudyDay(ContentsCode.Training, TrainingOrder.Category5, -1, -1, -1) 'データベース内容codeの取得
            Case Else
                day = daynothing
        End Select
        ' A date equal to the default is shown as a dash; any other date is formatted as a
        ' four-digit year, month and day separated by dots.
        If day = daynothing Then
            Tra31subStr(1) = "－"
        Else
            Tra31subStr(1) = day.ToString("yyyy.MM.dd")
        End If
        Dim j As Integer
        j = Trad311.Kaisetu
        Tra31subRect(j).X = 352
        Tra31subRect(j).Y = 114
        Tra31subRect(j).Height = 300
        Tra31subRect(j).Width = 400
        '解説文のLBoxサイズ
        j = Trad311.NoNaviBtn
        Tra31subRect(j).X = 351
        Tra31subRect(j).Y = 325
        ' This rect takes its size from Tra31subBMP(0), which the category switch above sets in
        ' every branch, so the explanation picture changes with the category while its position
        ' stays at (351, 325).
        Tra31subRect(j).Width = Tra31subBMP(0).Width
        Tra31subRect(j).Height = Tra31subBMP(0).Height

        'ボタン「進む」
        '位置設定
        TraNaviBMP = My.Resources.ClickBtnNavi
        TraNaviRect.X = 464
        TraNaviRect.Y = 506
        Me.TraNaviRect.Width = Me.TraNaviBMP.Width
        Me.TraNaviRect.Height = Me.TraNaviBMP.Height

        ' Completion flags for all five categories are read on every call, not just for the
        ' current one. Slot n-1 holds category n, and the same trailing argument 1 is passed to
        ' each call.
        LeB = gUserDB.CheckStudyDayFlag(ContentsCode.Training, TrainingOrder.Category1, -1, -1, -1, 1)
        TraCategoryCompleteSW_BOX(0) = LeB   'データベース内容codeの取得

        LeB = gUserDB.CheckStudyDayFlag(ContentsCode.Training, TrainingOrder.Category2, -1, -1, -1, 1)
        TraCategoryCompleteSW_BOX(1) = LeB   'データベース内容codeの取得

        LeB = gUserDB.CheckStudyDayFlag(ContentsCode.Training, TrainingOrder.Category3, -1, -1, -1, 1)
        TraCategoryCompleteSW_BOX(2) = LeB  'データベース内容codeの取得

        LeB = gUserDB.CheckStudyDayFlag(ContentsCode.Training, TrainingOrder.Category4, -1, -1, -1, 1)
        TraCategoryCompleteSW_BOX(3) = LeB  'データベース内容codeの取得

        LeB = gUserDB.CheckStudyDayFlag(ContentsCode.Training, TrainingOrder.Category5, -1, -1, -1, 1)
        TraCategoryCompleteSW_BOX(4) = LeB  'データベース内容codeの取得

        ' Only the current category's slot in TraNijyumaruCompleteSW_BOX, indexed 1 to 5, is
        ' copied from the flags. The other slots keep whatever they held, and a category outside 1
        ' to 5 changes none of them.
        Select Case TraCategoryInt
            Case 1
                TraNijyumaruCompleteSW_BOX(1) = TraCategoryCompleteSW_BOX(0)

            Case 2
                TraNijyumaruCompleteSW_BOX(2) = TraCategoryCompleteSW_BOX(1)

            Case 3
                TraNijyumaruCompleteSW_BOX(3) = TraCategoryCompleteSW_BOX(2)

            Case 4
                TraNijyumaruCompleteSW_BOX(4) = TraCategoryCompleteSW_BOX(3)

            Case 5
                TraNijyumaruCompleteSW_BOX(5) = TraCategoryCompleteSW_BOX(4)

        End Select

        ' Invalidate only queues a repaint, so the music below starts before the new layout is
        ' drawn; the paint code reads all the fields set above.
        Me.Invalidate()

        ' The background music goes to the Bgm1 buffer, which is the buffer ModeSet53 stops.
        PlaySound(BGMWavFolderStr & "6teiban.wav", SoundBuffer.Bgm1, True, -1)

    End Sub
#End Region

#Region "5-2"


    'ボタン「スタート」
    '回答ボタン

    'リプレイ「クリアー」の設定


    '制限時間Objのレクトはどのモードでも同じ場所にある。

    '問題数「〇/3」設定
    '正解肢の数を数える

    '「音を聴いて思い出そう！」

    '5-2 訓練目次
    Private Sub ModeSet52()

        ' As in 5-1, TraIndexSet runs first so that this method's own values win over any it sets.
        TraIndexSet()

        '背景
        BakpicBmp = My.Resources._3_2_2_bak

        '枠
        Select Case TraCategoryInt
            ' Categories outside 1 to 5 fall back to the first menu title, as the list does in
            ' 5-1.
            Case 1
                TraMenuBmp = My.Resources._5_2_menu1
            Case 2
                TraMenuBmp = My.Resources._5_2_menu2
            Case 3
                TraMenuBmp = My.Resources._5_2_menu3
            Case 4
                TraMenuBmp = My.Resources._5_2_menu4
            Case 5
                TraMenuBmp = My.Resources._5_2_menu5
            Case Else
                TraMenuBmp = My.Resources._5_2_menu1
        End Select
        TraMenuRect.Width = TraMenuBmp.Width
        TraMenuRect.Height = TraMenuBmp.Height
        TraMenuRect.X = 8
        TraMenuRect.Y = 26


        'スタート
        Tra322StartBMP = My.Resources._3_2_2_start_def
        ' The start button has a fixed position and takes its size from its default picture.
        Tra322StartRect.X = 270
        Tra322StartRect.Y = 238
        Tra322StartRect.Width = Tra322StartBMP.Width
        Tra322StartRect.Height = Tra322StartBMP.Height

        'レベルメーター
        Select Case Tra51NowLvInt
            ' This uses the same level-to-picture mapping as 5-1, with the Tra51NowLvInt value
            ' already in the field. The database is not read again here, so the meter shows the
            ' level as of the last time that field was set.
            Case 0
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv1
            Case 1
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv2
            Case 2
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv3
            Case 3
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv4
            Case 4
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv5
            Case 5
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv5
            Case Else
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv0
        End Select
        Tra51LvMeterRect.Width = Tra51LvMeterBMP.Width
        Tra51LvMeterRect.Height = Tra51LvMeterBMP.Height
        ' Here the meter is anchored to the right edge with a 16-pixel margin instead of sitting
        ' beside a list header: a 100-wide meter on an 800-wide control gets X 684.
        Tra51LvMeterRect.X = Me.Width - Tra51LvMeterRect.Width - 16
        Tra51LvMeterRect.Y = 27

        ' Clearing the counter and all ten result entries here means each pass through 5-2 starts
        ' a fresh run; ten slots are cleared no matter how many a run fills.
        Tra33qcnt = 0 '問題数を0へ
        For i As Integer = 0 To 9   '星（正否表示）をゼロクリアー
            TraSeiHiBox(i) = ""
        Next i

        Me.Invalidate()

        ' This track plays on the same Bgm1 buffer that 5-1 uses.
        PlaySound(BGMWavFolderStr & "5menu4Dr.wav", SoundBuffer.Bgm1, True, -1)

    End Sub

#End Region

#Region "5-3"


    Private Sub ModeSet53()

        TraIndexSet()

        'リミットタイムの初期化
        '時間を左端で0に設定するので
        TraRimtTimeInt = 0

        ' The replay, timer, answer-button and count pictures are loaded before any rect is sized,
        ' since every rect below takes its width and height from them.
        BakpicBmp = My.Resources._3_3_1_bak

        Tra33ReplayBMP = My.Resources._3_3_1_Replay_def

        Tra33RimitTimeBMP(0) = My.Resources._3_3_1_RimitTimerE
        Tra33RimitTimeBMP(1) = My.Resources._3_3_1_RimitTimerF

        ' All three answer slots start with the same default button picture, so the answer rects
        ' are sized from identical bitmaps.
        Tra33QBMP(0) = My.Resources._3_3_1_Abutton_def
        Tra33QBMP(1) = My.Resources._3_3_1_Abutton_def
        Tra33QBMP(2) = My.Resources._3_3_1_Abutton_def


        Tra33qcntBMP = My.Resources._3_3_qcnt
        MaruBmp = My.Resources.TraQmaru
        BatuBmp = My.Resources.TraQbatu

        'タイトルの編集
        Select Case TraCategoryInt
            ' The title choice repeats 5-2, including the fallback to the first menu for unknown
            ' categories.
            Case 1
                TraMenuBmp = My.Resources._5_2_menu1
            Case 2
                TraMenuBmp = My.Resources._5_2_menu2
            Case 3
                TraMenuBmp = My.Resources._5_2_menu3
            Case 4
                TraMenuBmp = My.Resources._5_2_menu4
            Case 5
                TraMenuBmp = My.Resources._5_2_menu5
            Case Else
                TraMenuBmp = My.Resources._5_2_menu1
        End Select
        TraMenuRect.Width = TraMenuBmp.Width
        TraMenuRect.Height = TraMenuBmp.Height
        TraMenuRect.X = 8
        TraMenuRect.Y = 26

        '「問題数」を表示するボックス
        'QNOは1-3の数字
        Tra33qcntBMP = My.Resources._3_3_qcnt
        ' The count base sits at (635, 26) and the Base entry of TraQcntRect at (756, 34); both
        ' are sized from the same count bitmap.
        TraQcntBaseRect.X = 635
        TraQcntBaseRect.Y = 26
        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height

        Dim qcsListNo As Integer
        qcsListNo = Tra33Qcount.Base
        TraQcntRect(qcsListNo).X = 756
        TraQcntRect(qcsListNo).Y = 34
        TraQcntRect(qcsListNo).Width = Tra33qcntBMP.Width
        TraQcntRect(qcsListNo).Height = Tra33qcntBMP.Height

        'レクトの設定
        Select Case TraCategoryInt
            ' Categories 1 and 2 and categories 3 to 5 use the same button positions. Categories 3
            ' to 5 also place Tra33MusikuiRect and reset the button pictures, and their
            ' three-choice hit areas all have the same height. A category outside 1 to 5, or a
            ' choice count other than 2 or 3, leaves the answer and hit rects as they were.
            Case 1, 2
                '２肢
                Select Case Tra33qTaku
                    Case 2
                        Dim QNo As Integer  '○番目
                        QNo = Tra332Q.TakuMoji1
                        ' With two choices, the buttons sit on Y 195 at X 200 and X 415.
                        Tra33QRect(QNo).X = 200
                        Tra33QRect(QNo).Y = 195
                        Tra33QRect(QNo).Width = Tra33QBMP(0).Width
                        Tra33QRect(QNo).Height = Tra33QBMP(0).Height
                        ' Each hit rect is as wide as the control, starts at its button's X, and
                        ' begins directly under the button: for a 60-high button at Y 195 it
                        ' starts at Y 255.
                        QNo = Tra332H.Take1
                        Tra33HRect(QNo).Width = Me.Width
                        Tra33HRect(QNo).Height = 40
                        Tra33HRect(QNo).X = Tra33QRect(Tra332Q.TakuMoji1).X
                        Tra33HRect(QNo).Y = Tra33QRect(Tra332Q.TakuMoji1).Y + Tra33QRect(Tra332Q.TakuMoji1).Height

                        QNo = Tra332Q.TakuMoji2
                        Tra33QRect(QNo).X = 415
                        Tra33QRect(QNo).Y = 195
                        Tra33QRect(QNo).Width = Tra33QBMP(1).Width
                        Tra33QRect(QNo).Height = Tra33QBMP(1).Height
                        QNo = Tra332H.Take2
                        Tra33HRect(QNo).Width = Me.Width
                        Tra33HRect(QNo).Height = 40
                        Tra33HRect(QNo).X = Tra33QRect(Tra332Q.TakuMoji2).X
                        Tra33HRect(QNo).Y = Tra33QRect(Tra332Q.TakuMoji2).Y + Tra33QRect(Tra332Q.TakuMoji2).Height

                    Case 3
                        Dim QNo As Integer  '○番目
                        QNo = Tra332Q.TakuMoji1
                        ' With three choices, the buttons are spread at X 113, 312 and 511 on Y
                        ' 195.
                        Tra33QRect(QNo).X = 113
                        Tra33QRect(QNo).Y = 195
                        Tra33QRect(QNo).Width = Tra33QBMP(0).Width
                        Tra33QRect(QNo).Height = Tra33QBMP(0).Height

                        QNo = Tra332H.Take1
                        Tra33HRect(QNo).Width = Me.Width
                        Tra33HRect(QNo).Height = 40
                        Tra33HRect(QNo).X = Tra33QRect(Tra332Q.TakuMoji1).X
                        Tra33HRect(QNo).Y = Tra33QRect(Tra332Q.TakuMoji1).Y + Tra33QRect(Tra332Q.TakuMoji1).Height

                        QNo = Tra332Q.TakuMoji2
                        Tra33QRect(QNo).X = 312
                        Tra33QRect(QNo).Y = 195
                        Tra33QRect(QNo).Width = Tra33QBMP(1).Width
                        Tra33QRect(QNo).Height = Tra33QBMP(1).Height

                        QNo = Tra332H.Take2
                        Tra33HRect(QNo).Width = Me.Width
                        ' In this layout the second and third hit areas are 80 high while the
                        ' first is 40; in categories 3 to 5 all three are 40.
                        Tra33HRect(QNo).Height = 80
                        Tra33HRect(QNo).X = Tra33QRect(Tra332Q.TakuMoji2).X
                        Tra33HRect(QNo).Y = Tra33QRect(Tra332Q.TakuMoji2).Y + Tra33QRect(Tra332Q.TakuMoji2).Height

                        QNo = Tra332Q.TakuMoji3
                        Tra33QRect(QNo).X = 511
                        Tra33QRect(QNo).Y = 195
                        Tra33QRect(QNo).Width = Tra33QBMP(2).Width
                        Tra33QRect(QNo).Height = Tra33QBMP(2).Height

                        QNo = Tra332H.Take3
                        Tra33HRect(QNo).Width = Me.Width
                        Tra33HRect(QNo).Height = 80
                        Tra33HRect(QNo).X = Tra33QRect(Tra332Q.TakuMoji3).X
                        Tra33HRect(QNo).Y = Tra33QRect(Tra332Q.TakuMoji3).Y + Tra33QRect(Tra332Q.TakuMoji3).Height

                End Select

            Case 3, 4, 5
                '「楽譜が出るモード」音を聴いて思い出そう！
                Tra33MusikuiRect.X = Me.Width / 2
                Tra33MusikuiRect.Y = 138
                Tra33MusikuiRect.Width = Me.Width / 2
                Tra33MusikuiRect.Height = 40
                '２肢・３肢
                'アクションボタンをリセット
                Select Case Tra33qTaku
                    Case 2
                        ' The button pictures are set back to the default just before sizing, so
                        ' each rect matches the default picture.
                        Tra33QBMP(0) = My.Resources._3_3_1_Abutton_def
                        Tra33QBMP(1) = My.Resources._3_3_1_Abutton_def

                        Dim QNo As Integer  '○番目
                        QNo = Tra332Q.TakuMoji1
                        Tra33QRect(QNo).X = 200
                        Tra33QRect(QNo).Y = 195
                        Tra33QRect(QNo).Width = Tra33QBMP(0).Width
                        Tra33QRect(QNo).Height = Tra33QBMP(0).Height
                        QNo = Tra332Q.TakuMoji2
                        Tra33QRect(QNo).X = 415
                        Tra33QRect(QNo).Y = 195
                        Tra33QRect(QNo).Width = Tra33QBMP(1).Width
                        Tra33QRect(QNo).Height = Tra33QBMP(1).Height
                        'ヒットレクトは四肢のうちヒットするもの
                        '３択の場合のヒットレクトはボタンのそれと同じ
                        QNo = Tra332H.Take1
                        Tra33HRect(QNo).Width = Me.Width
                        Tra33HRect(QNo).Height = 40
                        Tra33HRect(QNo).X = Tra33QRect(Tra332Q.TakuMoji1).X
                        Tra33HRect(QNo).Y = Tra33QRect(Tra332Q.TakuMoji1).Y + Tra33QRect(Tra332Q.TakuMoji1).Height
                        QNo = Tra332H.Take2
                        Tra33HRect(QNo).Width = Me.Width
                        Tra33HRect(QNo).Height = 40
                        Tra33HRect(QNo).X = Tra33QRect(Tra332Q.TakuMoji2).X
                        Tra33HRect(QNo).Y = Tra33QRect(Tra332Q.TakuMoji2).Y + Tra33QRect(Tra332Q.TakuMoji2).Height

                    Case 3
                        ' All three slots are reset here, because the three-choice layout sizes a
                        ' rect from each of them.
                        Tra33QBMP(0) = My.Resources._3_3_1_Abutton_def
                        Tra33QBMP(1) = My.Resources._3_3_1_Abutton_def
                        Tra33QBMP(2) = My.Resources._3_3_1_Abutton_def
                        Dim QNo As Integer  '○番目
                        QNo = Tra332Q.TakuMoji1
                        Tra33QRect(QNo).X = 113
                        Tra33QRect(QNo).Y = 195
                        Tra33QRect(QNo).Width = Tra33QBMP(0).Width
                        Tra33QRect(QNo).Height = Tra33QBMP(0).Height

                        QNo = Tra332H.Take1
                        Tra33HRect(QNo).Width = Me.Width
                        Tra33HRect(QNo).Height = 40
                        Tra33HRect(QNo).X = Tra33QRect(Tra332Q.TakuMoji1).X
                        Tra33HRect(QNo).Y = Tra33QRect(Tra332Q.TakuMoji1).Y + Tra33QRect(Tra332Q.TakuMoji1).Height

                        QNo = Tra332Q.TakuMoji2
                        Tra33QRect(QNo).X = 312
                        Tra33QRect(QNo).Y = 195
                        Tra33QRect(QNo).Width = Tra33QBMP(1).Width
                        Tra33QRect(QNo).Height = Tra33QBMP(1).Height

                        QNo = Tra332H.Take2
                        Tra33HRect(QNo).Width = Me.Width
                        Tra33HRect(QNo).Height = 40
                        Tra33HRect(QNo).X = Tra33QRect(Tra332Q.TakuMoji2).X
                        Tra33HRect(QNo).Y = Tra33QRect(Tra332Q.TakuMoji2).Y + Tra33QRect(Tra332Q.TakuMoji2).Height

                        QNo = Tra332Q.TakuMoji3
                        Tra33QRect(QNo).X = 511
                        Tra33QRect(QNo).Y = 195
                        Tra33QRect(QNo).Width = Tra33QBMP(2).Width
                        Tra33QRect(QNo).Height = Tra33QBMP(2).Height

                        QNo = Tra332H.Take3
                        Tra33HRect(QNo).Width = Me.Width
                        Tra33HRect(QNo).Height = 40
                        Tra33HRect(QNo).X = Tra33QRect(Tra332Q.TakuMoji3).X
                        Tra33HRect(QNo).Y = Tra33QRect(Tra332Q.TakuMoji3).Y + Tra33QRect(Tra332Q.TakuMoji3).Height

                End Select
        End Select


        '※リプレイボタン
        Tra33ReplayRect.X = 332
        Tra33ReplayRect.Y = 395
        Tra33ReplayRect.Width = Tra33ReplayBMP.Width
        Tra33ReplayRect.Height = Tra33ReplayBMP.Height
        'タイマー
        Tra33RimitTimeRect.X = 304
        Tra33RimitTimeRect.Y = 474
        ' The timer rect is sized from the second timer bitmap, not the first.
        Tra33RimitTimeRect.Width = Tra33RimitTimeBMP(1).Width
        Tra33RimitTimeRect.Height = Tra33RimitTimeBMP(1).Height

        ' TraRimtTimeInt ends this method equal to the timer's width, replacing the 0 set at the
        ' top; with a 200-wide bitmap it is 200. This line has to follow the sizing of the timer
        ' rect.
        TraRimtTimeInt = Tra33RimitTimeRect.Width

        'レベルメーター
        Select Case Tra51NowLvInt
            ' The level mapping is the same as on the other two screens, but this meter uses the
            ' fixed point (614, 27) rather than a position computed from the control width.
            Case 0
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv1
            Case 1
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv2
            Case 2
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv3
            Case 3
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv4
            Case 4
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv5
            Case 5
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv5
            Case Else
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv0
        End Select
        Tra51LvMeterRect.Width = Tra51LvMeterBMP.Width
        Tra51LvMeterRect.Height = Tra51LvMeterBMP.Height
        Tra51LvMeterRect.X = 614
        Tra51LvMeterRect.Y = 27

        ' The three answer flags are cleared, one for each of the up to three answer buttons.
        For i As Integer = 0 To 2
            TraQaSW(i) = False
        Next i

        TraTrackValue = 0

        ' TraPichcont runs after the answer flags and TraTrackValue are reset, so it sees the
        ' cleared values.
        TraPichcont()

        Me.Invalidate()

        ' 5-3 runs without background music: the Bgm1 track started by 5-1 or 5-2 is stopped once
        ' the repaint is queued.
        StopSound(SoundBuffer.Bgm1)


    End Sub

#End Region

#End Region

End Class
