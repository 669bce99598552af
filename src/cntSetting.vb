' A settings screen control that shows the user's name, a draggable volume knob and buttons for
' user info, a sample sound, data clearing and logout. Load reads the saved BGM volume into bgmVal
' and derives the knob position tsumamiX, which Paint draws from. A mouse down on the knob sets
' stTsumami, mouse moves then update bgmVal, the live Bgm2 volume and the knob, and mouse up saves
' bgmVal. The three fields are shared across these handlers, so a drag only works in that down,
' move, up order.
Imports System.Drawing.Text

Public Class cntSetting

    Const cVolumeBarX As Integer = 372
    Const cVolumeBarY As Integer = 277
    Const cTsumamiMinX As Integer = 365
    Const cTsumamiMaxX As Integer = 446
    Const cTsumamiY As Integer = 274
    Const cNameX As Integer = 204
    Const cNameY As Integer = 99

    ''' <summary>
    ''' Volume from 0 to 100, the value saved on mouse up and used for sample playback.
    ''' </summary>
    Dim bgmVal As Integer
    ''' <summary>
    ''' Knob's left edge in pixels, always kept equal to GetTsumamiX(bgmVal).
    ''' </summary>
    Dim tsumamiX As Integer
    ''' <summary>
    ''' Drag state: 1 while the knob is held, 0 otherwise.
    ''' </summary>
    Dim stTsumami As Integer

    ''' <summary>
    ''' Maps volume 0..100 linearly onto 365..446, e.g. 50 gives 365 + 81*50/100 = 405.5, which CInt
    ''' rounds to the even 406.
    ''' </summary>
    Private Function GetTsumamiX(ByVal bgm As Integer) As Integer
        Return CInt(cTsumamiMinX + (cTsumamiMaxX - cTsumamiMinX) * bgm / 100)
    End Function

    Private Sub cntSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Double buffering with user painting avoids flicker when the knob region is repainted on
        ' every move.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer, True)

        bgmVal = gUserDBUtil.GetBgm
        tsumamiX = GetTsumamiX(bgmVal)

        '音声
        PlaySound(".\kiTR\8SE\18settei.wav", SoundBuffer.Se2, False, -1)
    End Sub


    Private Sub cntSetting_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        e.Graphics.TextRenderingHint = TextRenderingHint.AntiAlias

        scrContentsBase.PaintMenu(e, "メニュー > 設定")

        Dim f As Font = New Font("ＭＳ Ｐゴシック", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim b As SolidBrush = New SolidBrush(Color.Black)
        Dim fmt = New StringFormat()

        Dim user As userDB.structUser = gUserDB.GetUser
        fmt.Alignment = StringAlignment.Near
        e.Graphics.DrawString(user.name, f, b, New RectangleF(cNameX, cNameY, 200, 16), fmt)

        '名前+"さん"
        Dim sz As SizeF = e.Graphics.MeasureString(user.name, f, 200, fmt)
        ' The font is disposed only after MeasureString, which still needs it.
        f.Dispose()
        b.Dispose()
        fmt.Dispose()
        ' The "san" image sits 4 px past the measured name width, so it follows names of any
        ' length up to the 200 px layout width.
        e.Graphics.DrawImage(My.Resources.learnhistory_san, New RectangleF(cNameX + sz.Width + 4, 103, My.Resources.learnhistory_san.Width, My.Resources.learnhistory_san.Height))


        'ボリューム
        e.Graphics.DrawImage(My.Resources.setting_bar_min, New RectangleF(cVolumeBarX, cVolumeBarY, My.Resources.setting_bar_min.Width, My.Resources.setting_bar_min.Height))
        ' The filled bar's width grows with the knob offset, so volume 0 draws no fill over the
        ' empty bar.
        e.Graphics.DrawImage(My.Resources.setting_bar_max, New RectangleF(cVolumeBarX, cVolumeBarY, tsumamiX - cTsumamiMinX, My.Resources.setting_bar_max.Height))
        e.Graphics.DrawImage(My.Resources.setting_tsumami, New RectangleF(tsumamiX, cTsumamiY, My.Resources.setting_tsumami.Width, My.Resources.setting_tsumami.Height))

    End Sub

    Private Sub cntSetting_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown

        '摘みクリック、摘みDown
        If e.X >= tsumamiX AndAlso e.X <= tsumamiX + My.Resources.setting_tsumami.Width AndAlso e.Y >= cTsumamiY AndAlso e.Y <= cTsumamiY + My.Resources.setting_tsumami.Height Then
            stTsumami = 1
        End If

    End Sub


    Private Sub cntSetting_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

        If stTsumami = 1 Then
            '摘みUp
            stTsumami = 0

            ' Saving happens only on release, so dragging changes the live volume without writing
            ' each step.
            gUserDBUtil.SetBgm(bgmVal)
        End If

    End Sub

    'ボリューム摘み変更
    Private Sub cntSetting_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        Dim brushSizeX As Integer
        Dim newX As Integer

        If stTsumami = 1 Then
            '摘みドラッグ
            brushSizeX = My.Resources.setting_tsumami.Width / 2
            ' Positions are measured from the knob centre; at or left of 365 plus half the knob
            ' width the volume clamps to 0.
            If e.X <= cTsumamiMinX + brushSizeX Then
                bgmVal = 0
            ElseIf e.X >= cTsumamiMaxX + brushSizeX Then
                bgmVal = 100
            Else
                ' Between the limits the centre offset is scaled over the 81 px track, e.g. an
                ' offset of 81 gives 100.
                bgmVal = CInt((e.X - (cTsumamiMinX + brushSizeX)) * 100 / (cTsumamiMaxX - cTsumamiMinX))
            End If
            newX = GetTsumamiX(bgmVal)
            ' The volume and the repaint are skipped when the rounded position did not move.
            If newX <> tsumamiX Then
                '変更あり
                '音を変える
                SetSoundVolume(SoundBuffer.Bgm2, bgmVal)

                '画面を変える
                tsumamiX = newX

                ' The region spans the whole track plus the knob width, so both the old and the
                ' new knob positions are redrawn.
                Invalidate(New Rectangle(cTsumamiMinX, cTsumamiY, (cTsumamiMaxX - cTsumamiMinX) + My.Resources.setting_tsumami.Width, My.Resources.setting_tsumami.Height))
            End If
        End If
    End Sub

    'ユーザー・ログイン情報変更画面を開く
    Private Sub btnUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUser.Click
        PopupScreen(PopupType.User, "")

        '音声
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    '音声 操作説明音声
    Private Sub btnSample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSample.Click
        ' The sample plays on Bgm2 at bgmVal, the buffer the slider adjusts, so dragging changes
        ' it while it plays.
        PlaySound("./kiTR/7BGM/2start.wav", SoundBuffer.Bgm2, False, bgmVal)
    End Sub
    '音声 キャンセル
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    '学習履歴・マイフォルダクリア
    Private Sub btnLearnHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLearnHistory.Click

        '音声
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)

        ' Confirming clears My Folder as well as the learning history, then resets the footer to
        ' Start.
        If MessageBox.Show("学習履歴のデータを消去します。よろしいですか？", "学習履歴", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = vbYes Then
            gUserDBUtil.InitLearnHistory()
            gUserDBUtil.InitMyFolder()
            MessageBox.Show("学習履歴のデータを初期化しました。", "学習履歴", MessageBoxButtons.OK, MessageBoxIcon.Information)
            SetFooterType(scrContentsBase.FooterType.Start)
        End If
    End Sub

    Private Sub btnMyFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMyFolder.Click
        '音声
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)

        If MessageBox.Show("マイフォルダのデータを消去します。よろしいですか？", "マイフォルダ", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = vbYes Then
            gUserDBUtil.InitMyFolder()
            MessageBox.Show("マイフォルダのデータを初期化しました。", "マイフォルダ", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    'ログアウト
    Private Sub btnLogout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogout.Click
        'ログイン音声
        PlaySound("./kiTR/7BGM/2start.wav", SoundBuffer.Bgm2, False, bgmVal)

        'ログアウト
        Logout()
        ' The session is ended before the login screen is shown.
        SetContents(scrContentsBase.ContentsType.Login, "")

    End Sub
End Class
