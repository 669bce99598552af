' Two setup routines prepare the training control's menu screens by loading bitmaps, computing
' draw rectangles and filling strings and flags. Each then calls Invalidate and starts a
' background track on the Bgm1 buffer. ModeSet31 builds the category screen for TraCategoryInt: it
' highlights the current list entry, reads six dates and six completion flags from gUserDB (two
' groups of three), and records a whole-category completion flag for categories 1 to 5. ModeSet32
' builds the question-mode start screen from TraCategoryInt, TraClassInt and TraMaruNoInt and
' clears TraSeiHiBox. Both call TraIndexSet first and reset Tra33qcnt to 0.
Option Explicit On

Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    '======================================================================
    '訓練画面共通設定

    '======================================================================
    '訓練3-1画面初期設定

    '0:title0:タイトル
    '1:title1:旅行文
    '2:title2:夕景文
    '3:title3:映画文

    '0:選択項目:解説文

    '======================================================================
    '訓練カテゴリー完了フラグ

    Private Sub ModeSet31()
        '*******************************************
        'モード初期設定
        '*******************************************

        TraIndexSet()
        '共通コンテンツ

        If TraCategoryInt = 5 Then
            ' Only category 5 gets its own background; every other value, including one out of
            ' range, uses the default image.
            BakpicBmp = My.Resources._3_1_4_bak
        Else
            BakpicBmp = My.Resources._3_1_bak

        End If


        MaskpicBmp = My.Resources._3_5_2_Flont

        ' The index strip takes the control's width at the time of this call, so a later resize
        ' does not change it unless the setup runs again.
        TraIndexRect.Width = Width
        TraIndexRect.Height = 48
        TraIndexRect.X = 8
        TraIndexRect.Y = 4

        TraMenuBmp = My.Resources._3_1_menu

        TraMenuRect.Width = TraMenuBmp.Width
        TraMenuRect.Height = TraMenuBmp.Height
        TraMenuRect.X = 8
        TraMenuRect.Y = 26


        ' All five entries start with their default image. The Select then swaps the current
        ' category's slot for its highlighted image and copies that category's default image into
        ' slot 0. Any value outside 1 to 5 behaves like category 1.
        Tra31ListBmp(1) = My.Resources._3_1_list_1_def
        Tra31ListBmp(2) = My.Resources._3_1_list_2_def
        Tra31ListBmp(3) = My.Resources._3_1_list_3_def
        Tra31ListBmp(4) = My.Resources._3_1_list_4_def
        Tra31ListBmp(5) = My.Resources._3_1_list_5_def

        Select Case TraCategoryInt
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
                Tra31ListBmp(5) = My.Resources._3_1_list_5_ent
                Tra31ListBmp(0) = My.Resources._3_1_list_5_def
            Case Else
                Tra31ListBmp(1) = My.Resources._3_1_list_1_ent
                Tra31ListBmp(0) = My.Resources._3_1_list_1_def
        End Select

        Dim i, j, imax As Integer
        Dim bak As Bitmap
        Dim TrainingDay As Date
        Dim StudyDay As Date
        Dim flg As Boolean

        ' Slot 0 sits apart at the top right. Slots 1 to 5 form a column at x=24, spaced 32 pixels
        ' apart: y=74, 106, 138, 170 and 202.
        i = 0
        Tra31ListRect(i).X = 624
        Tra31ListRect(i).Y = 32
        Tra31ListRect(i).Width = Tra31ListBmp(0).Width
        Tra31ListRect(i).Height = Tra31ListBmp(0).Height

        j = 1
        Tra31ListRect(j).X = 24
        Tra31ListRect(j).Y = 74
        Tra31ListRect(j).Width = Tra31ListBmp(1).Width
        Tra31ListRect(j).Height = Tra31ListBmp(1).Height

        j = 2
        Tra31ListRect(j).X = 24
        Tra31ListRect(j).Y = 106
        Tra31ListRect(j).Width = Tra31ListBmp(2).Width
        Tra31ListRect(j).Height = Tra31ListBmp(2).Height

        j = 3
        Tra31ListRect(j).X = 24
        Tra31ListRect(j).Y = 138
        Tra31ListRect(j).Width = Tra31ListBmp(3).Width
        Tra31ListRect(j).Height = Tra31ListBmp(3).Height

        j = 4
        Tra31ListRect(j).X = 24
        Tra31ListRect(j).Y = 170
        Tra31ListRect(j).Width = Tra31ListBmp(4).Width
        Tra31ListRect(j).Height = Tra31ListBmp(4).Height

        j = 5
        Tra31ListRect(j).X = 24
        Tra31ListRect(j).Y = 202
        Tra31ListRect(j).Width = Tra31ListBmp(5).Width
        Tra31ListRect(j).Height = Tra31ListBmp(5).Height

        ' This bitmap is loaded only for its size. Mark rectangles 0 to 4 use the same y values as
        ' list rows 1 to 5, so the mark for list row n is at index n-1.
        bak = My.Resources._3_1_sakura_off

        i = 0
        Tra31ListMarkRect(i).X = 272
        Tra31ListMarkRect(i).Y = 74
        Tra31ListMarkRect(i).Width = bak.Width
        Tra31ListMarkRect(i).Height = bak.Height

        i = 1
        Tra31ListMarkRect(i).X = 272
        Tra31ListMarkRect(i).Y = 106
        Tra31ListMarkRect(i).Width = bak.Width
        Tra31ListMarkRect(i).Height = bak.Height

        i = 2
        Tra31ListMarkRect(i).X = 272
        Tra31ListMarkRect(i).Y = 138
        Tra31ListMarkRect(i).Width = bak.Width
        Tra31ListMarkRect(i).Height = bak.Height

        i = 3
        Tra31ListMarkRect(i).X = 272
        Tra31ListMarkRect(i).Y = 170
        Tra31ListMarkRect(i).Width = bak.Width
        Tra31ListMarkRect(i).Height = bak.Height

        i = 4
        Tra31ListMarkRect(i).X = 272
        Tra31ListMarkRect(i).Y = 202
        Tra31ListMarkRect(i).Width = bak.Width
        Tra31ListMarkRect(i).Height = bak.Height

        redNijyumaruBMP = My.Resources.Nijyu_Maru
        whNijyumaruBMP = My.Resources.Nijyu_Maru_def


        ' Category 5 uses one button image for every slot except 2, which keeps the same image as
        ' the other categories.
        If TraCategoryInt = 5 Then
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

        ' No Case Else: for any other category value, Tra31subStr(0) keeps whatever text it held
        ' before this call.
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
                Tra31subStr(0) = My.Resources.TraKaisetuBoinFstr
        End Select


        '訓練日
        '日付未登録（訓練未確定の一日）
        TrainingDay = New Date
        ' A default Date is the marker for a day with no recorded study; when the database returns
        ' it, the slot shows a dash. Otherwise the date is shown as a four-digit year, two-digit
        ' month and two-digit day joined by dots. The second argument is 0 for strings 1 to 3 and
        ' 1 for strings 4 to 6, and the fifth argument runs 1 to 3 within each group.
        StudyDay = gUserDB.GetStudyDay(0, 0, 1, TraCategoryInt, 1)

        If StudyDay = TrainingDay Then
            Tra31subStr(1) = "－"
        Else
            Tra31subStr(1) = StudyDay.ToString("yyyy.MM.dd")
        End If

        StudyDay = gUserDB.GetStudyDay(0, 0, 1, TraCategoryInt, 2)
        If StudyDay = TrainingDay Then
            Tra31subStr(2) = "－"
        Else
            Tra31subStr(2) = StudyDay.ToString("yyyy.MM.dd")
        End If

        StudyDay = gUserDB.GetStudyDay(0, 0, 1, TraCategoryInt, 3)
        If StudyDay = TrainingDay Then
            Tra31subStr(3) = "－"
        Else
            Tra31subStr(3) = StudyDay.ToString("yyyy.MM.dd")
        End If

        StudyDay = gUserDB.GetStudyDay(0, 1, 1, TraCategoryInt, 1)
        If StudyDay = TrainingDay Then
            Tra31subStr(4) = "－"
        Else
            Tra31subStr(4) = StudyDay.ToString("yyyy.MM.dd")
        End If

        StudyDay = gUserDB.GetStudyDay(0, 1, 1, TraCategoryInt, 2)
        If StudyDay = TrainingDay Then
            Tra31subStr(5) = "－"
        Else
            Tra31subStr(5) = StudyDay.ToString("yyyy.MM.dd")
        End If

        StudyDay = gUserDB.GetStudyDay(0, 1, 1, TraCategoryInt, 3)
        If StudyDay = TrainingDay Then
            Tra31subStr(6) = "－"
        Else
            Tra31subStr(6) = StudyDay.ToString("yyyy.MM.dd")
        End If

        ' Target icons are not set up for category 5. The horizontal step for every icon is icon
        ' 0's width: if that width is 40, icon 3 is at 424+3*40=544 and icon 7 at 704.
        If TraCategoryInt <> 5 Then

            TargtIocnSet()

            For i = 0 To 7
                TraTargetIconRect(i).X = 424 + TraTargetIconBMP(0).Width * i
                TraTargetIconRect(i).Y = 80
                TraTargetIconRect(i).Width = TraTargetIconBMP(i).Width
                TraTargetIconRect(i).Height = TraTargetIconBMP(i).Height

            Next
        End If

        ' Slot 0 has a fixed 400x300 size instead of a bitmap-derived one, because no Tra31subBMP
        ' entry is paired with it.
        i = 0
        Tra31subRect(i).X = 352
        Tra31subRect(i).Y = 114
        Tra31subRect(i).Height = 300
        Tra31subRect(i).Width = 400

        ' Rectangles 1 to 3 form the left column at x=351, and 4 to 6 the right column at x=580.
        ' Rows are 60 pixels apart at y=325, 385 and 445. Rectangles k and k+3 share the size of
        ' Tra31subBMP(k-1), which lines both columns up with date strings 1 to 6.
        i = 1
        Tra31subRect(i).X = 351
        Tra31subRect(i).Y = 325
        Tra31subRect(i).Width = Tra31subBMP(0).Width
        Tra31subRect(i).Height = Tra31subBMP(0).Height

        i = 2
        Tra31subRect(i).X = 351
        Tra31subRect(i).Y = 385
        Tra31subRect(i).Width = Tra31subBMP(1).Width
        Tra31subRect(i).Height = Tra31subBMP(1).Height

        i = 3
        Tra31subRect(i).X = 351
        Tra31subRect(i).Y = 445
        Tra31subRect(i).Width = Tra31subBMP(2).Width
        Tra31subRect(i).Height = Tra31subBMP(2).Height

        i = 4
        Tra31subRect(i).X = 580
        Tra31subRect(i).Y = 325
        Tra31subRect(i).Width = Tra31subBMP(0).Width
        Tra31subRect(i).Height = Tra31subBMP(0).Height

        i = 5
        Tra31subRect(i).X = 580
        Tra31subRect(i).Y = 385
        Tra31subRect(i).Width = Tra31subBMP(1).Width
        Tra31subRect(i).Height = Tra31subBMP(1).Height

        i = 6
        Tra31subRect(i).X = 580
        Tra31subRect(i).Y = 445
        Tra31subRect(i).Width = Tra31subBMP(2).Width
        Tra31subRect(i).Height = Tra31subBMP(2).Height


        TraNaviBMP = My.Resources.ClickBtnNavi
        TraNaviRect.X = 464
        TraNaviRect.Y = 506
        TraNaviRect.Width = TraNaviBMP.Width
        TraNaviRect.Height = TraNaviBMP.Height


        ' These use the same argument pattern as the date lookups, so flag n belongs to the same
        ' slot as Tra31subStr(n) and Tra31subRect(n).
        flg = gUserDB.CheckStudyDayFlag(0, 0, 1, TraCategoryInt, 1, 1)
        TraNijyumaruCompleteSW_BOX(1) = flg

        flg = gUserDB.CheckStudyDayFlag(0, 0, 1, TraCategoryInt, 2, 1)
        TraNijyumaruCompleteSW_BOX(2) = flg

        flg = gUserDB.CheckStudyDayFlag(0, 0, 1, TraCategoryInt, 3, 1)
        TraNijyumaruCompleteSW_BOX(3) = flg

        flg = gUserDB.CheckStudyDayFlag(0, 1, 1, TraCategoryInt, 1, 1)
        TraNijyumaruCompleteSW_BOX(4) = flg

        flg = gUserDB.CheckStudyDayFlag(0, 1, 1, TraCategoryInt, 2, 1)
        TraNijyumaruCompleteSW_BOX(5) = flg

        flg = gUserDB.CheckStudyDayFlag(0, 1, 1, TraCategoryInt, 3, 1)
        TraNijyumaruCompleteSW_BOX(6) = flg

        '旅行文　日課 
        imax = 0
        ' These totals ignore TraCategoryInt and pass a fixed category, so box indices 0 to 3
        ' always stand for categories 1 to 4, whichever category is open. A category counts as
        ' complete only when all six checks succeed; five out of six leaves it False.
        For i = 1 To 3
            flg = gUserDB.CheckStudyDayFlag(0, 0, 1, 1, i, 1)
            If flg = True Then
                imax = imax + 1
            End If
        Next

        For j = 1 To 3
            flg = gUserDB.CheckStudyDayFlag(0, 1, 1, 1, j, 1)
            If flg = True Then
                imax = imax + 1
            End If
        Next

        If imax = 6 Then
            TraCategoryCompleteSW_BOX(0) = True
        Else
            TraCategoryCompleteSW_BOX(0) = False
        End If
        '夕景文　日課
        imax = 0
        For i = 1 To 3
            flg = gUserDB.CheckStudyDayFlag(0, 0, 1, 2, i, 1)
            If flg = True Then
                imax = imax + 1
            End If
        Next

        For j = 1 To 3
            flg = gUserDB.CheckStudyDayFlag(0, 1, 1, 2, j, 1)
            If flg = True Then
                imax = imax + 1
            End If
        Next

        If imax = 6 Then
            TraCategoryCompleteSW_BOX(1) = True
        Else
            TraCategoryCompleteSW_BOX(1) = False
        End If
        '映画文　日課
        imax = 0
        For i = 1 To 3
            flg = gUserDB.CheckStudyDayFlag(0, 0, 1, 3, i, 1)
            If flg = True Then
                imax = imax + 1
            End If
        Next

        For j = 1 To 3
            flg = gUserDB.CheckStudyDayFlag(0, 1, 1, 3, j, 1)
            If flg = True Then
                imax = imax + 1
            End If
        Next

        If imax = 6 Then
            TraCategoryCompleteSW_BOX(2) = True
        Else
            TraCategoryCompleteSW_BOX(2) = False
        End If
        'ショート　日課
        imax = 0
        For i = 1 To 3
            flg = gUserDB.CheckStudyDayFlag(0, 0, 1, 4, i, 1)
            If flg = True Then
                imax = imax + 1
            End If
        Next

        For j = 1 To 3
            flg = gUserDB.CheckStudyDayFlag(0, 1, 1, 4, j, 1)
            If flg = True Then
                imax = imax + 1
            End If
        Next

        If imax = 6 Then
            TraCategoryCompleteSW_BOX(3) = True
        Else
            TraCategoryCompleteSW_BOX(3) = False
        End If

        '基礎練習

        imax = 0
        ' Category 5 checks only day 1 in each of the two groups, so its threshold is 2 rather
        ' than 6.
        flg = gUserDB.CheckStudyDayFlag(0, 0, 1, 5, 1, 1)
        If flg = True Then
            imax = imax + 1
        End If

        flg = gUserDB.CheckStudyDayFlag(0, 1, 1, 5, 1, 1)
        If flg = True Then
            imax = imax + 1
        End If

        If imax = 2 Then
            TraCategoryCompleteSW_BOX(4) = True
        Else
            TraCategoryCompleteSW_BOX(4) = False
        End If


        ' The counter is reset on each entry to this screen, so nothing carries over from an
        ' earlier pass.
        Tra33qcnt = 0
        Invalidate()
        ' The repaint is requested before the music starts, using the rectangles and flags filled
        ' above.
        PlaySound(BGMWavFolderStr & "4menu3Dr.wav", SoundBuffer.Bgm1, True, -1)
    End Sub

    Private Sub ModeSet32()

        '*******************************************
        '質問モード初期設定
        '*******************************************

        TraIndexSet()

        ' As on the category screen, only category 5 gets a separate background.
        If TraCategoryInt = 5 Then
            BakpicBmp = My.Resources._3_2_2_bak
        Else
            BakpicBmp = My.Resources._3_2_bak
        End If


        ' The menu image follows the category, and any out-of-range value falls back to the first
        ' menu image.
        Select Case TraCategoryInt
            Case 1
                TraMenuBmp = My.Resources._3_2_menu1
            Case 2
                TraMenuBmp = My.Resources._3_2_menu2
            Case 3
                TraMenuBmp = My.Resources._3_2_menu3
            Case 4
                TraMenuBmp = My.Resources._3_2_menu4
            Case 5
                TraMenuBmp = My.Resources._3_2_menu5
            Case Else
                TraMenuBmp = My.Resources._3_2_menu1
        End Select


        TraMenuRect.Width = TraMenuBmp.Width
        TraMenuRect.Height = TraMenuBmp.Height
        TraMenuRect.X = 8
        TraMenuRect.Y = 26


        ' The Case Else branch is empty: for any value other than 1 or 2, TramenuClassBMP keeps
        ' its previous bitmap, which is Nothing if it was never set.
        Select Case TraClassInt
            Case 1
                TramenuClassBMP = My.Resources._3_2_jutan
            Case 2
                TramenuClassBMP = My.Resources._3_2_kihon
            Case Else

        End Select

        ' Unlike the class image, an unknown number here falls back to the first image, so this
        ' bitmap is always assigned.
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

        ' All three start buttons are loaded every time, whatever the category, so their
        ' rectangles can always be sized from them.
        Tra32StartMBMP = My.Resources._3_2_dansei_def
        Tra32StartFBMP = My.Resources._3_2_jyosei_def
        Tra322StartBMP = My.Resources._3_2_2_start_def

        'm == 0
        Tra32StartMRect.X = 156
        ' The male and female buttons share row y=189, with the male button at x=156 and the
        ' female at x=406. Each rectangle takes its button bitmap's own size.
        Tra32StartMRect.Y = 189
        Tra32StartMRect.Width = Tra32StartMBMP.Width
        Tra32StartMRect.Height = Tra32StartMBMP.Height

        'f == 1
        Tra32StartFRect.X = 406
        Tra32StartFRect.Y = 189
        Tra32StartFRect.Width = Tra32StartFBMP.Width
        Tra32StartFRect.Height = Tra32StartFBMP.Height

        ' This third start button sits lower and between the other two, at x=270, y=238.
        Tra322StartRect.X = 270
        Tra322StartRect.Y = 238
        Tra322StartRect.Width = Tra322StartBMP.Width
        Tra322StartRect.Height = Tra322StartBMP.Height

        ' The counter is reset here too, so question counting starts from zero whichever setup ran
        ' last.
        Tra33qcnt = 0

        Dim i As Integer

        ' Entries 0 to 9 are set to empty strings, clearing any answers kept from a previous
        ' session.
        For i = 0 To 9
            TraSeiHiBox(i) = ""
        Next
        Invalidate()
        ' The repaint is requested before this screen's track starts on the same Bgm1 buffer the
        ' category screen uses.
        PlaySound(BGMWavFolderStr & "5menu4Dr.wav", SoundBuffer.Bgm1, True, -1)
    End Sub

End Class
