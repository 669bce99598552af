' Sets up the 9-5 screen of the training control: it loads the background, button and title
' bitmaps, places every clickable or drawn element at fixed pixel rectangles, and fills per-item
' arrays with icons, last-study dates, answered/total counts and completion flags read from
' gUserDB, gUserDBUtil and gKitrDBUtil. TraCategoryInt picks the data set: 1 fills fourteen items
' (indices 0 to 13), 2 fills eight (indices 0 to 7), and any other value skips the item data
' entirely. The fields set here are shared with the rest of the class, which paints and hit-tests
' them. After the arrays are filled, a progress meter width is derived from the idiom answer
' counts. The method ends by requesting a repaint and stopping the first background music buffer.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    '===9-5

    Private Sub ModeSet95()

        TraMaruNoInt = 0 'ﾘｾｯﾄ
        ' Runs right after the counter reset, so TraIndexSet sees TraMaruNoInt at zero.
        TraIndexSet()

        ' Background bitmap for the whole screen; every other element is drawn over it.
        BakpicBmp = My.Resources._9_5_bak
        ' Only the value 1 takes the first branch; 2 and every other value fall to the Else. The
        ' title choice below follows the same test.
        If TraCategoryInt = 1 Then
            Tra35NextTryBmp = My.Resources._9_5_toFukusi_def
        Else
            Tra35NextTryBmp = My.Resources._9_5_toDousi_def
        End If

        ' The return button reuses a bitmap from the 3-4-2 screen; its rectangle below is sized
        ' from it.
        Tra93NextQBmp = My.Resources._3_4_2_return_def

        ' These two buttons are stacked at the same X further down, so their bitmaps must be
        ' loaded before the rectangles read their sizes.
        Tra95ToSelectBmp = My.Resources._9_4_toIdeon_def
        Tra95ToMenuBmp = My.Resources._9_5_toKatuyou_def
        Tra33qcntBMP = My.Resources._3_3_qcnt

        TraMenuBmp = My.Resources._9_5_menu
        If TraCategoryInt = 1 Then
            TramenuClassBMP = My.Resources._9_5_dousi_Title
        Else
            TramenuClassBMP = My.Resources._9_5_fukusi_Title
        End If


        ' Every count rectangle below takes its size from this bitmap, so it has to be assigned
        ' before them.
        Tra33qcntBMP = My.Resources._3_3_qcnt
        ' Base area for the count display at (635, 26), the same size as one count bitmap.
        TraQcntBaseRect.X = 635
        TraQcntBaseRect.Y = 26
        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height

        Dim Fc1 As Boolean
        Dim aryInt As Integer

        ' Four count slots, indices 0 to 3, each at its own fixed position but all sized to the
        ' same count bitmap; slot 3 sits on a second row at Y=88.
        aryInt = 0
        TraQcntRect(aryInt).X = 606
        TraQcntRect(aryInt).Y = 32
        TraQcntRect(aryInt).Width = Tra33qcntBMP.Width
        TraQcntRect(aryInt).Height = Tra33qcntBMP.Height

        aryInt = 1
        TraQcntRect(aryInt).X = 685
        TraQcntRect(aryInt).Y = 31
        TraQcntRect(aryInt).Width = Tra33qcntBMP.Width
        TraQcntRect(aryInt).Height = Tra33qcntBMP.Height

        aryInt = 2
        TraQcntRect(aryInt).X = 763
        TraQcntRect(aryInt).Y = 31
        TraQcntRect(aryInt).Width = Tra33qcntBMP.Width
        TraQcntRect(aryInt).Height = Tra33qcntBMP.Height

        aryInt = 3
        TraQcntRect(aryInt).X = 720
        TraQcntRect(aryInt).Y = 88
        TraQcntRect(aryInt).Width = Tra33qcntBMP.Width
        TraQcntRect(aryInt).Height = Tra33qcntBMP.Height

        ' The menu rectangle's size follows TraMenuBmp, loaded above, and is pinned near the
        ' top-left corner at (8, 26).
        TraMenuRect.Width = TraMenuBmp.Width
        TraMenuRect.Height = TraMenuBmp.Height
        TraMenuRect.X = 8
        TraMenuRect.Y = 26

        ' The two lower-right buttons share X=651 and sit 29 pixels apart vertically (454 and
        ' 483), each sized to its own bitmap.
        Tra95ToSelectRect.X = 651
        Tra95ToSelectRect.Y = 454
        Tra95ToSelectRect.Width = Tra95ToSelectBmp.Width
        Tra95ToSelectRect.Height = Tra95ToSelectBmp.Height
        Tra95ToMenuRect.X = 651
        Tra95ToMenuRect.Y = 483
        Tra95ToMenuRect.Width = Tra95ToMenuBmp.Width
        Tra95ToMenuRect.Height = Tra95ToMenuBmp.Height

        ' Position of the next-try button, whose bitmap depends on TraCategoryInt as chosen above.
        Tra35NextTryRect.X = 592
        Tra35NextTryRect.Y = 87
        Tra35NextTryRect.Width = Tra35NextTryBmp.Width
        Tra35NextTryRect.Height = Tra35NextTryBmp.Height

        ' Return button in the lower-left corner.
        Tra93NextQRect.X = 12
        Tra93NextQRect.Y = 451
        Tra93NextQRect.Width = Tra93NextQBmp.Width
        Tra93NextQRect.Height = Tra93NextQBmp.Height

        ' Red and white variants of the double-circle mark; the completion flags filled below
        ' decide which one applies to each item.
        redNijyumaruBMP = My.Resources.Nijyu_Maru
        whNijyumaruBMP = My.Resources.Nijyu_Maru_def

        Dim intLoop1 As Integer
        Dim intLoop2 As Integer

        ' Only cases 1 and 2 are handled; with any other category the icon, text and flag arrays
        ' keep whatever they held before this call.
        Select Case TraCategoryInt
            Case 1 '動詞
                ' Fourteen item icons, indices 0 to 13; their index matches the index used for the
                ' date and count strings below.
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


                Dim tmpDateTD As DateTime
                Dim nulDateTD As DateTime
                Dim tmpString1 As String
                Dim tmpString2 As String

                ' A new DateTime equals DateTime.MinValue, so a lookup that returns that value is
                ' treated as having no study date.
                nulDateTD = New DateTime

                ' The second argument is the item index (0 to 13 here) and the last is the
                ' category; the result fills the same index of Tra31subStr. A missing date shows a
                ' dash, otherwise the date is written as a four-digit year, two-digit month and
                ' two-digit day joined by dots.
                tmpDateTD = gUserDB.GetStudyDay(3, 0, -1, -1, 1)
                If tmpDateTD = nulDateTD Then
                    Tra31subStr(0) = "－"
                Else
                    Tra31subStr(0) = tmpDateTD.ToString("yyyy.MM.dd")
                End If

                tmpDateTD = gUserDB.GetStudyDay(3, 1, -1, -1, 1)
                If tmpDateTD = nulDateTD Then
                    Tra31subStr(1) = "－"
                Else
                    Tra31subStr(1) = tmpDateTD.ToString("yyyy.MM.dd")
                End If

                tmpDateTD = gUserDB.GetStudyDay(3, 2, -1, -1, 1)
                If tmpDateTD = nulDateTD Then
                    Tra31subStr(2) = "－"
                Else
                    Tra31subStr(2) = tmpDateTD.ToString("yyyy.MM.dd")
                End If

                tmpDateTD = gUserDB.GetStudyDay(3, 3, -1, -1, 1)
                If tmpDateTD = nulDateTD Then
                    Tra31subStr(3) = "－"
                Else
                    Tra31subStr(3) = tmpDateTD.ToString("yyyy.MM.dd")
                End If

                tmpDateTD = gUserDB.GetStudyDay(3, 4, -1, -1, 1)
                If tmpDateTD = nulDateTD Then
                    Tra31subStr(4) = "－"
                Else
                    Tra31subStr(4) = tmpDateTD.ToString("yyyy.MM.dd")
                End If

                tmpDateTD = gUserDB.GetStudyDay(3, 5, -1, -1, 1)
                If tmpDateTD = nulDateTD Then
                    Tra31subStr(5) = "－"
                Else
                    Tra31subStr(5) = tmpDateTD.ToString("yyyy.MM.dd")
                End If

                tmpDateTD = gUserDB.GetStudyDay(3, 6, -1, -1, 1)
                If tmpDateTD = nulDateTD Then
                    Tra31subStr(6) = "－"
                Else
                    Tra31subStr(6) = tmpDateTD.ToString("yyyy.MM.dd")
                End If

                tmpDateTD = gUserDB.GetStudyDay(3, 7, -1, -1, 1)
                If tmpDateTD = nulDateTD Then
                    Tra31subStr(7) = "－"
                Else
                    Tra31subStr(7) = tmpDateTD.ToString("yyyy.MM.dd")
                End If

                tmpDateTD = gUserDB.GetStudyDay(3, 8, -1, -1, 1)
                If tmpDateTD = nulDateTD Then
                    Tra31subStr(8) = "－"
                Else
                    Tra31subStr(8) = tmpDateTD.ToString("yyyy.MM.dd")
                End If

                tmpDateTD = gUserDB.GetStudyDay(3, 9, -1, -1, 1)
                If tmpDateTD = nulDateTD Then
                    Tra31subStr(9) = "－"
                Else
                    Tra31subStr(9) = tmpDateTD.ToString("yyyy.MM.dd")
                End If

                tmpDateTD = gUserDB.GetStudyDay(3, 10, -1, -1, 1)
                If tmpDateTD = nulDateTD Then
                    Tra31subStr(10) = "－"
                Else
                    Tra31subStr(10) = tmpDateTD.ToString("yyyy.MM.dd")
                End If

                tmpDateTD = gUserDB.GetStudyDay(3, 11, -1, -1, 1)
                If tmpDateTD = nulDateTD Then
                    Tra31subStr(11) = "－"
                Else
                    Tra31subStr(11) = tmpDateTD.ToString("yyyy.MM.dd")
                End If

                tmpDateTD = gUserDB.GetStudyDay(3, 12, -1, -1, 1)
                If tmpDateTD = nulDateTD Then
                    Tra31subStr(12) = "－"
                Else
                    Tra31subStr(12) = tmpDateTD.ToString("yyyy.MM.dd")
                End If

                tmpDateTD = gUserDB.GetStudyDay(3, 13, -1, -1, 1)
                If tmpDateTD = nulDateTD Then
                    Tra31subStr(13) = "－"
                Else
                    Tra31subStr(13) = tmpDateTD.ToString("yyyy.MM.dd")
                End If


                ' Each item gets a "answered/total" string built from two sources: answered from
                ' the user database, total from the question database. For example an answered
                ' value of "5" and a total of "20" give "5/20". The index argument runs from 0 to
                ' 13 to match the icon array.
                tmpString1 = gUserDBUtil.GetAnsweredNum(3, 0, -1, -1, 1)
                tmpString2 = gKitrDBUtil.GetQuestionNum(3, 0, -1, -1, 1)
                Tra31sub2Str(0) = tmpString1 & "/" & tmpString2

                tmpString1 = gUserDBUtil.GetAnsweredNum(3, 1, -1, -1, 1)
                tmpString2 = gKitrDBUtil.GetQuestionNum(3, 1, -1, -1, 1)
                Tra31sub2Str(1) = tmpString1 & "/" & tmpString2

                tmpString1 = gUserDBUtil.GetAnsweredNum(3, 2, -1, -1, 1)
                tmpString2 = gKitrDBUtil.GetQuestionNum(3, 2, -1, -1, 1)
                Tra31sub2Str(2) = tmpString1 & "/" & tmpString2

                tmpString1 = gUserDBUtil.GetAnsweredNum(3, 3, -1, -1, 1)
                tmpString2 = gKitrDBUtil.GetQuestionNum(3, 3, -1, -1, 1)
                Tra31sub2Str(3) = tmpString1 & "/" & tmpString2

                tmpString1 = gUserDBUtil.GetAnsweredNum(3, 4, -1, -1, 1)
                tmpString2 = gKitrDBUtil.GetQuestionNum(3, 4, -1, -1, 1)
                Tra31sub2Str(4) = tmpString1 & "/" & tmpString2

                tmpString1 = gUserDBUtil.GetAnsweredNum(3, 5, -1, -1, 1)
                tmpString2 = gKitrDBUtil.GetQuestionNum(3, 5, -1, -1, 1)
                Tra31sub2Str(5) = tmpString1 & "/" & tmpString2

                tmpString1 = gUserDBUtil.GetAnsweredNum(3, 6, -1, -1, 1)
                tmpString2 = gKitrDBUtil.GetQuestionNum(3, 6, -1, -1, 1)
                Tra31sub2Str(6) = tmpString1 & "/" & tmpString2

                tmpString1 = gUserDBUtil.GetAnsweredNum(3, 7, -1, -1, 1)
                tmpString2 = gKitrDBUtil.GetQuestionNum(3, 7, -1, -1, 1)
                Tra31sub2Str(7) = tmpString1 & "/" & tmpString2

                tmpString1 = gUserDBUtil.GetAnsweredNum(3, 8, -1, -1, 1)
                tmpString2 = gKitrDBUtil.GetQuestionNum(3, 8, -1, -1, 1)
                Tra31sub2Str(8) = tmpString1 & "/" & tmpString2

                tmpString1 = gUserDBUtil.GetAnsweredNum(3, 9, -1, -1, 1)
                tmpString2 = gKitrDBUtil.GetQuestionNum(3, 9, -1, -1, 1)
                Tra31sub2Str(9) = tmpString1 & "/" & tmpString2

                tmpString1 = gUserDBUtil.GetAnsweredNum(3, 10, -1, -1, 1)
                tmpString2 = gKitrDBUtil.GetQuestionNum(3, 10, -1, -1, 1)
                Tra31sub2Str(10) = tmpString1 & "/" & tmpString2

                tmpString1 = gUserDBUtil.GetAnsweredNum(3, 11, -1, -1, 1)
                tmpString2 = gKitrDBUtil.GetQuestionNum(3, 11, -1, -1, 1)
                Tra31sub2Str(11) = tmpString1 & "/" & tmpString2

                tmpString1 = gUserDBUtil.GetAnsweredNum(3, 12, -1, -1, 1)
                tmpString2 = gKitrDBUtil.GetQuestionNum(3, 12, -1, -1, 1)
                Tra31sub2Str(12) = tmpString1 & "/" & tmpString2

                tmpString1 = gUserDBUtil.GetAnsweredNum(3, 13, -1, -1, 1)
                tmpString2 = gKitrDBUtil.GetQuestionNum(3, 13, -1, -1, 1)
                Tra31sub2Str(13) = tmpString1 & "/" & tmpString2

                ' The completion flags are stored one slot higher than the item index: item 0 goes
                ' to TraNijyumaruCompleteSW_BOX(1) and item 13 to slot 14, so slot 0 is not
                ' written here.
                Fc1 = gUserDB.CheckStudyDayFlag(3, 0, -1, -1, 1, 1)
                TraNijyumaruCompleteSW_BOX(1) = Fc1
                Fc1 = gUserDB.CheckStudyDayFlag(3, 1, -1, -1, 1, 1)
                TraNijyumaruCompleteSW_BOX(2) = Fc1
                Fc1 = gUserDB.CheckStudyDayFlag(3, 2, -1, -1, 1, 1)
                TraNijyumaruCompleteSW_BOX(3) = Fc1
                Fc1 = gUserDB.CheckStudyDayFlag(3, 3, -1, -1, 1, 1)
                TraNijyumaruCompleteSW_BOX(4) = Fc1
                Fc1 = gUserDB.CheckStudyDayFlag(3, 4, -1, -1, 1, 1)
                TraNijyumaruCompleteSW_BOX(5) = Fc1
                Fc1 = gUserDB.CheckStudyDayFlag(3, 5, -1, -1, 1, 1)
                TraNijyumaruCompleteSW_BOX(6) = Fc1
                Fc1 = gUserDB.CheckStudyDayFlag(3, 6, -1, -1, 1, 1)
                TraNijyumaruCompleteSW_BOX(7) = Fc1
                Fc1 = gUserDB.CheckStudyDayFlag(3, 7, -1, -1, 1, 1)
                TraNijyumaruCompleteSW_BOX(8) = Fc1
                Fc1 = gUserDB.CheckStudyDayFlag(3, 8, -1, -1, 1, 1)
                TraNijyumaruCompleteSW_BOX(9) = Fc1
                Fc1 = gUserDB.CheckStudyDayFlag(3, 9, -1, -1, 1, 1)
                TraNijyumaruCompleteSW_BOX(10) = Fc1
                Fc1 = gUserDB.CheckStudyDayFlag(3, 10, -1, -1, 1, 1)
                TraNijyumaruCompleteSW_BOX(11) = Fc1
                Fc1 = gUserDB.CheckStudyDayFlag(3, 11, -1, -1, 1, 1)
                TraNijyumaruCompleteSW_BOX(12) = Fc1
                Fc1 = gUserDB.CheckStudyDayFlag(3, 12, -1, -1, 1, 1)
                TraNijyumaruCompleteSW_BOX(13) = Fc1
                Fc1 = gUserDB.CheckStudyDayFlag(3, 13, -1, -1, 1, 1)
                TraNijyumaruCompleteSW_BOX(14) = Fc1

            ' Category 2 fills only eight items, indices 0 to 7; higher slots of the icon, date
            ' and count arrays are not touched, so they keep contents from any earlier setup.
            Case 2 '複文
                Tra31subBMP(0) = My.Resources._9_5_2maruA_def
                Tra31subBMP(1) = My.Resources._9_5_2maruB_def
                Tra31subBMP(2) = My.Resources._9_5_2maruC_F_def
                Tra31subBMP(3) = My.Resources._9_5_2maruH_I_def
                Tra31subBMP(4) = My.Resources._9_5_2maruN_def
                Tra31subBMP(5) = My.Resources._9_5_2maruO_def
                Tra31subBMP(6) = My.Resources._9_5_2maruR_U_def
                Tra31subBMP(7) = My.Resources._9_5_2maruW_def

                Dim tmpDateFK As DateTime
                Dim nulDateFK As DateTime

                ' Same MinValue sentinel as in the first case: a matching date shows a dash.
                nulDateFK = New DateTime


                ' Same lookup as the first case but with category 2 as the last argument, for
                ' items 0 to 7.
                tmpDateFK = gUserDB.GetStudyDay(3, 0, -1, -1, 2)
                If tmpDateFK = nulDateFK Then
                    Tra31subStr(0) = "－"
                Else
                    Tra31subStr(0) = tmpDateFK.ToString("yyyy.MM.dd")
                End If

                tmpDateFK = gUserDB.GetStudyDay(3, 1, -1, -1, 2)
                If tmpDateFK = nulDateFK Then
                    Tra31subStr(1) = "－"
                Else
                    Tra31subStr(1) = tmpDateFK.ToString("yyyy.MM.dd")
                End If

                tmpDateFK = gUserDB.GetStudyDay(3, 2, -1, -1, 2)
                If tmpDateFK = nulDateFK Then
                    Tra31subStr(2) = "－"
                Else
                    Tra31subStr(2) = tmpDateFK.ToString("yyyy.MM.dd")
                End If

                tmpDateFK = gUserDB.GetStudyDay(3, 3, -1, -1, 2)
                If tmpDateFK = nulDateFK Then
                    Tra31subStr(3) = "－"
                Else
                    Tra31subStr(3) = tmpDateFK.ToString("yyyy.MM.dd")
                End If

                tmpDateFK = gUserDB.GetStudyDay(3, 4, -1, -1, 2)
                If tmpDateFK = nulDateFK Then
                    Tra31subStr(4) = "－"
                Else
                    Tra31subStr(4) = tmpDateFK.ToString("yyyy.MM.dd")
                End If

                tmpDateFK = gUserDB.GetStudyDay(3, 5, -1, -1, 2)
                If tmpDateFK = nulDateFK Then
                    Tra31subStr(5) = "－"
                Else
                    Tra31subStr(5) = tmpDateFK.ToString("yyyy.MM.dd")
                End If

                tmpDateFK = gUserDB.GetStudyDay(3, 6, -1, -1, 2)
                If tmpDateFK = nulDateFK Then
                    Tra31subStr(6) = "－"
                Else
                    Tra31subStr(6) = tmpDateFK.ToString("yyyy.MM.dd")
                End If

                tmpDateFK = gUserDB.GetStudyDay(3, 7, -1, -1, 2)
                If tmpDateFK = nulDateFK Then
                    Tra31subStr(7) = "－"
                Else
                    Tra31subStr(7) = tmpDateFK.ToString("yyyy.MM.dd")
                End If

                ' These names were also declared in Case 1; each Case block is its own scope in
                ' VB, so the declarations do not clash.
                Dim tmpString1 As String
                Dim tmpString2 As String

                ' Builds the "answered/total" text for items 0 to 7 of category 2, in the same way
                ' as for category 1.
                tmpString1 = gUserDBUtil.GetAnsweredNum(3, 0, -1, -1, 2)
                tmpString2 = gKitrDBUtil.GetQuestionNum(3, 0, -1, -1, 2)
                Tra31sub2Str(0) = tmpString1 & "/" & tmpString2

                tmpString1 = gUserDBUtil.GetAnsweredNum(3, 1, -1, -1, 2)
                tmpString2 = gKitrDBUtil.GetQuestionNum(3, 1, -1, -1, 2)
                Tra31sub2Str(1) = tmpString1 & "/" & tmpString2

                tmpString1 = gUserDBUtil.GetAnsweredNum(3, 2, -1, -1, 2)
                tmpString2 = gKitrDBUtil.GetQuestionNum(3, 2, -1, -1, 2)
                Tra31sub2Str(2) = tmpString1 & "/" & tmpString2

                tmpString1 = gUserDBUtil.GetAnsweredNum(3, 3, -1, -1, 2)
                tmpString2 = gKitrDBUtil.GetQuestionNum(3, 3, -1, -1, 2)
                Tra31sub2Str(3) = tmpString1 & "/" & tmpString2

                tmpString1 = gUserDBUtil.GetAnsweredNum(3, 4, -1, -1, 2)
                tmpString2 = gKitrDBUtil.GetQuestionNum(3, 4, -1, -1, 2)
                Tra31sub2Str(4) = tmpString1 & "/" & tmpString2

                tmpString1 = gUserDBUtil.GetAnsweredNum(3, 5, -1, -1, 2)
                tmpString2 = gKitrDBUtil.GetQuestionNum(3, 5, -1, -1, 2)
                Tra31sub2Str(5) = tmpString1 & "/" & tmpString2

                tmpString1 = gUserDBUtil.GetAnsweredNum(3, 6, -1, -1, 2)
                tmpString2 = gKitrDBUtil.GetQuestionNum(3, 6, -1, -1, 2)
                Tra31sub2Str(6) = tmpString1 & "/" & tmpString2

                tmpString1 = gUserDBUtil.GetAnsweredNum(3, 7, -1, -1, 2)
                tmpString2 = gKitrDBUtil.GetQuestionNum(3, 7, -1, -1, 2)
                Tra31sub2Str(7) = tmpString1 & "/" & tmpString2

                ' Same one-slot offset as above: items 0 to 7 land in flag slots 1 to 8.
                Fc1 = gUserDB.CheckStudyDayFlag(3, 0, -1, -1, 2, 1)
                TraNijyumaruCompleteSW_BOX(1) = Fc1
                Fc1 = gUserDB.CheckStudyDayFlag(3, 1, -1, -1, 2, 1)
                TraNijyumaruCompleteSW_BOX(2) = Fc1
                Fc1 = gUserDB.CheckStudyDayFlag(3, 2, -1, -1, 2, 1)
                TraNijyumaruCompleteSW_BOX(3) = Fc1
                Fc1 = gUserDB.CheckStudyDayFlag(3, 3, -1, -1, 2, 1)
                TraNijyumaruCompleteSW_BOX(4) = Fc1
                Fc1 = gUserDB.CheckStudyDayFlag(3, 4, -1, -1, 2, 1)
                TraNijyumaruCompleteSW_BOX(5) = Fc1
                Fc1 = gUserDB.CheckStudyDayFlag(3, 5, -1, -1, 2, 1)
                TraNijyumaruCompleteSW_BOX(6) = Fc1
                Fc1 = gUserDB.CheckStudyDayFlag(3, 6, -1, -1, 2, 1)
                TraNijyumaruCompleteSW_BOX(7) = Fc1
                Fc1 = gUserDB.CheckStudyDayFlag(3, 7, -1, -1, 2, 1)
                TraNijyumaruCompleteSW_BOX(8) = Fc1
        End Select

        ' Builds a 3-column by 5-row grid of 15 item rectangles: X = 104 + 200 × column, Y = 129 +
        ' 60 × row. For example column 2, row 4 gives (504, 369). Every cell takes its size from
        ' the first item icon, so all icons are expected to share that size.
        For intLoop1 = 0 To 2
            For intLoop2 = 0 To 4
                Tra95subRect(intLoop1, intLoop2).X = 104 + 200 * intLoop1
                Tra95subRect(intLoop1, intLoop2).Y = 129 + 60 * intLoop2
                Tra95subRect(intLoop1, intLoop2).Width = Tra31subBMP(0).Width
                Tra95subRect(intLoop1, intLoop2).Height = Tra31subBMP(0).Height

            Next
        Next

        ' Index 0 is the empty meter and index 1 the full one; both share the same position, so
        ' the full image is drawn over the empty one and its width is trimmed below to show
        ' progress.
        Tra95MeterBmp(0) = My.Resources._9_5_meter_enpty
        Tra95MeterBmp(1) = My.Resources._9_5_meter_Full

        aryInt = 0
        Tra95MeterRect(aryInt).X = 225
        Tra95MeterRect(aryInt).Y = 470
        Tra95MeterRect(aryInt).Width = Tra95MeterBmp(0).Width
        Tra95MeterRect(aryInt).Height = Tra95MeterBmp(0).Height

        ' The full meter starts at the bitmap's full width; the calculation below overwrites that
        ' width.
        aryInt = 1
        Tra95MeterRect(aryInt).X = 225
        Tra95MeterRect(aryInt).Y = 470
        Tra95MeterRect(aryInt).Width = Tra95MeterBmp(1).Width
        Tra95MeterRect(aryInt).Height = Tra95MeterBmp(1).Height

        ' Correct and incorrect answer totals for the idiom group are read here and kept in
        ' fields, separately from the per-item strings above.
        TraSeikaiInt = gUserDBUtil.GetAnsweredNum(userDB.MenuItemGroup.Idiom)
        TraMatigaiInt = gUserDBUtil.GetIncorrectAnsweredNum(userDB.MenuItemGroup.Idiom)
        Dim posi As Integer
        ' Progress counts every answered question, right or wrong.
        posi = TraSeikaiInt + TraMatigaiInt
        Dim tmpX2 As Integer
        ' Scales the count to a percentage of 301, then applies that percentage to the full meter
        ' width. For example 150 answers give 100 / 301 × 150 ≈ 49.8, which CInt rounds to 50; a
        ' 200-pixel meter then gets 200 / 100 × 50 = 100 pixels. CInt rounds halves to the nearest
        ' even number. 301 answers map to 100, the full width.
        tmpX2 = CInt(100 / 301 * posi)
        Tra95MeterRect(1).Width = CInt(Tra95MeterBmp(1).Width / 100 * tmpX2)

        '再 描画
        Me.Invalidate()
        ' Invalidate only queues the repaint, so the music stops before the new screen is actually
        ' painted.
        StopSound(SoundBuffer.Bgm1)
    End Sub


End Class
