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
        Hit("Tra21menuRect", 2)
        Assert.That(Mode, [Is].EqualTo("51"))
        Hit("Tra31ListRect", 2)
        Assert.That(Value("TraCategoryInt"), [Is].EqualTo(1), "level 2 is locked at first")
        Hit("Tra31subRect", 1)
        Assert.That(Mode, [Is].EqualTo("52"))

        PlayLevel(-1)
        Assert.That(Mode, [Is].EqualTo("55"))
        Assert.That(Value("Tra55compretSW"), [Is].True)
        Assert.That(gUserDB.GetLearn().level, [Is].EqualTo(1))
        Assert.That(gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Teiban, userDB.StudyItemDetail_Teiban.Level1, -1, -1, -1, 1), [Is].True)
        ' Back to the level list (55's review-menu button): level 2 now opens.
        Hit("Tra35toBoinmenuRect")
        Assert.That(Mode, [Is].EqualTo("51"))
        Hit("Tra31ListRect", 2)
        Assert.That(Value("TraCategoryInt"), [Is].EqualTo(2))
        Hit("Tra31subRect", 1)

        ' Levels 2 to 5, each from the previous one's next-level button.
        For level As Integer = 2 To 5
            PlayLevel(-1)
            If level < 5 Then
                Assert.That(Mode, [Is].EqualTo("55"), "level " & level)
                Assert.That(gUserDB.GetStamp(userDB.MenuItemGroup.KisoReviewTest), [Is].EqualTo(Date.MinValue))
                Hit("Tra55NextLvRect")
                Assert.That(Value("TraCategoryInt"), [Is].EqualTo(level + 1))
            End If
        Next
        Assert.That(Mode, [Is].EqualTo("57"))
        Assert.That(gUserDB.GetLearn().level, [Is].EqualTo(5))
        Assert.That(gUserDB.GetStamp(userDB.MenuItemGroup.KisoReviewTest), [Is].EqualTo(Date.Today))
        ' The certificate's results button shows the last level's results.
        Hit("Tra37seisekiRect")
        Assert.That(Mode, [Is].EqualTo("55"))
    End Sub

    <Test>
    Public Sub NineOfTenFailsTheLevelWhichStaysAndRetries()
        OpenBasics("Hanako")
        Hit("Tra21menuRect", 2)
        Hit("Tra31subRect", 1)
        PlayLevel(4)

        Assert.That(Mode, [Is].EqualTo("55"))
        Assert.That(Value("Tra55compretSW"), [Is].False)
        Assert.That(gUserDB.GetLearn().level, [Is].EqualTo(0))
        Assert.That(gUserDB.CheckStudyDayFlag(userDB.StudyItemGroup.Teiban, userDB.StudyItemDetail_Teiban.Level1, -1, -1, -1, 1), [Is].False)
        Assert.That(gUserDB.GetStudyDay(userDB.StudyItemGroup.Teiban, userDB.StudyItemDetail_Teiban.Level1, -1, -1, -1).Date, [Is].EqualTo(Date.Today), "the try is a study day")
        Hit("Tra35ReTryRect")
        Assert.That(Mode, [Is].EqualTo("53"))
        Assert.That(Value("TraCategoryInt"), [Is].EqualTo(1))
    End Sub

    <Test>
    Public Sub ChallengeScoreIsSavedSentAndShownOnTheRankingPage()
        Dim nick As String = "ふくしゅう" & Guid.NewGuid().ToString("N").Substring(0, 8)
        OpenBasics("Saburo", nick)
        Hit("Tra21menuRect", 3)
        Assert.That(Mode, [Is].EqualTo("62"))
        Hit("Tra52webRnkingRect")
        WaitFor(Function() BrowserLines().Length = 1)
        Hit("Tra322StartRect")
        Assert.That(Mode, [Is].EqualTo("63"))
        For i As Integer = 1 To 3
            Choose(True)
        Next
        Choose(False)

        Assert.That(Mode, [Is].EqualTo("64"))
        Assert.That(Value("Tra63QcntInt"), [Is].EqualTo(3))
        Assert.That(gUserDB.GetLearn().highScore, [Is].EqualTo(3))
        Assert.That(gUserDB.GetLearn().reserved1, [Is].EqualTo(1))
        ' Web button: "register?" Yes, then "registered, open the ranking page?" Yes.
        Answer(DialogResult.Yes)
        Answer(DialogResult.Yes)
        Hit("Tra35NextTryRect")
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
        Hit("Tra21menuRect", 3)
        Hit("Tra322StartRect")
        ' Sixteen right answers (a second batch of questions after the tenth), then a wrong one.
        For i As Integer = 1 To 16
            Choose(True)
        Next
        Choose(False)
        Assert.That(Mode, [Is].EqualTo("64"))
        Assert.That(gUserDB.GetLearn().highScore, [Is].EqualTo(16))
        Assert.That(gUserDB.GetLearn().reserved1, [Is].EqualTo(2), "16 right answers are level 2")

        Hit("Tra35ReTryRect")
        Assert.That(Mode, [Is].EqualTo("63"))
        Choose(False)
        Assert.That(Mode, [Is].EqualTo("64"))
        Assert.That(Value("Tra63QcntInt"), [Is].EqualTo(0))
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
        Dim menu As UserControl = Contents
        Dim r As Rectangle = DirectCast(GetField(menu, "TraMenuBtnRect"), Rectangle())(0)
        ClickAt(menu, r.X + r.Width \ 2, r.Y + r.Height \ 2)
        WaitFor(Function() TypeOf Contents Is cntTraning AndAlso Mode = "21")
        ' The right/wrong mark shows for 2.5 s and clicks wait 14 ticks after a question: shortened.
        Tra.TraMaruBatuTimer.Interval = 50
        Tra.move_Timer.Interval = 1
    End Sub

    ''' <summary>52's start, ten answers in 53 (one wrong at wrongAt, -1 for none), then 54's button.</summary>
    Private Sub PlayLevel(ByVal wrongAt As Integer)
        If Mode = "52" Then Hit("Tra322StartRect")
        Assert.That(Mode, [Is].EqualTo("53"))
        For q As Integer = 0 To 9
            Choose(q <> wrongAt)
        Next
        Assert.That(Mode, [Is].EqualTo("54"))
        Hit("Tra54toSeisekiRect")
    End Sub

    ''' <summary>Waits until the question takes clicks, clicks the right (or a wrong) choice and waits for the mark to go.</summary>
    Private Sub Choose(ByVal right As Boolean)
        Dim t As cntTraning = Tra
        WaitFor(Function() CInt(Value("TraDspWait")) = 0 AndAlso Not CBool(Value("TraPlaySW")) AndAlso Not t.TraMaruBatuTimer.Enabled)
        Dim i As Integer = Array.IndexOf(DirectCast(Value("TraQaBox"), String()), If(right, "○", "×"))
        Hit("Tra33QRect", i)
        Assert.That(t.TraMaruBatuTimer.Enabled, "the answer was taken")
        WaitFor(Function() Not t.TraMaruBatuTimer.Enabled)
    End Sub

    ''' <summary>Clicks the middle of a rectangle that cntTraning hit-tests (an element of an array when index >= 0).</summary>
    Private Sub Hit(ByVal name As String, Optional ByVal index As Integer = -1)
        Dim v As Object = Value(name)
        Dim r As Rectangle = If(index < 0, DirectCast(v, Rectangle), DirectCast(v, Rectangle())(index))
        ClickAt(Tra, r.X + r.Width \ 2, r.Y + r.Height \ 2)
    End Sub

    Private ReadOnly Property Mode As String
        Get
            Return CStr(Value("TraMode"))
        End Get
    End Property

    Private Function Value(ByVal name As String) As Object
        Return GetField(Tra, name)
    End Function

    Private Function BrowserLines() As String()
        Return If(IO.File.Exists(browserLog), IO.File.ReadAllLines(browserLog), New String() {})
    End Function
End Class
