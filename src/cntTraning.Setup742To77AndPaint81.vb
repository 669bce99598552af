' Sets up and paints three screens of the training control: the video-playback task (7-4-2), the
' completion certificate (7-7) and the finished-training menu (8-1). Each ModeSet routine loads
' bitmaps and rectangles into class fields and then calls Invalidate. The matching imagDsp routine
' reads those same fields on every paint. Each paint routine draws into an off-screen bitmap,
' copies that bitmap to the control in one call, and then lets scrContentsBase.PaintMenu draw the
' menu from TraIndexStr on top.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.SQLite

Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl


#Region "7-4-2 【課題】ビデオ再生"
    Private Sub ModeSet742()

        TraIndexSet()

        BakpicBmp = My.Resources._7_4_2_bak
        AxWindowsMediaPlayer1.uiMode = "none"

        TravideoBaseBmp = My.Resources._3_4_2_videoBak          'ビデオ

        TravideoPlayBmp = My.Resources._3_4_2_videoPlay         'プレイ・ストップボタン

        TravideoPlogBmp = My.Resources._3_4_2_videoplogbar     'ビレオプログレスバー
        TravideoVolmBmp = My.Resources._3_4_2_videovolmbar     'ビデオボリュームバー
        TravideoPlogBtnBmp = My.Resources._3_4_2_videoPlogBtn   'ビレオプログレスバーボタン
        TravideoVolmBtnBmp = My.Resources._3_4_2_videoVolmBtn   'ビデオボリュームバーボタン

        ' Every video control is placed relative to this base point, so moving the base moves them
        ' all. With the base at (183,129), the play button lands at (185,454), the progress bar at
        ' (233,455) and the volume bar at (516,455).
        TraVideoBaseRect.X = 183                                'ビデオベース座標
        TraVideoBaseRect.Y = 129
        TraVideoBaseRect.Width = TravideoBaseBmp.Width          '横幅
        TraVideoBaseRect.Height = TravideoBaseBmp.Height        '高さ

        TraVideoPlayRect.X = TraVideoBaseRect.X + 2             'ビデオプレイ座標
        TraVideoPlayRect.Y = TraVideoBaseRect.Y + 325
        TraVideoPlayRect.Width = TravideoPlayBmp.Width          '横幅
        TraVideoPlayRect.Height = TravideoPlayBmp.Height       '高さ

        TraVideoPlogRect.X = TraVideoBaseRect.X + 50    'ビデオプログレスバー座標
        TraVideoPlogRect.Y = TraVideoBaseRect.Y + 326
        TraVideoPlogRect.Width = TravideoPlogBmp.Width          '横幅
        TraVideoPlogRect.Height = TravideoPlogBmp.Height        '高さ

        TraVideoVolmRect.X = TraVideoBaseRect.X + 333    'ビデオボリュームバー座標
        TraVideoVolmRect.Y = TraVideoBaseRect.Y + 326
        TraVideoVolmRect.Width = TravideoVolmBmp.Width          '横幅
        TraVideoVolmRect.Height = TravideoVolmBmp.Height        '高さ

        TraVideoPlogBtnRect.Width = TravideoPlogBtnBmp.Width          '横幅
        TraVideoPlogBtnRect.Height = TravideoPlogBtnBmp.Height        '高さ
        ' Centres the progress knob on the left end of the bar, which is the zero position.
        ' Rectangle.X is an Integer, so with Option Strict Off the fractional result of Width / 2
        ' is rounded when it is assigned.
        TraVideoPlogBtnRect.X = TraVideoPlogRect.X - TraVideoPlogBtnRect.Width / 2             'ビデオプログレスバーボタン座標
        TraVideoPlogBtnRect.Y = TraVideoPlogRect.Y

        ' The same value of 100 is also used as the knob's pixel offset below and as the player
        ' volume further down.
        gCurWMPMaxVolume = &H64                                'ゲーム内音量MAX

        TraVideoVolmBtnRect.Width = TravideoVolmBtnBmp.Width          '横幅
        TraVideoVolmBtnRect.Height = TravideoVolmBtnBmp.Height        '高さ
        ' Places the volume knob 100 pixels into the bar, which is the full-volume position; the
        ' two checks below then clamp it.
        TraVideoVolmBtnRect.X = TraVideoVolmRect.X + gCurWMPMaxVolume             'ビデオボリュームバーボタン座標
        TraVideoVolmBtnRect.Y = TraVideoVolmRect.Y

        ' Keeps the knob centre inside the bar. For example, if the bar were 80 wide and the knob
        ' 10 wide, X = 516 + 100 = 616 would exceed 516 + 80 - 5 = 591 and be pulled back to 591.
        If (TraVideoVolmBtnRect.X < TraVideoVolmRect.X - TraVideoVolmBtnRect.Width / 2) Then
            TraVideoVolmBtnRect.X = TraVideoVolmRect.X - TraVideoVolmBtnRect.Width / 2
        End If

        If (TraVideoVolmBtnRect.X > (TraVideoVolmRect.X + TraVideoVolmRect.Width) - TraVideoVolmBtnRect.Width / 2) Then
            TraVideoVolmBtnRect.X = TraVideoVolmRect.X + TraVideoVolmRect.Width - TraVideoVolmBtnRect.Width / 2
        End If

        ' The player sits 2 pixels inside the base image and is sized 432 by 322 pixels.
        AxWindowsMediaPlayer1.Left = TraVideoBaseRect.X + 2
        AxWindowsMediaPlayer1.Top = TraVideoBaseRect.Y + 2
        AxWindowsMediaPlayer1.Width = &H1B0
        AxWindowsMediaPlayer1.Height = &H142

        ' Resets all nine play-button slots (indexes 0 to 8) to the default image, so slots beyond
        ' the question count also hold a valid bitmap.
        For trf642 = 0 To 8 Step 1
            Tra342PlayBmp(trf642) = My.Resources._3_4_2_PlayButton_def
        Next

        ' Each question row takes its video path from column 7 of TraDB2str. Its button is stacked
        ' 40 pixels below the previous one starting at Y = 156; for example, row 2 is placed at Y
        ' = 236. Tra33syutudaiMax must stay within the bounds of these arrays.
        For trf342 = 0 To Tra33syutudaiMax - 1 Step 1
            Tra342VideoStr(trf342) = TraDB2str(trf342, 7, 0)           '動画ファイル

            Tra342PlayBmp(trf342) = My.Resources._3_4_2_PlayButton_def      '再生ボタンデータ
            With Tra342PlayRect(trf342)              '再生ボタン座標
                .X = 49                    'X座標
                .Y = &H9C + &H28 * trf342                    'Y座標
                .Width = Tra342PlayBmp(trf342).Width    '横幅
                .Height = Tra342PlayBmp(trf342).Height    '高さ
            End With
        Next

        Tra342ReturnBmp = My.Resources._7_3_visualcoch_def      '戻るボタンデータ
        ' Places the return button at (635,432).
        Tra342ReturnRect.X = &H27B                              '戻るボタン座標
        Tra342ReturnRect.Y = &H1B0
        Tra342ReturnRect.Width = Tra342ReturnBmp.Width          '横幅
        Tra342ReturnRect.Height = Tra342ReturnBmp.Height         '高さ

        TargtIocnSet()                                          '目標アイコン
        For trf342 = 0 To TraTargetIconCnt - 1 Step 1
            With TraTargetIconRect(trf342)
                ' Icons are spaced by the width of icon 0, while each rectangle takes its own
                ' bitmap's width. Icons of different widths would therefore overlap or leave gaps.
                .X = TraTargetIconBaseRect.X + TraTargetIconBMP(0).Width * trf342      'Ｘ座標
                .Y = TraTargetIconBaseRect.Y                                           'Ｙ座標
                .Width = TraTargetIconBMP(trf342).Width                                '横幅
                .Height = TraTargetIconBMP(trf342).Height                              '縦幅
            End With
        Next

        TraTagetBak742BMP = My.Resources.target_base742A_def
        ' Right-aligns this background so its right edge touches the left edge of the icon row.
        TraTagetBak742Rect.X = TraTargetIconBaseRect.X - TraTagetBak742BMP.Width       '新設人型槽座標
        TraTagetBak742Rect.Y = TraTargetIconBaseRect.Y
        TraTagetBak742Rect.Width = TraTagetBak742BMP.Width                    '横幅
        TraTagetBak742Rect.Height = TraTagetBak742BMP.Height                  '高さ

        ' Starts the screen in the playing state: the control button shows the pause image and
        ' list entry 0 is marked as playing.
        Tra342PlaySW = True
        TravideoPlayBmp = My.Resources._3_4_2_videoPause
        Tra342PlayBmp(0) = My.Resources._3_4_2_PlayButton_Play

        ' Loads video 0 by playing and immediately stopping it. The position is then set to zero,
        ' the volume to 100, and playback starts again.
        AxWindowsMediaPlayer1.URL = Tra342VideoStr(0)          '動画ファイル
        AxWindowsMediaPlayer1.Ctlcontrols.play()
        AxWindowsMediaPlayer1.Ctlcontrols.stop()

        TraTrackValue = 0
        TraPichcont()                                                       '数字
        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0           '再生位置（秒）
        gCurWMPMaxVolume = &H64                                'ゲーム内音量MAX
        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)
        ' Shows a wait cursor while the player begins playback.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        AxWindowsMediaPlayer1.Ctlcontrols.play()

        TraDspWait = 14
        TraTime2cnt = 0

        Me.Invalidate()
        ' Stops the BGM buffer so that only the video's audio is heard.
        StopSound(SoundBuffer.Bgm1)

    End Sub
#End Region


#Region "7-7 ご利用ありがとうございました"
    ''' <summary>
    ''' Paints the certificate screen: the background is stretched to the control's size, the result
    ''' button is drawn, and the user name cached by ModeSet77 is written.
    ''' </summary>
    Private Sub imagDsp77(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim g As Graphics = e.Graphics
        'ダブルバッファリング
        Dim bufferBitmap = New Bitmap(Me.Width, Me.Height)
        Dim bufferGraphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bufferBitmap)

        bufferGraphics.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)
        bufferGraphics.DrawImage(Tra37seisekiBmp, Tra37seisekiRect)

        bufferGraphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        Dim drawFont As New System.Drawing.Font("MS Pゴシック", PointToPixel(18), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Dim drawString As String = TraUserNameStr
        Dim drawFormat As New System.Drawing.StringFormat
        ' With Far alignment and a point origin, the name's right edge ends at x = 520, so longer
        ' names extend to the left.
        drawFormat.Alignment = StringAlignment.Far
        bufferGraphics.DrawString(drawString, drawFont, System.Drawing.Brushes.Black, 520, 178, drawFormat)

        ' Copying the finished buffer in a single call avoids flicker. The menu is painted
        ' directly onto e.Graphics afterwards, so it lies over the buffer.
        g.DrawImage(bufferBitmap, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        scrContentsBase.PaintMenu(e, TraIndexStr)

        ' A new bitmap, graphics object, font and format are created on every paint, so each one
        ' is disposed here.
        bufferBitmap.Dispose()
        bufferGraphics.Dispose()
        drawFont.Dispose()
        drawFormat.Dispose()
    End Sub
#End Region

#Region "7-7 【完了】ご利用ありがとうございました"
    Private Sub ModeSet77()

        TraIndexStr = "メニュー > visualコーチ > 修了証書"

        BakpicBmp = My.Resources._7_7_syousyo
        ' When TraCompretSW is True the results button is shown; otherwise the history-return
        ' button is shown in the same place at (524,365).
        If (TraCompretSW = True) Then
            Tra37seisekiBmp = My.Resources._3_7_seiseki_def
        Else
            Tra37seisekiBmp = My.Resources._3_7_retrnRireki_def
        End If
        Tra37seisekiRect.X = 524
        Tra37seisekiRect.Y = 365
        Tra37seisekiRect.Width = Tra37seisekiBmp.Width          '横幅
        Tra37seisekiRect.Height = Tra37seisekiBmp.Height         '高さ

        ' Reads the current user once here and stores the name, so the paint routine does not
        ' query the database on every repaint.
        Dim user As userDB.structUser = CType(gUserDB.GetUser(), userDB.structUser)
        TraUserNameStr = user.name

        Me.Invalidate()
        '-----------------------------ＳＥ
        PlaySound(SEWavFolderStr + "harp-up.wav", SoundBuffer.Se2, False, -1)               'ご利用ありがとうございました

    End Sub
#End Region

#Region "8-1 訓練メニュー完了時"
    ''' <summary>
    ''' Paints the menu shown after training is complete: four main buttons with their result
    ''' images, followed by completion marks over the finished ones.
    ''' </summary>
    Private Sub imagDsp81(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim mincnt As Integer

        Dim g As Graphics = e.Graphics
        Dim f_seiseki As New Font("MS Pゴシック", PointToPixel(&H14), FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Dim f_level As New Font("MS Pゴシック", PointToPixel(11), FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Dim f_point As New Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Dim Pen As New Pen(Color.Black)
        Dim sb_White1 As New SolidBrush(Color.White)
        Dim sb_Black1 As New SolidBrush(Color.Black)
        Dim sb_Black2 As New SolidBrush(Color.LightGray)

        Dim bufferBitmap = New Bitmap(Me.Width, Me.Height)
        Dim bufferGraphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bufferBitmap)
        bufferGraphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        bufferGraphics.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)

        Dim drawFormat As New System.Drawing.StringFormat
        drawFormat.Alignment = StringAlignment.Far


        ' Indexes 0 to 3 are read, so the menu and result arrays must each hold at least four
        ' entries.
        For mincnt = 0 To 3
            bufferGraphics.DrawImage(Tra21menuBmp(mincnt), Tra21menuRect(mincnt))       '訓練メニューメインボタン
            bufferGraphics.DrawImage(Tra81seisekiBmp(mincnt), Tra81seisekiRect(mincnt))  'メイン成績
        Next

        ' MakeTransparent changes the shared mark bitmap in place, making yellow pixels
        ' transparent on each paint. Boxes 0 and 1 both use mark 0, box 2 uses mark 1, and box 3
        ' uses mark 2.
        If (TraMainCompleteSW_BOX(0)) Then
            Tra81MainCompMarkBMP(0).MakeTransparent(Color.Yellow)
            bufferGraphics.DrawImage(Tra81MainCompMarkBMP(0), Tra21menuRect(0))


        End If

        If (TraMainCompleteSW_BOX(1)) Then
            Tra81MainCompMarkBMP(0).MakeTransparent(Color.Yellow)
            bufferGraphics.DrawImage(Tra81MainCompMarkBMP(0), Tra21menuRect(1))


        End If

        If (TraMainCompleteSW_BOX(2)) Then
            Tra81MainCompMarkBMP(1).MakeTransparent(Color.Yellow)
            bufferGraphics.DrawImage(Tra81MainCompMarkBMP(1), Tra21menuRect(2))


        End If

        If (TraMainCompleteSW_BOX(3)) Then
            Tra81MainCompMarkBMP(2).MakeTransparent(Color.Yellow)
            bufferGraphics.DrawImage(Tra81MainCompMarkBMP(2), Tra21menuRect(3))

        End If

        ' As in imagDsp77, the buffer is copied in one call and the menu is drawn on top of it.
        g.DrawImage(bufferBitmap, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        scrContentsBase.PaintMenu(e, TraIndexStr)

        f_seiseki.Dispose()
        drawFormat.Dispose()
        Pen.Dispose()
        sb_White1.Dispose()
        sb_Black1.Dispose()
        sb_Black2.Dispose()
        f_level.Dispose()
        f_point.Dispose()
        bufferBitmap.Dispose()
        bufferGraphics.Dispose()

    End Sub
#End Region

End Class
