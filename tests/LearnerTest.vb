Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' Jobs 2, 3 and 4: learners (create, edit, delete), logging in behind the trial notice, logging
''' out and closing with the study time saved, the course menu and its header tabs; and the trial
''' check (userDB.UpdateDate) that every path rests on.
''' </summary>
<TestFixture>
Public Class LearnerTest
    Inherits ProgramTest

    ''' <summary>
    ''' Registry path under the current user that holds the trial stamps; SetTrialStamps writes
    ''' t-start and t-current here, and deleting it lets a test stand for a first run.
    ''' </summary>
    Private Const TrialKey As String = "Software\Selrano\jalremex"
    ''' <summary>
    ''' The Yes test waits until the log named by BROWSER_LOG contains this text, which shows the
    ''' program sent the learner to the shop.
    ''' </summary>
    Private Const Shop As String = "http://www.shop.example"
    ''' <summary>
    ''' Texts of the message boxes, in the order BoxTimer_Tick first saw them; tests check Last()
    ''' for the box just shown.
    ''' </summary>
    Private ReadOnly boxTexts As New List(Of String)
    ''' <summary>
    ''' Boxes already read, so that a box still open over several ticks is recorded only once.
    ''' </summary>
    Private ReadOnly boxesSeen As New List(Of Form)
    ''' <summary>
    ''' Runs every millisecond, so it can read a box before the base's 50 ms answering timer clicks
    ''' it away.
    ''' </summary>
    Private WithEvents boxTimer As Windows.Forms.Timer
    Private browserLog As String

    <SetUp>
    Public Sub RecordMessageBoxes()
        boxTexts.Clear()
        boxesSeen.Clear()
        boxTimer = New Windows.Forms.Timer With {.Interval = 1, .Enabled = True}
        ' Mono ticks due timers in the order they were started: the base's answering timer is
        ' started again after this one, so that each box is read before it is answered.
        Dim answering As Windows.Forms.Timer = GetType(ProgramTest).GetField("_answerTimer", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Me)
        ' Without this reordering, a box could be answered and closed before its text is kept, and
        ' boxTexts.Last() would name an older box.
        answering.Stop()
        answering.Start()
        ' An absolute path, so the program writes the log at the same place the test reads it,
        ' whatever its working directory.
        browserLog = IO.Path.GetFullPath("learner-browser.log")
        ' Clears the last test's log, so an old shop entry cannot end the wait in the Yes test
        ' early.
        IO.File.Delete(browserLog)
        Environment.SetEnvironmentVariable("BROWSER_LOG", browserLog)
    End Sub

    <TearDown>
    Public Sub StopRecording()
        boxTimer.Dispose()
        ' Releases Ctrl even when a test fails between holding and releasing it, so the next test
        ' does not start with Ctrl down.
        HoldCtrl(False)
    End Sub

    <Test>
    Public Sub LearnerCreatedInAnEmptySlotIsLoggedIn()
        CreateLearnerAndLogin("Hanako")
        ' Restart keeps user.db, so the list now has a learner in the first slot.
        Restart()
        Pump(300)
        Assert.That(hPopupFrm, [Is].Null, "a list with a learner opens no learner form")
        Dim login As cntLogin = DirectCast(Contents, cntLogin)
        Assert.That(login.lblName1.Text, [Is].EqualTo("Hanako"))
        ' The second slot is empty, so its settings button is off.
        Assert.That(login.btnSetting2.Enabled, [Is].False)

        ' Clicking the empty second slot's name opens the learner form that CreateLearnerAndLogin
        ' waits for.
        Click(login.btnName2)
        CreateLearnerAndLogin("Taro")
        ' Slots count from 0, so the second slot is number 1.
        Assert.That(gUserDB.GetUserNo(), [Is].EqualTo(1))
        Dim taro As userDB.structUser = gUserDB.GetUser()
        Assert.That(taro.name, [Is].EqualTo("Taro"))
        Assert.That(taro.guid, [Is].Not.Empty, "the ranking id is given when the learner is first saved")
    End Sub

    <Test>
    Public Sub LoginShowsTheTrialNoticeAndYesSendsToTheShop()
        CreateLearnerAndLogin("Hanako")
        LogOutFromSettings()
        Dim login As cntLogin = DirectCast(Contents, cntLogin)

        ' The answer is queued before the click, so the trial notice that the click brings up is
        ' answered Yes.
        Answer(DialogResult.Yes)
        Click(login.btnName1)
        WaitFor(Function() IO.File.Exists(browserLog) AndAlso IO.File.ReadAllText(browserLog).Contains(Shop))
        Assert.That(Contents, [Is].SameAs(login))
        Assert.That(IsLogin(), [Is].False)

        Answer(DialogResult.No)
        Click(login.btnName1)
        WaitFor(Function() TypeOf Contents Is cntMenu AndAlso IsLogin())
        ' The trial started a minute ago in setup, so the remaining time in the notice is only
        ' minutes short of its full length.
        Assert.That(boxTexts.Last(), Does.Contain("残り利用可能時間：4日 23:5"))
    End Sub

    <Test>
    Public Sub EditChangesTheLearnersDetails()
        CreateLearnerAndLogin("Hanako")
        ' Kept so that the edit can be shown not to give the learner a new ranking id.
        Dim guid As String = gUserDB.GetUser().guid
        LogOutFromSettings()
        Dim login As cntLogin = DirectCast(Contents, cntLogin)

        Click(login.btnSetting1)
        WaitFor(Function() TypeOf hPopupFrm Is frmUser AndAlso hPopupFrm.Visible)
        Dim form As frmUser = DirectCast(hPopupFrm, frmUser)
        Assert.That(form.tbUser.Text, [Is].EqualTo("Hanako"))
        Assert.That(form.tbAge.Text, [Is].EqualTo("30"))
        form.tbUser.Text = "Hanae"
        form.tbAge.Text = "31"
        Click(form.btnOk)
        WaitFor(Function() login.lblName1.Text = "Hanae")
        Assert.That(IsLogin(), [Is].False, "an edit stays on the login screen")

        ' GetUser reads the selected slot, so the first slot is selected before it is read.
        gUserDB.SetUserNo(0)
        Dim user As userDB.structUser = gUserDB.GetUser()
        Assert.That(user.age, [Is].EqualTo(31))
        Assert.That(user.guid, [Is].EqualTo(guid))
    End Sub

    <Test>
    Public Sub DeleteAsksThenRemovesTheLearnerAndItsRows()
        CreateLearnerAndLogin("Hanako")
        ' Moves the login back a minute, so that logging out stores study time; the timeAll of 0
        ' after the delete then shows the learner's rows went too.
        gLoginTime = gLoginTime.AddSeconds(-60)
        LogOutFromSettings()
        Dim login As cntLogin = DirectCast(Contents, cntLogin)

        ' No keeps the learner, and its name stays in the slot.
        Answer(DialogResult.No)
        Click(login.btnDelete1)
        Assert.That(login.lblName1.Text, [Is].EqualTo("Hanako"))

        Answer(DialogResult.Yes)
        Click(login.btnDelete1)
        Assert.That(login.lblName1.Text, [Is].Empty)
        Assert.That(login.btnDelete1.Enabled, [Is].False)
        gUserDB.SetUserNo(0)
        Assert.That(gUserDB.GetUser().name, [Is].Null)
        Assert.That(gUserDB.GetLearn().timeAll, [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub LogoutAndClosingAddTheSessionToStudyTime()
        CreateLearnerAndLogin("Hanako")
        ' Logout adds the time since gLoginTime, so 90 s plus the few seconds the test takes,
        ' which the check accepts as 90 to 100.
        gLoginTime = gLoginTime.AddSeconds(-90)
        LogOutFromSettings()
        Dim learn As userDB.structLearn = LearnOf(0)
        Assert.That(learn.timeToday, [Is].InRange(90, 100))
        Assert.That(learn.timeAll, [Is].InRange(90, 100))

        LogIn()
        gLoginTime = gLoginTime.AddSeconds(-60)
        ' Ctrl is read from Control.ModifierKeys during the click, so it must be held while Home
        ' is pressed.
        HoldCtrl(True)
        Click(Base.btnHome)
        HoldCtrl(False)
        WaitFor(Function() TypeOf Contents Is cntLogin)
        Assert.That(IsLogin(), [Is].False, "Ctrl with the footer's Home logs out")
        ' 90 s from the first session plus 60 s from this one gives 150; the upper bound leaves
        ' room for the test's own time.
        Assert.That(LearnOf(0).timeAll, [Is].InRange(150, 165))

        LogIn()
        gLoginTime = gLoginTime.AddSeconds(-30)
        ' Closing the window while logged in saves the session too: 150 + 30 gives about 180.
        Restart()
        learn = LearnOf(0)
        Assert.That(learn.timeAll, [Is].InRange(180, 200))
        ' All three sessions fall on the same day, so the day's time equals the total.
        Assert.That(learn.timeToday, [Is].EqualTo(learn.timeAll))
    End Sub

    <Test>
    Public Sub CourseMenuAndHeaderTabsOpenTheThreeCourses()
        CreateLearnerAndLogin("Hanako")
        Dim menu As cntMenu = DirectCast(Contents, cntMenu)
        ' (160, 161) lies on the menu's first course button, which opens mode "21"; the expiry
        ' test clicks the same point.
        ClickAt(menu, 160, 161)
        AssertCourse("21", scrContentsBase.TabType.Kiso)

        ' Points on the drawn header tabs switch course in place, with no return to the menu in
        ' between.
        ClickAt(Base.plHeader, 570, 20)
        WaitFor(Function() DirectCast(Contents, cntTraning).TraMode = "71")
        ClickAt(Base.plHeader, 690, 20)
        WaitFor(Function() DirectCast(Contents, cntTraning).TraMode = "81")

        Click(Base.btnHome)
        WaitFor(Function() TypeOf Contents Is cntMenu)
        ClickAt(Contents, 160, 254)
        AssertCourse("71", scrContentsBase.TabType.Visual)
        Click(Base.btnHome)
        WaitFor(Function() TypeOf Contents Is cntMenu)
        ClickAt(Contents, 160, 345)
        AssertCourse("81", scrContentsBase.TabType.Katsuyou)
        Assert.That(IsLogin(), [Is].True, "Home alone keeps the learner logged in")
    End Sub

    <Test>
    Public Sub LearnerFormKeepsTheSlotEmptyWithoutANameAndRefusesAnAgeInLettersThenLogsIn()
        ' With no learner in user.db, the program opens the learner form on its own.
        WaitFor(Function() TypeOf hPopupFrm Is frmUser AndAlso hPopupFrm.Visible)
        Dim first As Form = hPopupFrm
        Click(DirectCast(first, frmUser).btnOk)
        ' OK with no name closes the form and opens a new one, so the wait looks for a different
        ' instance.
        WaitFor(Function() hPopupFrm IsNot first AndAlso TypeOf hPopupFrm Is frmUser AndAlso hPopupFrm.Visible)
        Assert.That(gUserDB.GetUser().name, [Is].Null, "OK without a name leaves the slot empty")

        Dim form As frmUser = DirectCast(hPopupFrm, frmUser)
        form.tbUser.Text = "Hanako"
        form.cbEdYear.SelectedIndex = 1
        form.cbEdMonth.SelectedIndex = 0
        form.cbEdDay.SelectedIndex = 0
        form.tbAge.Text = "abc"
        Click(form.btnOk)
        Pump(100)
        ' Letters in the age are refused with a message box whose text holds this phrase.
        Assert.That(boxTexts.Last(), Does.Contain("半角数値"))
        Assert.That(form.IsDisposed, [Is].False, "the form stays open for a correction")
        Assert.That(gUserDB.GetUser().name, [Is].Null)

        ' The second form's close is reported too: its learner is logged in.
        form.tbAge.Text = "30"
        ' The trial notice after the correction is answered No, so the learner is logged in.
        Answer(DialogResult.No)
        Click(form.btnOk)
        WaitFor(Function() TypeOf Contents Is cntMenu AndAlso IsLogin())
        Assert.That(boxTexts.Last(), Does.Contain("残り利用可能時間"))
        Assert.That(gUserDB.GetUser().name, [Is].EqualTo("Hanako"))
    End Sub

    <Test>
    Public Sub TrialStartsOnTheFirstRunAndHoldsOnTheNext()
        ' With the registry key gone, a start a minute ago and no last run in user.db, UpdateDate
        ' meets the state of a first run.
        Registry.CurrentUser.DeleteSubKeyTree(TrialKey, False)
        Dim system As userDB.structSystem = gUserDB.GetSystem()
        system.str1 = gUserDB.ConvertDateToKey(DateTime.Now.AddMinutes(-1))
        system.str2 = ""
        gUserDB.SetSystem(system)
        Assert.That(gUserDB.UpdateDate(), [Is].True, "first run")
        ' The second call reads the stamps that the first call wrote and still passes.
        Assert.That(gUserDB.UpdateDate(), [Is].True, "second run")
        ' A start four days back is still within the trial.
        SetTrialStamps(DateTime.Now.AddDays(-4), DateTime.Now.AddMinutes(-1))
        Assert.That(gUserDB.UpdateDate(), [Is].True, "a run on the fifth day")
    End Sub

    <Test>
    Public Sub TrialFailsWhenTheStampsDisagreeOrTheStartIsPast()
        SetTrialStamps(DateTime.Now.AddDays(-1), DateTime.Now.AddMinutes(-1))
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(TrialKey)
            ' Moves the registry's last run a minute off the one in user.db, so that only the two
            ' stores disagree.
            key.SetValue("t-current", gUserDB.ConvertDateToRegKey(DateTime.Now.AddMinutes(-2)))
        End Using
        Assert.That(gUserDB.UpdateDate(), [Is].False, "registry and database last runs differ")

        ' Five days and one minute back, just past the limit.
        SetTrialStamps(DateTime.Now.AddDays(-5).AddMinutes(-1), DateTime.Now.AddMinutes(-1))
        Assert.That(gUserDB.UpdateDate(), [Is].False, "a start more than five days ago")
    End Sub

    <Test>
    Public Sub ExpiredTrialSendsTheLearnerBackToTheLoginScreen()
        CreateLearnerAndLogin("Hanako")
        ' The trial ends while the learner is logged in; the next course click runs the check
        ' again.
        SetTrialStamps(DateTime.Now.AddDays(-6), DateTime.Now.AddMinutes(-1))
        ' Answers the box shown when the expired trial is found.
        Answer(DialogResult.No)
        ClickAt(Contents, 160, 161)
        WaitFor(Function() TypeOf Contents Is cntLogin)
        Assert.That(IsLogin(), [Is].False)

        Answer(DialogResult.No)
        Click(DirectCast(Contents, cntLogin).btnName1)
        ' Nothing should change here, so the test pumps for a fixed time instead of waiting for a
        ' condition.
        Pump(100)
        Assert.That(TypeOf Contents Is cntLogin AndAlso Not IsLogin(), "an expired trial does not log in")
        Assert.That(boxTexts.Last(), Does.Contain("有効期限が過ぎています"))
    End Sub

    Private ReadOnly Property Base As scrContentsBase
        Get
            Return DirectCast(hCurScreen, scrContentsBase)
        End Get
    End Property

    Private Sub AssertCourse(ByVal mode As String, ByVal tab As scrContentsBase.TabType)
        WaitFor(Function() TypeOf Contents Is cntTraning)
        Assert.That(DirectCast(Contents, cntTraning).TraMode, [Is].EqualTo(mode))
        Assert.That(GetHeaderTab(), [Is].EqualTo(tab))
    End Sub

    Private Sub LogOutFromSettings()
        Click(Base.btnSetting)
        WaitFor(Function() TypeOf Contents Is cntSetting)
        Click(DirectCast(Contents, cntSetting).btnLogout)
        WaitFor(Function() TypeOf Contents Is cntLogin)
        Assert.That(IsLogin(), [Is].False)
    End Sub

    ''' <summary>Logs in the learner of the first slot, answering the trial notice No.</summary>
    Private Sub LogIn()
        ' Queued before the click, so the trial notice that follows is answered No.
        Answer(DialogResult.No)
        Click(DirectCast(Contents, cntLogin).btnName1)
        WaitFor(Function() TypeOf Contents Is cntMenu AndAlso IsLogin())
    End Sub

    ''' <summary>
    ''' Reads a slot's study rows and then selects the slot that was current before, so callers keep
    ''' their selection.
    ''' </summary>
    Private Shared Function LearnOf(ByVal slot As Integer) As userDB.structLearn
        Dim current As Integer = gUserDB.GetUserNo()
        gUserDB.SetUserNo(slot)
        LearnOf = gUserDB.GetLearn()
        gUserDB.SetUserNo(current)
    End Function

    ''' <summary>Stamps a trial start and a last run in both user.db and the registry, as UpdateDate writes them.</summary>
    Private Shared Sub SetTrialStamps(ByVal start As DateTime, ByVal lastRun As DateTime)
        Dim system As userDB.structSystem = gUserDB.GetSystem()
        system.str1 = gUserDB.ConvertDateToKey(start)
        system.str2 = gUserDB.ConvertDateToKey(lastRun)
        gUserDB.SetSystem(system)
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(TrialKey)
            ' t-start uses the same key format as user.db, while t-current uses the registry
            ' format, as UpdateDate writes them.
            key.SetValue("t-start", gUserDB.ConvertDateToKey(start))
            key.SetValue("t-current", gUserDB.ConvertDateToRegKey(lastRun))
        End Using
    End Sub

    ''' <summary>Holds or releases Ctrl in Mono's keyboard state, which Control.ModifierKeys reads.</summary>
    Private Shared Sub HoldCtrl(ByVal down As Boolean)
        ' Mono's X11 driver and its keyboard are internal, so they are reached by reflection with
        ' their private names.
        Dim x11 As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11")
        Dim keyboard As Object = x11.GetField("Keyboard", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        ' With no X11 keyboard created, there is nothing to hold, and the call does nothing.
        If keyboard Is Nothing Then Exit Sub
        Dim table As Byte() = keyboard.GetType().GetField("key_state_table", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(keyboard)
        ' The high bit of a key's entry marks it as down; 0 releases it.
        table(Keys.ControlKey) = If(down, &H80, 0)
    End Sub

    ''' <summary>Keeps the text of each message box that the program shows, before it is answered.</summary>
    Private Sub BoxTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles boxTimer.Tick
        ' Iterates over a copy of OpenForms, taken before any form is read.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' Any open form whose type name contains MessageBox counts as a box.
            If f.GetType().Name.Contains("MessageBox") AndAlso Not boxesSeen.Contains(f) Then
                boxesSeen.Add(f)
                ' The box's text is read from Mono's private msgbox_text field.
                boxTexts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
            End If
        Next
    End Sub
End Class
