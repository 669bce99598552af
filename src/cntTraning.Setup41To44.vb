' Four setup routines prepare the index screens for modes 41 to 44 of this training control. Each
' one starts with TraIndexSet and a background bitmap, then loads resource bitmaps into shared
' fields and places rectangles from fixed coordinates and bitmap sizes. The category, class,
' mark-count and choice-count fields (TraCategoryInt, TraClassInt, TraMaruNoInt and Tra33qTaku)
' must already hold values, because they select which variants are loaded. ModeSet41 also reads
' study dates and completion flags from gUserDB. Each routine calls Invalidate only after every
' field is set, so the next repaint sees a complete layout, and then starts, stops or plays sound.
Imports System.Math
Imports System.Threading
Imports System.Web
Imports AxWMPLib
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Sets up the index screen: the background, three category list buttons, six dated sub-buttons
    ''' in two columns, their completion marks, and a completion flag for every category. Category 3
    ''' uses its own background and button images.
    ''' </summary>
    Private Sub ModeSet41() 'index 基礎 3.4 Bakpic
        Dim MyTool_flag As Boolean
        Dim int1 As Integer
        Dim int2 As Integer
        Dim TraListBmp As Bitmap
        Dim TraDateTime1 As DateTime
        Dim TraDateTime2 As DateTime

        TraIndexSet()
        If TraCategoryInt = 3 Then
            BakpicBmp = My.Resources._3_1_4_bak
        Else
            BakpicBmp = My.Resources._3_1_bak

        End If



        '横スクロールの設定
        TraIndexRect.Width = Me.Width
        ' The index strip spans the full control width, 48 px high at (8,4).
        TraIndexRect.Height = 48
        TraIndexRect.X = 8
        TraIndexRect.Y = 4

        TraMenuBmp = My.Resources._4_1_menu
        TraMenuRect.Width = TraMenuBmp.Width
        TraMenuRect.Height = TraMenuBmp.Height
        TraMenuRect.X = 8
        TraMenuRect.Y = 26

        'ボタン

        Tra31ListBmp(1) = My.Resources._4_1_list_1_def
        ' Every row starts with its default image. The Select below then gives the current
        ' category's row its "ent" image and copies that row's default into slot 0. For example,
        ' category 2 gives slot 2 list_2_ent and slot 0 list_2_def. A category outside 1 to 3 is
        ' treated like category 1.
        Tra31ListBmp(2) = My.Resources._4_1_list_2_def
        Tra31ListBmp(3) = My.Resources._4_1_list_3_def

        Select Case TraCategoryInt
            Case 1 'Stype = 1 '機能語彙チェック
                Tra31ListBmp(1) = My.Resources._4_1_list_1_ent
                Tra31ListBmp(0) = My.Resources._4_1_list_1_def
            Case 2 'Stype = 1 '機能語彙チェック
                Tra31ListBmp(2) = My.Resources._4_1_list_2_ent
                Tra31ListBmp(0) = My.Resources._4_1_list_2_def
            Case 3
                Tra31ListBmp(3) = My.Resources._4_1_list_3_ent
                Tra31ListBmp(0) = My.Resources._4_1_list_3_def
            Case Else
                Tra31ListBmp(1) = My.Resources._4_1_list_1_ent
                Tra31ListBmp(0) = My.Resources._4_1_list_1_def
        End Select

        'ButtnRect
        '1
        Tra31ListRect(0).X = 624
        Tra31ListRect(0).Y = 32
        ' Slot 0 is sized from Tra31ListBmp(0), so it depends on the Select above having filled
        ' that slot.
        Tra31ListRect(0).Width = Tra31ListBmp(0).Width
        Tra31ListRect(0).Height = Tra31ListBmp(0).Height

        '1
        Tra31ListRect(1).X = 24
        ' List rows 1 to 3 stack 32 px apart at y = 74, 106 and 138, all at x = 24.
        Tra31ListRect(1).Y = 74
        Tra31ListRect(1).Width = Tra31ListBmp(1).Width
        Tra31ListRect(1).Height = Tra31ListBmp(1).Height
        '2
        Tra31ListRect(2).X = 24
        Tra31ListRect(2).Y = 106
        Tra31ListRect(2).Width = Tra31ListBmp(2).Width
        Tra31ListRect(2).Height = Tra31ListBmp(2).Height
        '3
        Tra31ListRect(3).X = 24
        Tra31ListRect(3).Y = 138
        Tra31ListRect(3).Width = Tra31ListBmp(3).Width
        Tra31ListRect(3).Height = Tra31ListBmp(3).Height

        ' TraListBmp is only used to size the three mark rectangles. They all share its size and
        ' sit at x = 272 on the same rows as list buttons 1 to 3.
        TraListBmp = My.Resources._3_1_sakura_off

        Tra31ListMarkRect(0).X = 272                   '30～32番と０の譜表マーク
        Tra31ListMarkRect(0).Y = 74
        Tra31ListMarkRect(0).Width = TraListBmp.Width
        Tra31ListMarkRect(0).Height = TraListBmp.Height

        Tra31ListMarkRect(1).X = 272                   '40～42番と０の譜表マーク
        Tra31ListMarkRect(1).Y = 106
        Tra31ListMarkRect(1).Width = TraListBmp.Width
        Tra31ListMarkRect(1).Height = TraListBmp.Height

        Tra31ListMarkRect(2).X = 272                   '50～52番と０の譜表マーク
        Tra31ListMarkRect(2).Y = 138
        Tra31ListMarkRect(2).Width = TraListBmp.Width
        Tra31ListMarkRect(2).Height = TraListBmp.Height

        redNijyumaruBMP = My.Resources.Nijyu_Maru '赤の二重丸
        whNijyumaruBMP = My.Resources.Nijyu_Maru_def       '白の二重丸
        '***************
        '2.1
        '3.4

        If TraCategoryInt = 3 Then
            ' For category 3, slot 2 keeps daybtn3 and the other five slots use Fukubtn1. For
            ' other categories both columns repeat daybtn1, daybtn2, daybtn3.
            Tra31subBMP(0) = My.Resources._3_1_Fukubtn1_def
            Tra31subBMP(1) = My.Resources._3_1_Fukubtn1_def
            Tra31subBMP(2) = My.Resources._3_1_daybtn3_def
            Tra31subBMP(3) = My.Resources._3_1_Fukubtn1_def
            Tra31subBMP(4) = My.Resources._3_1_Fukubtn1_def
            Tra31subBMP(5) = My.Resources._3_1_Fukubtn1_def
        Else
            Tra31subBMP(0) = My.Resources._3_1_daybtn1_def
            Tra31subBMP(1) = My.Resources._3_1_daybtn2_def
            Tra31subBMP(2) = My.Resources._3_1_daybtn3_def
            Tra31subBMP(3) = My.Resources._3_1_daybtn1_def
            Tra31subBMP(4) = My.Resources._3_1_daybtn2_def
            Tra31subBMP(5) = My.Resources._3_1_daybtn3_def
        End If

        ' Tra31subStr(0) is only assigned for categories 1 to 3; any other value leaves its
        ' previous text in place.
        Select Case TraCategoryInt
            Case 1
                Tra31subStr(0) = My.Resources.TraKaisetuSiin1Str   '機能語彙チェック
            Case 2
                Tra31subStr(0) = My.Resources.TraKaisetuSiin4Str   '機能語彙チェック
            Case 3
                Tra31subStr(0) = My.Resources.TraKaisetuSiinFstr   '機能語彙チェック
        End Select

        ' New DateTime() is DateTime.MinValue and acts as the "no date" sentinel. A stored day
        ' equal to it shows "－"; any other day is formatted as four-digit year, month and day
        ' separated by dots.
        TraDateTime2 = New DateTime()
        ' CDate converts whatever GetStudyDay returns, and a value it cannot convert raises an
        ' exception. Slots 1 to 3 pass 0 as the second argument with rows 1 to 3 last.
        TraDateTime1 = CDate(gUserDB.GetStudyDay(0, 0, 2, TraCategoryInt, 1)) '授業の一重丸
        If TraDateTime1 = TraDateTime2 Then
            Tra31subStr(1) = "－"
        Else
            Tra31subStr(1) = TraDateTime1.ToString("yyyy.MM.dd")
        End If

        TraDateTime1 = CDate(gUserDB.GetStudyDay(0, 0, 2, TraCategoryInt, 2))
        If TraDateTime1 = TraDateTime2 Then
            Tra31subStr(2) = "－"
        Else
            Tra31subStr(2) = TraDateTime1.ToString("yyyy.MM.dd")
        End If

        TraDateTime1 = CDate(gUserDB.GetStudyDay(0, 0, 2, TraCategoryInt, 3))
        If TraDateTime1 = TraDateTime2 Then
            Tra31subStr(3) = "－"
        Else
            Tra31subStr(3) = TraDateTime1.ToString("yyyy.MM.dd")
        End If

        ' Slots 4 to 6 repeat rows 1 to 3 with the second argument set to 1. Call (0,k) fills slot
        ' k and call (1,k) fills slot k+3.
        TraDateTime1 = CDate(gUserDB.GetStudyDay(0, 1, 2, TraCategoryInt, 1))
        If TraDateTime1 = TraDateTime2 Then
            Tra31subStr(4) = "－"
        Else
            Tra31subStr(4) = TraDateTime1.ToString("yyyy.MM.dd")
        End If

        TraDateTime1 = CDate(gUserDB.GetStudyDay(0, 1, 2, TraCategoryInt, 2))
        If TraDateTime1 = TraDateTime2 Then
            Tra31subStr(5) = "－"
        Else
            Tra31subStr(5) = TraDateTime1.ToString("yyyy.MM.dd")
        End If

        TraDateTime1 = CDate(gUserDB.GetStudyDay(0, 1, 2, TraCategoryInt, 3))
        If TraDateTime1 = TraDateTime2 Then
            Tra31subStr(6) = "－"
        Else
            Tra31subStr(6) = TraDateTime1.ToString("yyyy.MM.dd")
        End If
        ' Target icons are only laid out outside category 3. The loop places eight icons (0 to 7)
        ' on one row at y = &H50 (80). Each X is &H1A8 (424) plus icon 0's width times the index,
        ' so with a 40 px icon 0, icon 3 sits at 544. Every icon is spaced by icon 0's width, even
        ' though each is sized from its own bitmap. TargtIocnSet must leave entries 0 to 7 of
        ' TraTargetIconBMP loaded.
        If (TraCategoryInt <> 3) Then
            TargtIocnSet()
            For int2 = 0 To &H7 Step 1
                int1 = int2
                TraTargetIconRect(int1).X = &H1A8 + (TraTargetIconBMP(0).Width * int2)
                TraTargetIconRect(int1).Y = &H50
                TraTargetIconRect(int1).Width = TraTargetIconBMP(int2).Width
                TraTargetIconRect(int1).Height = TraTargetIconBMP(int2).Height
            Next int2
        End If


        ' Slot 0 is a fixed 400 x 300 area rather than being sized from a bitmap.
        Tra31subRect(0).X = 352
        Tra31subRect(0).Y = 114
        Tra31subRect(0).Height = 300
        Tra31subRect(0).Width = 400

        '１
        Tra31subRect(1).X = 351
        ' Sub-button rectangles are 1-based while bitmaps are 0-based. Rectangles k and k+3 both
        ' take the size of Tra31subBMP(k-1), in columns x = 351 and x = 580 at y = 325, 385 and
        ' 445. Bitmaps 3 to 5 are never used for sizing.
        Tra31subRect(1).Y = 325
        Tra31subRect(1).Width = Tra31subBMP(0).Width
        Tra31subRect(1).Height = Tra31subBMP(0).Height

        '２
        Tra31subRect(2).X = 351
        Tra31subRect(2).Y = 385
        Tra31subRect(2).Width = Tra31subBMP(1).Width
        Tra31subRect(2).Height = Tra31subBMP(1).Height

        '３
        Tra31subRect(3).X = 351
        Tra31subRect(3).Y = 445
        Tra31subRect(3).Width = Tra31subBMP(2).Width
        Tra31subRect(3).Height = Tra31subBMP(2).Height

        '4
        Tra31subRect(4).X = 580
        Tra31subRect(4).Y = 325
        Tra31subRect(4).Width = Tra31subBMP(0).Width
        Tra31subRect(4).Height = Tra31subBMP(0).Height

        '５
        Tra31subRect(5).X = 580
        Tra31subRect(5).Y = 385
        Tra31subRect(5).Width = Tra31subBMP(1).Width
        Tra31subRect(5).Height = Tra31subBMP(1).Height

        '６
        Tra31subRect(6).X = 580
        Tra31subRect(6).Y = 445
        Tra31subRect(6).Width = Tra31subBMP(2).Width
        Tra31subRect(6).Height = Tra31subBMP(2).Height

        'クリックして決定ボタンNavi
        TraNaviBMP = My.Resources.ClickBtnNavi

        TraNaviRect.X = 464
        TraNaviRect.Y = 506
        TraNaviRect.Width = TraNaviBMP.Width
        TraNaviRect.Height = TraNaviBMP.Height

        ' Completion flags for the six sub-buttons use the same argument mapping as the dates
        ' above, plus a trailing 1.
        MyTool_flag = gUserDB.CheckStudyDayFlag(0, 0, 2, TraCategoryInt, 1, 1)
        TraNijyumaruCompleteSW_BOX(1) = MyTool_flag

        MyTool_flag = gUserDB.CheckStudyDayFlag(0, 0, 2, TraCategoryInt, 2, 1)
        TraNijyumaruCompleteSW_BOX(2) = MyTool_flag

        MyTool_flag = gUserDB.CheckStudyDayFlag(0, 0, 2, TraCategoryInt, 3, 1)
        TraNijyumaruCompleteSW_BOX(3) = MyTool_flag

        MyTool_flag = gUserDB.CheckStudyDayFlag(0, 1, 2, TraCategoryInt, 1, 1)
        TraNijyumaruCompleteSW_BOX(4) = MyTool_flag

        MyTool_flag = gUserDB.CheckStudyDayFlag(0, 1, 2, TraCategoryInt, 2, 1)
        TraNijyumaruCompleteSW_BOX(5) = MyTool_flag

        MyTool_flag = gUserDB.CheckStudyDayFlag(0, 1, 2, TraCategoryInt, 3, 1)
        TraNijyumaruCompleteSW_BOX(6) = MyTool_flag

        '身になる丸と知度になる〇ついているかチェック
        int2 = 0
        '身になる
        For int1 = 1 To 3
            ' The whole-category flags are recomputed for all three categories, whatever the
            ' current category. Category 1 counts its flags over both second-argument values and
            ' rows 1 to 3, and is complete only when all six are set.
            MyTool_flag = gUserDB.CheckStudyDayFlag(0, 0, 2, 1, int1, 1)
            If MyTool_flag Then
                int2 += 1
            End If
        Next

        '知度になる
        For int1 = 1 To 3
            MyTool_flag = gUserDB.CheckStudyDayFlag(0, 1, 2, 1, int1, 1)
            If MyTool_flag Then int2 += 1
        Next

        If int2 = 6 Then '身になる丸と知度になる〇すべてついてるか
            TraCategoryCompleteSW_BOX(0) = True
        Else
            TraCategoryCompleteSW_BOX(0) = False

        End If

        ' Category 2 uses the same six-flag count as category 1.
        int2 = 0
        '身になる
        For int1 = 1 To 3
            MyTool_flag = gUserDB.CheckStudyDayFlag(0, 0, 2, 2, int1, 1)
            If MyTool_flag Then
                int2 += 1
            End If
        Next

        '知度になる
        For int1 = 1 To 3
            MyTool_flag = gUserDB.CheckStudyDayFlag(0, 1, 2, 2, int1, 1)
            If MyTool_flag Then int2 += 1
        Next

        If int2 = 6 Then '身になる丸と知度になる〇すべてついてるか
            TraCategoryCompleteSW_BOX(1) = True
        Else
            TraCategoryCompleteSW_BOX(1) = False

        End If


        ' Category 3 checks only row 1 under each second-argument value, so only two flags exist
        ' and its threshold is 2 rather than 6.
        int2 = 0
        '身になる
        MyTool_flag = gUserDB.CheckStudyDayFlag(0, 0, 2, 3, 1, 1)
        If MyTool_flag Then
            int2 += 1
        End If

        '知度になる
        MyTool_flag = gUserDB.CheckStudyDayFlag(0, 1, 2, 3, 1, 1)
        If MyTool_flag Then int2 += 1


        If int2 = 2 Then '身になる丸と知度になる〇すべてついてるか
            TraCategoryCompleteSW_BOX(2) = True
        Else
            TraCategoryCompleteSW_BOX(2) = False

        End If
        ' Repaint is requested only after every rectangle, string and flag is set, and then the
        ' menu BGM starts on the Bgm1 buffer.
        Me.Invalidate()
        PlaySound(BGMWavFolderStr & "4menu3Dr.wav", SoundBuffer.Bgm1, True, -1)
    End Sub

    ''' <summary>
    ''' Sets up the start screen. It picks the menu, class and mark-count images, places the male,
    ''' female and start buttons, and resets the question counter and the ten TraSeiHiBox entries.
    ''' </summary>
    Private Sub ModeSet42() 'index 日常的 2.2 2.3

        TraIndexSet()
        If TraCategoryInt = 3 Then
            BakpicBmp = My.Resources._3_2_2_bak
        Else
            BakpicBmp = My.Resources._3_2_bak
        End If

        'メニュー
        Select Case TraCategoryInt
            Case 1
                TraMenuBmp = My.Resources._4_2_menu1
            Case 2
                TraMenuBmp = My.Resources._4_2_menu2
            Case 3
                TraMenuBmp = My.Resources._4_2_menu3
            Case Else
                TraMenuBmp = My.Resources._4_2_menu1
        End Select
        TraMenuRect.Width = TraMenuBmp.Width
        TraMenuRect.Height = TraMenuBmp.Height
        TraMenuRect.X = 8
        TraMenuRect.Y = 26

        ' Only class values 1 and 2 are handled; any other value leaves TramenuClassBMP holding
        ' whatever it had before.
        Select Case TraClassInt
            Case 1    'classIndex=1 TraClassIndex=1　授業
                TramenuClassBMP = My.Resources._3_2_jutan
            Case 2
                TramenuClassBMP = My.Resources._3_2_kihon
        End Select

        ' A mark count outside 1 to 3 falls back to the one-mark image, so a bitmap is always
        ' chosen.
        Select Case TraMaruNoInt
            Case 1
                TramenuMaruNoBMP = My.Resources._3_2_maruNo1
            Case 2
                TramenuMaruNoBMP = My.Resources._3_2_maruNo2
            Case 3
                TramenuMaruNoBMP = My.Resources._3_2_maruNo3
            Case Else
                TramenuMaruNoBMP = My.Resources._3_2_maruNo1
        End Select

        '性のBMP
        Tra32StartMBMP = My.Resources._3_2_dansei_def
        Tra32StartFBMP = My.Resources._3_2_jyosei_def
        Tra322StartBMP = My.Resources._3_2_2_start_def


        '性の場所
        Tra32StartMRect.X = 156
        Tra32StartMRect.Y = 189
        Tra32StartMRect.Width = Tra32StartMBMP.Width
        Tra32StartMRect.Height = Tra32StartMBMP.Height

        ' The male and female buttons share the row y = 189 at x = 156 and x = 406; the start
        ' button sits below them at (270,238).
        Tra32StartFRect.X = 406
        Tra32StartFRect.Y = 189
        Tra32StartFRect.Width = Tra32StartFBMP.Width
        Tra32StartFRect.Height = Tra32StartFBMP.Height

        Tra322StartRect.X = 270
        Tra322StartRect.Y = 238
        Tra322StartRect.Width = Tra322StartBMP.Width
        Tra322StartRect.Height = Tra322StartBMP.Height

        Tra33qcnt = 0

        Dim TraSeiHiBoxCnt As Integer
        ' Indices 0 to 9 are written, so TraSeiHiBox must hold at least ten entries.
        For TraSeiHiBoxCnt = 0 To 9 Step 1
            TraSeiHiBox(TraSeiHiBoxCnt) = ""
        Next

        Me.Invalidate()
        PlaySound(BGMWavFolderStr & "5menu4Dr.wav", SoundBuffer.Bgm1, True, -1)
    End Sub

    ''' <summary>
    ''' Sets up the question screen. It loads the answer, replay, timer and counter images, places
    ''' two or three answer buttons by class and choice count, sizes the timer bar, clears three
    ''' answer switches, stops the BGM and starts track 0 through TraPichcont.
    ''' </summary>
    Private Sub ModeSet43() 'index 関係語彙 3.3.1 4.1 Bakpic
        TraIndexSet()

        ' TraRimtTimeInt is set to 0 here and then set to the timer bar's width near the end of
        ' this method.
        TraRimtTimeInt = 0
        BakpicBmp = My.Resources._3_3_1_bak

        '状態０：基本状態
        '状態１：操作者がカテゴリーボックスを指した状態[1-5]
        '状態２：カテゴリーボックスを指していない状態
        '状態３：ついタイマーによって表示を変えることができる状態
        '状態４：操作者が決定ボタンを指した状態

        'ボタン
        '打ち間違い、はじめからNG
        Tra33ReplayBMP = My.Resources._3_3_1_Replay_def 'ボタン１「はじめから」
        '進行時間
        Tra33RimitTimeBMP(0) = My.Resources._3_3_1_RimitTimerE '英語
        ' Two timer images are loaded, but the timer rectangle below is sized from index 1 only.
        Tra33RimitTimeBMP(1) = My.Resources._3_3_1_RimitTimerF
        'ボタン2×3
        Tra33QBMP(0) = My.Resources._3_3_1_Abutton_def
        Tra33QBMP(1) = My.Resources._3_3_1_Abutton_def
        Tra33QBMP(2) = My.Resources._3_3_1_Abutton_def

        '問題数の数
        Tra33qcntBMP = My.Resources._3_3_qcnt

        Select Case TraMaruNoInt '丸の数
            Case 1
                TramenuMaruNoBMP = My.Resources._3_2_maruNo1
            Case 2
                TramenuMaruNoBMP = My.Resources._3_2_maruNo2
            Case 3
                TramenuMaruNoBMP = My.Resources._3_2_maruNo3
            Case Else
                TramenuMaruNoBMP = My.Resources._3_2_maruNo1
        End Select

        '丸　当たった
        MaruBmp = My.Resources.TraQmaru
        BatuBmp = My.Resources.TraQbatu

        '問題数
        Tra33qcntBMP = My.Resources._3_3_qcnt
        ' The base counter rectangle placed here at &H27B (635), 26 is reassigned near the end of
        ' this method to &H27C (636), &H17 (23). Those later values are the ones that remain.
        TraQcntBaseRect.X = &H27B
        TraQcntBaseRect.Y = 26
        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height

        ' The counter digits sit at &H2F4 (756), &H21 (33), sized from the same counter bitmap.
        TraQcntRect(0).X = &H2F4
        TraQcntRect(0).Y = &H21                                    '問題数の表示場所
        TraQcntRect(0).Width = Tra33qcntBMP.Width
        TraQcntRect(0).Height = Tra33qcntBMP.Height

        Select Case TraClassInt
            Case 1  '授業
                '操作者Qボタン
                '選択肢の数で表示場所が異なる
                Select Case Tra33qTaku
                    ' The choice count decides the layout. With 2 choices the buttons sit at x =
                    ' 200 and 415; with 3 they sit at x = 113, 312 and 511, all at y = 195. Any
                    ' other count leaves Tra33QRect unchanged. Each Tra33HRect starts at its
                    ' button's X, directly under the button (Y = 195 + button height), and spans
                    ' the control width.
                    Case 2
                        Tra33QRect(0).X = 200
                        Tra33QRect(0).Y = 195
                        Tra33QRect(0).Width = Tra33QBMP(0).Width
                        Tra33QRect(0).Height = Tra33QBMP(0).Height
                        Tra33HRect(0).Width = Me.Width
                        Tra33HRect(0).Height = 40
                        Tra33HRect(0).X = Tra33QRect(0).X
                        Tra33HRect(0).Y = Tra33QRect(0).Y + Tra33QRect(0).Height
                        Tra33QRect(1).X = 415
                        Tra33QRect(1).Y = 195
                        Tra33QRect(1).Width = Tra33QBMP(1).Width
                        Tra33QRect(1).Height = Tra33QBMP(1).Height
                        Tra33HRect(1).Width = Me.Width
                        Tra33HRect(1).Height = 40
                        Tra33HRect(1).X = Tra33QRect(1).X
                        Tra33HRect(1).Y = Tra33QRect(1).Y + Tra33QRect(1).Height
                    Case 3
                        Tra33QRect(0).X = 113
                        Tra33QRect(0).Y = 195
                        Tra33QRect(0).Width = Tra33QBMP(0).Width
                        Tra33QRect(0).Height = Tra33QBMP(0).Height
                        Tra33HRect(0).Width = Me.Width
                        Tra33HRect(0).Height = 40
                        Tra33HRect(0).X = Tra33QRect(0).X
                        Tra33HRect(0).Y = Tra33QRect(0).Y + Tra33QRect(0).Height
                        Tra33QRect(1).X = 312
                        Tra33QRect(1).Y = 195
                        Tra33QRect(1).Width = Tra33QBMP(1).Width
                        Tra33QRect(1).Height = Tra33QBMP(1).Height
                        Tra33HRect(1).Width = Me.Width
                        ' In class 1 with three choices, the second and third strips are 80 px
                        ' high while the first stays 40 px. In class 2 all three strips are 40 px.
                        Tra33HRect(1).Height = 80
                        Tra33HRect(1).X = Tra33QRect(1).X
                        Tra33HRect(1).Y = Tra33QRect(1).Y + Tra33QRect(1).Height
                        Tra33QRect(2).X = 511
                        Tra33QRect(2).Y = 195
                        Tra33QRect(2).Width = Tra33QBMP(2).Width
                        Tra33QRect(2).Height = Tra33QBMP(2).Height
                        Tra33HRect(2).Width = Me.Width
                        Tra33HRect(2).Height = 80
                        Tra33HRect(2).X = Tra33QRect(2).X
                        Tra33HRect(2).Y = Tra33QRect(2).Y + Tra33QRect(2).Height
                End Select

                ' The replay button is at y = 371 in class 1 and y = 395 in class 2. Any other
                ' class value leaves its rectangle unchanged.
                Tra33ReplayRect.X = 332 '再度回答場所
                Tra33ReplayRect.Y = 371
                Tra33ReplayRect.Width = Tra33ReplayBMP.Width
                Tra33ReplayRect.Height = Tra33ReplayBMP.Height

            Case 2  '生活
                '音声コーチボタン
                Tra33MusikuiRect.X = CInt(Me.Width / 2)
                Tra33MusikuiRect.Y = 138
                Tra33MusikuiRect.Width = CInt(Me.Width / 2)
                Tra33MusikuiRect.Height = 40
                '表示場所
                Select Case Tra33qTaku
                    Case 2
                        '2このQボタン BMP
                        Tra33QBMP(0) = My.Resources._3_3_1_Abutton_def
                        Tra33QBMP(1) = My.Resources._3_3_1_Abutton_def
                        Tra33QRect(0).X = 200
                        Tra33QRect(0).Y = 195
                        Tra33QRect(0).Width = Tra33QBMP(0).Width
                        Tra33QRect(0).Height = Tra33QBMP(0).Height
                        Tra33QRect(1).X = 415
                        Tra33QRect(1).Y = 195
                        Tra33QRect(1).Width = Tra33QBMP(1).Width
                        Tra33QRect(1).Height = Tra33QBMP(1).Height
                        Tra33HRect(0).Width = Me.Width
                        Tra33HRect(0).Height = 40
                        Tra33HRect(0).X = Tra33QRect(0).X
                        Tra33HRect(0).Y = Tra33QRect(0).Y + Tra33QRect(0).Height
                        Tra33HRect(1).Width = Me.Width
                        Tra33HRect(1).Height = 40
                        Tra33HRect(1).X = Tra33QRect(1).X
                        Tra33HRect(1).Y = Tra33QRect(1).Y + Tra33QRect(1).Height
                    Case 3
                        '3このQボタン BMP
                        Tra33QBMP(0) = My.Resources._3_3_1_Abutton_def
                        Tra33QBMP(1) = My.Resources._3_3_1_Abutton_def
                        Tra33QBMP(2) = My.Resources._3_3_1_Abutton_def
                        Tra33QRect(0).X = 113
                        Tra33QRect(0).Y = 195
                        Tra33QRect(0).Width = Tra33QBMP(0).Width
                        Tra33QRect(0).Height = Tra33QBMP(0).Height
                        Tra33HRect(0).Width = Me.Width
                        Tra33HRect(0).Height = 40
                        Tra33HRect(0).X = Tra33QRect(0).X
                        Tra33HRect(0).Y = Tra33QRect(0).Y + Tra33QRect(0).Height
                        Tra33QRect(1).X = 312
                        Tra33QRect(1).Y = 195
                        Tra33QRect(1).Width = Tra33QBMP(1).Width
                        Tra33QRect(1).Height = Tra33QBMP(1).Height
                        Tra33HRect(1).Width = Me.Width
                        Tra33HRect(1).Height = 40
                        Tra33HRect(1).X = Tra33QRect(1).X
                        Tra33HRect(1).Y = Tra33QRect(1).Y + Tra33QRect(1).Height
                        Tra33QRect(2).X = 511
                        Tra33QRect(2).Y = 195
                        Tra33QRect(2).Width = Tra33QBMP(2).Width
                        Tra33QRect(2).Height = Tra33QBMP(2).Height
                        Tra33HRect(2).Width = Me.Width
                        Tra33HRect(2).Height = 40
                        Tra33HRect(2).X = Tra33QRect(2).X
                        Tra33HRect(2).Y = Tra33QRect(2).Y + Tra33QRect(2).Height
                End Select

                'reprayRect
                Tra33ReplayRect.X = 332 '再度回答場所
                Tra33ReplayRect.Y = 395
                Tra33ReplayRect.Width = Tra33ReplayBMP.Width
                Tra33ReplayRect.Height = Tra33ReplayBMP.Height
        End Select
        '問題数
        '一ページに何題
        TraQcntBaseRect.X = &H27C
        TraQcntBaseRect.Y = &H17
        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height
        '残り、カレント問題

        Tra33RimitTimeRect.X = 304
        ' The timer bar sits at (304,474) and is sized from the second timer bitmap.
        Tra33RimitTimeRect.Y = 474
        Tra33RimitTimeRect.Width = Tra33RimitTimeBMP(1).Width
        Tra33RimitTimeRect.Height = Tra33RimitTimeBMP(1).Height

        ' The remaining-time value starts at the bar's full pixel width.
        TraRimtTimeInt = Tra33RimitTimeRect.Width
        'レクト作って、サイズは常に変わる。
        Dim TraIntTimeCnt As Integer
        ' Clears the three TraQaSW entries (0 to 2), one per possible answer button.
        For TraIntTimeCnt = 0 To 2 Step 1
            TraQaSW(TraIntTimeCnt) = False

        Next TraIntTimeCnt

        Me.Invalidate()
        ' Unlike modes 41 and 42, this mode stops the BGM. Track value 0 is set before TraPichcont
        ' is called.
        StopSound(SoundBuffer.Bgm1)
        TraTrackValue = 0   '最初の音源
        TraPichcont()

    End Sub

    ''' <summary>
    ''' Sets up the sentence-pattern screen. It places the voice-coach button, the question counter
    ''' and a row of target icons, plays a coach sound effect and starts Timer1.
    ''' </summary>
    Private Sub ModeSet44() 'index 文章パターン　3.4 Bakpic　comme
        '処理
        Tra34VoiceCochBMP = My.Resources._3_4_voicecoch_def
        TraIndexSet()
        BakpicBmp = My.Resources._3_4_bak

        '横スクロールの設定
        '以下個別にきめる
        '音声コーチボタン横スクロールではない
        Tra34VoiceCochRect.X = 279
        ' The voice-coach button is fixed at (279,296), not part of the scrolling strip.
        Tra34VoiceCochRect.Y = 296
        Tra34VoiceCochRect.Width = Tra34VoiceCochBMP.Width
        Tra34VoiceCochRect.Height = Tra34VoiceCochBMP.Height

        '問題数表示場所BMP
        Tra33qcntBMP = My.Resources._3_3_qcnt
        ' These counter rectangles match the first values ModeSet43 assigns: base at (635,26) and
        ' digits at (756,33).
        TraQcntBaseRect.X = &H27B
        TraQcntBaseRect.Y = 26
        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height

        '問題数の表示スクロール
        TraQcntRect(0).X = &H2F4
        TraQcntRect(0).Y = &H21                                    '問題数の表示場所
        TraQcntRect(0).Width = Tra33qcntBMP.Width
        TraQcntRect(0).Height = Tra33qcntBMP.Height

        'Targt表示場所
        TargtIocnSet()

        Dim ImtCnt As Integer
        Dim intIndex As Integer
        ' Unlike ModeSet41, the icon count comes from TraTargetIconCnt and the position from
        ' TraTargetIconBaseRect. A count of 0 skips the loop. Spacing again uses icon 0's width,
        ' so icon n sits at base X + n × width of icon 0.
        For ImtCnt = 0 To TraTargetIconCnt - 1 Step 1
            intIndex = ImtCnt
            TraTargetIconRect(intIndex).X = TraTargetIconBaseRect.X + (TraTargetIconBMP(0).Width * ImtCnt)
            TraTargetIconRect(intIndex).Y = TraTargetIconBaseRect.Y
            TraTargetIconRect(intIndex).Width = TraTargetIconBMP(ImtCnt).Width
            TraTargetIconRect(intIndex).Height = TraTargetIconBMP(ImtCnt).Height

        Next ImtCnt

        Me.Invalidate()
        ' The coach effect plays once on Se1 (the loop flag is False), rather than as looping BGM.
        PlaySound(SEWavFolderStr & "coach1.wav", SoundBuffer.Se1, False, -1)
        ' The counter is reset before Timer1 is enabled, so the first tick starts from 0.
        TraTime2cnt = 0
        Timer1.Enabled = True            '時間更新のタイマーを動かす
    End Sub

End Class
