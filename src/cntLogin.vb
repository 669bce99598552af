''' <summary>
''' A login screen with four user slots, where each slot can start a session, open the user popup
''' for editing, or be deleted after confirmation. Init fills every slot from gUserDB. Each button
''' handler first selects a slot with gUserDB.SetUserNo, then calls Start, Setting or Delete, which
''' all act on that selected user. Popups report back through popupEventInstance, and bSetting
''' decides whether a closing popup refreshes the slots or continues into Start. When no slot holds
''' a user at load, a one-shot timer opens the registration popup for slot 0 once the Load handler
''' has returned.
''' </summary>
Public Class cntLogin
    Public WithEvents popupEventInstance As New cmnPopupEvent
    Private popupTimer As Timer
    ''' <summary>
    ''' True while the user popup was opened from a setting button, False when it was opened to
    ''' register a new user.
    ''' </summary>
    Private bSetting As Boolean

    Private Sub PopupEvenCB(ByVal sender As Object, ByVal e As cmnPopupEvenArgs) Handles popupEventInstance.Callback
        ' Only a Close status with param 0 leads anywhere; every other callback is ignored.
        If (e.status = cmnPopupEvenArgs.StatusType.Close AndAlso e.param = 0) Then
            ' After editing, only the slot display is refreshed; after registering, Start runs for
            ' the slot that is still selected.
            If (bSetting) Then
                Init()
            Else
                Start()
            End If
        End If
    End Sub

    Public Sub PopupTimerCB(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The timer is disposed on its first tick, so the popup opens only once.
        popupTimer.Dispose()
        bSetting = False
        PopupScreen(PopupType.User, "")
        ' Pointing hPopupEvent at this control routes the popup's close callback to PopupEvenCB.
        hPopupEvent = popupEventInstance
    End Sub

    ''' <summary>
    ''' Returns True if at least one slot has a name. For example, only slot 2 filled gives True;
    ''' all four empty gives False, which Load uses to trigger registration.
    ''' </summary>
    Private Function Init()
        Dim bRtn As Boolean = False

        Dim user As New userDB.structUser
        SetHeaderType(False)
        SetFooterType(scrContentsBase.FooterType.Login)

        For no As Integer = 0 To 3
            gUserDB.SetUserNo(no)
            user = gUserDB.GetUser

            ' If a step fails for one slot, the rest of that slot is skipped and the loop goes on
            ' to the next slot.
            Try
                ' A name of Nothing marks an empty slot: it gets the registration images, and its
                ' setting and delete buttons are disabled.
                If (user.name Is Nothing) Then
                    ' Controls are looked up by name, so index no 0 maps to suffix 1 (lblName1,
                    ' btnName1 and so on).
                    FindControl(Me, "lblName" & (no + 1)).Text = ""
                    DirectCast(FindControl(Me, "btnName" & (no + 1)), ucImageButton).offImage = My.Resources.btnReg_off
                    DirectCast(FindControl(Me, "btnName" & (no + 1)), ucImageButton).mouseOverImage = My.Resources.btnReg_on
                    FindControl(Me, "btnSetting" & (no + 1)).Enabled = False
                    FindControl(Me, "btnDelete" & (no + 1)).Enabled = False
                Else
                    FindControl(Me, "lblName" & (no + 1)).Text = user.name
                    DirectCast(FindControl(Me, "btnName" & (no + 1)), ucImageButton).offImage = My.Resources.btnName_off
                    DirectCast(FindControl(Me, "btnName" & (no + 1)), ucImageButton).mouseOverImage = My.Resources.btnName_on
                    FindControl(Me, "btnSetting" & (no + 1)).Enabled = True
                    FindControl(Me, "btnDelete" & (no + 1)).Enabled = True
                    bRtn = True
                End If
            Catch ex As Exception

            End Try
        Next

        ' Selection is cleared to -1 so no slot stays selected after the scan.
        gUserDB.SetUserNo(-1)

        Return bRtn
    End Function

    Private Sub btnName1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnName1.Click
        gUserDB.SetUserNo(0)
        Start()
        ' The sound plays after Start, whereas the delete handlers play it before the confirmation
        ' box.
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    Private Sub btnName2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnName2.Click
        gUserDB.SetUserNo(1)
        Start()
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    Private Sub btnName3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnName3.Click
        gUserDB.SetUserNo(2)
        Start()
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    Private Sub btnName4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnName4.Click
        gUserDB.SetUserNo(3)
        Start()
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    Private Sub btnSetting1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetting1.Click
        gUserDB.SetUserNo(0)
        Setting()
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    Private Sub btnSetting2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetting2.Click
        gUserDB.SetUserNo(1)
        Setting()
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    Private Sub btnSetting3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetting3.Click
        gUserDB.SetUserNo(2)
        Setting()
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    Private Sub btnSetting4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetting4.Click
        gUserDB.SetUserNo(3)
        Setting()
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    Private Sub btnDelete1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete1.Click
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
        gUserDB.SetUserNo(0)
        Delete()
    End Sub

    Private Sub btnDelete2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete2.Click
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
        gUserDB.SetUserNo(1)
        Delete()
    End Sub

    Private Sub btnDelete3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete3.Click
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
        gUserDB.SetUserNo(2)
        Delete()
    End Sub

    Private Sub btnDelete4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete4.Click
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
        gUserDB.SetUserNo(3)
        Delete()
    End Sub

    Private Sub Start()
        Dim user As userDB.structUser = gUserDB.GetUser
        ' A True result from TrialCheck stops Start before it reads or changes anything.
        If (TrialCheck()) Then
            Exit Sub
        End If

        If (user.name Is Nothing) Then
            ' The popup is opened for registration, so closing it runs Start again through
            ' PopupEvenCB.
            bSetting = False
            PopupScreen(PopupType.User, "")
            hPopupEvent = popupEventInstance
        Else
            ' When this returns True, the slots are only refreshed and the menu is not entered.
            If (ShowTrialExpirationDate() = True) Then
                Init()
            Else
                gLoginTime = Date.Now
                Dim os As OperatingSystem = Environment.OSVersion
                ' The Minor >= 0 test always holds, so only the major version matters: 6.1 applies
                ' the volume, 5.1 skips it.
                If os.Version.Major >= 6 AndAlso os.Version.Minor >= 0 Then
                    gPzMixer.SetVolume(user.se)
                End If

                SetFooterType(scrContentsBase.FooterType.Start)
                SetContents(scrContentsBase.ContentsType.Menu, "")
            End If
        End If
    End Sub

    Private Sub Setting()
        ' With this flag set, closing the popup refreshes the slots through Init instead of
        ' starting a session.
        bSetting = True

        PopupScreen(PopupType.User, "")
        hPopupEvent = popupEventInstance
    End Sub

    Private Sub Delete()
        Dim result As DialogResult = MessageBox.Show("削除してもよろしいでしょうか？", _
            "削除", _
            MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question _
           )

        ' Only Yes deletes the selected user and redraws the slots; No leaves everything
        ' unchanged.
        If (result = Windows.Forms.DialogResult.Yes) Then
            gUserDB.DeleteUser()
            Init()
        End If
    End Sub

    Private Sub cntLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or _
            ControlStyles.AllPaintingInWmPaint Or _
            ControlStyles.UserPaint, True)

        ' Each label moves into its button, and the button's position is subtracted so the label
        ' keeps its place on screen: a label at (120,50) over a button at (100,40) becomes
        ' (20,10).
        btnName1.Controls.Add(lblName1)
        lblName1.Left -= btnName1.Left
        lblName1.Top -= btnName1.Top

        btnName2.Controls.Add(lblName2)
        lblName2.Left -= btnName2.Left
        lblName2.Top -= btnName2.Top

        btnName3.Controls.Add(lblName3)
        lblName3.Left -= btnName3.Left
        lblName3.Top -= btnName3.Top

        btnName4.Controls.Add(lblName4)
        lblName4.Left -= btnName4.Left
        lblName4.Top -= btnName4.Top

        ' TrialCheck runs in both branches; with no users, it exits before slot 0 is selected and
        ' before the timer is created.
        If (Init() = False) Then
            If (TrialCheck()) Then
                Exit Sub
            End If
            gUserDB.SetUserNo(0)

            'タイマー生成
            popupTimer = New Timer()
            AddHandler popupTimer.Tick, AddressOf PopupTimerCB
            ' The short interval defers the popup until the Load handler has finished.
            popupTimer.Interval = 10
            popupTimer.Enabled = True
        Else
            If (TrialCheck()) Then
                Exit Sub
            End If
        End If

    End Sub
End Class
