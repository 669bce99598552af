' Runs the title and loading screen. A 100 ms timer starts the opening BGM on its second tick and
' advances the progress bar on every tick. After at least 3500 ms of ticks, it switches the bar to
' fifths once the muted opening video reports a duration, or at once when there is no player. When
' the bar is full it waits five more ticks, then NextScreen switches to ContentsBase, stops the
' video and restores full volume. On Windows versions up to 6.0, a 5 ms one-shot timer also
' removes the main form's border.
Imports System
Imports System.Resources
Imports System.Windows.Forms
Imports AxWMPLib

Public Class scrTitle

    ' WMP操作値
    Private cWmpVolumeMin As Object = 0
    Private cWmpVolumeMax As Object = 100

    ' タイマ用ウェイト
    Private Const cIconInterval As Integer = 5  ' 5ms
    Private Const cInterval As Integer = 100    ' 100ms(0.1s)
    Private Const cMinWait As Integer = 3500    ' 3.5s（3.0+α）

    ' ステータス
    Private iconTimer As Timer
    Private timer As Timer
    Private loadingMSec As Integer
    Private bgmWait As Integer
    Private bWMPCheck As Boolean
    Private progressWait As Integer

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

    End Sub

    ' 次画面へ遷移
    Private Sub NextScreen()

        ' タイマの破棄
        timer.Dispose()

        ' シナリオ選択
        ChangeScreen(ScreenType.ContentsBase, "")

        If Not gWMP Is Nothing Then
            ' 動画の停止
            gWMP.Ctlcontrols.stop()

            ' 音量設定
            gWMP.settings.volume = cWmpVolumeMax
        End If

    End Sub

    ' タイトルボタン処理(MouseDown)
    Private Sub PictureBox1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown

    End Sub

    ' アイコンを外すタイマコールバック
    Public Sub IconTimerCB(ByVal sender As Object, ByVal e As EventArgs)
        hMain.FormBorderStyle = FormBorderStyle.None
        iconTimer.Dispose()
    End Sub

    ' タイマコールバック
    Public Sub NextTimerCB(ByVal sender As Object, ByVal e As EventArgs)

        ' BGM開始まで
        If bgmWait > 0 Then
            bgmWait = bgmWait - 1

            ' bgmWait starts at 2, so the BGM begins on the second tick, about 200 ms after load.
            If bgmWait = 0 Then
                PlaySound("./kiTR/7BGM/1opening.wav", SoundBuffer.Bgm1, False, -1)
            End If
        End If

        ' 時間経過
        loadingMSec = loadingMSec + cInterval

        ' 最短ローディング時間
        If loadingMSec >= cMinWait Then
            ' バーの進み幅設定
            If Not gWMP Is Nothing Then
                ' 映像中
                If Not bWMPCheck Then
                    ' WMPのサイズが取得できるまで待つ
                    If gWMP.currentMedia.duration > 0 Then
                        ' loadingMSec grows by 100 per tick, so this branch is first reached on
                        ' the 35th tick. Until then bWMPCheck stays False and the bar advances by
                        ' whatever Step it already had.
                        bWMPCheck = True
                        ' Maximum / 5 is a Double converted to the Integer Step; for example,
                        ' Maximum 100 gives Step 20, which fills the bar in five ticks.
                        ProgressBar1.Step = ProgressBar1.Maximum / 5
                    End If
                End If
            Else
                ' WMP無し(5分割)
                bWMPCheck = True
                ProgressBar1.Step = ProgressBar1.Maximum / 5
            End If
        End If

        If bWMPCheck Then
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ' Once the bar is full, progressWait counts from 5 down to 0 over five ticks and
                ' the sixth tick changes screen, which holds the full bar for about 600 ms.
                If progressWait <= 0 Then
                    ' 次画面遷移
                    NextScreen()
                Else
                    progressWait = progressWait - 1
                End If
            End If
        End If

        ProgressBar1.PerformStep()

    End Sub

    Private Sub scrTitle_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        PictureBox1.BackgroundImage = My.Resources.title_trial

        Dim os As System.OperatingSystem = System.Environment.OSVersion
        If os.Version.Major < 6 OrElse (os.Version.Major = 6 AndAlso os.Version.Minor = 0) Then
            ' アイコン削除用
            iconTimer = New Timer
            AddHandler iconTimer.Tick, AddressOf IconTimerCB
            iconTimer.Interval = cIconInterval
            iconTimer.Enabled = True        ' 許可
        Else
            iconTimer = Nothing
        End If

        loadingMSec = 0
        timer = New Timer
        AddHandler timer.Tick, AddressOf NextTimerCB
        timer.Interval = cInterval
        timer.Enabled = True        ' 許可
        bgmWait = 2
        bWMPCheck = False
        progressWait = 5

        ' オープニング
        If Not gWMP Is Nothing Then

            ' パーツの一種なので表示をしない
            gWMP.Visible = True
            ' The player is hosted on this form but kept hidden and muted, so it plays silently
            ' and its reported duration is what unlocks the bar.
            Me.Controls.Add(gWMP)
            gWMP.Visible = False

            gWMP.settings.autoStart = False

            ' ./を指定しなくてよいので注意 2article/A_1-1ハイレッドセンター.wmv
            gWMP.URL = ".\kiTR\3visual\1a.wmv"
            gWMP.settings.volume = cWmpVolumeMin
            gWMP.Ctlcontrols.play()
        End If

    End Sub
End Class
