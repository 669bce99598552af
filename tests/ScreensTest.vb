Imports System.Drawing
Imports System.Reflection

''' <summary>
''' Jobs 5 to 10: the screens that the footer opens once a learner is logged in (settings, volume,
''' learning history, calendar, MyFolder, guide, graduation), on data written by the program's own
''' calls as the drills make them.
''' </summary>
<TestFixture>
Public Class ScreensTest
    Inherits ProgramTest

    ' Colours of the placeholder art: the study-day mark's fill, the list's fill, the edges of ○ and ×.
    Private Const StudyMark As Integer = &HDDE6EE
    Private Const ListFill As Integer = &HF3F3EC
    Private Const Maru As Integer = &H40A060
    Private Const Batu As Integer = &HD05050

    ''' <summary>
    ''' DirectCast throws InvalidCastException while another kind of screen is current, such as the
    ''' congratulations screen, so the tests read the footer only while the contents base is shown.
    ''' </summary>
    Private ReadOnly Property Footer As scrContentsBase
        Get
            Return DirectCast(hCurScreen, scrContentsBase)
        End Get
    End Property

    ''' <summary>
    ''' Looks up Control's protected handler by name and by the runtime type of e, so a
    ''' MouseEventArgs selects OnMouseDown(MouseEventArgs). Invoking the virtual method through
    ''' reflection still runs the screen's own override. A name with no match leaves GetMethod
    ''' returning Nothing, and the Invoke then throws.
    ''' </summary>
    Private Shared Sub Fire(ByVal ctrl As Control, ByVal method As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(ctrl, {e})
    End Sub

    ''' <summary>Presses the left button at (x1, y1), moves to (x2, y2) and releases it there.</summary>
    Private Shared Sub Drag(ByVal ctrl As Control, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, Optional ByVal release As Boolean = True)
        ' Pending moves of the real (Xvfb) pointer are handled first, so none lands inside the drag.
        Application.DoEvents()
        ' The down and up events carry one click while the move carries none. With release False
        ' the button stays held after the move, which lets a test look at the state in the middle
        ' of a drag.
        Fire(ctrl, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x1, y1, 0))
        Fire(ctrl, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, x2, y2, 0))
        If release Then Fire(ctrl, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, x2, y2, 0))
    End Sub

    ''' <summary>What the screen's own Paint handler draws, on white (the background image left out).</summary>
    Private Shared Function Snapshot(ByVal ctrl As Control) As Bitmap
        ' The bitmap has the control's size. Clearing it to white gives BarWidth its stop colour.
        ' Only OnPaint is called, never OnPaintBackground, so the background image is not drawn.
        Dim bmp As New Bitmap(ctrl.Width, ctrl.Height)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            ' The clip rectangle covers the whole control, so every part the handler draws lands
            ' in the bitmap.
            Fire(ctrl, "OnPaint", New PaintEventArgs(g, New Rectangle(0, 0, ctrl.Width, ctrl.Height)))
        End Using
        Return bmp
    End Function

    Private Shared Function IsColor(ByVal bmp As Bitmap, ByVal x As Integer, ByVal y As Integer, ByVal rgb As Integer) As Boolean
        Dim c As Color = bmp.GetPixel(x, y)
        ' Shift binds tighter than And in VB, so each term takes one byte of the 0xRRGGBB value;
        ' for &H40A060 that is R 64, G 160, B 96. Each channel may differ by up to 8, which
        ' absorbs small antialiasing shifts.
        Return Math.Abs(c.R - (rgb >> 16 And &HFF)) <= 8 AndAlso Math.Abs(c.G - (rgb >> 8 And &HFF)) <= 8 AndAlso Math.Abs(c.B - (rgb And &HFF)) <= 8
    End Function

    ''' <summary>Whether dark (text) pixels were drawn inside the rectangle.</summary>
    Private Shared Function HasText(ByVal bmp As Bitmap, ByVal r As Rectangle) As Boolean
        ' Scans column by column and returns on the first pixel darker than 110 in all three
        ' channels. Right and Bottom are exclusive, hence the minus one, and an empty rectangle
        ' returns False.
        For x As Integer = r.Left To r.Right - 1
            For y As Integer = r.Top To r.Bottom - 1
                Dim c As Color = bmp.GetPixel(x, y)
                If c.R < 110 AndAlso c.G < 110 AndAlso c.B < 110 Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>Records answers (no, right?) for one lesson as the drills do (TraSetKiroku, PlayLog2DB).</summary>
    Private Shared Sub Study(ByVal group As Integer, ByVal detail As Integer, ByVal part As Integer, ByVal subPart As Integer, ByVal item As Integer, ByVal day As DateTime, ByVal ParamArray answers() As Integer)
        ' The group, detail, part, subpart and item form the lesson's key, and day becomes the
        ' recorded study day, so a test can also write past days.
        Dim sc As New userDBUtil.StudyContents With {.studyItemGroup = group, .studyItemDetail = detail, .partNo = part, .subPartNo = subPart, .itemNo = item, .today = day, .infoList = New ArrayList}
        ' A positive no is a right answer, a negative one a wrong answer to question -no.
        For Each a As Integer In answers
            ' Math.Abs gives the question number and the sign gives the result. An answer of 0
            ' would be stored as a wrong answer to question 0.
            sc.infoList.Add(New userDBUtil.StudyConttensInfo With {.no = Math.Abs(a), .bAnswerd = a > 0})
        Next
        gUserDBUtil.RegisterOfStudyContents(sc)
    End Sub

    ' ---------------------------------------------------------------- job 5: settings and volume

    <Test>
    Public Sub SettingsKnobChangesBgmLiveAndSavesItThenTheGuideIsFound()
        CreateLearnerAndLogin("Taro")
        Click(Footer.btnSetting)
        Dim setting As cntSetting = DirectCast(Contents, cntSetting)
        ' Places the knob's left edge from the saved bgm value: the track starts at 365 and spans
        ' 81 pixels for 100 percent, so a bgm of 100 puts it at 446. The drag below grabs 7 pixels
        ' inside that edge.
        Dim knobX As Integer = CInt(365 + 81 * gUserDB.GetUser().bgm / 100)

        ' Grab the knob and move it 40 pixels along the track from its left end: 49 percent.
        Drag(setting, knobX + 7, 280, 372 + 40, 280, release:=False)
        Dim db As Integer
        gPzSound.GetVolume(SoundBuffer.Bgm2, db)
        ' 3000 * 49 / 100 - 3000 is 1470 - 3000 = -1530. VB's / yields a Double, so CInt gives
        ' exactly -1530.
        Assert.That(db, [Is].EqualTo(CInt(3000 * 49 / 100 - 3000)), "the sample's buffer follows the knob")
        Assert.That(gUserDB.GetUser().bgm, [Is].Not.EqualTo(49), "saved only when the knob is let go")
        ' The release lands at 412, the same point the move ended at (372 + 40), so letting go
        ' saves the value without moving the knob again.
        Fire(setting, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 412, 280, 0))
        Assert.That(gUserDB.GetUser().bgm, [Is].EqualTo(49))

        Click(setting.btnSample)
        ' The vbLf join requires the Play line to follow the LoadWave line directly in the sound
        ' log.
        Assert.That(IO.File.ReadAllText(SoundLog), Does.Contain("LoadWave " & CInt(SoundBuffer.Bgm2) & " ./kiTR/7BGM/2start.wav 0" & vbLf & "Play " & CInt(SoundBuffer.Bgm2) & " 0 0"), "the sample is loaded and played")

        ' Job 9: the guide page is shipped where cntGuide looks for it (Mono's WebBrowser shows nothing).
        Click(Footer.btnGuide)
        Assert.That(TypeOf Contents Is cntGuide)
        Assert.That(IO.File.Exists(Environment.CurrentDirectory & "\guide\index.html"))
    End Sub

    <Test>
    Public Sub SettingsClearHistoryAndMyFolderOnlyAfterYesThenLogOut()
        CreateLearnerAndLogin("Taro")
        ' One right answer (1) and one wrong answer (-2) make the two answered questions that the
        ' history count expects below.
        Study(userDB.StudyItemGroup.Kiso, 0, 1, 1, 1, Date.Today, 1, -2)
        gUserDB.SetStamp(userDB.MenuItemGroup.KisoVowel, Date.Today)
        gUserDB.AddMyFolder(userDB.StudyItemGroup.Kiso, 0, 1, 1, 1, 1)
        Click(Footer.btnSetting)
        Dim setting As cntSetting = DirectCast(Contents, cntSetting)

        ' Each Answer comes before the Click whose Yes/No question it is meant to answer. No must
        ' leave the data as it is, and Yes must clear it.
        Answer(DialogResult.No)
        Click(setting.btnMyFolder)
        Assert.That(gUserDB.ReadMyFolder().Count, [Is].EqualTo(1), "No keeps MyFolder")
        Answer(DialogResult.Yes)
        Click(setting.btnMyFolder)
        Assert.That(gUserDB.ReadMyFolder().Count, [Is].EqualTo(0))

        ' MyFolder is filled again so that clearing the history can be shown to empty it as well.
        gUserDB.AddMyFolder(userDB.StudyItemGroup.Kiso, 0, 1, 1, 1, 1)
        Answer(DialogResult.No)
        Click(setting.btnLearnHistory)
        Assert.That(gUserDB.GetAnsweredNum(userDB.StudyItemGroup.Kiso, -1, -1, -1, -1), [Is].EqualTo(2), "No keeps the history")
        Answer(DialogResult.Yes)
        Click(setting.btnLearnHistory)
        Assert.That(gUserDB.GetAnsweredNum(userDB.StudyItemGroup.Kiso, -1, -1, -1, -1), [Is].EqualTo(0))
        Assert.That(gUserDB.GetStamp(userDB.MenuItemGroup.KisoVowel), [Is].EqualTo(Date.MinValue))
        ' The only study day was written for today, so a read from yesterday to tomorrow must come
        ' back empty once the history is cleared.
        Assert.That(gUserDB.ReadCalendar(Date.Today.AddDays(-1), Date.Today.AddDays(1)).Count, [Is].EqualTo(0))
        Assert.That(gUserDB.ReadMyFolder().Count, [Is].EqualTo(0), "clearing the history clears MyFolder too")

        Click(setting.btnLogout)
        Assert.That(TypeOf Contents Is cntLogin AndAlso Not IsLogin())
    End Sub

    <Test>
    Public Sub VolumePopupKnobSetsMixerAndPlayerSavesItAndHidesOnClickElsewhere()
        CreateLearnerAndLogin("Taro")
        ' Full mixer volume puts the popup's knob at the top, the starting point the drag below is
        ' measured from.
        gPzMixer.SetVolume(65535)
        Click(Footer.btnMyFolder)              ' MyFolder makes the shared player the current one
        Click(Footer.btnVolume)
        ' Single throws unless exactly one frmVolume sits among the footer's controls.
        Dim popup As frmVolume = Footer.Controls.OfType(Of frmVolume)().Single()
        Assert.That(popup.Visible)

        ' The knob starts at the top (full volume); its centre moved 39 pixels down is 49 percent.
        Drag(popup, 12, 9, 12, 48)
        Dim mixer As Long
        gPzMixer.GetVolume(mixer)
        ' 65535 * 49 / 100 is 32112.15, and CLng rounds it to 32112.
        Assert.That(mixer, [Is].EqualTo(CLng(65535 * 49 / 100)))
        Assert.That(gCurWMP, [Is].SameAs(gWMP))
        ' The message adds the OS version so that a failure shows which platform's player was in
        ' use.
        Assert.That(gWMP.settings.volume, [Is].EqualTo(49), "player: " & Environment.OSVersion.ToString())
        ' The se field stores the raw mixer value, not the percentage.
        Assert.That(gUserDB.GetUser().se, [Is].EqualTo(mixer))

        ' A press on the footer panel, away from the popup, must hide it.
        Fire(Footer.plFooter, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.That(popup.Visible, [Is].False)
    End Sub

    ' ---------------------------------------------------------------- job 6: learning history

    Private Shared Function BarWidth(ByVal bmp As Bitmap, ByVal row As Integer) As Integer
        ' Each of the seven rows has its bar 20 pixels below the row's listed top; row 0 is
        ' sampled at y 164. The scan starts at x 377 and counts pixels until it meets white,
        ' stopping at 240, so an empty bar gives 0.
        Dim y As Integer = {144, 183, 224, 288, 351, 390, 431}(row) + 14 + 6
        Dim w As Integer = 0
        Do While w < 240 AndAlso bmp.GetPixel(377 + w, y).ToArgb() <> Color.White.ToArgb()
            w += 1
        Loop
        Return w
    End Function

    <Test>
    Public Sub LearnHistoryBarsFollowAnswersAgainstQuestionCounts()
        CreateLearnerAndLogin("Hanako")
        Dim today As DateTime = Date.Today
        ' Vowels count right and wrong answers: 3 right and 3 wrong words.
        Study(userDB.StudyItemGroup.Kiso, 0, 1, 1, 1, today, 1, -2)
        Study(userDB.StudyItemGroup.Kiso, 0, 1, 1, 2, today, 1, -2)
        Study(userDB.StudyItemGroup.Kiso, 0, 1, 1, 3, today, 1, -2)
        ' The review test shows the level reached, of five (CompreteHantei50 raises it).
        Dim learn As userDB.structLearn = gUserDB.GetLearn()
        learn.level = 3
        gUserDB.SetLearn(learn)
        ' The visual course counts only right answers: 2 of these 4.
        Study(userDB.StudyItemGroup.Visual, 0, 1, 1, 1, today, 1, 2, -3, -4)
        Click(Footer.btnLearnHistory)
        Dim bmp As Bitmap = Snapshot(Contents)

        Dim vowels As Integer = gKitrDBUtil.GetQuestionNum(userDB.MenuItemGroup.KisoVowel)
        Dim visual As Integer = gKitrDBUtil.GetQuestionNum(userDB.MenuItemGroup.Visual)
        ' Three items at one right and one wrong answer each make 6 answers. The bar is that share
        ' of the vowel question count scaled to 230 pixels, with one pixel of slack for rounding.
        Assert.That(BarWidth(bmp, 0), [Is].InRange(CInt(230 * 6 / vowels) - 1, CInt(230 * 6 / vowels) + 1))
        Assert.That(BarWidth(bmp, 1), [Is].EqualTo(0), "no consonant answers")
        ' Level 3 of 5 is 230 * 3 / 5 = 138 pixels, give or take one.
        Assert.That(BarWidth(bmp, 2), [Is].InRange(137, 139))
        ' Questions 1 and 2 were right and 3 and 4 wrong, so the bar is 2 parts of the visual
        ' question count on the same 230-pixel scale.
        Assert.That(BarWidth(bmp, 3), [Is].InRange(CInt(230 * 2 / visual) - 1, CInt(230 * 2 / visual) + 1))
        Assert.That(HasText(bmp, New Rectangle(124, 111, 200, 16)), "name")
        ' The rectangles sit where the start date and the days-left figure are drawn, so each must
        ' hold dark text pixels.
        Assert.That(HasText(bmp, New Rectangle(590, 84, 94, 12)) AndAlso HasText(bmp, New Rectangle(604, 104, 62, 20)), "start date and days left")
        Assert.That(HasText(bmp, New Rectangle(490, 482, 46, 14)) AndAlso HasText(bmp, New Rectangle(648, 482, 46, 14)), "study times")
    End Sub

    <Test>
    Public Sub LearnHistoryOpensAFinishedCourseOnlyWithItsStamp()
        CreateLearnerAndLogin("Hanako")
        ' Every vowel question answered, as the vowel drills record them.
        For subPart As Integer = 1 To 5
            For item As Integer = 1 To 3
                For detail As Integer = 0 To 1
                    ' Detail 0 takes the word count and detail 1 the sentence count for the same
                    ' part, subpart and item. A lesson with no questions is skipped.
                    Dim n As Integer = If(detail = 0, gKitrDB.GetKisoTangoQuestionNum(1, subPart, item), gKitrDB.GetKisoBunQuestionNum(1, subPart, item))
                    ' Answers alternate, with odd numbers right and even numbers wrong; n = 4
                    ' gives 1, -2, 3, -4. Every question of the lesson is therefore answered.
                    If n > 0 Then Study(userDB.StudyItemGroup.Kiso, detail, 1, subPart, item, Date.Today, Enumerable.Range(1, n).Select(Function(no) If(no Mod 2 = 0, -no, no)).ToArray())
                Next
            Next
        Next
        Click(Footer.btnLearnHistory)
        Dim history As cntLearnHistory = DirectCast(Contents, cntLearnHistory)
        ' The screen's Paint handler runs once before the button's state is checked.
        Snapshot(history)
        Assert.That(history.btnShuuryou1.Enabled, [Is].False, "finished but no stamp yet")

        gUserDB.SetStamp(userDB.MenuItemGroup.KisoVowel, Date.Today)
        Dim bmp As Bitmap = Snapshot(history)
        ' Every vowel question answered fills the whole 230-pixel bar.
        Assert.That(BarWidth(bmp, 0), [Is].InRange(229, 231))
        Assert.That(history.btnShuuryou1.Enabled)
        Assert.That(history.btnShuuryou2.Enabled, [Is].False)
        Click(history.btnShuuryou1)
        ' The finished course's button opens the training control in mode 37.
        Assert.That(DirectCast(Contents, cntTraning).TraMode, [Is].EqualTo("37"))
    End Sub

    ' ---------------------------------------------------------------- job 7: calendar

    ''' <summary>Whether the day's cell in the shown month has the study mark, and the today mark.</summary>
    Private Shared Function Cell(ByVal bmp As Bitmap, ByVal day As Date, ByVal today As Boolean) As Boolean
        ' Columns come from DayOfWeek, with Sunday as 0, and rows from the day's offset after the
        ' first day's weekday. In a month that starts on a Wednesday (3), the 10th lands in row (9
        ' + 3) \ 7 = 1 and column 5. Cells are 55 pixels wide and 41 tall.
        Dim first As New Date(day.Year, day.Month, 1)
        Dim col As Integer = day.DayOfWeek
        Dim row As Integer = (day.Day - 1 + first.DayOfWeek) \ 7
        ' The today mark is sampled one pixel inside the cell's left edge, 20 pixels down from its
        ' top.
        If today Then Return IsColor(bmp, 209 + col * 55 + 1, 209 + row * 41 + 20, &H5080D0)
        Return IsColor(bmp, 225 + col * 55 + 18, 227 + row * 41 + 10, StudyMark)
    End Function

    <Test>
    Public Sub CalendarMarksTodayAndTheStudyDaysOfEachMonth()
        CreateLearnerAndLogin("Hanako")
        Dim today As Date = Date.Today
        Dim first As New Date(today.Year, today.Month, 1)
        Dim prevFirst As Date = first.AddMonths(-1)
        Dim prevLast As Date = first.AddDays(-1)
        ' Study days as the drills write them (the day), twice on one day, and on the last day of
        ' last month.
        Study(userDB.StudyItemGroup.Kiso, 0, 1, 1, 1, today, 1)
        Study(userDB.StudyItemGroup.Kiso, 0, 1, 1, 1, prevFirst, 1)
        Study(userDB.StudyItemGroup.Kiso, 0, 1, 1, 2, prevFirst, 1)
        Study(userDB.StudyItemGroup.Kiso, 0, 1, 1, 3, prevLast, 1)
        Click(Footer.btnCalendar)
        Dim calendar As cntCalendar = DirectCast(Contents, cntCalendar)
        ' Picks a day of this month that is not today: the 1st, or the 2nd when today is the 1st.
        ' No study was written for that day.
        Dim other As Date = If(today.Day = 1, today.AddDays(1), first)

        Dim bmp As Bitmap = Snapshot(calendar)
        Assert.That(Cell(bmp, today, True), "today")
        Assert.That(Cell(bmp, today, False), "studied today")
        Assert.That(Cell(bmp, other, False), [Is].False, "a day without study")

        Click(calendar.btnPrevMonth)
        bmp = Snapshot(calendar)
        Assert.That(Cell(bmp, prevFirst, False), "first day of last month")
        Assert.That(Cell(bmp, prevLast, False), "last day of last month")
        ' The 15th of last month is neither its first nor its last day, so it carries no mark.
        Assert.That(Cell(bmp, prevFirst.AddDays(14), False), [Is].False)

        Click(calendar.btnNextMonth)
        ' The first click returns to this month and the second reaches next month, where no study
        ' was written.
        Click(calendar.btnNextMonth)
        bmp = Snapshot(calendar)
        Dim nextFirst As Date = first.AddMonths(1)
        Assert.That(Enumerable.Range(0, Date.DaysInMonth(nextFirst.Year, nextFirst.Month)).Any(Function(d) Cell(bmp, nextFirst.AddDays(d), False)), [Is].False, "next month has no study days")
    End Sub

    ' ---------------------------------------------------------------- job 8: MyFolder

    Private Shared Function Listed(ByVal folder As cntMyFolder) As String
        ' Reads the control's private aryList through reflection, so the field's name and its
        ' ArrayList type must stay as they are.
        Dim list As ArrayList = DirectCast(GetType(cntMyFolder).GetField("aryList", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(folder), ArrayList)
        Return String.Join(" ", list.Cast(Of userDB.structMyFolder)().Select(Function(f) f.studyItemGroup & "." & f.studyItemDetail & "." & f.partNo & "." & f.no))
    End Function

    <Test>
    Public Sub MyFolderListsSavedItemsWithMarksAndTextPlaysAndDeletes()
        CreateLearnerAndLogin("Hanako")
        ' Saved from the vowel words (35), the idioms (95) and the casual rules (A5), then answered.
        gUserDB.AddMyFolder(userDB.StudyItemGroup.Kiso, 0, 1, 1, 1, 1, 0)
        gUserDB.AddMyFolder(userDB.StudyItemGroup.Idiom, 0, 0, 0, 1, 1, 0)
        gUserDB.AddMyFolder(userDB.StudyItemGroup.Casual, userDB.CasualDetail.CasualKisoku, -1, -1, 1, 1, 0)
        Study(userDB.StudyItemGroup.Kiso, 0, 1, 1, 1, Date.Today, 1)
        Study(userDB.StudyItemGroup.Idiom, 0, -1, -1, 1, Date.Today, -1)
        Click(Footer.btnMyFolder)
        Dim folder As cntMyFolder = DirectCast(Contents, cntMyFolder)

        Dim bmp As Bitmap = Snapshot(folder)
        ' The left edge of the mark in the answered column of each row.
        Dim markX As Integer = 61 + 47 + 43 + 6 + 1
        Assert.That(IsColor(bmp, markX, 116 + 27, Maru), "○ for the right answer")
        Assert.That(IsColor(bmp, markX, 116 + 54 + 27, Batu), "× for the wrong answer")
        Assert.That(IsColor(bmp, markX, 116 + 108 + 27, ListFill), "no mark when not answered")
        For row As Integer = 0 To 2
            ' The text column starts at 61 + 47 + 43 + 43 + 2 = 196.
            Assert.That(HasText(bmp, New Rectangle(61 + 47 + 43 + 43 + 2, 116 + row * 54 + 2, 447, 49)), "English and Japanese of row " & row)
        Next
        ' Three saved items show the voice buttons of rows 1 to 3 but not row 4.
        Assert.That(folder.btnVoice3.Visible AndAlso Not folder.btnVoice4.Visible)

        ' The speed slider at its right end plays at 1.5 times.
        Drag(folder.btnPanel2, 334 + 7, 16 + 7, 460, 23)
        Click(folder.btnVoice1)
        WaitFor(Function() gWMP.playState = WMPLib.WMPPlayState.wmppsPlaying, 3)
        ' Backslashes are turned into slashes so the path compares the same on either separator.
        ' The expected file name comes from the first vowel word's record.
        Assert.That(gWMP.URL.Replace("\", "/"), Does.EndWith("/kiTR/1juyo/tangoM/" & DirectCast(gKitrDB.GetKisoTangoForNo(1, 1, 1, 1)(0), Object).file & ".wma"))
        Assert.That(gWMP.settings.rate, [Is].EqualTo(1.5))

        Answer(DialogResult.No)
        ' Row 2 is the idiom in saved order. After No all three saved items must remain.
        Click(folder.btnDelete2)
        Assert.That(gUserDB.ReadMyFolder().Count, [Is].EqualTo(3))
        Answer(DialogResult.Yes)
        Click(folder.btnDelete2)
        ' After Yes the vowel word and the casual rule remain, in their saved order.
        Assert.That(Listed(folder), [Is].EqualTo("0.0.1.1 4.0.0.1"), "the idiom is gone")
        ' With two rows left, the third row's voice button hides.
        Assert.That(folder.btnVoice3.Visible, [Is].False)
    End Sub

    <Test>
    Public Sub MyFolderFiltersByGroupAndSortsByMenuOrWrongAnswersFirst()
        CreateLearnerAndLogin("Hanako")
        ' Saved in this order: idiom, vowel word, casual scene, consonant word, casual rule.
        gUserDB.AddMyFolder(userDB.StudyItemGroup.Idiom, 0, 0, 0, 1, 1)
        gUserDB.AddMyFolder(userDB.StudyItemGroup.Kiso, 0, 1, 1, 1, 2)
        gUserDB.AddMyFolder(userDB.StudyItemGroup.Casual, userDB.CasualDetail.CasualKaiwa, -1, -1, 1, 1)
        gUserDB.AddMyFolder(userDB.StudyItemGroup.Kiso, 0, 2, 1, 1, 1)
        gUserDB.AddMyFolder(userDB.StudyItemGroup.Casual, userDB.CasualDetail.CasualKisoku, -1, -1, 1, 2)
        ' Wrong: the consonant word and the casual rule; right: the others.
        Study(userDB.StudyItemGroup.Idiom, 0, -1, -1, 1, Date.Today, 1)
        Study(userDB.StudyItemGroup.Kiso, 0, 1, 1, 1, Date.Today, 2)
        Study(userDB.StudyItemGroup.Casual, userDB.CasualDetail.CasualKaiwa, -1, -1, 1, Date.Today, 1)
        Study(userDB.StudyItemGroup.Kiso, 0, 2, 1, 1, Date.Today, -1)
        Study(userDB.StudyItemGroup.Casual, userDB.CasualDetail.CasualKisoku, -1, -1, 1, Date.Today, -2)
        Click(Footer.btnMyFolder)
        Dim folder As cntMyFolder = DirectCast(Contents, cntMyFolder)

        ' Unsorted, the list keeps the order in which the items were added.
        Assert.That(Listed(folder), [Is].EqualTo("3.0.0.1 0.0.1.2 4.1.0.1 0.0.2.1 4.0.0.2"), "saved order")
        Click(folder.btnOrderMenu)
        ' Menu order sorts by group, then detail, part and number.
        Assert.That(Listed(folder), [Is].EqualTo("0.0.1.2 0.0.2.1 3.0.0.1 4.0.0.2 4.1.0.1"), "menu order")
        Click(folder.btnOrderAnswered)
        ' The two wrong answers come first, followed by the right answers in menu order.
        Assert.That(Listed(folder), [Is].EqualTo("0.0.2.1 4.0.0.2 0.0.1.2 3.0.0.1 4.1.0.1"), "wrong answers first, then menu order")
        Click(folder.btnOrderNo)
        ' The number order keeps wrong answers first but lists each part in saved order.
        Assert.That(Listed(folder), [Is].EqualTo("0.0.2.1 4.0.0.2 3.0.0.1 0.0.1.2 4.1.0.1"), "wrong answers first, then saved order")
        Click(folder.btnOrderAnswered)

        ' A review-test word of part 1 (vowels) joins the vowel group.
        gUserDB.AddMyFolder(userDB.StudyItemGroup.Teiban, 0, 1, 1, -1, 1)
        Dim filters As New Dictionary(Of ucImageButton, String) From {
            {folder.btnMenu1, "0.0.1.2 1.0.1.1"}, {folder.btnMenu2, "0.0.2.1"}, {folder.btnMenu3, "3.0.0.1"},
            {folder.btnMenu4, "4.0.0.2"}, {folder.btnMenu5, "4.1.0.1"},
            {folder.btnMenu6, "3.0.0.1 0.0.1.2 4.1.0.1 0.0.2.1 4.0.0.2 1.0.1.1"}}
        For Each f As KeyValuePair(Of ucImageButton, String) In filters
            Click(f.Key)
            Assert.That(Listed(folder), [Is].EqualTo(f.Value), f.Key.Name)
        Next
        Snapshot(folder)                        ' every group's row paints (icon index, text lookup)
    End Sub

    ' ---------------------------------------------------------------- job 10: graduation

    <Test>
    Public Sub AllSevenStampsGiveTheCeremonyThenTheCertificateAndTheFooterReopensIt()
        CreateLearnerAndLogin("Hanako")
        For i As Integer = 0 To 5
            ' Stamps 0 to 5 are six of the seven.
            gUserDB.SetStamp(i, Date.Today)
        Next
        Click(Footer.btnCalendar)
        ' With six stamps a footer click opens its own screen and no ceremony.
        Assert.That(gScrType = ScreenType.ContentsBase AndAlso TypeOf Contents Is cntCalendar, "six stamps are not enough")

        ' The seventh stamp turns the next footer click into the congratulations screen.
        gUserDB.SetStamp(6, Date.Today)
        Click(Footer.btnLearnHistory)
        Assert.That(gScrType, [Is].EqualTo(ScreenType.Congratulations))
        ' A 20 ms interval makes the ceremony hand over to the certificate quickly.
        DirectCast(hCurScreen, scrCongratulations).Timer1.Interval = 20
        WaitFor(Function() gScrType = ScreenType.ContentsBase AndAlso TypeOf Contents Is cntGraduation, 10)
        Assert.That(IO.File.ReadAllText(SoundLog), Does.Contain("19congratulations.wav"))
        ' The graduation date is written when the ceremony runs.
        Assert.That(gUserDB.GetLearn().graduation, [Is].EqualTo(Date.Today))
        Dim bmp As Bitmap = Snapshot(Contents)
        Assert.That(HasText(bmp, New Rectangle(234, 308, 332, 24)) AndAlso HasText(bmp, New Rectangle(201, 422, 116, 24)), "name and date")

        Click(Footer.btnHome)
        ' The graduation date is set now, so Home opens the menu and the ceremony does not run
        ' again.
        Assert.That(gScrType = ScreenType.ContentsBase AndAlso TypeOf Contents Is cntMenu, "the ceremony runs once")
        Assert.That(Footer.btnGraduation.Visible)
        Click(Footer.btnGraduation)
        Assert.That(TypeOf Contents Is cntGraduation)
    End Sub

    <Test>
    Public Sub SevenStampsEarnedBeforeClosingGiveTheCeremonyOnlyAfterTheNextLogin()
        CreateLearnerAndLogin("Hanako")
        For i As Integer = 0 To 6
            gUserDB.SetStamp(i, Date.Today)
        Next
        ' The program restarts with all seven stamps saved, but the ceremony has not run for them
        ' yet.
        Restart()
        Pump(300)
        Assert.That(gScrType = ScreenType.ContentsBase AndAlso TypeOf Contents Is cntLogin, "the login screen comes first")
        ' New Date() is the default date, so no graduation has been recorded before the next
        ' login.
        Assert.That(gUserDB.GetLearn().graduation, [Is].EqualTo(New Date()))

        Answer(DialogResult.No)
        Click(DirectCast(Contents, cntLogin).btnName1)
        WaitFor(Function() gScrType = ScreenType.Congratulations)
        DirectCast(hCurScreen, scrCongratulations).Timer1.Interval = 20
        WaitFor(Function() gScrType = ScreenType.ContentsBase AndAlso TypeOf Contents Is cntGraduation)
        Click(Footer.btnHome)
        Click(Footer.btnLearnHistory)
        ' Painting the learning history after graduation must go through without an error.
        Snapshot(DirectCast(Contents, cntLearnHistory))
        Click(Footer.btnGraduation)
        Assert.That(TypeOf Contents Is cntGraduation)
    End Sub
End Class
