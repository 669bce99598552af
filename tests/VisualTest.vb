Imports System.Drawing
Imports System.Reflection

''' <summary>
''' Job 15: the Visual course (71 → 742 video lessons → 77, stamp 3) and the video popup
''' (cutVideo) opened from a lesson and from a drill's word list, driven with the mouse on the
''' rectangles that cntTraning and cutVideo hit-test.
''' </summary>
<TestFixture>
Public Class VisualTest
    Inherits ProgramTest

    ''' <summary>
    ''' 71 → a lesson (742): its first clip plays by itself; the second is picked, paused,
    ''' resumed and sought with the knob, each clip counting once watched to its end. Return
    ''' records the lesson, and 71 shows its day and its double circle.
    ''' </summary>
    <Test>
    Public Sub LessonClipsPlayPauseSeekAndFinishingMarksTheLesson()
        OpenVisual("learner")
        ClickRect("Tra31ListRect", 2)                ' category 2: part 1, sub-part 2
        Assert.That(Tra.TraCategoryInt, [Is].EqualTo(2))
        Assert.That(Field(Of String())("Tra31subStr")(1), [Is].EqualTo("－"))
        ClickRect("Tra31subRect", 1)                 ' lesson 1: law, low
        WaitMode("742")
        Assert.That(Field(Of Integer)("Tra33syutudaiMax"), [Is].EqualTo(2))
        Assert.That(Player.URL, Does.EndWith("law.wmv"))
        WaitFor(Function() Field(Of String())("TraSeiHiBox")(0) = "○" AndAlso Field(Of Integer)("TraDspWait") = 0)
        Assert.That(Field(Of String())("TraSeiHiBox")(1), [Is].EqualTo(""))

        AxWMPLib.AxWindowsMediaPlayer.NominalDuration = 4
        ClickRect("Tra342PlayRect", 1)
        Assert.That(Player.URL, Does.EndWith("low.wmv"))
        WaitFor(Function() Player.playState = WMPLib.WMPPlayState.wmppsPlaying AndAlso Player.Visible)
        ClickRect("TraVideoPlayRect")                ' pause
        Assert.That(Player.playState, [Is].EqualTo(WMPLib.WMPPlayState.wmppsPaused))
        Assert.That(Tra.Timer1.Enabled, [Is].False)
        ClickRect("TraVideoPlayRect")                ' play on; the knob follows the clip
        WaitFor(Function() Player.Ctlcontrols.currentPosition >= 1)
        Dim bar As Rectangle = Rect("TraVideoPlogRect")
        Dim knob As Rectangle = Rect("TraVideoPlogBtnRect")
        Assert.That(knob.X + knob.Width / 2 - bar.X, [Is].EqualTo(bar.Width / 4).Within(bar.Width / 4 * 0.3))

        ' Drag the knob to three quarters of the bar: the clip goes on from second 3 of 4.
        knob = Rect("TraVideoPlogBtnRect")
        Dim target As New Point(bar.X + bar.Width * 3 \ 4, knob.Y + knob.Height \ 2)
        Mouse("OnMouseDown", MouseButtons.Left, knob.X + knob.Width \ 2, target.Y)
        Assert.That(Player.playState, [Is].EqualTo(WMPLib.WMPPlayState.wmppsPaused))
        Dim saved As Point = Cursor.Position
        Try
            Cursor.Position = Tra.PointToScreen(target)
            WaitFor(Function() Field(Of Integer)("TraPlogValue") = 3)   ' read by the move timer
        Finally
            Cursor.Position = saved
        End Try
        Mouse("OnMouseUp", MouseButtons.Left, target.X, target.Y)
        Assert.That(Player.Ctlcontrols.currentPosition, [Is].GreaterThanOrEqualTo(3))
        Assert.That(Field(Of String())("TraSeiHiBox")(1), [Is].EqualTo(""))
        WaitFor(Function() Field(Of String())("TraSeiHiBox")(1) = "○", 3)

        ClickRect("Tra342ReturnRect")
        WaitMode("71")
        Assert.That(gUserDBUtil.GetAnsweredNum(2, 0, 1, 2, 1), [Is].EqualTo(2))
        Assert.That(Field(Of String())("Tra31subStr")(1), [Is].EqualTo(Date.Today.ToString("yyyy.MM.dd")))
        Assert.That(Field(Of Boolean())("TraNijyumaruCompleteSW_BOX").Skip(1).Take(3), [Is].EqualTo({True, False, False}))
        Assert.That(gUserDB.GetStamp(userDB.MenuItemGroup.Visual), [Is].EqualTo(Date.MinValue))
    End Sub

    ''' <summary>
    ''' The video popup as the program opens it: from a vowel drill's result list ("Tango", the
    ''' clicked word's clip) and from a lesson ("", the lesson's first clip). It plays in its own
    ''' player, which becomes gCurWMP; its return button closes it and the training screen takes
    ''' the player back (742 resumes its clip).
    ''' </summary>
    <Test>
    Public Sub VideoPopupPlaysInItsOwnPlayerAndHandsThePlayerBack()
        CreateLearnerAndLogin("learner")
        ClickMenu(0)
        WaitMode("21")
        Tra.TraMaruBatuTimer.Interval = 300
        ClickRect("Tra21menuRect", 0)
        WaitMode("31")
        ClickRect("Tra31subRect", 1)
        WaitMode("32")
        ClickRect("Tra32StartMRect")
        WaitMode("33")
        Answer33()
        Answer33()
        WaitMode("35")
        WaitFor(Function() Field(Of Integer)("TraDspWait") = 0 AndAlso Player.playState <> WMPLib.WMPPlayState.wmppsPlaying)
        Dim word As String = Field(Of String(,,))("TraDB2str")(0, 4, 0)
        Dim voice As Rectangle = Rect("Tra35VoiceIconRect", 0)
        Dim video As Rectangle = Rect("Tra35VideoIconRect", 0)
        ClickAt(Tra, video.X + video.Width \ 2, Field(Of Point)("TraSclBarPos").Y + voice.Y + voice.Height \ 2)
        Dim popup As cutVideo = OpenedPopup()
        Assert.That(popup.AxWindowsMediaPlayer1.URL, Does.EndWith("\" & gKitrDB.GetKisoTangoForWord(word)(0).file & ".wmv"))
        ClickPopup(popup, "TraPlayRect")             ' pause
        Assert.That(popup.AxWindowsMediaPlayer1.playState, [Is].EqualTo(WMPLib.WMPPlayState.wmppsPaused))
        ClosePopup(popup)
        Assert.That(Tra.TraMode, [Is].EqualTo("35"))

        Click(DirectCast(hCurScreen, scrContentsBase).btnHome)
        WaitFor(Function() gCntType = scrContentsBase.ContentsType.Menu)
        ClickMenu(1)
        WaitMode("71")
        ClickRect("Tra31subRect", 1)                 ' category 1, lesson 1: cat, cut
        WaitMode("742")
        Assert.That(Field(Of String())("TraSeiHiBox")(1), [Is].EqualTo(""), "the drill's marks are cleared")
        WaitFor(Function() Field(Of Integer)("TraDspWait") = 0)
        AxWMPLib.AxWindowsMediaPlayer.NominalDuration = 3
        ClickRect("Tra342PlayRect", 1)
        WaitFor(Function() Player.playState = WMPLib.WMPPlayState.wmppsPlaying)
        ClickRect("TraTagetBak742Rect")
        Assert.That(Player.playState, [Is].EqualTo(WMPLib.WMPPlayState.wmppsPaused))
        Assert.That(Player.Visible, [Is].False)
        popup = OpenedPopup()
        Assert.That(popup.AxWindowsMediaPlayer1.URL, Does.EndWith("\cat.wmv"))
        ClosePopup(popup)
        Assert.That(Player.Visible)
        WaitFor(Function() Player.playState = WMPLib.WMPPlayState.wmppsPlaying)
        Assert.That(Player.URL, Does.EndWith("\cut.wmv"))
    End Sub

    ''' <summary>
    ''' Stamp 3: with every other lesson recorded, watching only part of the last lesson gives no
    ''' stamp and no mark; watching all of it gives stamp 3 and the "77" screen, whose button leads
    ''' back to 71 with the category's mark.
    ''' </summary>
    <Test>
    Public Sub WatchingEveryLessonGivesStampThree()
        OpenVisual("learner")
        For category As Integer = 1 To 6
            For item As Integer = 1 To 3
                If category = 6 AndAlso item = 3 Then Continue For
                Dim sc As New userDBUtil.StudyContents With {.today = DateTime.Now, .studyItemGroup = userDB.StudyItemGroup.Visual,
                    .studyItemDetail = 0, .partNo = If(category > 4, 2, 1), .subPartNo = If(category > 4, category - 4, category), .itemNo = item, .infoList = New ArrayList}
                For no As Integer = 1 To 2
                    sc.infoList.Add(New userDBUtil.StudyConttensInfo With {.no = no, .bAnswerd = True})
                Next
                gUserDBUtil.RegisterOfStudyContents(sc)
                gUserDB.OnStudyDayFlag(2, 0, sc.partNo, sc.subPartNo, item, userDB.StudyDayFlag.Clear)
            Next
        Next
        ClickRect("Tra31ListRect", 6)                ' category 6: part 2, sub-part 2
        ClickRect("Tra31subRect", 3)                 ' lesson 3: collect, correct
        WaitMode("742")
        WaitFor(Function() Field(Of String())("TraSeiHiBox")(0) = "○" AndAlso Field(Of Integer)("TraDspWait") = 0)
        ClickRect("Tra342ReturnRect")                ' the second clip unwatched
        WaitMode("71")
        Assert.That(gUserDB.GetStamp(userDB.MenuItemGroup.Visual), [Is].EqualTo(Date.MinValue))
        Assert.That(Field(Of Boolean())("TraNijyumaruCompleteSW_BOX")(3), [Is].False)

        ClickRect("Tra31subRect", 3)
        WaitMode("742")
        WaitFor(Function() Field(Of String())("TraSeiHiBox")(0) = "○" AndAlso Field(Of Integer)("TraDspWait") = 0)
        ClickRect("Tra342PlayRect", 1)
        WaitFor(Function() Field(Of String())("TraSeiHiBox")(1) = "○")
        ClickRect("Tra342ReturnRect")
        WaitMode("77")
        Assert.That(gUserDB.GetStamp(userDB.MenuItemGroup.Visual), [Is].EqualTo(Date.Today))
        Assert.That(gUserDB.GetStamp(userDB.MenuItemGroup.KisoVowel), [Is].EqualTo(Date.MinValue))
        ClickRect("Tra37seisekiRect")
        WaitMode("71")
        Assert.That(Field(Of Boolean())("TraCategoryCompleteSW_BOX")(5))
    End Sub

    Private ReadOnly Property Player As AxWMPLib.AxWindowsMediaPlayer
        Get
            Return Tra.AxWindowsMediaPlayer1
        End Get
    End Property


    Private Sub OpenVisual(ByVal name As String)
        CreateLearnerAndLogin(name)
        ClickMenu(1)
        WaitMode("71")
    End Sub

    ''' <summary>One mouse event on the training panel, as a press or release of a drag.</summary>
    Private Sub Mouse(ByVal method As String, ByVal button As MouseButtons, ByVal x As Integer, ByVal y As Integer)
        Dim e As New MouseEventArgs(button, 1, x, y, 0)
        GetType(Control).GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {GetType(MouseEventArgs)}, Nothing).Invoke(Tra, {e})
        Application.DoEvents()
    End Sub

    ''' <summary>Answers a question of 33 right once its clip has played.</summary>
    Private Sub Answer33()
        WaitFor(Function() Tra.Timer1.Enabled AndAlso Field(Of Integer)("TraDspWait") = 0 AndAlso Not Tra.TraMaruBatuTimer.Enabled)
        ClickRect("Tra33QRect", Array.IndexOf(Field(Of String())("TraQaBox"), "○"))
        WaitFor(Function() Not Tra.TraMaruBatuTimer.Enabled)
    End Sub

    ''' <summary>Waits for the video popup to show and play; its player is then the current one.</summary>
    Private Function OpenedPopup() As cutVideo
        WaitFor(Function() TypeOf hPopupFrm Is cutVideo AndAlso hPopupFrm.Visible)
        Dim popup As cutVideo = DirectCast(hPopupFrm, cutVideo)
        WaitFor(Function() popup.AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying)
        Assert.That(gCurWMP, [Is].SameAs(popup.AxWindowsMediaPlayer1))
        Return popup
    End Function

    Private Sub ClickPopup(ByVal popup As cutVideo, ByVal name As String)
        Dim r As Rectangle = DirectCast(GetField(popup, name), Rectangle)
        ClickAt(popup, r.X + r.Width \ 2, r.Y + r.Height \ 2)
    End Sub

    ''' <summary>Presses the popup's return button and waits until the training screen has the player back.</summary>
    Private Sub ClosePopup(ByVal popup As cutVideo)
        ClickPopup(popup, "TraReturnRect")
        WaitFor(Function() popup.IsDisposed AndAlso gCurWMP Is Tra.AxWindowsMediaPlayer1)
    End Sub
End Class
