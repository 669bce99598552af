' Prepares the B_1 training screen of this user control for the category in TraCategoryInt, and
' treats any value outside 1 to 5 as category 1. ModeSetB1 loads bitmaps from My.Resources and
' works out the rectangles for the category list, its marks, the entry rows and the navigation
' button. It reads each entry's date text and completion flag from gUserDB. Categories 1 to 4 own
' seven entries each and category 5 owns four, so the last argument passed to gUserDB runs from 1
' to 32. All results go into shared fields of the class, and only then is the control invalidated
' and background sound started.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    '	 ************************************************
    '	 *	モード設定(B_1)
    '	 ************************************************
    Private Sub ModeSetB1()
        ' state and TraIndex always hold the same value inside the layout loops. TraIndex is just
        ' a copy used as the array subscript.
        Dim state As Integer
        Dim TraIndex As Integer
        Dim sakuraBMP As Bitmap
        ' skTucn is the row counter for the entry layout loop. skTubool holds each flag read from
        ' gUserDB before it is stored or counted. skTuInt is sized later with one slot per
        ' category.
        Dim skTucn As Integer
        Dim skTubool As Boolean
        Dim skTuInt() As Integer

        ' The three counters are cleared first, so entering this mode always starts them at zero,
        ' whatever an earlier session left.
        TraSeikaiInt = 0
        TraMatigaiInt = 0
        TraMaruNoInt = 0

        ' TraIndexSet runs before any rectangle or bitmap is set up in this method.
        Call TraIndexSet()

        ' Width is the full control width but X starts at 8, so the rectangle's right edge sits 8
        ' pixels past the control's right edge.
        TraIndexRect.Width = Me.Width          '上部タイトルとインデックス行を覆う白いサイドの幅
        TraIndexRect.Height = 48           '上部タイトルとインデックス行を覆う白いサイドの高さ
        TraIndexRect.X = 8                 '上部タイトルとインデックス行を覆う白いサイドの幅　座標
        TraIndexRect.Y = 4                 '上部タイトルとインデックス行を覆う白いサイドの幅　座標

        ' Every list slot 1 to 5 gets its plain bitmap first. The Select below then swaps in the
        ' highlighted bitmap for only the chosen category.
        BakpicBmp = My.Resources.B_1_bak
        Tra31ListBmp(1) = My.Resources.B_1_list_1_def
        Tra31ListBmp(2) = My.Resources.B_1_list_2_def
        Tra31ListBmp(3) = My.Resources.B_1_list_3_def
        Tra31ListBmp(4) = My.Resources.B_1_list_4_def
        Tra31ListBmp(5) = My.Resources.B_1_list_5_def

        ' For category 3, slot 3 becomes B_1_list_3_ent and slot 0 gets B_1_list_3_def. Slot 0
        ' always carries the plain bitmap of the chosen category, and it is drawn apart from the
        ' list at 620,32.
        Select Case TraCategoryInt
            Case 1
                Tra31ListBmp(1) = My.Resources.B_1_list_1_ent
                Tra31ListBmp(0) = My.Resources.B_1_list_1_def
            Case 2
                Tra31ListBmp(2) = My.Resources.B_1_list_2_ent
                Tra31ListBmp(0) = My.Resources.B_1_list_2_def
            Case 3
                Tra31ListBmp(3) = My.Resources.B_1_list_3_ent
                Tra31ListBmp(0) = My.Resources.B_1_list_3_def
            Case 4
                Tra31ListBmp(4) = My.Resources.B_1_list_4_ent
                Tra31ListBmp(0) = My.Resources.B_1_list_4_def
            Case 5
                Tra31ListBmp(5) = My.Resources.B_1_list_5_ent
                Tra31ListBmp(0) = My.Resources.B_1_list_5_def
            ' A value of 0, 6 or any other out-of-range category is laid out exactly as category
            ' 1. The later Selects repeat this fallback, so all three stay in step.
            Case Else
                Tra31ListBmp(1) = My.Resources.B_1_list_1_ent
                Tra31ListBmp(0) = My.Resources.B_1_list_1_def

        End Select

        Tra31ListRect(0).X = 620
        Tra31ListRect(0).Y = 32
        ' Slot 0's size is taken from whichever bitmap the Select above put there, so this must
        ' come after that Select.
        Tra31ListRect(0).Width = Tra31ListBmp(0).Width
        Tra31ListRect(0).Height = Tra31ListBmp(0).Height

        ' The list rows step down 32 pixels each. Slots 1 to 5 land at Y = 74, 106, 138, 170 and
        ' 202, all at X = 24.
        For state = 1 To 5
            TraIndex = state
            Tra31ListRect(TraIndex).X = 24
            Tra31ListRect(TraIndex).Y = 74 + 32 * (state - 1)
            Tra31ListRect(TraIndex).Width = Tra31ListBmp(state).Width
            Tra31ListRect(TraIndex).Height = Tra31ListBmp(state).Height
        Next

        ' sakuraBMP only provides a width and height for the mark rectangles. It is not stored
        ' anywhere else.
        sakuraBMP = My.Resources._3_1_sakura_off
        For state = 0 To 4
            TraIndex = state
            Tra31ListMarkRect(TraIndex).X = 272
            ' With the parentheses as written, Y works out to 71 + 32 * state. For mark slots 0 to
            ' 4 that gives 71, 103, 135, 167 and 199.
            Tra31ListMarkRect(TraIndex).Y = 72 + (32 * state - 1)
            Tra31ListMarkRect(TraIndex).Width = sakuraBMP.Width
            Tra31ListMarkRect(TraIndex).Height = sakuraBMP.Height
        Next

        ' Both bitmaps are loaded into shared fields here and are not otherwise used in this
        ' method.
        redNijyumaruBMP = My.Resources.Nijyu_maru_Long
        whNijyumaruBMP = My.Resources.Nijyu_maru_Long_def

        Dim chkdate As DateTime    '学習日日付チェック用
        ' cmpdate is never assigned, so it keeps the default DateTime value. A GetStudyDay result
        ' equal to that default is treated as "no date" and shown as a dash.
        Dim cmpdate As DateTime    '学習日日付比較用

        ' Seven rows is the default. Only category 5 lowers this to 4 at the end of its branch,
        ' and that count bounds the layout loop below.
        TraB1maruCnt = 7

        ' Each category takes a block of seven consecutive last arguments: category 1 uses 1 to 7,
        ' category 2 uses 8 to 14, and so on up to category 4 with 22 to 28. Category 5 uses only
        ' 29 to 32.
        Select Case TraCategoryInt
            Case 1
                ' Bitmap and text subscripts are offset by one. Tra31subBMP(0) goes with
                ' Tra31subStr(1), and so on up to Tra31subBMP(6) with Tra31subStr(7), so any edit
                ' has to shift both together.
                Tra31subBMP(0) = My.Resources.B_1_maru1_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 1)
                If chkdate = cmpdate Then
                    Tra31subStr(1) = "－"
                Else
                    ' A found date is formatted as a four-digit year, then a two-digit month and
                    ' day, separated by dots.
                    Tra31subStr(1) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(1) = My.Resources.B_1_maru2_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 2)
                If chkdate = cmpdate Then
                    Tra31subStr(2) = "－"
                Else
                    Tra31subStr(2) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(2) = My.Resources.B_1_maru3_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 3)
                If chkdate = cmpdate Then
                    Tra31subStr(3) = "－"
                Else
                    Tra31subStr(3) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(3) = My.Resources.B_1_maru4_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 4)
                If chkdate = cmpdate Then
                    Tra31subStr(4) = "－"
                Else
                    Tra31subStr(4) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(4) = My.Resources.B_1_maru5_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 5)
                If chkdate = cmpdate Then
                    Tra31subStr(5) = "－"
                Else
                    Tra31subStr(5) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(5) = My.Resources.B_1_maru6_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 6)
                If chkdate = cmpdate Then
                    Tra31subStr(6) = "－"
                Else
                    Tra31subStr(6) = chkdate.ToString("yyyy.MM.dd")
                End If


                Tra31subBMP(6) = My.Resources.B_1_maru7_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 7)
                If chkdate = cmpdate Then
                    Tra31subStr(7) = "－"
                Else
                    Tra31subStr(7) = chkdate.ToString("yyyy.MM.dd")
                End If

            Case 2
                ' Category 2 reuses the same seven bitmap and text slots as category 1, but with
                ' the second block of entries, 8 to 14.
                Tra31subBMP(0) = My.Resources.B_1_maru8_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 8)
                If chkdate = cmpdate Then
                    Tra31subStr(1) = "－"
                Else
                    Tra31subStr(1) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(1) = My.Resources.B_1_maru9_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 9)
                If chkdate = cmpdate Then
                    Tra31subStr(2) = "－"
                Else
                    Tra31subStr(2) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(2) = My.Resources.B_1_maru10_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 10)
                If chkdate = cmpdate Then
                    Tra31subStr(3) = "－"
                Else
                    Tra31subStr(3) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(3) = My.Resources.B_1_maru11_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 11)
                If chkdate = cmpdate Then
                    Tra31subStr(4) = "－"
                Else
                    Tra31subStr(4) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(4) = My.Resources.B_1_maru12_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 12)
                If chkdate = cmpdate Then
                    Tra31subStr(5) = "－"
                Else
                    Tra31subStr(5) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(5) = My.Resources.B_1_maru13_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 13)
                If chkdate = cmpdate Then
                    Tra31subStr(6) = "－"
                Else
                    Tra31subStr(6) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(6) = My.Resources.B_1_maru14_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 14)
                If chkdate = cmpdate Then
                    Tra31subStr(7) = "－"
                Else
                    Tra31subStr(7) = chkdate.ToString("yyyy.MM.dd")
                End If

            Case 3
                Tra31subBMP(0) = My.Resources.B_1_maru15_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 15)
                If chkdate = cmpdate Then
                    Tra31subStr(1) = "－"
                Else
                    Tra31subStr(1) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(1) = My.Resources.B_1_maru16_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 16)
                If chkdate = cmpdate Then
                    Tra31subStr(2) = "－"
                Else
                    Tra31subStr(2) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(2) = My.Resources.B_1_maru17_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 17)
                If chkdate = cmpdate Then
                    Tra31subStr(3) = "－"
                Else
                    Tra31subStr(3) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(3) = My.Resources.B_1_maru18_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 18)
                If chkdate = cmpdate Then
                    Tra31subStr(4) = "－"
                Else
                    Tra31subStr(4) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(4) = My.Resources.B_1_maru19_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 19)
                If chkdate = cmpdate Then
                    Tra31subStr(5) = "－"
                Else
                    Tra31subStr(5) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(5) = My.Resources.B_1_maru20_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 20)
                If chkdate = cmpdate Then
                    Tra31subStr(6) = "－"
                Else
                    Tra31subStr(6) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(6) = My.Resources.B_1_maru21_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 21)
                If chkdate = cmpdate Then
                    Tra31subStr(7) = "－"
                Else
                    Tra31subStr(7) = chkdate.ToString("yyyy.MM.dd")
                End If

            Case 4
                Tra31subBMP(0) = My.Resources.B_1_maru22_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 22)
                If chkdate = cmpdate Then
                    Tra31subStr(1) = "－"
                Else
                    Tra31subStr(1) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(1) = My.Resources.B_1_maru23_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 23)
                If chkdate = cmpdate Then
                    Tra31subStr(2) = "－"
                Else
                    Tra31subStr(2) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(2) = My.Resources.B_1_maru24_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 24)
                If chkdate = cmpdate Then
                    Tra31subStr(3) = "－"
                Else
                    Tra31subStr(3) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(3) = My.Resources.B_1_maru25_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 25)
                If chkdate = cmpdate Then
                    Tra31subStr(4) = "－"
                Else
                    Tra31subStr(4) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(4) = My.Resources.B_1_maru26_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 26)
                If chkdate = cmpdate Then
                    Tra31subStr(5) = "－"
                Else
                    Tra31subStr(5) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(5) = My.Resources.B_1_maru27_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 27)
                If chkdate = cmpdate Then
                    Tra31subStr(6) = "－"
                Else
                    Tra31subStr(6) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(6) = My.Resources.B_1_maru28_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 28)
                If chkdate = cmpdate Then
                    Tra31subStr(7) = "－"
                Else
                    Tra31subStr(7) = chkdate.ToString("yyyy.MM.dd")
                End If

            Case 5
                ' Category 5 fills only bitmap slots 0 to 3 and text slots 1 to 4. Higher slots
                ' are not written in this branch.
                Tra31subBMP(0) = My.Resources.B_1_maru29_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 29)
                If chkdate = cmpdate Then
                    Tra31subStr(1) = "－"
                Else
                    Tra31subStr(1) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(1) = My.Resources.B_1_maru30_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 30)
                If chkdate = cmpdate Then
                    Tra31subStr(2) = "－"
                Else
                    Tra31subStr(2) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(2) = My.Resources.B_1_maru31_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 31)
                If chkdate = cmpdate Then
                    Tra31subStr(3) = "－"
                Else
                    Tra31subStr(3) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(3) = My.Resources.B_1_maru32_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 32)
                If chkdate = cmpdate Then
                    Tra31subStr(4) = "－"
                Else
                    Tra31subStr(4) = chkdate.ToString("yyyy.MM.dd")
                End If
                ' Category 5 has four entries, so the layout loop below sizes and places only rows
                ' 0 to 3.
                TraB1maruCnt = 4

            ' This repeats category 1 exactly, so an out-of-range TraCategoryInt still shows
            ' entries 1 to 7.
            Case Else
                Tra31subBMP(0) = My.Resources.B_1_maru1_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 1)
                If chkdate = cmpdate Then
                    Tra31subStr(1) = "－"
                Else
                    Tra31subStr(1) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(1) = My.Resources.B_1_maru2_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 2)
                If chkdate = cmpdate Then
                    Tra31subStr(2) = "－"
                Else
                    Tra31subStr(2) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(2) = My.Resources.B_1_maru3_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 3)
                If chkdate = cmpdate Then
                    Tra31subStr(3) = "－"
                Else
                    Tra31subStr(3) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(3) = My.Resources.B_1_maru4_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 4)
                If chkdate = cmpdate Then
                    Tra31subStr(4) = "－"
                Else
                    Tra31subStr(4) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(4) = My.Resources.B_1_maru5_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 5)
                If chkdate = cmpdate Then
                    Tra31subStr(5) = "－"
                Else
                    Tra31subStr(5) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(5) = My.Resources.B_1_maru6_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 6)
                If chkdate = cmpdate Then
                    Tra31subStr(6) = "－"
                Else
                    Tra31subStr(6) = chkdate.ToString("yyyy.MM.dd")
                End If

                Tra31subBMP(6) = My.Resources.B_1_maru7_def
                chkdate = gUserDB.GetStudyDay(4, 1, -1, -1, 7)
                If chkdate = cmpdate Then
                    Tra31subStr(7) = "－"
                Else
                    Tra31subStr(7) = chkdate.ToString("yyyy.MM.dd")
                End If

        End Select

        ' Lays out TraB1maruCnt rows at X = 351. Each row's size comes from its own bitmap, chosen
        ' in the Select above.
        For skTucn = 0 To TraB1maruCnt - 1
            TraIndex = skTucn
            Tra31subRect(TraIndex).Width = Tra31subBMP(skTucn).Width
            Tra31subRect(TraIndex).Height = Tra31subBMP(skTucn).Height
            Tra31subRect(TraIndex).X = 351
            ' Height must be set before Y is computed, because Y reads it back. If each bitmap
            ' were 40 pixels tall, rows would start at 83, 126, 169 and so on, a 3-pixel gap
            ' between rows. Rows of different heights would space unevenly.
            Tra31subRect(TraIndex).Y = 83 + skTucn * (Tra31subRect(TraIndex).Height + 3)
        Next

        ' The navigation button's position is fixed, and its size follows the ClickBtnNavi bitmap.
        TraNaviBMP = My.Resources.ClickBtnNavi
        TraNaviRect.X = 464
        TraNaviRect.Y = 506
        TraNaviRect.Width = TraNaviBMP.Width
        TraNaviRect.Height = TraNaviBMP.Height

        ' ReDim creates five zeroed counters, one per category, with subscripts 0 to 4. Category 1
        ' uses slot 0 and category 5 uses slot 4.
        ReDim skTuInt(4)

        ' Is < 1 and Is > 5 send out-of-range categories to the category 1 block. This matches the
        ' Case Else of the earlier Select, so the flags line up with the rows shown.
        Select Case TraCategoryInt
            Case 1, Is < 1, Is > 5
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 1, 1)
                ' Each row's flag goes into TraNijyumaruCompleteSW_BOX at the same subscript as
                ' its Tra31subBMP. For category 2, box 0 holds the flag for last argument 8.
                TraNijyumaruCompleteSW_BOX(0) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 2, 1)
                TraNijyumaruCompleteSW_BOX(1) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 3, 1)
                TraNijyumaruCompleteSW_BOX(2) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 4, 1)
                TraNijyumaruCompleteSW_BOX(3) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 5, 1)
                TraNijyumaruCompleteSW_BOX(4) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 6, 1)
                TraNijyumaruCompleteSW_BOX(5) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 7, 1)
                TraNijyumaruCompleteSW_BOX(6) = skTubool
            Case 2
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 8, 1)
                TraNijyumaruCompleteSW_BOX(0) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 9, 1)
                TraNijyumaruCompleteSW_BOX(1) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 10, 1)
                TraNijyumaruCompleteSW_BOX(2) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 11, 1)
                TraNijyumaruCompleteSW_BOX(3) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 12, 1)
                TraNijyumaruCompleteSW_BOX(4) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 13, 1)
                TraNijyumaruCompleteSW_BOX(5) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 14, 1)
                TraNijyumaruCompleteSW_BOX(6) = skTubool
            Case 3
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 15, 1)
                TraNijyumaruCompleteSW_BOX(0) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 16, 1)
                TraNijyumaruCompleteSW_BOX(1) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 17, 1)
                TraNijyumaruCompleteSW_BOX(2) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 18, 1)
                TraNijyumaruCompleteSW_BOX(3) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 19, 1)
                TraNijyumaruCompleteSW_BOX(4) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 20, 1)
                TraNijyumaruCompleteSW_BOX(5) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 21, 1)
                TraNijyumaruCompleteSW_BOX(6) = skTubool
            Case 4
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 22, 1)
                TraNijyumaruCompleteSW_BOX(0) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 23, 1)
                TraNijyumaruCompleteSW_BOX(1) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 24, 1)
                TraNijyumaruCompleteSW_BOX(2) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 25, 1)
                TraNijyumaruCompleteSW_BOX(3) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 26, 1)
                TraNijyumaruCompleteSW_BOX(4) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 27, 1)
                TraNijyumaruCompleteSW_BOX(5) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 28, 1)
                TraNijyumaruCompleteSW_BOX(6) = skTubool
            ' Only boxes 0 to 3 are written for category 5. That matches its four rows.
            Case 5
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 29, 1)
                TraNijyumaruCompleteSW_BOX(0) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 30, 1)
                TraNijyumaruCompleteSW_BOX(1) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 31, 1)
                TraNijyumaruCompleteSW_BOX(2) = skTubool
                skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 32, 1)
                TraNijyumaruCompleteSW_BOX(3) = skTubool
        End Select

        ' The counting below covers all 32 entries, whatever category is selected. This way every
        ' category in the list gets an up-to-date completion state, not just the one being shown.
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 1, 1)
        If skTubool = True Then
            skTuInt(0) = skTuInt(0) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 2, 1)
        If skTubool = True Then
            skTuInt(0) = skTuInt(0) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 3, 1)
        If skTubool = True Then
            skTuInt(0) = skTuInt(0) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 4, 1)
        If skTubool = True Then
            skTuInt(0) = skTuInt(0) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 5, 1)
        If skTubool = True Then
            skTuInt(0) = skTuInt(0) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 6, 1)
        If skTubool = True Then
            skTuInt(0) = skTuInt(0) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 7, 1)
        If skTubool = True Then
            skTuInt(0) = skTuInt(0) + 1
        End If
        ' From here the count moves to skTuInt(1). Each counter takes exactly the seven entries
        ' its category uses in the Selects above.
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 8, 1)
        If skTubool = True Then
            skTuInt(1) = skTuInt(1) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 9, 1)
        If skTubool = True Then
            skTuInt(1) = skTuInt(1) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 10, 1)
        If skTubool = True Then
            skTuInt(1) = skTuInt(1) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 11, 1)
        If skTubool = True Then
            skTuInt(1) = skTuInt(1) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 12, 1)
        If skTubool = True Then
            skTuInt(1) = skTuInt(1) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 13, 1)
        If skTubool = True Then
            skTuInt(1) = skTuInt(1) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 14, 1)
        If skTubool = True Then
            skTuInt(1) = skTuInt(1) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 15, 1)
        If skTubool = True Then
            skTuInt(2) = skTuInt(2) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 16, 1)
        If skTubool = True Then
            skTuInt(2) = skTuInt(2) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 17, 1)
        If skTubool = True Then
            skTuInt(2) = skTuInt(2) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 18, 1)
        If skTubool = True Then
            skTuInt(2) = skTuInt(2) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 19, 1)
        If skTubool = True Then
            skTuInt(2) = skTuInt(2) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 20, 1)
        If skTubool = True Then
            skTuInt(2) = skTuInt(2) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 21, 1)
        If skTubool = True Then
            skTuInt(2) = skTuInt(2) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 22, 1)
        If skTubool = True Then
            skTuInt(3) = skTuInt(3) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 23, 1)
        If skTubool = True Then
            skTuInt(3) = skTuInt(3) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 24, 1)
        If skTubool = True Then
            skTuInt(3) = skTuInt(3) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 25, 1)
        If skTubool = True Then
            skTuInt(3) = skTuInt(3) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 26, 1)
        If skTubool = True Then
            skTuInt(3) = skTuInt(3) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 27, 1)
        If skTubool = True Then
            skTuInt(3) = skTuInt(3) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 28, 1)
        If skTubool = True Then
            skTuInt(3) = skTuInt(3) + 1
        End If
        ' Entries 29 to 32 are category 5's only entries, so skTuInt(4) can reach at most 4.
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 29, 1)
        If skTubool = True Then
            skTuInt(4) = skTuInt(4) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 30, 1)
        If skTubool = True Then
            skTuInt(4) = skTuInt(4) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 31, 1)
        If skTubool = True Then
            skTuInt(4) = skTuInt(4) + 1
        End If
        skTubool = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 32, 1)
        If skTubool = True Then
            skTuInt(4) = skTuInt(4) + 1
        End If
        ' A category counts as complete only when every one of its entries is flagged. Six of
        ' seven flagged leaves skTuInt(0) at 6, so the box is set to False. Both branches assign
        ' the box, so a stale True from an earlier call is always overwritten.
        If skTuInt(0) = 7 Then
            TraCategoryCompleteSW_BOX(0) = True
        Else
            TraCategoryCompleteSW_BOX(0) = False
        End If
        If skTuInt(1) = 7 Then
            TraCategoryCompleteSW_BOX(1) = True
        Else
            TraCategoryCompleteSW_BOX(1) = False
        End If
        If skTuInt(2) = 7 Then
            TraCategoryCompleteSW_BOX(2) = True
        Else
            TraCategoryCompleteSW_BOX(2) = False
        End If
        If skTuInt(3) = 7 Then
            TraCategoryCompleteSW_BOX(3) = True
        Else
            TraCategoryCompleteSW_BOX(3) = False
        End If
        ' Category 5 compares against 4, not 7, because only four entries feed skTuInt(4).
        If skTuInt(4) = 4 Then
            TraCategoryCompleteSW_BOX(4) = True
        Else
            TraCategoryCompleteSW_BOX(4) = False
        End If

        ' TraB5playSW is reset to False every time this mode is set up.
        TraB5playSW = False

        ' Invalidate comes after all bitmaps, rectangles, texts and flags are set. This way the
        ' repaint it requests draws the finished state for this category.
        Me.Invalidate()
        ' The file name is joined to BGMWavFolderStr with no separator added, so that folder
        ' string has to end with one. The sound starts on the Bgm1 buffer.
        PlaySound(BGMWavFolderStr & "9casual2.wav", SoundBuffer.Bgm1, True, -1)

    End Sub

End Class
