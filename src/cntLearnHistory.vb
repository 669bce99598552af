' Learning-history screen control that paints the user's name, today's and all-time study time,
' and a progress bar and mark for each of seven groups on every paint. On load it reads the
' calendar status to show or hide the target-date button. It also starts a 30-second repaint
' timer, so times that include the current session keep advancing, and starts the background
' music. Paint recomputes everything from gUserDB and the DB utilities each time, and it also
' enables or disables the seven btnShuuryouN buttons. The target-date button opens a user popup
' and registers popupEventInstance, so closing that popup re-reads the status.
Option Explicit On
Public Class cntLearnHistory

    ''' <summary>
    ''' Pixel positions on the control for each drawn element; the seven mark Y values are the seven
    ''' rows Paint walks, one per group.
    ''' </summary>
    Private Const cNameX As Integer = 124
    Private Const cNameY As Integer = 111
    Private Const cTodayTimeX As Integer = 490
    Private Const cTodayTimeY As Integer = 482
    Private Const cTotalTimeX As Integer = 648
    Private Const cTotalTimeY As Integer = 482
    Private Const cMarkX As Integer = 228
    Private Const cMark1Y As Integer = 144
    Private Const cMark2Y As Integer = 183
    Private Const cMark3Y As Integer = 224
    Private Const cMark4Y As Integer = 288
    Private Const cMark5Y As Integer = 351
    Private Const cMark6Y As Integer = 390
    Private Const cMark7Y As Integer = 431
    Private Const cBarX As Integer = 377
    ''' <summary>
    ''' Vertical offset of a row's bar below that row's mark Y.
    ''' </summary>
    Private Const cBarAddY As Integer = 14

    ''' <summary>
    ''' Set on load and again when the popup closes, and passed to cntCalendar.PaintDate on every
    ''' paint.
    ''' </summary>
    Private status As cntCalendar.eStatus
    ''' <summary>
    ''' Created in Load and released in Disposed.
    ''' </summary>
    Private updateTimer As Timer

    Public WithEvents popupEventInstance As New cmnPopupEvent

    Private Sub PopupEvenCB(ByVal sender As Object, _
                            ByVal e As cmnPopupEvenArgs) Handles popupEventInstance.Callback

        ' Only a Close notification with param 0 refreshes the status; every other status or param
        ' is ignored.
        If e.status = cmnPopupEvenArgs.StatusType.Close Then
            If e.param = 0 Then
                'カレンダーではステータスを更新しないため、ここで更新する
                status = cntCalendar.GetStatus
                If status = cntCalendar.eStatus.Over Then
                    btnTargetDate.Visible = True
                Else
                    btnTargetDate.Visible = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tick handler: the time displays are derived from the clock inside Paint, so invalidating is
    ''' all that is needed to advance them.
    ''' </summary>
    Public Sub UpdateTimerCB(ByVal sender As Object, ByVal e As EventArgs)
        Invalidate()
    End Sub

    Private Sub cntLearnHistory_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        updateTimer.Dispose()
    End Sub

    Private Sub cntLearnHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Double buffering with all painting in WM_PAINT keeps the periodic full repaint from
        ' flickering.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)

        'カレンダーではステータスを更新しないため、ここで更新する
        status = cntCalendar.GetStatus
        If status = cntCalendar.eStatus.Over Then
            btnTargetDate.Visible = True
        Else
            btnTargetDate.Visible = False
        End If

        updateTimer = New Timer
        AddHandler updateTimer.Tick, AddressOf UpdateTimerCB
        ' 30,000 ms; the displays show only hours and minutes, so this is frequent enough for the
        ' minute value to change within half a minute.
        updateTimer.Interval = 30 * 1000  '30秒ごとに描画更新    
        updateTimer.Enabled = True
        PlaySound("./kiTR/7BGM/12rireki.wav", SoundBuffer.Bgm1, True, -1)
    End Sub

    Private Sub cntLearnHistory_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim fontName As Font
        Dim fontTime As Font
        Dim fontTotalTime As Font
        Dim fontScore As Font
        ' Pixel-unit fonts sized through PointToPixel; all four are disposed at the end of Paint
        ' along with the brush and format.
        fontName = New Font("ＭＳ Ｐゴシック", PointToPixel(9), System.Drawing.FontStyle.Bold, GraphicsUnit.Pixel)
        fontTime = New Font("ＭＳ Ｐゴシック", PointToPixel(10), System.Drawing.FontStyle.Regular, GraphicsUnit.Pixel)
        fontTotalTime = New Font("ＭＳ Ｐゴシック", PointToPixel(12), System.Drawing.FontStyle.Bold, GraphicsUnit.Pixel)
        fontScore = New Font("ＭＳ Ｐゴシック", PointToPixel(16), System.Drawing.FontStyle.Bold, GraphicsUnit.Pixel)
        Dim Brush As New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        Dim sf As New StringFormat()
        ' User and learning records are fetched fresh on each paint, so changes elsewhere appear
        ' on the next timer tick.
        Dim UserInfo As userDB.structUser = CType(gUserDB.GetUser(), userDB.structUser)
        Dim LearnInfo As userDB.structLearn = CType(gUserDB.GetLearn(), userDB.structLearn)

        Dim gazou As Image
        '表示位置用
        Dim n As Integer
        Dim h As Integer

        'アンチエイリアス有効
        e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        'メニュー
        scrContentsBase.PaintMenu(e, "メニュー > 学習履歴")
        'ユーザー名 
        sf.Alignment = StringAlignment.Near
        Dim r As RectangleF = New RectangleF(cNameX, cNameY, 200, 16)
        e.Graphics.DrawString(UserInfo.name, fontTotalTime, Brush, r, sf)

        ' The measured name width places the "san" image 4 px to the right of the drawn name.
        Dim name_r As SizeF = e.Graphics.MeasureString(UserInfo.name, fontTotalTime, 200, sf)
        '日付描画
        cntCalendar.PaintDate(e, status, UserInfo)

        '現在時刻取得
        Dim dtCurrent As DateTime = System.DateTime.Now

        '画面表示参照時間
        Dim sec As Integer = 0
        Dim min As Integer = 0
        Dim hour As Integer = 0
        Dim secDisp As Integer

        '本日の学習時間描画
        '-------------------------------------------------------------------
        sf.Alignment = StringAlignment.Near
        'DBに記録されている本日のトータル時間   
        Dim studyTime As Integer = LearnInfo.timeToday

        '前回ログインからの経過時間計算
        If LearnInfo.lastDate.Date <> Date.Today Then
            '日付が前日以前であればtoday部分は0クリア
            studyTime = 0
        End If
        ' Whole seconds since gLoginTime. If the stored lastDate is before today, the stored today
        ' value was cleared above, so only this session counts. Example: timeToday 3600, same day,
        ' login 125 s ago gives 3725.
        sec += DateDiff(DateInterval.Second, gLoginTime, dtCurrent)
        studyTime += sec

        '時・分・秒の件数をセット
        hour = CInt(Math.Floor(studyTime / 60 / 60))
        ' VB "/" yields a Double, so with 3725: 3725/60 = 62.08, Mod 60 = 2.08, floored to 2
        ' minutes; hour is 1 and secDisp 5.
        min = CInt(Math.Floor(studyTime / 60 Mod 60))
        secDisp = studyTime Mod 60
        ' Clamps to 99:59 so the "00" format never prints a three-digit hour such as 100.
        If hour >= 100 Then
            hour = 99
            min = 59
            secDisp = 59
        End If
        'DrawStringにて描画
        r = New RectangleF(cTodayTimeX, cTodayTimeY, 46, 14)
        ' Drawn as HH:MM only.
        e.Graphics.DrawString(hour.ToString("00") & ":" & min.ToString("00"), fontTime, Brush, r, sf)

        '合計時間描画
        '-------------------------------------------------------------------
        'DBに記録されているトータル時間   
        studyTime = LearnInfo.timeAll + sec

        '時・分・秒の件数をセット
        hour = CInt(Math.Floor(studyTime / 60 / 60))
        min = CInt(Math.Floor(studyTime / 60 Mod 60))
        secDisp = studyTime Mod 60
        If hour >= 100 Then
            hour = 99
            min = 59
            secDisp = 59
        End If
        'DrawStringにて描画
        r = New RectangleF(cTotalTimeX, cTotalTimeY, 46, 14)
        e.Graphics.DrawString(hour.ToString("00") & ":" & min.ToString("00"), fontTime, Brush, r, sf)

        'さん
        e.Graphics.DrawImage(My.Resources.learnhistory_san, New RectangleF(cNameX + name_r.Width + 4, cNameY + 4, My.Resources.learnhistory_san.Width, My.Resources.learnhistory_san.Height))


        'マルの件数描画
        '-------------------------------------------------------------------
        n = 0
        ' Row index n runs 0 to 6 alongside h; it is cast to MenuItemGroup for the DB calls, and
        ' n+1 selects the btnShuuryou button.
        Dim yspace() As Integer = {cMark1Y, cMark2Y, cMark3Y, cMark4Y, cMark5Y, cMark6Y, cMark7Y}
        For Each h In yspace
            Dim total As Integer
            Dim score As Integer


            'もぐら叩きカラー選択テストは級MAX表示
            If n = 2 Then
                total = 100
                score = CInt(LearnInfo.level * 20)

            Else
                'その他
                total = gKitrDBUtil.GetQuestionNum(CType(n, userDB.MenuItemGroup))
                ' Other groups compare the answered count against the question count for that
                ' group.
                score = gUserDBUtil.GetAnsweredNum(CType(n, userDB.MenuItemGroup))
                '２択アイコンテスト、イラストテスト、イラストチェックは非正解解答数も合算
                If n >= 0 And n <= 1 OrElse n >= 4 And n <= 6 Then
                    score = score + gUserDBUtil.GetIncorrectAnsweredNum(CType(n, userDB.MenuItemGroup))
                End If
            End If

            'スコアが0より大きい
            If score > 0 Then
                ' Bar width is the bar image width scaled by score/total; for example, 30 of 120
                ' draws a quarter-width bar.
                e.Graphics.DrawImage(My.Resources.learnhistory_bar, _
                                     New RectangleF(cBarX, h + cBarAddY, _
                                                    My.Resources.learnhistory_bar.Width * (score / total), _
                                                    My.Resources.learnhistory_bar.Height))
            End If

            '画像選択
            If score > 0 Then
                'スコアが最大表示数に達し、スタンプ登録済みであればボタンを有効化
                If score = total AndAlso gUserDB.GetStamp(n) <> DateTime.MinValue Then
                    FindControl(Me, "btnShuuryou" & CStr(n + 1)).Enabled = True
                    gazou = My.Resources.learnhistory_mark3
                Else
                    FindControl(Me, "btnShuuryou" & CStr(n + 1)).Enabled = False
                    gazou = My.Resources.learnhistory_mark2
                End If
            Else
                FindControl(Me, "btnShuuryou" & CStr(n + 1)).Enabled = False
                gazou = My.Resources.learnhistory_mark1
            End If
            'マーク描画
            e.Graphics.DrawImage(gazou, New RectangleF(cMarkX, h, _
                                                       My.Resources.learnhistory_mark1.Width, _
                                                       My.Resources.learnhistory_mark1.Height))

            ' Keeps n in step with h so each group lands on its own row.
            n = n + 1
        Next
        fontName.Dispose()
        fontTime.Dispose()
        fontTotalTime.Dispose()
        fontScore.Dispose()
        Brush.Dispose()
        sf.Dispose()
    End Sub

    '各科目終了
    Private Sub btnShuuryou1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShuuryou1.Click
        ' Each finish button opens training content with its own code string and plays the click
        ' sound.
        SetContents(scrContentsBase.ContentsType.Traning, "37")
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    '各科目終了
    Private Sub btnShuuryou2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShuuryou2.Click
        SetContents(scrContentsBase.ContentsType.Traning, "47")
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    '各科目終了
    Private Sub btnShuuryou3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShuuryou3.Click
        SetContents(scrContentsBase.ContentsType.Traning, "57")
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    '各科目終了
    Private Sub btnShuuryou4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShuuryou4.Click
        SetContents(scrContentsBase.ContentsType.Traning, "77")
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    '各科目終了
    Private Sub btnShuuryou5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShuuryou5.Click
        SetContents(scrContentsBase.ContentsType.Traning, "97")
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    '各科目終了
    Private Sub btnShuuryou6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShuuryou6.Click
        SetContents(scrContentsBase.ContentsType.Traning, "A7")
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    '各科目終了
    Private Sub btnShuuryou7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShuuryou7.Click
        SetContents(scrContentsBase.ContentsType.Traning, "B7")
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    Private Sub btnTargetDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTargetDate.Click
        ' Registering popupEventInstance as hPopupEvent routes the popup's Callback to
        ' PopupEvenCB, where a close re-reads the calendar status.
        PopupScreen(PopupType.User, "")
        hPopupEvent = popupEventInstance
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub
End Class
