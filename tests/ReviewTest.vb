Imports System.Drawing
Imports System.Reflection

''' <summary>
''' Jobs 13 and 14 from the Basics menu "21": the review test (51 → 52 → 53 → 54 → 55 / 57) and
''' the extra challenge (62 → 63 → 64) with the ranking server's stand-in (reached through
''' http_proxy) and the browser's stand-in (which writes the address it gets to $BROWSER_LOG).
''' </summary>
<TestFixture>
Public Class ReviewTest
    Inherits ProgramTest

    Private Const RankingPage As String = "http://ranking.example/KiTR/KiTR-ranking.php"
    Private browserLog As String

    <SetUp>
    Public Sub ShortClipsAndBrowserLog()
        AxWMPLib.AxWindowsMediaPlayer.NominalDuration = 0.1
        browserLog = IO.Path.GetFullPath("review-browser.log")
        IO.File.Delete(browserLog)
        Environment.SetEnvironmentVariable("BROWSER_LOG", browserLog)
    End Sub

    <Test>
    Public Sub TenRightAnswersOpenTheNextLevelAndTheLastGivesStampTwo()
        OpenBasics("Taro")
        ClickRect("Tra21menuRect", 2)
        Assert.That(Tra.TraMode, [Is].EqualTo("51"))
        ClickRect("Tra31ListRect", 2)
        Assert.That(GetField(Tra, "TraCategoryInt"), [Is].EqualTo(1), "level 2 is locked at first")
        ClickRect("Tra31subRect", 1)
        Assert.That(Tra.TraMode, [Is].EqualTo("52"))

        PlayLevel(-1)
        Assert.That(Tra.TraMode, [Is].EqualTo("55"))
        Assert.That(GetField(Tra, "Tra55compretSW"), [Is].True)
        Assert.That(gUserDB.GetLearn().level, [Is].EqualTo(1))
        Assert.That(gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Teiban, userDB.StudyItemDetail_Teiban.Level1, -1, -1, -1, 1), [Is].True)
        ' Back to the level list (55's review-menu button): level 2 now opens.
        ClickRect("Tra35toBoinmenuRect")
        Assert.That(Tra.TraMode, [Is].EqualTo("51"))
        ClickRect("Tra31ListRect", 2)
        Assert.That(GetField(Tra, "TraCategoryInt"), [Is].EqualTo(2))
        ClickRect("Tra31subRect", 1)

        ' Levels 2 to 5, each from the previous one's next-level button.
        For level As Integer = 2 To 5
            PlayLevel(-1)
            If level < 5 Then
                Assert.That(Tra.TraMode, [Is].EqualTo("55"), "level " & level)
                Assert.That(gUserDB.GetStamp(userDB.MenuItemGroup.KisoReviewTest), [Is].EqualTo(Date.MinValue))
                ClickRect("Tra55NextLvRect")
                Assert.That(GetField(Tra, "TraCategoryInt"), [Is].EqualTo(level + 1))
            End If
        Next
        Assert.That(Tra.TraMode, [Is].EqualTo("57"))
        Assert.That(gUserDB.GetLearn().level, [Is].EqualTo(5))
        Assert.That(gUserDB.GetStamp(userDB.MenuItemGroup.KisoReviewTest), [Is].EqualTo(Date.Today))
        ' The certificate's results button shows the last level's results.
        ClickRect("Tra37seisekiRect")
        Assert.That(Tra.TraMode, [Is].EqualTo("55"))
    End Sub

    <Test>
    Public Sub NineOfTenFailsTheLevelWhichStaysAndRetries()
        OpenBasics("Hanako")
        ClickRect("Tra21menuRect", 2)
        ClickRect("Tra31subRect", 1)
        PlayLevel(4)

        Assert.That(Tra.TraMode, [Is].EqualTo("55"))
        Assert.That(GetField(Tra, "Tra55compretSW"), [Is].False)
        Assert.That(gUserDB.GetLearn().level, [Is].EqualTo(0))
        Assert.That(gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Teiban, userDB.StudyItemDetail_Teiban.Level1, -1, -1, -1, 1), [Is].False)
        Assert.That(gUserDB.GetStudyDay(userDB.StudyItemGroup.Teiban, userDB.StudyItemDetail_Teiban.Level1, -1, -1, -1).Date, [Is].EqualTo(Date.Today), "the try is a study day")
        ClickRect("Tra35ReTryRect")
        Assert.That(Tra.TraMode, [Is].EqualTo("53"))
        Assert.That(GetField(Tra, "TraCategoryInt"), [Is].EqualTo(1))
    End Sub

    <Test>
    Public Sub ChallengeScoreIsSavedSentAndShownOnTheRankingPage()
        Dim nick As String = "ふくしゅう" & Guid.NewGuid().ToString("N").Substring(0, 8)
        OpenBasics("Saburo", nick)
        ClickRect("Tra21menuRect", 3)
        Assert.That(Tra.TraMode, [Is].EqualTo("62"))
        ClickRect("Tra52webRnkingRect")
        WaitFor(Function() BrowserLines().Length = 1)
        ClickRect("Tra322StartRect")
        Assert.That(Tra.TraMode, [Is].EqualTo("63"))
        For i As Integer = 1 To 3
            Choose(True)
        Next
        Choose(False)

        Assert.That(Tra.TraMode, [Is].EqualTo("64"))
        Assert.That(GetField(Tra, "Tra63QcntInt"), [Is].EqualTo(3))
        Assert.That(gUserDB.GetLearn().highScore, [Is].EqualTo(3))
        Assert.That(gUserDB.GetLearn().reserved1, [Is].EqualTo(1))
        ' Web button: "register?" Yes, then "registered, open the ranking page?" Yes.
        Answer(DialogResult.Yes)
        Answer(DialogResult.Yes)
        ClickRect("Tra35NextTryRect")
        WaitFor(Function() BrowserLines().Length = 2)
        Assert.That(BrowserLines(), [Is].All.EqualTo(RankingPage))
        Dim page As String
        Using web As New Net.WebClient With {.Encoding = System.Text.Encoding.UTF8}
            page = web.DownloadString(RankingPage)
        End Using
        Assert.That(page, Does.Contain("<td>3</td><td>" & nick & "</td>"))
    End Sub

    <Test>
    Public Sub ChallengeLevelFollowsTheScoreAndTheHighScoreKeepsTheBest()
        OpenBasics("Shiro")
        ClickRect("Tra21menuRect", 3)
        ClickRect("Tra322StartRect")
        ' Sixteen right answers (a second batch of questions after the tenth), then a wrong one.
        For i As Integer = 1 To 16
            Choose(True)
        Next
        Choose(False)
        Assert.That(Tra.TraMode, [Is].EqualTo("64"))
        Assert.That(gUserDB.GetLearn().highScore, [Is].EqualTo(16))
        Assert.That(gUserDB.GetLearn().reserved1, [Is].EqualTo(2), "16 right answers are level 2")

        ClickRect("Tra35ReTryRect")
        Assert.That(Tra.TraMode, [Is].EqualTo("63"))
        Choose(False)
        Assert.That(Tra.TraMode, [Is].EqualTo("64"))
        Assert.That(GetField(Tra, "Tra63QcntInt"), [Is].EqualTo(0))
        Assert.That(gUserDB.GetLearn().reserved1, [Is].EqualTo(1), "the level follows the last score")
        Assert.That(gUserDB.GetLearn().highScore, [Is].EqualTo(16), "a lower score keeps the high score")
    End Sub

    <Test>
    Public Sub SendBangaiChallengeNeedsNicknameAndPrefectureAndTheServersTrue()
        CreateLearnerAndLogin("Goro", "")
        Dim http As New cmnHttp
        Assert.That(http.SendBangaiChallenge(5), [Is].EqualTo(cmnHttp.eResult.Failed_ParamUser))

        Dim user As userDB.structUser = gUserDB.GetUser()
        user.nickname = "rv" & Guid.NewGuid().ToString("N").Substring(0, 8)
        user.address = "北海道"
        gUserDB.SetUser(user)
        Assert.That(http.SendBangaiChallenge(5), [Is].EqualTo(cmnHttp.eResult.Success))

        ' A learner kept without an id: the server answers "false".
        user.guid = ""
        gUserDB.SetUser(user)
        Assert.That(http.SendBangaiChallenge(5), [Is].EqualTo(cmnHttp.eResult.Failed_Http))
    End Sub

    ' ---- driving cntTraning as a learner ----

    ''' <summary>Logs a new learner in and opens the Basics menu "21" with the menu's button.</summary>
    Private Sub OpenBasics(ByVal name As String, Optional ByVal nickname As String = "nick")
        CreateLearnerAndLogin(name, nickname)
        ClickMenu(0)
        WaitMode("21")
        ' The right/wrong mark shows for 2.5 s and clicks wait 14 ticks after a question: shortened.
        Tra.TraMaruBatuTimer.Interval = 50
        Tra.move_Timer.Interval = 1
    End Sub

    ''' <summary>52's start, ten answers in 53 (one wrong at wrongAt, -1 for none), then 54's button.</summary>
    Private Sub PlayLevel(ByVal wrongAt As Integer)
        If Tra.TraMode = "52" Then ClickRect("Tra322StartRect")
        Assert.That(Tra.TraMode, [Is].EqualTo("53"))
        For q As Integer = 0 To 9
            Choose(q <> wrongAt)
        Next
        Assert.That(Tra.TraMode, [Is].EqualTo("54"))
        ClickRect("Tra54toSeisekiRect")
    End Sub

    ''' <summary>Waits until the question takes clicks, clicks the right (or a wrong) choice and waits for the mark to go.</summary>
    Private Sub Choose(ByVal right As Boolean)
        Dim t As cntTraning = Tra
        WaitFor(Function() CInt(GetField(Tra, "TraDspWait")) = 0 AndAlso Not CBool(GetField(Tra, "TraPlaySW")) AndAlso Not t.TraMaruBatuTimer.Enabled)
        Dim i As Integer = Array.IndexOf(DirectCast(GetField(Tra, "TraQaBox"), String()), If(right, "○", "×"))
        ClickRect("Tra33QRect", i)
        Assert.That(t.TraMaruBatuTimer.Enabled, "the answer was taken")
        WaitFor(Function() Not t.TraMaruBatuTimer.Enabled)
    End Sub

    Private Function BrowserLines() As String()
        Return If(IO.File.Exists(browserLog), IO.File.ReadAllLines(browserLog), New String() {})
    End Function
End Class
