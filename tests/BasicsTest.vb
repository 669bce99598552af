Imports System.Drawing
Imports System.Reflection

''' <summary>
''' Jobs 11 and 12: the Basics course's vowel drill (21 → 31 → 32 → 33 → 34/341/342 → 35 → 37,
''' stamp 0) and consonant drill (21 → 41 … 45 → 47, stamp 1), driven with the mouse on the
''' rectangles that cntTraning hit-tests, and the rules they rest on.
''' </summary>
<TestFixture>
Public Class BasicsTest
    Inherits ProgramTest

    <Test>
    Public Sub VowelDrillRunsThroughCoachToResultAndAddsToMyFolder()
        OpenBasics("learner")
        ClickRect("Tra21menuRect", 0)
        WaitMode("31")
        ClickRect("Tra31subRect", 1)                 ' words, item 1 of category 1
        WaitMode("32")
        ClickRect("Tra32StartMRect")
        WaitMode("33")
        Answer33(False)
        WaitMode("34")
        ClickRect("Tra34VoiceCochRect")
        WaitMode("341")
        WaitFor(Function() Field(Of Integer)("TraDspWait") = 0)
        ClickRect("Tra341playMRect", 0)
        Assert.That(Tra.AxWindowsMediaPlayer1.URL, Does.Contain("tangoM"))
        WaitFor(Function() Tra.AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsStopped AndAlso Field(Of Integer)("TraDspWait") = 0)
        ClickRect("Tra34visualcochRect")
        WaitMode("342")
        Assert.That(Tra.AxWindowsMediaPlayer1.URL, Does.EndWith(".wmv"))
        WaitFor(Function() Field(Of Integer)("TraDspWait") = 0)
        ClickRect("Tra342ReturnRect")
        WaitMode("33")
        Answer33(True)                              ' the same question again, now right
        Answer33(True)
        WaitMode("35")

        Dim marks As String() = Field(Of String())("TraSeiHiBox")
        Assert.That(marks.Take(2), [Is].EqualTo({"×", "○"}))
        Assert.That(gUserDB.GetStudyDay(0, 0, 1, 1, 1).Date, [Is].EqualTo(Date.Today))
        Assert.That(gUserDB.ReadCalendar(Date.Today, Date.Today).Count, [Is].EqualTo(1), "one calendar day")
        Assert.That(gUserDBUtil.GetAnsweredNum(0, 0, 1, 1, 1) + gUserDBUtil.GetIncorrectAnsweredNum(0, 0, 1, 1, 1), [Is].EqualTo(2))
        Assert.That(gUserDBUtil.GetIncorrectAnsweredNum(0, 0, 1, 1, 1), [Is].EqualTo(1))

        ' "Add to MyFolder" on the first row of the result list (rows move with the list's scroll offset).
        Dim voice As Rectangle = Rect("Tra35VoiceIconRect", 0)
        Dim folder As Rectangle = Rect("Tra35MyFolderIconRect", 0)
        Dim word As String = Field(Of String(,,))("TraDB2str")(0, 4, 0)
        ClickAt(Tra, folder.X + folder.Width \ 2, Field(Of Point)("TraSclBarPos").Y + voice.Y + voice.Height \ 2)
        Dim items As ArrayList = gUserDB.ReadMyFolder()
        Assert.That(items.Count, [Is].EqualTo(1))
        Dim item As userDB.structMyFolder = DirectCast(items(0), userDB.structMyFolder)
        Assert.That({item.studyItemGroup, item.studyItemDetail, item.partNo, item.subPartNo, item.itemNo}, [Is].EqualTo({0, 0, 1, 1, 1}))
        Assert.That(gKitrDB.GetKisoTangoForNo(item.partNo, item.subPartNo, item.itemNo, item.no)(0).word, [Is].EqualTo(word))

        ' Back to the vowel list: the set shows today's study day.
        ClickRect("Tra35toBoinmenuRect")
        WaitMode("31")
        Assert.That(Field(Of String())("Tra31subStr")(1), [Is].EqualTo(Date.Today.ToString("yyyy.MM.dd")))
    End Sub

    <Test>
    Public Sub ConsonantDrillRunsThroughCoachToResult()
        OpenBasics("learner")
        ClickRect("Tra21menuRect", 1)
        WaitMode("41")
        ClickRect("Tra31subRect", 4)                 ' sentences, item 1 of category 1
        WaitMode("42")
        ClickRect("Tra32StartFRect")
        WaitMode("43")
        Answer33(False)
        WaitMode("44")
        ClickRect("Tra34VoiceCochRect")
        WaitMode("441")
        WaitFor(Function() Field(Of Integer)("TraDspWait") = 0)
        ClickRect("Tra341playFRect", 0)
        Assert.That(Tra.AxWindowsMediaPlayer1.URL, Does.Contain("tangoF"))
        WaitFor(Function() Tra.AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsStopped AndAlso Field(Of Integer)("TraDspWait") = 0)
        ClickRect("Tra34visualcochRect")
        WaitMode("442")
        Assert.That(Tra.AxWindowsMediaPlayer1.URL, Does.EndWith(".wmv"))
        WaitFor(Function() Field(Of Integer)("TraDspWait") = 0)
        ClickRect("Tra342ReturnRect")
        WaitMode("43")
        Answer33(True)
        Answer33(True)
        WaitMode("45")

        Assert.That(Field(Of String())("TraSeiHiBox").Take(2), [Is].EqualTo({"×", "○"}))
        Assert.That(gUserDB.GetStudyDay(0, 1, 2, 1, 1).Date, [Is].EqualTo(Date.Today))
        Assert.That(gUserDBUtil.GetAnsweredNum(0, 1, 2, 1, 1), [Is].EqualTo(1))
        Assert.That(gUserDBUtil.GetIncorrectAnsweredNum(0, 1, 2, 1, 1), [Is].EqualTo(1))
        Assert.That(gUserDB.GetStamp(userDB.MenuItemGroup.KisoConsonant), [Is].EqualTo(Date.MinValue))

        ClickRect("Tra35toBoinmenuRect")
        WaitMode("41")
    End Sub

    ''' <summary>
    ''' Timer1 in 33: with no answer the bar runs out, the question counts wrong and the coach
    ''' (34) follows, as after a wrong click.
    ''' </summary>
    <Test>
    Public Sub AnswerTimeRunningOutCountsWrong()
        OpenBasics("learner")
        ClickRect("Tra21menuRect", 0)
        WaitMode("31")
        ClickRect("Tra31subRect", 1)
        WaitMode("32")
        ClickRect("Tra32StartMRect")
        WaitMode("33")
        WaitFor(Function() Tra.Timer1.Enabled)
        Dim full As Integer = Rect("Tra33RimitTimeRect").Width
        WaitFor(Function() Field(Of Integer)("TraRimtTimeInt") < full)
        WaitMode("34", 10)
        Assert.That(Field(Of String())("TraSeiHiBox")(0), [Is].EqualTo("×"))
        Assert.That(Field(Of Integer)("Tra33qcnt"), [Is].EqualTo(0))
        Assert.That(IO.File.ReadAllText(SoundLog), Does.Contain("7ng.wav"))
    End Sub

    ''' <summary>
    ''' The test set (category 5, ten questions) shows a rating chosen from the count of "○":
    ''' 7 of 10 is "Good". The set records its study day.
    ''' </summary>
    <Test>
    Public Sub TestSetRatingFollowsTheCountOfCorrectAnswers()
        Dim resources As FieldInfo = GetType(cntTraning).Assembly.GetType("jalremex.My.Resources.Resources").GetField("resourceMan", BindingFlags.Static Or BindingFlags.NonPublic)
        Dim program As Global.System.Resources.ResourceManager = Global.jalremex.My.Resources.ResourceManager
        resources.SetValue(Nothing, New NamedResources(program))
        Try
            OpenBasics("learner")
            ClickRect("Tra21menuRect", 0)
            WaitMode("31")
            ClickRect("Tra31ListRect", 5)
            WaitFor(Function() Tra.TraCategoryInt = 5)
            ClickRect("Tra31subRect", 1)
            WaitMode("32")
            ClickRect("Tra322StartRect")
            WaitMode("33")
            Assert.That(Field(Of Integer)("Tra33syutudaiMax"), [Is].EqualTo(10))
            For q As Integer = 0 To 9
                Answer33(q >= 3)
            Next
            WaitMode("35")
            Assert.That(Field(Of Bitmap)("Tra35hyokaBmp").Tag, [Is].EqualTo("_3_5_Hyoka_Good"))
            Assert.That(gUserDB.GetStudyDay(0, 0, 1, 5, 1).Date, [Is].EqualTo(Date.Today))
        Finally
            resources.SetValue(Nothing, program)
        End Try
    End Sub

    ''' <summary>
    ''' Completion: with every other vowel question answered, right or wrong, finishing the last set
    ''' gives stamp 0 and the "37" screen.
    ''' </summary>
    <Test>
    Public Sub FinishingTheLastVowelSetGivesStampZero()
        OpenBasics("learner")
        For detail As Integer = 0 To 1
            For subPart As Integer = 1 To 4
                For item As Integer = 1 To 3
                    If detail = 0 AndAlso subPart = 1 AndAlso item = 1 Then Continue For
                    Dim sc As New userDBUtil.StudyContents With {.today = DateTime.Now, .studyItemGroup = userDB.StudyItemGroup.Kiso,
                        .studyItemDetail = detail, .partNo = 1, .subPartNo = subPart, .itemNo = item, .infoList = New ArrayList}
                    For no As Integer = 1 To 2
                        sc.infoList.Add(New userDBUtil.StudyConttensInfo With {.no = no, .bAnswerd = (no = 1)})
                    Next
                    gUserDBUtil.RegisterOfStudyContents(sc)
                Next
            Next
        Next
        ClickRect("Tra21menuRect", 0)
        WaitMode("31")
        ClickRect("Tra31subRect", 1)
        WaitMode("32")
        ClickRect("Tra32StartMRect")
        WaitMode("33")
        Answer33(True)
        Assert.That(gUserDB.GetStamp(userDB.MenuItemGroup.KisoVowel), [Is].EqualTo(Date.MinValue))
        Answer33(True)
        WaitMode("37")
        Assert.That(gUserDB.GetStamp(userDB.MenuItemGroup.KisoVowel), [Is].EqualTo(Date.Today))
        Assert.That(gUserDB.GetStamp(userDB.MenuItemGroup.KisoConsonant), [Is].EqualTo(Date.MinValue))
        ClickRect("Tra37seisekiRect")
        WaitMode("35")
    End Sub

    ''' <summary>Logs a new learner in and presses the course menu's Basics button ("21").</summary>
    Private Sub OpenBasics(ByVal name As String)
        CreateLearnerAndLogin(name)
        ClickMenu(0)
        WaitMode("21")
        ' The ○/× mark shows for 2.5 s; a shorter pause keeps the drills quick.
        Tra.TraMaruBatuTimer.Interval = 300
    End Sub

    ''' <summary>
    ''' Waits until the question's clip has played and the answer-time bar runs, then clicks the
    ''' right (or a wrong) answer button of 33/43 and waits for the mark to pass.
    ''' </summary>
    Private Sub Answer33(ByVal right As Boolean)
        WaitFor(Function() Tra.Timer1.Enabled AndAlso Field(Of Integer)("TraDspWait") = 0 AndAlso Not Tra.TraMaruBatuTimer.Enabled)
        Dim boxes As String() = Field(Of String())("TraQaBox")
        Dim choice As Integer = Array.IndexOf(boxes, If(right, "○", "×"))
        ClickRect("Tra33QRect", choice)
        Assert.That(Tra.TraMaruBatuTimer.Enabled, "the answer was taken")
        WaitFor(Function() Not Tra.TraMaruBatuTimer.Enabled)
    End Sub

    ''' <summary>The program's resources, with each image's resource name in its Tag, so that a test can tell which of the (alike) placeholder images the program chose.</summary>
    Private Class NamedResources
        Inherits Global.System.Resources.ResourceManager
        Private ReadOnly program As Global.System.Resources.ResourceManager
        Public Sub New(ByVal program As Global.System.Resources.ResourceManager)
            Me.program = program
        End Sub
        Public Overrides Function GetObject(ByVal name As String, ByVal culture As Globalization.CultureInfo) As Object
            Dim value As Object = program.GetObject(name, culture)
            If TypeOf value Is Image Then DirectCast(value, Image).Tag = name
            Return value
        End Function
        Public Overrides Function GetString(ByVal name As String, ByVal culture As Globalization.CultureInfo) As String
            Return program.GetString(name, culture)
        End Function
    End Class
End Class
