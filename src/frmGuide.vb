Imports System.Drawing.Drawing2D

Public Class frmGuide
    Private PlaySW As Boolean
    Private pos As Point
    ''' <summary>
    ''' These fields take the shared cntTraning values once, when the form is constructed, so later
    ''' changes to those shared values are not seen by this instance.
    ''' </summary>
    Private TraCategoryInt As Integer = cntTraning.TraCategoryInstance      '受け取り用トレーニングのカテゴリー
    Private TramarunoInt As Integer = cntTraning.TraMaruNoInstance          '受け取り用トレーニングのまるバツ
    Private TraMode As String = cntTraning.TraModeInstance                  'トレーニングモード
    Private BakpicBmp As Bitmap                 '背景画像
    Private TraGuidMenuRect As Rectangle        'トレーニングガイドメニュー矩形位置格納域
    Private TraGuidMenuBmp As Bitmap            'トレーニングガイドメニュービットマップ格納域
    Private TraGuidChkRect As Rectangle         'トレーニングガイドチェック矩形位置格納域
    Private TraGuidChkBmp As Bitmap             'トレーニングガイドチェックビットマップ格納域
    Private TraStartRect As Rectangle           'トレーニング開始矩形位置格納域
    Private TraStartBmp As Bitmap               'トレーニング開始ビットマップ格納域
    Private TraCancelRect As Rectangle          'トレーニングキャンセル矩形位置格納域
    Private TraCancelBmp As Bitmap              'トレーニングガイドキャンセルビットマップ格納域
    ''' <summary>
    ''' Starts from the shared value and is then toggled here by clicks on the check box. Each
    ''' toggle is written back to cntTraning and to the user database.
    ''' </summary>
    Private GuidChkSW As Boolean = cntTraning.TraGuidChkSWInstance          'ガイドチェックＳＷ
    Private GuidStartSW As Boolean = cntTraning.TraGuidStartSWInstance      'トレーニング開始スイッチ
    ''' <summary>
    ''' When True, the start button is not drawn, but MouseUp still handles a click inside its
    ''' rectangle.
    ''' </summary>
    Private StartDspSW As Boolean = cntTraning.TraGuidDspSWInstance         'ガイド音声からのトレーニングスタートスイッチ
    ''' <summary>
    ''' Relative path, so it resolves against the process's current directory at the time the sound
    ''' is played.
    ''' </summary>
    Private SEWavFolderStr As String = ".\kiTR\8SE\" 'SEファイル名

    Private Sub frmGuide_Load(ByVal sender As System.Object, ByVal e As _
                           System.EventArgs) Handles MyBase.Load
        ' Loads the bitmaps and sets up the rectangles before any paint. PopupimagDsp and the
        ' mouse hit tests depend on these values already being set.
        PopupModeSet()
        Me.TopMost = True
    End Sub
    Private Sub PopupModeSet()              'ポップアップ設定
        ' Default (not hovered) images. MouseMove swaps the start and cancel images for their
        ' hover versions.
        BakpicBmp = My.Resources.popup_guid_bak
        TraGuidMenuBmp = My.Resources.PopupGuid_menu
        TraStartBmp = My.Resources.popup_guid_start_def
        TraCancelBmp = My.Resources.popup_guid_cancel_def

        ' The check box image shows the guide check switch inherited from cntTraning.
        If GuidChkSW = True Then
            TraGuidChkBmp = My.Resources.popup_guid_jikai_chk
        Else
            TraGuidChkBmp = My.Resources.popup_guid_jikai_def
        End If

        ' Positions are fixed pixel offsets in client coordinates. Each rectangle takes its size
        ' from its bitmap, so the hit tests in the mouse handlers match exactly what is drawn.
        TraGuidMenuRect.X = 10
        TraGuidMenuRect.Y = 8
        TraGuidMenuRect.Width = TraGuidMenuBmp.Width
        TraGuidMenuRect.Height = TraGuidMenuBmp.Height
        TraGuidChkRect.X = 258
        TraGuidChkRect.Y = 440
        TraGuidChkRect.Width = TraGuidChkBmp.Width
        TraGuidChkRect.Height = TraGuidChkBmp.Height
        TraStartRect.X = 243
        TraStartRect.Y = 392
        TraStartRect.Width = TraStartBmp.Width
        TraStartRect.Height = TraStartBmp.Height
        TraCancelRect.X = 371
        TraCancelRect.Y = 391
        TraCancelRect.Width = TraCancelBmp.Width
        TraCancelRect.Height = TraCancelBmp.Height
        ' Draws at once, in addition to the later Paint event.
        PopupimagDsp()
    End Sub
    ''' <summary>
    ''' Builds the whole popup on an off-screen bitmap the size of the form, then copies it to the
    ''' screen in one call, so partly drawn frames are never shown.
    ''' </summary>
    Private Sub PopupimagDsp()              'ポップアップ画像表示
        Dim graphics1 As Graphics = Me.CreateGraphics()
        Dim g As Graphics
        Dim fFont As System.Drawing.Font = New System.Drawing.Font("MS Pゴシック", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim fFont2 As System.Drawing.Font = New System.Drawing.Font("MS Pゴシック", PointToPixel(9), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim b As SolidBrush = New SolidBrush(System.Drawing.Color.Black)
        Dim offbmp As Bitmap = New Bitmap(Me.Width, Me.Height)
        g = Graphics.FromImage(offbmp)
        Dim sf As StringFormat = New StringFormat()
        sf.Alignment = StringAlignment.Center

        ' The background is stretched to the full form size, so it covers every pixel of the
        ' off-screen bitmap before the other images go on top.
        g.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)       '背景
        g.DrawImage(TraGuidMenuBmp, TraGuidMenuRect)
        If StartDspSW = False Then
            g.DrawImage(TraStartBmp, TraStartRect)
        End If
        g.DrawImage(TraCancelBmp, TraCancelRect)
        g.DrawImage(TraGuidChkBmp, TraGuidChkRect)

        ' Copies only the ClientRectangle area to the client origin. The bitmap has the form's
        ' size, which is at least the client size, so this area always lies inside it.
        graphics1.DrawImage(offbmp, 0, 0, ClientRectangle, GraphicsUnit.Pixel)
        ' Every GDI object made here is disposed before returning, because this runs on every
        ' paint and on every mouse move.
        fFont.Dispose()
        fFont2.Dispose()
        b.Dispose()
        sf.Dispose()
        offbmp.Dispose()
        g.Dispose()
        graphics1.Dispose()
    End Sub

    Private Sub frmGuide_MouseDown(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        pos.X = e.X
        pos.Y = e.Y
    End Sub
    ''' <summary>
    ''' Resets both buttons to their default images, switches at most one to its hover image, then
    ''' repaints. This runs on every mouse move.
    ''' </summary>
    Private Sub frmGuide_MouseMove(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        pos.X = e.X
        pos.Y = e.Y
        Dim PosX As Integer
        Dim PosY As Integer

        ' The old images are disposed before new ones are assigned, so frequent moves do not pile
        ' up bitmaps.
        TraStartBmp.Dispose()
        TraCancelBmp.Dispose()
        TraStartBmp = My.Resources.popup_guid_start_def
        TraCancelBmp = My.Resources.popup_guid_cancel_def

        PosY = pos.Y
        ' Start and cancel share one vertical test that uses the start rectangle's Y and height.
        ' Bounds are inclusive on both sides: for example, start spans X 243 to 243 plus its
        ' width. Cancel's own Y (391) is never checked.
        If TraStartRect.Y <= PosY And PosY <= TraStartRect.Y + TraStartRect.Height Then
            PosX = pos.X
            If TraStartRect.X <= PosX And PosX <= TraStartRect.X + TraStartRect.Width Then
                TraStartBmp.Dispose()
                TraStartBmp = My.Resources.popup_guid_start_ovr
            ElseIf TraCancelRect.X <= PosX And PosX <= TraCancelRect.X + TraCancelRect.Width Then
                TraCancelBmp.Dispose()
                TraCancelBmp = My.Resources.popup_guid_cancel_ovr
            Else
            End If
        Else
        End If

        PopupimagDsp()
    End Sub
    ''' <summary>
    ''' Acts on mouse release. Start or cancel sets the shared switches and closes the popup; the
    ''' check box is handled on its own below.
    ''' </summary>
    Private Sub frmGuide_MouseUp(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        pos.X = e.X
        pos.Y = e.Y
        Dim PosX As Integer
        Dim PosY As Integer
        Dim lstLearn As userDB.structLearn
        PosY = pos.Y
        If TraStartRect.Y <= PosY And PosY <= TraStartRect.Y + TraStartRect.Height Then
            PosX = pos.X
            If TraStartRect.X <= PosX And PosX <= TraStartRect.X + TraStartRect.Width Then      '開始
                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                ' Start sets TraGuidStartSWInstance to True and cancel sets it to False. Both
                ' branches clear TraGuidDspSWInstance.
                cntTraning.TraGuidStartSWInstance = True
                cntTraning.TraGuidDspSWInstance = False
                PopupClose()
            ElseIf TraCancelRect.X <= PosX And PosX <= TraCancelRect.X + TraCancelRect.Width Then    'キャンセル
                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                cntTraning.TraGuidStartSWInstance = False
                cntTraning.TraGuidDspSWInstance = False
                PopupClose()
            Else
            End If
        Else
        End If
        ' This test runs after the button test, using the check box's own vertical range, which
        ' starts at Y 440.
        PosY = pos.Y
        If TraGuidChkRect.Y <= PosY And PosY <= TraGuidChkRect.Y + TraGuidChkRect.Height Then
            PosX = pos.X
            If TraGuidChkRect.X <= PosX And PosX <= TraGuidChkRect.X + TraGuidChkRect.Width Then    'ガイドチェック
                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                TraGuidChkBmp.Dispose()
                If GuidChkSW = False Then
                    GuidChkSW = True
                    TraGuidChkBmp = My.Resources.popup_guid_jikai_chk
                Else
                    GuidChkSW = False
                    TraGuidChkBmp = My.Resources.popup_guid_jikai_def
                End If
                ' Reads the stored learning record, updates one popupGuide entry chosen by the
                ' training mode, then writes the whole record back.
                lstLearn = gUserDB.GetLearn()
                ' Mode "92" maps to index 0, and "A2" or "B2" map to index 1. Any other mode saves
                ' the record without changes but still updates the shared switch.
                Select Case TraMode
                    Case "92"               '音声比較
                        lstLearn.popupGuide(0) = GuidChkSW
                    Case "A2", "B2"         '聞き取り・聴き比べ
                        lstLearn.popupGuide(1) = GuidChkSW
                    Case Else
                End Select
                gUserDB.SetLearn(lstLearn)
                cntTraning.TraGuidChkSWInstance = GuidChkSW
            End If
        Else
        End If
    End Sub


    Private Sub frmGuide_MouseWheel( _
        ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles Me.MouseWheel
        '現在値の100分率を求める
        Dim sofar As Integer
        If sofar > 100 Then
            sofar = 100
        Else
            If sofar < 0 Then
                sofar = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each paint redraws the whole popup through PopupimagDsp, whatever the clip rectangle is.
    ''' </summary>
    Private Sub frmGuide_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        PopupimagDsp()
    End Sub
    ''' <summary>
    ''' Erasing the background is skipped because PopupimagDsp covers the whole client area, which
    ''' avoids a visible erase before each draw.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        '強制的に背景は表示しない
    End Sub

End Class
