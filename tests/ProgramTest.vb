Imports System.Drawing
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Starts the program as My.Application does (its main form, on this thread, with a fresh user.db
''' and trial registry) and drives it as a learner would: clicks, key presses and message boxes.
''' </summary>
Public MustInherit Class ProgramTest
    Protected Const SoundLog As String = "pzsound.log"
    Private ReadOnly answers As New Queue(Of DialogResult)
    Private WithEvents answerTimer As Windows.Forms.Timer

    <SetUp>
    Public Sub StartProgram()
        Environment.SetEnvironmentVariable("PZSOUND_LOG", IO.Path.GetFullPath(SoundLog))
        IO.File.Delete(SoundLog)
        IO.File.Delete(IO.Path.Combine("db", "user.db"))
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\Selrano\jalremex", False)
        answers.Clear()
        ' Clips last a fifth of a second: the player stand-in plays nothing.
        AxWMPLib.AxWindowsMediaPlayer.NominalDuration = 0.2
        ' Module1's state starts as in a new process.
        gScrType = ScreenType.Title
        gCntType = scrContentsBase.ContentsType.Login
        hPopupFrm = Nothing
        gLoginTime = Nothing
        gTrialMsgLock = 0
        answerTimer = New Windows.Forms.Timer With {.Interval = 50, .Enabled = True}
        Dim form As main = Global.jalremex.My.MyProject.Forms.main
        form.Show()
        WaitFor(Function() gScrType = ScreenType.ContentsBase AndAlso gCntType = scrContentsBase.ContentsType.Login AndAlso hPopupFrm IsNot Nothing, 20)
    End Sub

    <TearDown>
    Public Sub CloseProgram()
        answerTimer.Dispose()
        If hMain IsNot Nothing AndAlso Not hMain.IsDisposed Then hMain.Close()
        Pump(200)
    End Sub

    ''' <summary>Pumps the program's messages until the condition holds; fails after the timeout.</summary>
    Protected Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 10)
        Dim limit As DateTime = DateTime.Now.AddSeconds(seconds)
        Do Until condition()
            If DateTime.Now > limit Then Assert.Fail("timed out waiting for the program: screen " & gScrType.ToString() & ", contents " & gCntType.ToString() & ", popup " & If(hPopupFrm Is Nothing, "none", hPopupFrm.GetType().Name))
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    Protected Sub Pump(ByVal milliseconds As Integer)
        Dim limit As DateTime = DateTime.Now.AddMilliseconds(milliseconds)
        Do While DateTime.Now < limit
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>The next message box that the program shows is answered with this button.</summary>
    Protected Sub Answer(ByVal result As DialogResult)
        answers.Enqueue(result)
    End Sub

    ''' <summary>Answers an open message box with the next queued button, else with its last one.</summary>
    Private Sub AnswerTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answerTimer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name.Contains("MessageBox") Then
                Dim buttons As List(Of Button) = f.Controls.OfType(Of Button)().ToList()
                Dim wanted As String = If(answers.Count > 0, answers.Dequeue().ToString(), buttons.Last().Text)
                buttons.First(Function(b) b.Text.Replace("&", "") = wanted).PerformClick()
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>Raises a control's Click, as a mouse click on it does.</summary>
    Protected Sub Click(ByVal ctrl As Control)
        Raise(ctrl, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Presses and releases the left button at (x, y) of a drawn screen.</summary>
    Protected Sub ClickAt(ByVal ctrl As Control, ByVal x As Integer, ByVal y As Integer)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
        Raise(ctrl, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
        Raise(ctrl, "OnMouseDown", e)
        Raise(ctrl, "OnMouseUp", e)
        Raise(ctrl, "OnMouseClick", e)
        Application.DoEvents()
    End Sub

    Protected Sub PressKey(ByVal ctrl As Control, ByVal key As Keys)
        Raise(ctrl, "OnKeyDown", New KeyEventArgs(key))
        Raise(ctrl, "OnKeyUp", New KeyEventArgs(key))
        Application.DoEvents()
    End Sub

    Private Shared Sub Raise(ByVal ctrl As Control, ByVal method As String, ByVal e As EventArgs)
        Dim m As MethodInfo = GetType(Control).GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing)
        m.Invoke(ctrl, {e})
    End Sub

    ''' <summary>
    ''' Fills the open learner form (frmUser) and presses OK; the trial notice that follows is
    ''' answered No, so the new learner is logged in to the course menu.
    ''' </summary>
    Protected Sub CreateLearnerAndLogin(ByVal name As String, Optional ByVal nickname As String = "nick")
        WaitFor(Function() TypeOf hPopupFrm Is frmUser AndAlso hPopupFrm.Visible)
        Dim form As frmUser = DirectCast(hPopupFrm, frmUser)
        form.tbUser.Text = name
        form.cbEdYear.SelectedIndex = 1
        form.cbEdMonth.SelectedIndex = 0
        form.cbEdDay.SelectedIndex = 0
        form.tbNickName.Text = nickname
        If nickname <> "" Then form.cbAddress.SelectedIndex = 1
        form.tbAge.Text = "30"
        Answer(DialogResult.No)
        Click(form.btnOk)
        WaitFor(Function() gCntType = scrContentsBase.ContentsType.Menu AndAlso IsLogin())
    End Sub

    ''' <summary>
    ''' Closes the window and starts the program again as a new process would, keeping user.db and
    ''' the trial registry.
    ''' </summary>
    Protected Sub Restart()
        hMain.Close()
        Pump(200)
        gScrType = ScreenType.Title
        gCntType = scrContentsBase.ContentsType.Login
        hPopupFrm = Nothing
        gLoginTime = Nothing
        gTrialMsgLock = 0
        Global.jalremex.My.MyProject.Forms.main.Show()
        WaitFor(Function() gScrType = ScreenType.ContentsBase AndAlso TypeOf Contents Is cntLogin, 20)
    End Sub

    ''' <summary>The panel that the contents screen shows now (cntLogin, cntMenu, cntTraning, …).</summary>
    Protected ReadOnly Property Contents As UserControl
        Get
            Return DirectCast(hCurScreen, scrContentsBase).curPanel
        End Get
    End Property

    ' ---------------------------------------------------------------------------------------
    ' The training panel, its private state and rectangles (read by reflection).

    Protected ReadOnly Property Tra As cntTraning
        Get
            Return DirectCast(Contents, cntTraning)
        End Get
    End Property

    Protected Shared Function GetField(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(target)
    End Function

    Protected Function Field(Of T)(ByVal name As String) As T
        Return DirectCast(GetField(Tra, name), T)
    End Function

    Protected Function Rect(ByVal name As String, Optional ByVal index As Integer = -1) As Rectangle
        Dim value As Object = GetField(Tra, name)
        If index >= 0 Then Return DirectCast(value, Rectangle())(index)
        Return DirectCast(value, Rectangle)
    End Function

    Protected Sub ClickRect(ByVal name As String, Optional ByVal index As Integer = -1)
        Dim r As Rectangle = Rect(name, index)
        ClickAt(Tra, r.X + r.Width \ 2, r.Y + r.Height \ 2)
    End Sub

    Protected Sub WaitMode(ByVal mode As String, Optional ByVal seconds As Double = 10)
        WaitFor(Function() TypeOf Contents Is cntTraning AndAlso Tra.TraMode = mode, seconds)
    End Sub

    ''' <summary>Presses a course button of the menu: 0 Basics ("21"), 1 Visual ("71").</summary>
    Protected Sub ClickMenu(ByVal index As Integer)
        Dim menu As cntMenu = DirectCast(Contents, cntMenu)
        Dim r As Rectangle = DirectCast(GetField(menu, "TraMenuBtnRect"), Rectangle())(index)
        ClickAt(menu, r.X + r.Width \ 2, r.Y + r.Height \ 2)
    End Sub
End Class
