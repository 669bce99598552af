''' <summary>
''' Borderless video pop-up. It plays one visual clip, picked from the shared cntTraning values,
''' in its own player, and is moved by dragging its background.
''' </summary>
Public Class cutVideo
    Private PlaySW As Boolean
    Private pos As Point
    ''' <summary>
    ''' These initialisers run when the form is constructed, so the shared values must already be
    ''' set before the form is created.
    ''' </summary>
    Private TraCategoryInt As Integer = cntTraning.TraCategoryInstance      '受け取り用トレーニングのカテゴリー
    Private TramarunoInt As Integer = cntTraning.TraMaruNoInstance          '受け取り用トレーニングのまるバツ
    Private TraItemNoInt As Integer = cntTraning.TraItemNoInstance          '受け取り用トレーニングの項目番号
    Private PopupMode As String                 '"Tango":単語リストから　"":7-4-2から
    Private BakpicBmp As Bitmap                 '背景画像
    Private TraVideoBaseRect As Rectangle       'ビデオベース矩形位置格納域
    Private TraVideoBaseBmp As Bitmap           'ビデオベースビットマップ格納域
    Private TraPlayRect As Rectangle            '再生矩形位置格納域
    Private TraPlayBmp As Bitmap                '再生ビットマップ格納域
    Private TraReturnRect As Rectangle          '戻る矩形位置格納域
    Private TraReturnBmp As Bitmap              '戻るビットマップ格納域
    ''' <summary>
    ''' The dragged position is Shared, so the next pop-up opens where the last one was left until
    ''' InitData clears it; while it is empty the pop-up stays where PopupNew centred it.
    ''' </summary>
    Private Shared PopupPos As Point
    Private SEWavFolderStr As String = ".\kiTR\8SE\" 'SEファイル名

    Public Sub New(ByVal param As String)
        InitializeComponent()
        PopupMode = param
    End Sub

    Public Shared Sub InitData()
        PopupPos = Point.Empty
    End Sub

    Private Sub cutVideo_Load(ByVal sender As System.Object, ByVal e As _
                           System.EventArgs) Handles MyBase.Load
        If Not PopupPos.IsEmpty Then Me.Location = PopupPos
        PopupModeSet()
        Me.TopMost = True
    End Sub
    Private Sub PopupModeSet()              'ポップアップ設定
        If PopupMode = "Tango" Then
            BakpicBmp = My.Resources._7_4_1_popupvideo_bak
        Else
            BakpicBmp = My.Resources._7_4_2_popupvideo_bak
        End If
        TraVideoBaseBmp = My.Resources.popup_videoBak
        TraPlayBmp = My.Resources._7_4_Popup_PlayButton_def
        TraReturnBmp = My.Resources._7_4_2_popupvideo_return_def

        ' Fixed pixel positions inside the 696x477 client area; the player sits 2 px inside the
        ' video base, as on the 7-4-2 screen.
        TraVideoBaseRect.X = 130
        TraVideoBaseRect.Y = 40
        TraVideoBaseRect.Width = TraVideoBaseBmp.Width
        TraVideoBaseRect.Height = TraVideoBaseBmp.Height
        TraPlayRect.X = 130
        TraPlayRect.Y = 410
        TraPlayRect.Width = TraPlayBmp.Width
        TraPlayRect.Height = TraPlayBmp.Height
        TraReturnRect.X = 426
        TraReturnRect.Y = 410
        TraReturnRect.Width = TraReturnBmp.Width
        TraReturnRect.Height = TraReturnBmp.Height

        ' The pop-up's player becomes the current one, so the volume pop-up steers it until the
        ' training screen takes it back on close.
        gCurWMP = AxWindowsMediaPlayer1
        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)
        AxWindowsMediaPlayer1.uiMode = "none"
        AxWindowsMediaPlayer1.URL = VideoFileGet()          '動画ファイル
        AxWindowsMediaPlayer1.Ctlcontrols.play()
        PopupimagDsp()
    End Sub
    ''' <summary>
    ''' Same category mapping as DB742set: 1 to 4 are part 1 with that sub part, 5 and 6 part 2 with
    ''' 1 and 2. From the word lists the item is the word's number; the 7-4-2 lesson passes none, so
    ''' its first clip is used.
    ''' </summary>
    Private Function VideoFileGet() As String
        Dim tango As ArrayList
        Dim no As Integer = 1
        If PopupMode = "Tango" Then no = TraItemNoInt
        Select Case TraCategoryInt
            Case 1, 2, 3, 4
                tango = gKitrDB.GetKisoTangoForNo(1, TraCategoryInt, TramarunoInt, no)
            Case 5
                tango = gKitrDB.GetKisoTangoForNo(2, 1, TramarunoInt, no)
            Case 6
                tango = gKitrDB.GetKisoTangoForNo(2, 2, TramarunoInt, no)
            Case Else
                tango = gKitrDB.GetKisoTangoForNo(1, 1, TramarunoInt, no)
        End Select
        Return ".\kiTR\3visual\" & tango(0).file.ToString & ".wmv"
    End Function
    Private Sub PopupimagDsp()              'ポップアップ画像表示
        Dim graphics1 As Graphics = Me.CreateGraphics()
        Dim g As Graphics
        ' Everything is composed off-screen first and copied in one call, so the window never
        ' shows a half-drawn frame.
        Dim offbmp As Bitmap = New Bitmap(Me.Width, Me.Height)
        g = Graphics.FromImage(offbmp)

        g.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)       '背景
        g.DrawImage(TraVideoBaseBmp, TraVideoBaseRect)
        g.DrawImage(TraPlayBmp, TraPlayRect)
        g.DrawImage(TraReturnBmp, TraReturnRect)

        graphics1.DrawImage(offbmp, 0, 0, ClientRectangle, GraphicsUnit.Pixel)
        offbmp.Dispose()
        g.Dispose()
    End Sub
    Private Sub PopupBtnSet()               'ボタン画像設定
        Dim PosX As Integer
        Dim PosY As Integer

        ' Both buttons reset on every call; the play button's images follow the play state.
        If PlaySW Then
            TraPlayBmp = My.Resources._7_4_Popup_PlayButton_Play_def
        Else
            TraPlayBmp = My.Resources._7_4_Popup_PlayButton_def
        End If
        TraReturnBmp = My.Resources._7_4_2_popupvideo_return_def

        PosY = pos.Y
        ' Return is hit-tested inside Play's vertical band, as both sit on one row.
        If TraPlayRect.Y <= PosY And PosY <= TraPlayRect.Y + TraPlayRect.Height Then
            PosX = pos.X
            If TraPlayRect.X <= PosX And PosX <= TraPlayRect.X + TraPlayRect.Width Then
                If PlaySW Then
                    TraPlayBmp = My.Resources._7_4_Popup_PlayButton_Play
                Else
                    TraPlayBmp = My.Resources._7_4_Popup_PlayButton_ovr
                End If
            ElseIf TraReturnRect.X <= PosX And PosX <= TraReturnRect.X + TraReturnRect.Width Then
                TraReturnBmp = My.Resources._7_4_2_popupvideo_return_ovr
            End If
        End If

        PopupimagDsp()
    End Sub

    Private Sub cutVideo_MouseDown(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        pos.X = e.X
        pos.Y = e.Y
    End Sub
    Private Sub cutVideo_MouseMove(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' While the left button is held the form follows the pointer; pos keeps the grab point.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.Left += e.X - pos.X
            Me.Top += e.Y - pos.Y
            PopupPos = Me.Location
            Exit Sub
        End If
        pos.X = e.X
        pos.Y = e.Y

        PopupBtnSet()
    End Sub
    Private Sub cutVideo_MouseUp(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        pos.X = e.X
        pos.Y = e.Y
        Dim PosX As Integer
        Dim PosY As Integer
        PosY = pos.Y
        If TraPlayRect.Y <= PosY And PosY <= TraPlayRect.Y + TraPlayRect.Height Then
            PosX = pos.X
            If TraPlayRect.X <= PosX And PosX <= TraPlayRect.X + TraPlayRect.Width Then      '再生・一時停止
                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                If PlaySW Then
                    AxWindowsMediaPlayer1.Ctlcontrols.pause()
                Else
                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                End If
            ElseIf TraReturnRect.X <= PosX And PosX <= TraReturnRect.X + TraReturnRect.Width Then    '戻る
                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                ' Stopped before the form goes, so no state change reaches a disposed form. The
                ' training screen takes gCurWMP back in its close callback.
                AxWindowsMediaPlayer1.Ctlcontrols.stop()
                popupParam = 0
                PopupClose()
            End If
        End If
    End Sub

    Private Sub AxWindowsMediaPlayer1_PlayStateChange(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles AxWindowsMediaPlayer1.PlayStateChange
        Select Case e.newState
            Case 3 '再生中
                PlaySW = True
            Case 1, 2, 8 '停止・一時停止・再生終了
                PlaySW = False
        End Select
        PopupBtnSet()
    End Sub

    Private Sub cutVideo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' All drawing goes through PopupimagDsp, so any repaint redraws the full image.
        PopupimagDsp()
    End Sub
    ''' <summary>
    ''' Erasing is skipped because the full-size image covers the whole client area; an erase would
    ''' flash before each redraw.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        '強制的に背景は表示しない
    End Sub

End Class
