' Handles several jobs of the training screen: the arrow clicks of its custom scroll bar, the
' end-of-set checks that pick a rating, save results and award a dated stamp, the playback speed
' of the Windows Media Player control, and the row of target icons. All of these methods work
' through the control's shared fields instead of parameters or return values. TraMode is read to
' choose a behaviour and is rewritten just before the matching ModeSetXX call. The completion
' checks give the result mode ending in 7 only the first time a group is finished, while its stamp
' still equals Date.MinValue. ALLComp_Hantei then sends each of those result modes back to its
' normal mode.
Option Explicit On

Imports System.Drawing.Imaging
Imports WMPLib

Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl



    '----------------------------------------------------------------------------------------------

    Private Sub TraScrollBerUpDownObj()
        Dim max_squelsize As Integer
        Dim yP As Integer
        Dim yM As Integer

        ' バーの移動値算出
        yP = TraSclBarBaseRect(0).Y + TraSclBarBaseRect(1).Height
        ' yP is the highest thumb position, just below the up arrow. yM is the lowest, just above
        ' the down arrow less the thumb height. The distance yM - yP is the whole travel of the
        ' thumb.
        yM = TraSclBarBaseRect(0).Y + TraSclBarBaseRect(0).Height - TraSclBarBaseRect(2).Height - TraSclBarRect.Height


        ' Number of rows shown at once: 6 for modes 35, 45, 55 and 65, otherwise 5. It sets both
        ' the thumb step and the lowest offset of the list.
        Select Case TraMode
            Case "35", "45", "55", "65"
                max_squelsize = 6
            Case Else
                max_squelsize = 5
        End Select

        ' Reacts only when the stored click point pos lies inside the bar's horizontal span.
        ' Select Case To bounds are inclusive, and a click that lands on neither arrow changes
        ' nothing.
        Select Case pos.X
            Case TraSclBarBaseRect(0).X To TraSclBarBaseRect(0).X + TraSclBarBaseRect(0).Width
                Select Case pos.Y
                    Case TraSclBarBaseRect(1).Y To TraSclBarBaseRect(1).Y + TraSclBarBaseRect(1).Height     '上
                        ' Moves the thumb up one step, which is the travel divided by the number
                        ' of scroll positions (questions minus visible rows). For example, yP=100,
                        ' yM=400, Tra33syutudaiMax=11 and 5 visible rows give 300/6 = 50 px. CInt
                        ' rounds the result, so the clamp below pins the thumb at yP.
                        TraSclBarRect.Y = CInt(TraSclBarRect.Y - (yM - yP) / (Tra33syutudaiMax - max_squelsize))
                        If TraSclBarRect.Y <= TraSclBarBaseRect(0).Y + TraSclBarBaseRect(1).Height Then
                            TraSclBarRect.Y = TraSclBarBaseRect(0).Y + TraSclBarBaseRect(1).Height
                        End If

                        ' The cells move the opposite way to the thumb. Scrolling up shifts the
                        ' drawn list down by one cell height, but never below TraSclFormRect.Y,
                        ' where the first row lines up with the frame top.
                        TraSclBarPos.Y = TraSclBarPos.Y + TraSclCellBMP.Height

                        If TraSclBarPos.Y >= TraSclFormRect.Y Then
                            TraSclBarPos.Y = TraSclFormRect.Y
                        End If

                    Case TraSclBarBaseRect(2).Y To TraSclBarBaseRect(2).Y + TraSclBarBaseRect(2).Height     '下
                        ' Moves the thumb down by the same step, then clamps it to the lowest
                        ' position yM computed above.
                        TraSclBarRect.Y = CInt(TraSclBarRect.Y + (yM - yP) / (Tra33syutudaiMax - max_squelsize))

                        If TraSclBarRect.Y >= TraSclBarBaseRect(0).Y + TraSclBarBaseRect(0).Height - TraSclBarBaseRect(2).Height - TraSclBarRect.Height Then
                            TraSclBarRect.Y = TraSclBarBaseRect(0).Y + TraSclBarBaseRect(0).Height - TraSclBarBaseRect(2).Height - TraSclBarRect.Height
                        End If

                        TraSclBarPos.Y = TraSclBarPos.Y - TraSclCellBMP.Height

                        ' The lowest offset is the frame top minus (frame height minus visible
                        ' rows × cell height). For example, Y=50, height 500, cell 60 and 6 rows
                        ' give 50 - (500 - 360) = -90. The list is never shifted further up than
                        ' that.
                        If TraSclBarPos.Y < TraSclFormRect.Y - (TraSclFormRect.Height - TraSclCellBMP.Height * max_squelsize) Then
                            TraSclBarPos.Y = TraSclFormRect.Y - (TraSclFormRect.Height - TraSclCellBMP.Height * max_squelsize)
                        End If

                End Select
        End Select
    End Sub

    Private Sub CompreteHantei70()
        Dim SeikaiInt As Integer = 0
        Dim i As Integer
        Dim tmp_syutudai_num As String
        Dim tmp_touroku_num As String

        ' Counts the ○ marks in TraSeiHiBox over the first Tra33syutudaiMax answers of the set.
        For i = 0 To Tra33syutudaiMax - 1
            If TraSeiHiBox(i) = "○" Then
                SeikaiInt = SeikaiInt + 1
            End If
        Next i

        '最大マルの数は10個
        Select Case SeikaiInt           '合計正解数から評価を求める
            ' 0–6 marks choose the OK image, 7–9 Good and exactly 10 Excellent. A count above 10
            ' matches no case and leaves Tra35hyokaBmp as it was.
            Case 0, 1, 2, 3, 4, 5, 6
                Tra35hyokaBmp = My.Resources._3_5_Hyoka_OK
            Case 7, 8, 9
                Tra35hyokaBmp = My.Resources._3_5_Hyoka_Good
            Case 10
                Tra35hyokaBmp = My.Resources._3_5_Hyoka_Exce
        End Select

        ' Saves the result. Categories above 4 go to group 2, renumbered from 1, so TraCategoryInt
        ' 6 is stored as group 2, index 2, while categories 1–4 stay in group 1.
        Call TraSetKiroku(2, 0, If(TraCategoryInt > 4, 2, 1), If(TraCategoryInt > 4, TraCategoryInt - 4, TraCategoryInt), TraMaruNoInt, True)
        ' The answered and registered counts for this menu, with -1 for the lower levels, are
        ' compared as strings. When they are equal, the study-day flag is switched on, but only if
        ' it is not already set.
        tmp_syutudai_num = CStr(gUserDBUtil.GetAnsweredNum(2, 0, -1, -1, -1))
        tmp_touroku_num = CStr(gKitrDBUtil.GetQuestionNum(2, 0, -1, -1, -1))

        If tmp_syutudai_num = tmp_touroku_num Then
            If Not gUserDB.CheckStudyDayFlag(2, 0, -1, -1, -1, 1) Then
                gUserDB.OnStudyDayFlag(2, 0, -1, -1, -1, 1)
            End If
        End If


        ' Runs only on the first full completion of the Visual group: stamp 3 is still unset and
        ' the answered count reaches the question count. It records today's date, marks the group,
        ' shows result mode 77 and returns before mode 71. Later passes skip this block because
        ' the stamp is now dated.
        If gUserDB.GetStamp(3) = Date.MinValue Then
            If gUserDBUtil.GetAnsweredNum(userDB.MenuItemGroup.Visual) = gKitrDBUtil.GetQuestionNum(userDB.MenuItemGroup.Visual) Then
                gUserDB.SetStamp(3, Date.Today)
                gUserDB.OnStudyDayFlag(2, 0, 0, 0, 0, 1)
                TraCompretSW = True
                TraRirekiRootSW = True
                TraMode = "77"
                Call ModeSet77()
                Exit Sub
            End If

        End If

        ' Every other outcome returns to mode 71.
        TraMode = "71"
        Call ModeSet71()

    End Sub

    Private Sub CompreteHantei90()
        '---●プライド言語力を向上させる総合問題（個人別）（5）
        '---●プライド言語力を向上させる総合問題（個人別）（6）
        Dim SeiMati As Integer

        ' The end time is kept in edDate. Of the three group checks in this file, only this one
        ' updates it.
        edDate = DateTime.Now

        ' The total attempts are the GetAnsweredNum value plus the incorrect count for the Idiom
        ' group. The medal branch runs only when that sum equals exactly 301, so any other sum
        ' falls through to mode 95 or 96.
        TraSeikaiInt = gUserDBUtil.GetAnsweredNum(userDB.MenuItemGroup.Idiom)

        TraMatigaiInt = gUserDBUtil.GetIncorrectAnsweredNum(userDB.MenuItemGroup.Idiom)

        SeiMati = TraSeikaiInt + TraMatigaiInt

        '総合問題が全部終わったら       
        If SeiMati = 301 Then
            '問題が終わったらメダルを配る
            If gUserDB.GetStamp(4) = Date.MinValue Then
                ' On the first completion only, stamp 4 receives today's date, the study-day flag
                ' for group 3 is set and mode 97 replaces 95/96.
                gUserDB.SetStamp(4, Date.Today)
                gUserDB.OnStudyDayFlag(3, 0, 0, 0, 0, 1)
                TraCompretSW = True
                TraRirekiRootSW = True
                TraMode = "97"
                Call ModeSet97()
                Exit Sub
            End If
        End If

        ' Without the medal, Tra95playSW chooses between mode 95 and mode 96.
        If Tra95playSW = True Then
            TraMode = "95"
            Call ModeSet95()
        Else
            TraMode = "96"
            Call ModeSet96()
        End If

    End Sub

    Private Sub CompreteHanteiA0()
        '---●プライド言語力を向上させる総合問題（個人別）（5）
        '---●プライド言語力を向上させる総合問題（個人別）（6）
        Dim SeiMati As Integer

        ' Follows the same flow as CompreteHantei90 for the CasualKisoku group. Here the total
        ' must be exactly 40, stamp 5 is used and the flag is group 4, sub 0.
        TraSeikaiInt = gUserDBUtil.GetAnsweredNum(userDB.MenuItemGroup.CasualKisoku)

        TraMatigaiInt = gUserDBUtil.GetIncorrectAnsweredNum(userDB.MenuItemGroup.CasualKisoku)

        SeiMati = TraSeikaiInt + TraMatigaiInt

        '総合問題が全部終わったら       
        If SeiMati = 40 Then
            '問題が終わったらメダルを配る
            If gUserDB.GetStamp(5) = Date.MinValue Then
                ' First completion: today's date goes into stamp 5 and result mode A7 is shown.
                gUserDB.SetStamp(5, Date.Today)
                gUserDB.OnStudyDayFlag(4, 0, 0, 0, 0, 1)
                TraCompretSW = True
                TraRirekiRootSW = True
                TraMode = "A7"
                Call ModeSetA7()
                Exit Sub
            End If
        End If

        ' Otherwise TraA5playSW chooses between A5 and A6.
        If TraA5playSW = True Then
            TraMode = "A5"
            Call ModeSetA5()
        Else
            TraMode = "A6"
            Call ModeSetA6()
        End If

    End Sub

    Private Sub CompreteHanteiB0()
        '---●プライド言語力を向上させる総合問題（個人別）（5）
        '---●プライド言語力を向上させる総合問題（個人別）（6）
        Dim SeiMati As Integer

        ' Follows the same flow for the CasualKaiwa group. Here the total must be exactly 230,
        ' stamp 6 is used and the flag is group 4, sub 1.
        TraSeikaiInt = gUserDBUtil.GetAnsweredNum(userDB.MenuItemGroup.CasualKaiwa)

        TraMatigaiInt = gUserDBUtil.GetIncorrectAnsweredNum(userDB.MenuItemGroup.CasualKaiwa)

        SeiMati = TraSeikaiInt + TraMatigaiInt

        '総合問題が全部終わったら       
        If SeiMati = 230 Then
            '問題が終わったらメダルを配る
            If gUserDB.GetStamp(6) = Date.MinValue Then
                ' First completion: today's date goes into stamp 6 and result mode B7 is shown.
                gUserDB.SetStamp(6, Date.Today)
                gUserDB.OnStudyDayFlag(4, 1, 0, 0, 0, 1)
                TraCompretSW = True
                TraRirekiRootSW = True
                TraMode = "B7"
                Call ModeSetB7()
                Exit Sub
            End If
        End If

        ' Otherwise TraB5playSW chooses between B5 and B6.
        If TraB5playSW = True Then
            TraMode = "B5"
            Call ModeSetB5()
        Else
            TraMode = "B6"
            Call ModeSetB6()
        End If

    End Sub

    Private Sub ALLComp_Hantei()

        ' Leaves a completion result screen by mapping each result mode back to its normal mode.
        ' Mode 67 goes to 62, not 65. Any mode not listed leaves TraMode unchanged and calls no
        ' ModeSet routine.
        Select Case TraMode
            Case "37"
                TraMode = "35"
                Call ModeSet35()

            Case "47"

                TraMode = "45"
                Call ModeSet45()

            Case "57"
                TraMode = "55"
                Call ModeSet55()

            Case "67"
                TraMode = "62"
                Call ModeSet62()

            Case "77"
                TraMode = "71"
                Call ModeSet71()

            Case "97"
                TraMode = "95"
                Call ModeSet95()

            Case "A7"
                TraMode = "A5"
                Call ModeSetA5()
            Case "B7"
                TraMode = "B5"
                Call ModeSetB5()
        End Select

    End Sub

    Private Sub TraPichcont()
        ''スピードトラックバーの値
        ''+40~-40まで
        Select Case TraTrackValue
            ' Clamps the slider value to ±40 and writes it back, so the lookup below always finds
            ' a case.
            Case Is > 40
                TraTrackValue = 40
            Case Is < -40
                TraTrackValue = -40
        End Select

        ' Maps the slider value to a playback rate in steps of 0.1, about nine slider units per
        ' step. For example, 25 gives 1.3, -25 gives 0.7, ±39–40 give 1.5 and 0.5, and -2 to 2
        ' give 1.
        Select Case TraTrackValue
            Case 39, 40
                PspeedF = 1.5
            Case -40, -39
                PspeedF = 0.5

            Case 30, 31, 32, 33, 34, 35, 36, 37, 38
                PspeedF = 1.4

            Case -38, -37, -36, -35, -34, -33, -32, -31, -30
                PspeedF = 0.6

            Case 21, 22, 23, 24, 25, 26, 27, 28, 29
                PspeedF = 1.3

            Case -29, -28, -27, -26, -25, -24, -23, -22, -21
                PspeedF = 0.7

            Case 12, 13, 14, 15, 16, 17, 18, 19, 20
                PspeedF = 1.2

            Case -20, -19, -18, -17, -16, -15, -14, -13, -12
                PspeedF = 0.8

            Case 3, 4, 5, 6, 7, 8, 9, 10, 11
                PspeedF = 1.1

            Case -11, -10, -9, -8, -7, -6, -5, -4, -3
                PspeedF = 0.9

            Case -2, -1, 0, 1, 2
                PspeedF = 1
                '※プラス値は速い  ※マイナス値は遅い
        End Select

        ' Keeps the rate between 0.5 and 1.5 before it reaches the player.
        If PspeedF <= 0.5 Then
            PspeedF = 0.5
        End If

        If PspeedF >= 1.5 Then
            PspeedF = 1.5
        End If
        Trace.WriteLine("pitch=" & PspeedF)

        ' settings.rate sets the Windows Media Player playback speed, where 1 is normal speed.
        AxWindowsMediaPlayer1.settings.rate = PspeedF
    End Sub

    Private Sub TargtIocnSet()
        Dim TextPtr As String
        Dim TextMoji As String
        Dim TextChar As String
        Dim strLength As Integer
        Dim i As Integer

        Dim inBracket As Boolean
        Dim iconNo As Integer

        '一旦すべて空白アイコンにする
        For iconNo = 0 To 7
            ' Resets slots 0–7 to the blank icon, so icons from an earlier target do not stay past
            ' the new count.
            TraTargetIconBMP(iconNo) = My.Resources.taget_Icon__blank
        Next iconNo

        ''-----------ターゲットの読み込み
        Dim Targalist As ArrayList = gKitrDB.GetTarget(1, TraCategoryInt)

        ' The first character of TraMode chooses the target source: '3' reads list 1, '4' reads
        ' list 2 and '7' depends on the category. Any other first character keeps the list-1 entry
        ' loaded just above.
        Select Case Mid$(TraMode, 1, 1)
            Case "3"
                Targalist = gKitrDB.GetTarget(1, TraCategoryInt)
            Case "4"
                Targalist = gKitrDB.GetTarget(2, TraCategoryInt)
            Case "7"
                Select Case TraCategoryInt
                    Case 1, 2, 3, 4
                        '1.Fight talk／  2.ワンポイントビジュアル／  3.SWITCH talk／  4.Smart Grammer
                        Targalist = gKitrDB.GetTarget(1, TraCategoryInt)

                    ' For category 5, TraMaruNoInt 1–3 build fixed icon sets directly and exit
                    ' before the text parse. Any other value reads list 2, entry 1.
                    Case 5
                        '5.フォニックス
                        Select Case TraMaruNoInt
                            '75--Sセット
                            Case 1
                                TraTargetIconCnt = 0
                                TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_icon__s_s
                                TraTargetIconCnt = TraTargetIconCnt + 1
                                TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_icon__s_fl
                                TraTargetIconCnt = TraTargetIconCnt + 1
                                TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_icon__s_b
                                TraTargetIconCnt = TraTargetIconCnt + 1
                                TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_icon__s_f
                                TraTargetIconCnt = TraTargetIconCnt + 1
                                TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_icon__s_v
                                TraTargetIconCnt = TraTargetIconCnt + 1
                                ' Places the icon strip 32 px from the control's right edge at
                                ' y=84, with its width equal to icon width × count. Every icon is
                                ' measured by icon 0. For example, a width of 800 with five 40-px
                                ' icons gives X = 800 - 200 - 32 = 568.
                                TraTargetIconBaseRect.X = CInt(Me.Width - TraTargetIconBMP(0).Width * TraTargetIconCnt - 32)
                                TraTargetIconBaseRect.Y = 84
                                TraTargetIconBaseRect.Width = CInt(TraTargetIconBMP(0).Width * TraTargetIconCnt)
                                TraTargetIconBaseRect.Height = TraTargetIconBMP(0).Height

                                Exit Sub
                                '76--S-セット
                            Case 2
                                ' Second fixed set, with four icons.
                                TraTargetIconCnt = 0
                                TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_icon__s_s
                                TraTargetIconCnt = TraTargetIconCnt + 1
                                TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_icon__s_fl
                                TraTargetIconCnt = TraTargetIconCnt + 1
                                TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_icon__s_θ
                                TraTargetIconCnt = TraTargetIconCnt + 1
                                TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_icon__s_p
                                TraTargetIconCnt = TraTargetIconCnt + 1
                                TraTargetIconBaseRect.X = CInt(Me.Width - TraTargetIconBMP(0).Width * TraTargetIconCnt - 32)
                                TraTargetIconBaseRect.Y = 84
                                TraTargetIconBaseRect.Width = CInt(TraTargetIconBMP(0).Width * TraTargetIconCnt)
                                TraTargetIconBaseRect.Height = TraTargetIconBMP(0).Height

                                Exit Sub
                                '77-Sセット
                            Case 3
                                ' Third fixed set, with three icons.
                                TraTargetIconCnt = 0
                                TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_icon__s_s
                                TraTargetIconCnt = TraTargetIconCnt + 1
                                TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_icon__s_fl
                                TraTargetIconCnt = TraTargetIconCnt + 1
                                TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_icon__s_θ
                                TraTargetIconCnt = TraTargetIconCnt + 1
                                TraTargetIconBaseRect.X = CInt(Me.Width - TraTargetIconBMP(0).Width * TraTargetIconCnt - 32)
                                TraTargetIconBaseRect.Y = 84
                                TraTargetIconBaseRect.Width = CInt(TraTargetIconBMP(0).Width * TraTargetIconCnt)
                                TraTargetIconBaseRect.Height = TraTargetIconBMP(0).Height

                                Exit Sub
                            Case Else
                                Targalist = gKitrDB.GetTarget(2, 1)
                        End Select
                    ' Category 6 reads list 2, entry 2. A category outside 1–6 keeps the list-1
                    ' entry loaded earlier.
                    Case 6
                        '６.STAR TALK
                        Targalist = gKitrDB.GetTarget(2, 2)
                End Select
        End Select

        '-----------スタートの準備
        TextPtr = Targalist.Item(0).Target.ToString

        ' Only the Target text of the first item is parsed, so the list must hold at least one
        ' entry. The icon count starts again from 0.
        strLength = Len(TextPtr)
        TextMoji = ""
        TraTargetIconCnt = 0

        ' Runs one character past the end. That last pass reads an empty string, which matches no
        ' case and changes nothing.
        For i = 0 To strLength
            TextChar = Mid$(TextPtr, i + 1, 1)
            Select Case TextChar
                ' Characters inside [ ] are collected in TextMoji and looked up at the closing
                ' bracket, while characters outside brackets are ignored. For example, "c[æ]t[s]"
                ' adds the æ icon and then the s icon, leaving the count at 2.
                Case "["
                    inBracket = True
                Case "]"
                    inBracket = False
                    ' TextMoji is cleared only when a case matches. Bracket text that is not
                    ' recognised adds no icon and is carried into the next bracket, so "[x][e]"
                    ' produces "xe", which matches nothing.
                    Select Case TextMoji
                        Case "æ"
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_Icon__b_ae
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                        Case "ɑ"
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_Icon__b_α
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                        Case "ʌ"
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_Icon__b_Λ
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                        Case "ɑːr"
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_Icon__b_a2r
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                        Case "əːr"
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_Icon__b_e2r
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                        Case "ɔː"
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_Icon__b_D2
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                        Case "ou"
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_Icon__b_ou
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                        Case "ɔːr"
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_Icon__b_D2r
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                        Case "cː"
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_icon__b_c2
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                        Case "í"
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_Icon__b_i
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                        Case "iː"
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_Icon__b_i2
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                        Case "e"
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_Icon__b_e
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                        Case "u"
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_Icon__b_u
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                        Case "uː"
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_Icon__b_u2
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                        Case "s"
                            ' The consonant symbols reuse the same s-series images as the fixed
                            ' sets built for category 5.
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_icon__s_s
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                        Case "ʃ"
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_icon__s_fl
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                        Case "b"
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_icon__s_b
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                        Case "f"
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_icon__s_f
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                        Case "v"
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_icon__s_v
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                        Case "θ"
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_icon__s_θ
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                        Case "p"
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_icon__s_p
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                        Case "l"
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_icon__s_l
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                        Case "r"
                            TraTargetIconBMP(TraTargetIconCnt) = My.Resources.taget_icon__s_r
                            TraTargetIconCnt = TraTargetIconCnt + 1
                            TextMoji = ""
                    End Select

                Case Else
                    If inBracket = True Then
                        TextMoji = TextMoji & TextChar
                    End If
            End Select
        Next

        ' Uses the same right-aligned layout as the fixed sets. When no icon was found, the width
        ' is 0 and X is the control width minus 32.
        TraTargetIconBaseRect.X = CInt(Me.Width - TraTargetIconBMP(0).Width * TraTargetIconCnt - 32)
        TraTargetIconBaseRect.Y = 84
        TraTargetIconBaseRect.Width = CInt(TraTargetIconBMP(0).Width * TraTargetIconCnt)
        TraTargetIconBaseRect.Height = TraTargetIconBMP(0).Height

    End Sub
End Class
