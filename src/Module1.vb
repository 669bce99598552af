' Holds the application's shared state and the global helpers that screens call: the main form and
' its current screen, the popup layered over that screen, the user and content databases, and the
' sound buffers. ChangeScreen swaps the one UserControl hosted on the main form and, for the
' contents screen, hands off to SetContents, which chooses the panel. Both first run the trial
' check, which can log the user out and force the Login panel. prevScreen records where
' ChangePrevScreen returns to. Popups need a fixed order of calls: PopupScreen, then PopupNew,
' then PopupClose, then PopupDispose.
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports AxWMPLib

Module Module1

    '----------------------------------------------------------------------------------------------
    '
    ' constant
    '
    '----------------------------------------------------------------------------------------------
    Public Const cResPath As String = ".\kiTR"
    Public Const cVoiceExt As String = ".wma"

    '----------------------------------------------------------------------------------------------
    '
    ' screen controls
    '
    '----------------------------------------------------------------------------------------------
    Public hMain As main
    ''' <summary>
    ''' The one screen control hosted on hMain at a time; ChangeScreen removes it before creating
    ''' the next one.
    ''' </summary>
    Public hCurScreen As UserControl

    'popup screen
    Public hPopup As scrPopup
    Public hPopupFrm As Form
    Public WithEvents hPopupEvent As cmnPopupEvent
    ''' <summary>
    ''' Value passed to the popup event handler when PopupDispose raises the Close event.
    ''' </summary>
    Public popupParam As Integer
    Public popupBmp As Drawing.Bitmap

    'screen type
    Public Enum ScreenType
        Title = 0
        ContentsBase
        Congratulations
    End Enum
    Structure ScreenInfo
        Public screenType As ScreenType
        Public contentsType As scrContentsBase.ContentsType
    End Structure
    ''' <summary>
    ''' Target for ChangePrevScreen. ChangeScreen and SetContents overwrite it before each switch,
    ''' so it holds the screen and contents shown just before the current ones.
    ''' </summary>
    Public prevScreen As ScreenInfo = New ScreenInfo()
    Public gScrType As ScreenType
    Public gCntType As scrContentsBase.ContentsType

    'popup
    Public Enum PopupType
        User = 0
        Video
        Guide
    End Enum

    '----------------------------------------------------------------------------------------------
    '
    ' user data
    '
    '----------------------------------------------------------------------------------------------

    'user DB
    Public gUserDB As userDB = New userDB()
    Public gUserDBUtil As userDBUtil = New userDBUtil()

    'kitr DB
    Public gKitrDB As kitrDB = New kitrDB()
    Public gKitrDBUtil As kitrDBUtil = New kitrDBUtil()

    '----------------------------------------------------------------------------------------------
    '
    ' sound
    '
    '----------------------------------------------------------------------------------------------

    Public Enum SoundBuffer
        Se1 = 0
        Se2
        Se3
        Bgm1
        Bgm2
        MaxNum
    End Enum
    Public gPzSound As pzSound = New pzSound()
    Public gPzMixer As pzMixer = New pzMixer()
    ''' <summary>
    ''' One file name per buffer, five slots for Se1 through Bgm2, recorded only after a successful
    ''' load; PlaySound reads it to avoid restarting music that is already playing.
    ''' </summary>
    Public gSoundFile(SoundBuffer.MaxNum - 1) As String

    '----------------------------------------------------------------------------------------------
    '
    ' others
    '
    '----------------------------------------------------------------------------------------------
    Public gCmnText As cmnText = New cmnText()

    '----------------------------------------------------------------------------------------------
    ''*   PointToPixel                                                                               *
    ''*                                                                                      *
    ''*   parameter;                                                                         *
    ''*       pt : The conversion point for values                                           *
    ''*   retval;                                                                            *
    ''*       value: The converted value for pixels                                          *
    ''* ----------------------------------------------------------------------------------- *
    Function PointToPixel(ByVal pt As Single) As Single
        ' Scales by 4/3, e.g. 12 points gives 16 pixels.
        PointToPixel = pt * (4.0 / 3.0)
    End Function

    Sub InitAllSharedData()
        cntMyFolder.InitData()
        cutVideo.InitData()
    End Sub

    ''' <summary>
    ''' Launches the registry's default open command for http with the url. It returns False when
    ''' that command is empty and True once the process is started.
    ''' </summary>
    Public Function OpenUrl(ByVal url As String) As Boolean
        Dim si As New ProcessStartInfo()
        Dim hReg As RegistryKey = Registry.ClassesRoot.OpenSubKey("http\shell\open\command")
        Dim s As String = hReg.GetValue("")
        hReg.Close()
        If s.Length = 0 Then Return False
        ' A quoted path ends at the second quote. For "C:\b\b.exe" -u "%1" this gives FileName
        ' C:\b\b.exe and Arguments -u "%1", the arguments keeping a leading space.
        If s.StartsWith("""") Then
            'parse "Path\to\Browser.exe" %1
            Dim num As Integer = s.IndexOf("""", 1)
            si.FileName = s.Substring(1, num - 1)
            si.Arguments = s.Substring(num + 1)
        Else
            ' Without quotes the path ends at the first space: for b.exe %1 this gives FileName
            ' b.exe and Arguments %1.
            Dim strArray() As String = s.Split(" "c)
            'parse file names without spaces
            si.FileName = strArray(0)
            If strArray.Length > 1 Then si.Arguments = s.Substring(strArray(0).Length + 1)
        End If
        si.WorkingDirectory = System.IO.Path.GetDirectoryName(si.FileName)
        If (si.Arguments.Length > 0) AndAlso (si.Arguments.IndexOf("%1") >= 0) Then
            'replace %1 with url
            si.Arguments = si.Arguments.Replace("%1", url)
        Else
            ' With no %1 placeholder the url is appended, with a space only when arguments already
            ' exist.
            If (si.Arguments.Length > 0) And (url.Length > 0) Then si.Arguments &= " "
            si.Arguments &= url
        End If
        Process.Start(si)
        Return True
    End Function
    ''' <summary>
    ''' Count of upcoming expired checks that skip the message box, raised by the forced-logout
    ''' paths so one expiry is not announced again straight away.
    ''' </summary>
    Public gTrialMsgLock As Integer
    ''' <summary>
    ''' Returns True when the trial has expired, meaning gUserDB.UpdateDate returned False; callers
    ''' treat True as the signal to log out. While gTrialMsgLock is above zero, that check only
    ''' decrements the lock and shows no message box.
    ''' </summary>
    Public Function TrialCheck() As Boolean
        If gUserDB.UpdateDate() = False Then
            If (gTrialMsgLock = 0) Then
                Dim result1 As Integer = MessageBox.Show("体験版の有効期限が過ぎています。継続してご利用される場合は本製品を購入する必要があります。" & vbCrLf & _
                                                         "購入しますか？" & vbCrLf & vbCrLf & _
                                                         "「はい」を選ぶとブラウザを起動して購入ページ (http://www.shop.example) を表示します。", "体験版", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If result1 = DialogResult.Yes Then
                    System.Diagnostics.Process.Start("iexplore.exe", "http://www.shop.example")
                End If
            Else
                gTrialMsgLock -= 1
            End If
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' The trial ends five days after the date decoded from the stored system key; it returns True
    ''' when the user picks Yes and the purchase page is opened.
    ''' </summary>
    Public Function ShowTrialExpirationDate() As Boolean
        Dim myStructSystem As userDB.structSystem = gUserDB.GetSystem()
        Dim d0 As Date = gUserDB.ConvertKeyToDate(myStructSystem.str1)
        Dim d1 As Date = d0.AddDays(5)
        Dim d2 As Date = DateTime.Now
        ' The remaining time is turned into a Date whose day of month counts from 1, hence Day -
        ' 1: with 2 days 3 hours left, Day is 3, so "2" and "03:00:00" are shown.
        Dim d3 As Date = New Date(d1.Ticks - d2.Ticks)
        Dim remain As String = CStr(d3.Day - 1)
        Dim s As String = "こちらは体験版となります。"

        s &= (vbCrLf & "　残り利用可能時間：" & remain & "日 " & d3.ToString("HH:mm:ss"))
        s &= (vbCrLf & vbCrLf & "利用可能時間後も継続してご利用される場合は本製品を購入する必要があります。購入しますか？")
        s &= (vbCrLf & vbCrLf & "「はい」を選ぶとブラウザを起動して購入ページ (http://www.shop.example) を表示します。" & vbCrLf & "「いいえ」を選ぶと体験版を開始します。")

        Dim result1 As Integer = MessageBox.Show(s, "体験版", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result1 = DialogResult.Yes Then
            System.Diagnostics.Process.Start("iexplore.exe", "http://www.shop.example")
            Return True
        End If
        Return False
    End Function
    Public Sub ChangeScreen(ByVal type As ScreenType, Optional ByVal param As String = "")
        ' Title, and the contents screen while the Login panel is current, skip the trial check so
        ' the user can still reach login.
        If (type <> ScreenType.Title) AndAlso (type <> ScreenType.ContentsBase OrElse gCntType <> scrContentsBase.ContentsType.Login) Then
            ' An expired trial with a logged-in user logs out and selects Login. Off the contents
            ' screen the switch is redirected there; on it, nothing more happens because
            ' SetContents already showed Login.
            If (TrialCheck() AndAlso IsLogin()) Then
                Logout()
                SetContents(scrContentsBase.ContentsType.Login)
                If gScrType <> ScreenType.ContentsBase Then
                    type = ScreenType.ContentsBase
                    gTrialMsgLock += 1
                Else
                    Return
                End If
            End If
        End If

        'end current screen
        If Not (hCurScreen Is Nothing) Then
            hMain.Controls.Remove(hCurScreen)
            hCurScreen = Nothing
        End If

        'restore title bar
        If (gScrType = ScreenType.Title) And (type <> ScreenType.Title) Then
            hMain.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        End If

        ' SetContents at 218 sets prevScreen.screenType to ContentsBase, so the old screen type is
        ' kept here and put back at 219.
        Dim bkScrType As ScreenType = gScrType
        prevScreen.screenType = gScrType
        gScrType = type

        'init next screen
        Select Case type
            Case ScreenType.Title
                hCurScreen = New scrTitle()
            Case ScreenType.ContentsBase
                hCurScreen = New scrContentsBase()
            Case ScreenType.Congratulations
                hCurScreen = New scrCongratulations()
        End Select

        'display next screen
        If Not (hCurScreen Is Nothing) Then
            ' Sound from the old screen is stopped only once a new screen was actually created.
            AllStopSound()
            hMain.Controls.Add(hCurScreen)
            If gScrType = ScreenType.ContentsBase Then
                SetContents(gCntType, param)
                prevScreen.screenType = bkScrType
            End If
        End If

    End Sub
    ''' <summary>
    ''' When the screen type differs, gCntType is restored first so that ChangeScreen's SetContents
    ''' call shows the earlier panel; on the same screen only the panel is switched.
    ''' </summary>
    Public Sub ChangePrevScreen()
        If (gScrType <> prevScreen.screenType) Then
            If (prevScreen.screenType = ScreenType.ContentsBase) Then
                gCntType = prevScreen.contentsType
            End If
            ChangeScreen(prevScreen.screenType)
        Else
            If (prevScreen.screenType = ScreenType.ContentsBase) Then SetContents(prevScreen.contentsType)
        End If
    End Sub
    ''' <summary>
    ''' Default DateTime value means logged out; Logout resets it to that value.
    ''' </summary>
    Public gLoginTime As DateTime
    Public Function IsLogin() As Boolean
        If (gLoginTime = Nothing) Then
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Adds the session's seconds to the daily and total learning time. If the stored lastDate is
    ''' not the login day, timeToday restarts from zero: with a lastDate one day before and a
    ''' 600-second session, timeToday becomes 600 while timeAll grows by 600.
    ''' </summary>
    Public Sub Logout()
        If (IsLogin() = False) Then Exit Sub

        InitAllSharedData()

        Dim d2 As DateTime = DateTime.Now
        Dim secLogin As Integer = DateDiff(DateInterval.Second, gLoginTime, d2)
        Dim myStructLearn As userDB.structLearn = gUserDB.GetLearn()
        If myStructLearn.lastDate <> gLoginTime.Date Then
            myStructLearn.lastDate = gLoginTime.Date
            myStructLearn.timeToday = 0
        End If
        myStructLearn.timeToday += secLogin
        myStructLearn.timeAll += secLogin
        gUserDB.SetLearn(myStructLearn)

        gLoginTime = New DateTime()
    End Sub

    ''' <summary>
    ''' Returns False if graduation is already set or any of the seven stamps (indices 0 to 6) is
    ''' unset. Otherwise it records today as graduation and switches to the Congratulations screen,
    ''' so the caller must not show a panel afterwards.
    ''' </summary>
    Public Function CheckCongratulations() As Boolean
        Dim myStructLearn As userDB.structLearn = gUserDB.GetLearn()
        If myStructLearn.graduation <> Nothing Then Return False '卒業済み

        For i As Integer = 0 To 6
            If gUserDB.GetStamp(i) = Date.MinValue Then Return False
        Next

        'rank-up
        myStructLearn.graduation = DateTime.Today
        gUserDB.SetLearn(myStructLearn)
        ChangeScreen(ScreenType.Congratulations)
        Return True
    End Function

    <DllImport("User32.dll")> _
    Private Function PrintWindow(ByVal hwnd As IntPtr, ByVal hDC As IntPtr, ByVal nFlags As Integer) As Boolean
    End Function
    ''' <summary>
    ''' Draws the control's window into a new bitmap of its size through PrintWindow; the caller
    ''' owns the returned bitmap.
    ''' </summary>
    Public Function CaptureControl(ByVal ctrl As Control) As Drawing.Bitmap
        Dim bmp As Drawing.Bitmap = New Drawing.Bitmap(ctrl.Width, ctrl.Height)
        Dim g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp)
        Dim hDC As IntPtr = g.GetHdc()
        PrintWindow(ctrl.Handle, hDC, 0)
        g.ReleaseHdc(hDC)
        g.Dispose()

        Return bmp
    End Function
    ''' <summary>
    ''' Stores a snapshot of the current screen as the overlay's background, creates the popup form
    ''' chosen by popupType and adds the overlay on top of hCurScreen. It returns the form, or
    ''' Nothing for an unknown type.
    ''' </summary>
    Public Function PopupScreen(ByVal popupType As PopupType, Optional ByVal param As String = "") As Form
        If popupBmp IsNot Nothing Then popupBmp.Dispose()
        popupBmp = CaptureControl(hCurScreen)

        'make popup object and form
        If hPopup IsNot Nothing Then hPopup.Dispose()
        Select Case popupType
            Case PopupType.User
                hPopupFrm = New frmUser()
            Case PopupType.Video
                hPopupFrm = New cutVideo(param)
            Case PopupType.Guide
                hPopupFrm = New frmGuide
            Case Else
                Return Nothing
        End Select
        hPopup = New scrPopup()
        hPopup.SetOpenTimer(10)
        hPopup.BackgroundImage = popupBmp
        hCurScreen.Controls.Add(hPopup)
        hPopup.BringToFront()
        Return hPopupFrm
    End Function
    Public Sub PopupNew()
        'make pupup form
        hPopupFrm.TopLevel = False
        ' Centres the form on the screen, e.g. an 800-wide screen and a 400-wide form give Left
        ' 200.
        hPopupFrm.Left = (hCurScreen.Width - hPopupFrm.Width) / 2
        hPopupFrm.Top = (hCurScreen.Height - hPopupFrm.Height) / 2
        hPopup.Controls.Add(hPopupFrm)
        hPopupFrm.Show()
    End Sub
    Public Sub PopupClose()
        ' A click on the popup makes it the main form's active control: that goes back to the
        ' screen's panel, which takes the keys, before the popup is disposed.
        If TypeOf hCurScreen Is scrContentsBase Then hMain.ActiveControl = CType(hCurScreen, scrContentsBase).curPanel
        hPopup.SetCloseTimer(10)
        hPopup.Controls.Remove(hPopupFrm)
        hPopupFrm.Dispose()
    End Sub
    Public Sub PopupDispose()
        hCurScreen.Controls.Remove(hPopup)
        hPopup.Dispose()
        popupBmp.Dispose()
        ' The handler is cleared, then the Close event fires once with popupParam, so a handler
        ' that sets itself again during the event stays.
        If (hPopupEvent IsNot Nothing) Then
            Dim closing As cmnPopupEvent = hPopupEvent
            hPopupEvent = Nothing
            closing.InvokeEvent(cmnPopupEvenArgs.StatusType.Close, popupParam)
        End If
    End Sub
    ''' <summary>
    ''' Unless Login is requested, an expired trial on the contents screen logs a logged-in user out
    ''' and redirects to Login, while off that screen the call does nothing. The current panel is
    ''' saved to prevScreen, the graduation check may take over the screen, and otherwise the panel
    ''' is shown, stopping sound only when the panel type changes.
    ''' </summary>
    Public Sub SetContents(ByVal contents As scrContentsBase.ContentsType, Optional ByVal param As String = "")
        If (contents <> scrContentsBase.ContentsType.Login AndAlso TrialCheck()) Then
            If (gScrType = ScreenType.ContentsBase) Then
                If (IsLogin()) Then
                    Logout()
                    contents = scrContentsBase.ContentsType.Login
                    gTrialMsgLock += 1
                End If
            Else
                Exit Sub
            End If
        End If

        prevScreen.screenType = ScreenType.ContentsBase
        prevScreen.contentsType = gCntType

        If (IsLogin() AndAlso CheckCongratulations()) Then Exit Sub

        gCntType = contents
        If gScrType = ScreenType.ContentsBase Then
            Dim hCnt As scrContentsBase = hCurScreen
            If gCntType <> hCnt.curPanelType Then
                AllStopSound()
            End If
            hCnt.setContents(gCntType, param)
        End If
    End Sub
    ''' <summary>
    ''' These header and footer helpers act only on the contents screen, the one case in which
    ''' hCurScreen can be cast to scrContentsBase.
    ''' </summary>
    Public Sub SetSelectTab(ByVal tab As scrContentsBase.TabType)
        If (gScrType = ScreenType.ContentsBase) Then
            Dim hCnt As scrContentsBase = hCurScreen
            hCnt.setSelectTab(tab)
        End If
    End Sub
    Public Sub SetHeaderTab(ByVal bVisible As Boolean, Optional ByVal tab As scrContentsBase.TabType = scrContentsBase.TabType.None)
        If (gScrType = ScreenType.ContentsBase) Then
            Dim hCnt As scrContentsBase = hCurScreen
            hCnt.setTabVisible(bVisible, tab)
        End If
    End Sub
    Public Function GetHeaderTab() As scrContentsBase.TabType
        If (gScrType = ScreenType.ContentsBase) Then
            Dim hCnt As scrContentsBase = hCurScreen
            Return hCnt.getTabVisible()
        End If
        ' Reports None whenever the contents screen is not shown.
        Return scrContentsBase.TabType.None
    End Function
    Public Sub SetHeaderType(ByVal tabType As Boolean)
        If (gScrType = ScreenType.ContentsBase) Then
            Dim hCnt As scrContentsBase = hCurScreen
            ' Always passes TabType.None, so only visibility changes.
            hCnt.setTabVisible(tabType, scrContentsBase.TabType.None)
        End If
    End Sub

    Public Sub SetFooterType(ByVal type As scrContentsBase.FooterType)
        If gScrType = ScreenType.ContentsBase Then
            Dim hCnt As scrContentsBase = hCurScreen
            hCnt.SetFooter(type)
        End If
    End Sub
    Public Sub AppClose()
        hMain.Close()
    End Sub
    ''' <summary>
    ''' Moves the main window by the given offsets in pixels.
    ''' </summary>
    Public Sub AppAddMove(ByVal x As Integer, ByVal y As Integer)
        hMain.Left += x
        hMain.Top += y
    End Sub

    ''' <summary>
    ''' Depth-first search by Name that looks inside a control's children before that control
    ''' itself, so a matching descendant wins over its container. It returns Nothing when no control
    ''' matches.
    ''' </summary>
    Function FindControl(ByVal hParent As Control, ByVal stName As String) As Control
        Dim hCntl As Control
        Dim hCntl2 As Control
        Dim stHit As String

        For Each hCntl In hParent.Controls
            If hCntl.HasChildren = True Then
                hCntl2 = FindControl(hCntl, stName)
                If Not (hCntl2 Is Nothing) Then
                    Return hCntl2
                End If
            End If
            stHit = hCntl.Name
            If stHit = stName Then
                Return hCntl
            End If
        Next

        Return Nothing
    End Function
    Public Sub PlaySound(ByVal wavFile As String, ByVal soundBuf As SoundBuffer, Optional ByVal bLoop As Boolean = False, Optional ByVal defVolume As Integer = -1)
        'check duplicate
        If (soundBuf = SoundBuffer.Bgm1) OrElse (soundBuf = SoundBuffer.Bgm2) Then
            If (gPzSound.IsPlaying(soundBuf)) AndAlso (wavFile = gSoundFile(soundBuf)) Then Return
        End If

        If gPzSound.LoadWave(wavFile, soundBuf) Then
            Dim loop_flg As Integer
            If bLoop Then
                ' pzSound receives -1 to loop and 0 to play once.
                loop_flg = -1
            Else
                loop_flg = 0
            End If

            ' An explicit volume wins. Otherwise Bgm1 uses the user's stored music volume, and the
            ' other buffers keep their current volume.
            If (defVolume > -1) Then
                SetSoundVolume(soundBuf, defVolume)
            ElseIf (soundBuf = SoundBuffer.Bgm1) Then
                SetSoundVolume(soundBuf, gUserDBUtil.GetBgm())
            End If

            gPzSound.Play(soundBuf, loop_flg)
            gSoundFile(soundBuf) = wavFile
        End If

    End Sub
    Public Sub StopSound(ByVal soundBuf As SoundBuffer)
        gPzSound.StopSnd(soundBuf)
    End Sub
    Public Sub AllStopSound()
        ' Covers every buffer from Se1 to Bgm2.
        For i As Integer = 0 To SoundBuffer.MaxNum - 1
            StopSound(i)
        Next
    End Sub
    ''' <summary>
    ''' Maps a percentage onto -3000..0: 100 gives 0, 50 gives -1500, 1 gives -2970. Zero or below
    ''' uses pzSound.cVolumeMin.
    ''' </summary>
    Public Sub SetSoundVolume(ByVal soundBuf As SoundBuffer, ByVal volume As Integer)
        Dim db As Integer
        If (volume > 0) Then
            db = CInt(3000 * volume / 100 + -3000)
        Else
            db = pzSound.cVolumeMin
        End If
        gPzSound.SetVolume(soundBuf, db)
    End Sub

    Public Const cSeClick As String = ".\kiTR\8SE\1click1.wav"
    Public Const cMyFolderClick As String = ".\kiTR\8SE\2click-mf.wav"
    Public Const cCalendarClick As String = ".\kiTR\8SE\3cal-harp.wav"

    Public Const cSettingOpen As String = ".\kiTR\8SE\18settei.wav"
    Public Const cGuideOpen As String = ".\kiTR\8SE\17guide.wav"

    Public gMasterVolume As Integer
    Public gWMP As AxWindowsMediaPlayer
    Public gCurWMP As AxWindowsMediaPlayer
    Public gCurWMPMaxVolume As Integer

End Module
