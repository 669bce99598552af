Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Ticks every 100 ms (the default interval). 33/43/53/63: the answer-time bar empties in
    ''' five seconds and then the question counts as wrong. 931/932/A3/B3: the typing time counts
    ''' down in tenths of a second. 34/44/54/94/A4/B4: a one-second wait, then keys are taken
    ''' again. 342/442/742: the player is shown once the clip plays and the seek knob follows it.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim i As Integer
        Select Case TraMode
            Case "33", "43", "53", "63"
                TraRimtTimeInt -= CInt(Math.Ceiling(Tra33RimitTimeRect.Width / 50))
                If TraRimtTimeInt <= 0 Then
                    '時間切れ：×の選択肢に印を付け、不正解と同じ道を TraMaruBatuTimer_Tick で進む
                    TraRimtTimeInt = 0
                    Timer1.Enabled = False
                    TraTimeUpSW = True
                    For i = 0 To 2
                        If TraQaBox(i) = "×" Then
                            TraQaSW(i) = True
                            Exit For
                        End If
                    Next
                    PlaySound(SEWavFolderStr & "7ng.wav", SoundBuffer.Se1, False, -1)
                    TraMaruBatuTimer.Enabled = True
                End If
                Me.Invalidate()
            Case "931", "932", "A3", "B3"
                TraRimtTimeInt -= 1
                If TraRimtTimeInt <= 0 Then
                    'タイムオーバー：入力の不正解と同じく記録して次へ
                    TraRimtTimeInt = 0
                    Timer1.Enabled = False
                    TraTimeUpSW = True
                    AxWindowsMediaPlayer1.Ctlcontrols.stop()
                    PlaySound(SEWavFolderStr & "7ng.wav", SoundBuffer.Se1, False, -1)
                    TraQaSW(0) = True
                    TraQaBox(0) = "×"
                    If TraSeiHiBox(Tra33qcnt) = "" Then TraSeiHiBox(Tra33qcnt) = "×"
                    TraMaruBatuTimer.Enabled = True
                    Call PlayLog2DB()
                End If
                Me.Invalidate()
            Case "34", "44", "54", "94", "A4", "B4"
                TraTime2cnt += 1
                If TraTime2cnt >= 10 Then
                    Timer1.Enabled = False
                    TraiKeyPouseSW = False
                End If
            Case "342", "442", "742"
                ' The clip's end (PlayStateChange 8) clears Tra342PlaySW; pausing stops this timer.
                If Tra342PlaySW = False Then
                    Timer1.Enabled = False
                    ' A lesson clip watched to its end counts as done for CompreteHantei70.
                    If TraMode = "742" Then TraSeiHiBox(Tra342PlayCnt) = "○"
                    Exit Sub
                End If
                If AxWindowsMediaPlayer1.playState <> WMPLib.WMPPlayState.wmppsPlaying Then Exit Sub
                TraTime2cnt += 1
                If TraTime2cnt >= 2 Then AxWindowsMediaPlayer1.Visible = True
                If AxWindowsMediaPlayer1.currentMedia.duration > 0 Then
                    TraVideoPlogBtnRect.X = TraVideoPlogRect.X - TraVideoPlogBtnRect.Width / 2 + CInt(AxWindowsMediaPlayer1.Ctlcontrols.currentPosition * TraVideoPlogRect.Width / AxWindowsMediaPlayer1.currentMedia.duration)
                End If
                Me.Invalidate()
            Case Else
                Timer1.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' The clip time, in whole seconds, that the seek knob's centre stands for: the reverse of
    ''' Timer1_Tick's placing of the knob. The centre's offset on the bar is scaled by the duration
    ''' over the bar's width, so a 300-pixel bar and 200 seconds give 67 for an offset of 100.
    ''' </summary>
    Private Function KnobSeconds() As Integer
        Dim offset As Integer = TraVideoPlogBtnRect.X + TraVideoPlogBtnRect.Width / 2 - TraVideoPlogRect.X
        Return CInt(offset * AxWindowsMediaPlayer1.currentMedia.duration / TraVideoPlogRect.Width)
    End Function

    Private Sub CompreteHantei30()
        If TraKisoHantei(userDB.VowelBlock.BasicVowel, 5, userDB.MenuItemGroup.KisoVowel) Then
            TraMode = "37"
            Call ModeSet37()
        Else
            TraMode = "35"
            Call ModeSet35()
        End If
    End Sub

    Private Sub CompreteHantei40()
        If TraKisoHantei(userDB.ConsonantBlock.BasicConsonant, 3, userDB.MenuItemGroup.KisoConsonant) Then
            TraMode = "47"
            Call ModeSet47()
        Else
            TraMode = "45"
            Call ModeSet45()
        End If
    End Sub

    ''' <summary>
    ''' Grades and records a vowel or consonant set, and returns True when this set finished the
    ''' course and gave its stamp. The test set (sub-part testSub) draws the lessons' questions
    ''' again, so it records only its day and flag. The course is finished when every question
    ''' has been answered, right or wrong, as the learning history counts it.
    ''' </summary>
    Private Function TraKisoHantei(ByVal part As Integer, ByVal testSub As Integer, ByVal menu As userDB.MenuItemGroup) As Boolean
        Dim SeikaiInt As Integer = TraSetKiroku(userDB.StudyItemGroup.Kiso, TraClassInt - 1, part, TraCategoryInt, TraMaruNoInt, TraCategoryInt <> testSub)

        Select Case SeikaiInt
            Case 0, 1, 2, 3, 4, 5, 6
                Tra35hyokaBmp = My.Resources._3_5_Hyoka_OK
            Case 7, 8, 9
                Tra35hyokaBmp = My.Resources._3_5_Hyoka_Good
            Case 10
                Tra35hyokaBmp = My.Resources._3_5_Hyoka_Exce
        End Select

        If gUserDB.GetStamp(menu) = Date.MinValue Then
            If gUserDBUtil.GetAnsweredNum(menu) + gUserDBUtil.GetIncorrectAnsweredNum(menu) = gKitrDBUtil.GetQuestionNum(menu) Then
                gUserDB.SetStamp(menu, Date.Today)
                TraCompretSW = True
                TraRirekiRootSW = True
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Records the marks of the finished set in TraSeiHiBox under one lesson key with
    ''' userDBUtil.RegisterOfStudyContents (answers, study day, calendar) and returns the number of
    ''' "○". The lesson's Clear flag goes on when every question of the set is "○". A question's
    ''' no is its place in the database: column (13, 2), or its clip number in 742.
    ''' </summary>
    Private Function TraSetKiroku(ByVal group As Integer, ByVal detail As Integer, ByVal part As Integer, ByVal subPart As Integer, ByVal item As Integer, ByVal withAnswers As Boolean) As Integer
        Dim sc As New userDBUtil.StudyContents
        Dim info As New userDBUtil.StudyConttensInfo
        Dim maru As Integer = 0
        ' The calendar keeps one date-only entry a day, so the day is recorded without its time.
        sc.today = DateTime.Today
        sc.studyItemGroup = group
        sc.studyItemDetail = detail
        sc.partNo = part
        sc.subPartNo = subPart
        sc.itemNo = item
        sc.infoList = New ArrayList
        For i As Integer = 0 To Tra33syutudaiMax - 1
            If TraSeiHiBox(i) = "○" Then maru += 1
            If withAnswers AndAlso TraSeiHiBox(i) <> "" Then
                If TraMode = "742" Then info.no = i + 1 Else info.no = CInt(TraDB2str(i, 13, 2))
                info.bAnswerd = (TraSeiHiBox(i) = "○")
                sc.infoList.Add(info)
            End If
        Next
        gUserDBUtil.RegisterOfStudyContents(sc)
        If maru = Tra33syutudaiMax Then gUserDB.OnStudyDayFlag(group, detail, part, subPart, item, userDB.StudyDayFlag.Clear)
        Return maru
    End Function

    ''' <summary>
    ''' Ends a review-test level (from 54). The level's study day is kept on every run; a pass
    ''' (Tra55compretSW, 10 of 10) sets its Clear flag and raises learn.level so the next level
    ''' opens. Passing the last level gives stamp 2 and "57"; otherwise "55" follows.
    ''' </summary>
    Private Sub CompreteHantei50()
        Dim levels() As TrainingOrder = {TrainingOrder.Category1, TrainingOrder.Category2, TrainingOrder.Category3, TrainingOrder.Category4, TrainingOrder.Category5}
        Dim learn As userDB.structLearn

        gUserDB.SetStudyDay(ContentsCode.Training, levels(TraCategoryInt - 1), -1, -1, -1, DateTime.Now)
        gUserDB.SetCalendar(DateTime.Today)
        If Tra55compretSW = True Then
            gUserDB.OnStudyDayFlag(ContentsCode.Training, levels(TraCategoryInt - 1), -1, -1, -1, userDB.StudyDayFlag.Clear)
            learn = gUserDB.GetLearn()
            If learn.level < TraCategoryInt Then
                learn.level = TraCategoryInt
                gUserDB.SetLearn(learn)
            End If
            Tra51NowLvInt = learn.level
            If learn.level >= levels.Length AndAlso gUserDB.GetStamp(userDB.MenuItemGroup.KisoReviewTest) = Date.MinValue Then
                gUserDB.SetStamp(userDB.MenuItemGroup.KisoReviewTest, Date.Today)
                TraCompretSW = True
                TraRirekiRootSW = True
                TraMode = "57"
                Call ModeSet57()
                Exit Sub
            End If
        End If
        TraMode = "55"
        Call ModeSet55()
    End Sub

    ''' <summary>
    ''' Records the one answer just judged in 931/932 (idioms: detail = letter band, item =
    ''' verb/noun), A3 (casual rules) or B3 (casual scenes), keyed by the question's database no
    ''' (13, 4), as the menus, the 94/A4/B4 screens and MyFolder read it. The band, rule or scene
    ''' gets its Clear flag once all of its questions are answered right.
    ''' </summary>
    Private Sub PlayLog2DB()
        Dim sc As New userDBUtil.StudyContents
        Dim info As New userDBUtil.StudyConttensInfo
        Select Case TraMode
            Case "931", "932"
                sc.studyItemGroup = userDB.StudyItemGroup.Idiom
                sc.studyItemDetail = TraMaruNoInt - 1
                sc.itemNo = TraCategoryInt
            Case "A3"
                sc.studyItemGroup = userDB.StudyItemGroup.Casual
                sc.studyItemDetail = userDB.CasualDetail.CasualKisoku
                sc.itemNo = TraMaruNoInt
            Case "B3"
                sc.studyItemGroup = userDB.StudyItemGroup.Casual
                sc.studyItemDetail = userDB.CasualDetail.CasualKaiwa
                sc.itemNo = TraMaruNoInt
            Case Else
                Exit Sub
        End Select
        sc.partNo = -1
        sc.subPartNo = -1
        sc.today = DateTime.Today
        info.no = CInt(TraDB2str(Tra33qcnt, 13, 4))
        info.bAnswerd = (TraQaBox(0) = "○")
        sc.infoList = New ArrayList
        sc.infoList.Add(info)
        gUserDBUtil.RegisterOfStudyContents(sc)
        If gUserDBUtil.GetAnsweredNum(sc.studyItemGroup, sc.studyItemDetail, -1, -1, sc.itemNo) = gKitrDBUtil.GetQuestionNum(sc.studyItemGroup, sc.studyItemDetail, -1, -1, sc.itemNo) Then
            gUserDB.OnStudyDayFlag(sc.studyItemGroup, sc.studyItemDetail, -1, -1, sc.itemNo, userDB.StudyDayFlag.Clear)
        End If
    End Sub

End Class
