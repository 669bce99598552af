' Handles three screens of the training control: a score meter screen, a completion certificate
' screen, and mouse-up handling for a level menu, a video playback screen and a certificate menu.
' ModeSet64 and ModeSet67 load bitmaps, size the hit rectangles from those bitmaps, read and write
' the user records through gUserDB, and then call Invalidate so that painting, such as imagDsp67,
' draws from the shared fields. inSwichTra70_MouseUP branches on the string TraMode and tests the
' shared pos against rectangles laid out beforehand, so a screen's setup must run before its
' clicks are tested. Mode64Hiscorecnt raises the correct-answer count Tra63QcntInt, and ModeSet64
' compares that count with the stored high score and picks a level from it.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    '---3-2（スケジュールメニュー）---

    '---3-1（レベルメニュー）---

    '---3-3-1（２択目）---

    '---3-4-2（ビデオ再生）---

    '---3-5（モード再設定）---

    '---6-7（修了証書モード）---

    '---6-4（メーターモード）---

    '---6-3-1（成績確認）---

    '---7-4-2 彩律動ロゴでのポップアップ対応---

    '　修了タイミングの管理

    '---3-7 履歴から来ているのかを判断するフラグの管理---

    '---7-4-2　再生カウント---


    Private Sub ModeSet64()

        TraIndexSet()                                                       'インデックス用文字列取得
        ' The background and the three button bitmaps are assigned before their rectangles because
        ' each rectangle below takes its width and height from its bitmap.
        BakpicBmp = My.Resources._6_4_bak

        Tra35toKisomenuBmp = My.Resources._3_5_tokisomenu_def
        Tra35ReTryBmp = My.Resources._3_5_retry_def
        Tra35NextTryBmp = My.Resources._6_4_web_def

        ' Button positions are fixed control pixels, but the sizes follow the images, so swapping
        ' an image also changes its clickable area.
        Tra35ReTryRect.X = 211
        Tra35ReTryRect.Y = 453
        Tra35ReTryRect.Width = Tra35ReTryBmp.Width
        Tra35ReTryRect.Height = Tra35ReTryBmp.Height

        Tra35NextTryRect.X = 409
        Tra35NextTryRect.Y = 453
        Tra35NextTryRect.Width = Tra35NextTryBmp.Width
        Tra35NextTryRect.Height = Tra35NextTryBmp.Height

        Tra35toKisomenuRect.X = 651
        Tra35toKisomenuRect.Y = 476
        Tra35toKisomenuRect.Width = Tra35toKisomenuBmp.Width
        Tra35toKisomenuRect.Height = Tra35toKisomenuBmp.Height

        Dim mode63Int As Integer

        ' Only slot 0 of TraQcntRect is laid out here. Its size comes from Tra33qcntBMP, which
        ' this method does not load, so that bitmap must already be set when ModeSet64 runs.
        mode63Int = 0
        TraQcntRect(mode63Int).X = 484
        TraQcntRect(mode63Int).Y = 196
        TraQcntRect(mode63Int).Width = Tra33qcntBMP.Width
        TraQcntRect(mode63Int).Height = Tra33qcntBMP.Height

        Dim learn As userDB.structLearn
        ' The learning record is read once, and the same structure is written back below. The
        ' later reserved1 save therefore also carries any high score change made in between.
        learn = gUserDB.GetLearn()

        TraHiscoerInt = learn.highScore

        ' Only a strictly higher count replaces the stored high score and sets Tra63webSW. For
        ' example, with a stored 40, a count of 40 writes nothing and leaves the flag unchanged,
        ' while a count of 41 saves 41.
        If Tra63QcntInt > TraHiscoerInt Then
            TraHiscoerInt = Tra63QcntInt
            Tra63webSW = True

            learn.highScore = TraHiscoerInt
            gUserDB.SetLearn(learn)
        End If

        ' The count picks the meter bar, the evaluation background and the level 1 to 5 in
        ' Tra61NowLvInt together. For example, 23 correct answers falls in 16 To 30 and gives
        ' level 2. Select Case runs only the first matching branch, and a count that matches none
        ' leaves all three fields as they were.
        Select Case Tra63QcntInt
            Case Is <= 15 ' Lv1：0から15問正解
                ' LV1のメーターバーの設定
                Tra51LvMeterBMP = My.Resources._6_4_Lv1
                ' 評価用の背景の設定
                Tra35hyokaBmp = My.Resources._6_4_hyoka1
                Tra61NowLvInt = 1
            Case 16 To 30 ' Lv2：16から30問正解
                ' LV2のメーターバーの設定
                Tra51LvMeterBMP = My.Resources._6_4_Lv2
                Tra35hyokaBmp = My.Resources._6_4_hyoka2
                Tra61NowLvInt = 2
            Case 31 To 50 ' Lv3：31から50問正解
                ' LV3のメーターバーの設定
                Tra51LvMeterBMP = My.Resources._6_4_Lv3
                Tra35hyokaBmp = My.Resources._6_4_hyoka3
                Tra61NowLvInt = 3
            Case 51 To 75 ' Lv4：51から75問正解
                ' LV4のメーターバーの設定
                Tra51LvMeterBMP = My.Resources._6_4_Lv4
                Tra35hyokaBmp = My.Resources._6_4_hyoka4
                Tra61NowLvInt = 4
            ' The top band is bounded below by the constant cVolumeWidth rather than a literal;
            ' counts of 75 or less are already taken by the earlier branches.
            Case Is >= cVolumeWidth 'Lv5：76問以上正解

                ' LV5のメーターバーの設定
                Tra51LvMeterBMP = My.Resources._6_4_Lv5
                Tra35hyokaBmp = My.Resources._6_4_hyoka5
                Tra61NowLvInt = 5

        End Select

        ' The level is stored in reserved1 and the record is saved again, whether or not the high
        ' score changed above.
        learn.reserved1 = Tra61NowLvInt
        gUserDB.SetLearn(learn)

        ' 準備したビットマップのサイズから使用する矩形領域の幅と高さを決める
        Tra51LvMeterRect.Width = Tra51LvMeterBMP.Width
        ' Next, X is centred on the control. With a control 800 wide and a bar 400 wide, X = 800/2
        ' - 400/2 = 200. CInt rounds a .5 result to the even integer.
        Tra51LvMeterRect.Height = Tra51LvMeterBMP.Height

        ' 表示位置を計算
        Tra51LvMeterRect.X = CInt(Me.Width / 2 - Tra51LvMeterRect.Width / 2)
        Tra51LvMeterRect.Y = 300

        Tra35hyokaRect.Width = Tra35hyokaBmp.Width
        Tra35hyokaRect.Height = Tra35hyokaBmp.Height

        ' 表示位置を計算
        Tra35hyokaRect.X = CInt(Me.Width / 2 - Tra35hyokaRect.Width / 2)
        Tra35hyokaRect.Y = 352

        ' The repaint reads every bitmap and rectangle set above, so it has to come after all of
        ' them.
        Me.Invalidate()


        ' This sound goes through My.Computer.Audio.Play, which plays in the background, and not
        ' through the PlaySound helper used by the other screens.
        My.Computer.Audio.Play(SEWavFolderStr & "16score-in.wav")

    End Sub


    Private Sub Mode64Hiscorecnt()

        ' Each call adds one correct answer to the running count.
        Tra63QcntInt = Tra63QcntInt + 1

        ' Keeps the count at most 9999. The comparison below uses the count after the cap.
        If Tra63QcntInt >= 9999 Then
            Tra63QcntInt = 9999
        End If

        '---スコア変更---

        If TraHiscoerInt <= Tra63QcntInt Then
            ' The test above uses <=, so an equal count also rewrites TraHiscoerInt with the same
            ' value, which keeps it a running maximum of the capped count. Nothing is saved here;
            ' ModeSet64 writes the high score to gUserDB.
            TraHiscoerInt = Tra63QcntInt
        End If


    End Sub

    '　修了証書
    Private Sub imagDsp67(ByVal e As System.Windows.Forms.PaintEventArgs)

        ' The whole screen is drawn into an off-screen bitmap the size of the control and then
        ' copied to the paint surface in one call, so the background, certificate and user name
        ' appear together.
        Dim g As Graphics = e.Graphics
        Dim ImagBuf As Bitmap
        ImagBuf = New Bitmap(Me.Width, Me.Height)                       '内部イメージバッファのインスタンス生成
        Dim g2 As Graphics = Graphics.FromImage(ImagBuf)

        '---背景画像---
        g2.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)

        ' 修了証
        g2.DrawImage(Tra37seisekiBmp, Tra37seisekiRect)

        ' Anti-aliasing is set on the buffer's Graphics before DrawString so that the user name is
        ' drawn smoothed.
        g2.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        ' The size goes through PointToPixel and the unit is GraphicsUnit.Pixel, so 18 is
        ' converted before Font receives it. Despite its name, fontFamily holds a Font.
        Dim fontFamily As Font = New Font("MS Pゴシック", PointToPixel(18), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim sf As StringFormat = New StringFormat()
        ' With StringAlignment.Far and a point origin, 520,178 marks where left-to-right text
        ' ends, so a longer name extends to the left of that point.
        sf.Alignment = StringAlignment.Far

        g2.DrawString(TraUserNameStr, fontFamily, Brushes.Black, 520.0F, 178.0F, sf)


        ' The buffer is copied at 0,0, limited to the client rectangle.
        g.DrawImage(ImagBuf, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        ' The menu is painted directly onto e after the buffer copy, so it lies on top of the
        ' certificate image.
        scrContentsBase.PaintMenu(e, TraIndexStr)

        ' The buffer, its Graphics, the font and the format are all created on each paint and
        ' released here, after the buffer has been copied.
        ImagBuf.Dispose()
        g2.Dispose()
        fontFamily.Dispose()
        sf.Dispose()

    End Sub

    Private Sub ModeSet67()

        ' The breadcrumb text is set directly here, whereas ModeSet64 gets its index string from
        ' TraIndexSet.
        TraIndexStr = "メニュー > 基礎編 > 番外チャレンジ > 修了証書"

        BakpicBmp = My.Resources.Bak

        ' TraCompretSW picks the button image. In mode "77" the same flag decides whether a click
        ' on that button goes back a screen or runs the completion checks.
        If TraCompretSW Then
            Tra37seisekiBmp = My.Resources._3_7_seiseki_def
        Else
            Tra37seisekiBmp = My.Resources._3_7_retrnRireki_def
        End If


        ' This rectangle is drawn by imagDsp67 and hit-tested in mode "77", so both follow the
        ' size of whichever bitmap was chosen above.
        Tra37seisekiRect.X = 524
        Tra37seisekiRect.Y = 365
        Tra37seisekiRect.Width = Tra37seisekiBmp.Width
        Tra37seisekiRect.Height = Tra37seisekiBmp.Height

        'ユーザ名取得
        Dim user As userDB.structUser
        ' The user name is read once and kept in TraUserNameStr, so imagDsp67 draws it without
        ' querying the user database on each paint.
        user = gUserDB.GetUser()

        TraUserNameStr = user.name


        Me.Invalidate()

        ' The sound is played through the PlaySound helper on buffer Se2.
        PlaySound(SEWavFolderStr & "harp-up.wav", SoundBuffer.Se2, False, -1)

    End Sub


    '　レベル選択
    Private Sub inSwichTra70_MouseUP()
        Dim Res As Boolean
        Res = True

        Dim resetInt As Integer
        Dim video As cutVideo

        ' Clicks are handled by the string TraMode; any mode not listed here does nothing on
        ' mouse-up.
        Select Case TraMode

            Case "71"                                              ' レベルメニューから
                ' ---レベル選択---

                If pos.X >= Tra31ListRect(2).X And pos.X <= (Tra31ListRect(2).X + Tra31ListRect(2).Width) Then

                    ' The horizontal test above uses the X range of Tra31ListRect(2) for all six
                    ' list entries, and the entry is then chosen by its vertical range alone. The
                    ' first matching ElseIf wins, so overlapping rectangles resolve to the lower
                    ' index.
                    If pos.Y >= Tra31ListRect(1).Y And pos.Y <= (Tra31ListRect(1).Y + Tra31ListRect(1).Height) Then

                        ' All six list images are first reset to their default look and then the
                        ' chosen one is highlighted. If the reset came after the highlight, it
                        ' would overwrite it. Slot 0 takes the chosen entry's default image, and
                        ' its rectangle is resized to match.
                        Tra31ListBmp(1) = My.Resources._3_1_list_1_def
                        Tra31ListBmp(2) = My.Resources._3_1_list_2_def
                        Tra31ListBmp(3) = My.Resources._3_1_list_3_def
                        Tra31ListBmp(4) = My.Resources._3_1_list_4_def
                        Tra31ListBmp(5) = My.Resources._4_1_list_1_def
                        Tra31ListBmp(6) = My.Resources._4_1_list_2_def
                        Tra31ListBmp(1) = My.Resources._3_1_list_1_ent
                        Tra31ListBmp(0) = My.Resources._3_1_list_1_def
                        Tra31ListRect(0).Width = Tra31ListBmp(0).Width
                        Tra31ListRect(0).Height = Tra31ListBmp(0).Height

                        ' TraCategoryInt records the chosen entry (1 to 6). The three sub-button
                        ' images for that category are loaded before ModeSet71 rebuilds the
                        ' screen; the other five entries below repeat these steps with their own
                        ' index.
                        TraCategoryInt = 1
                        Tra31subBMP(0) = My.Resources._7_1_1_maru1_def
                        Tra31subBMP(1) = My.Resources._7_1_1_maru2_def
                        Tra31subBMP(2) = My.Resources._7_1_1_maru3_def

                        ModeSet71()
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                    ElseIf pos.Y >= Tra31ListRect(2).Y And pos.Y <= (Tra31ListRect(2).Y + Tra31ListRect(2).Height) Then

                        Tra31ListBmp(1) = My.Resources._3_1_list_1_def
                        Tra31ListBmp(2) = My.Resources._3_1_list_2_def
                        Tra31ListBmp(3) = My.Resources._3_1_list_3_def
                        Tra31ListBmp(4) = My.Resources._3_1_list_4_def
                        Tra31ListBmp(5) = My.Resources._4_1_list_1_def
                        Tra31ListBmp(6) = My.Resources._4_1_list_2_def
                        Tra31ListBmp(2) = My.Resources._3_1_list_2_ent
                        Tra31ListBmp(0) = My.Resources._3_1_list_2_def
                        Tra31ListRect(0).Width = Tra31ListBmp(0).Width
                        Tra31ListRect(0).Height = Tra31ListBmp(0).Height

                        TraCategoryInt = 2
                        Tra31subBMP(0) = My.Resources._7_1_2_maru1_def
                        Tra31subBMP(1) = My.Resources._7_1_2_maru2_def
                        Tra31subBMP(2) = My.Resources._7_1_2_maru3_def

                        ModeSet71()
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                    ElseIf pos.Y >= Tra31ListRect(3).Y And pos.Y <= (Tra31ListRect(3).Y + Tra31ListRect(3).Height) Then

                        Tra31ListBmp(1) = My.Resources._3_1_list_1_def
                        Tra31ListBmp(2) = My.Resources._3_1_list_2_def
                        Tra31ListBmp(3) = My.Resources._3_1_list_3_def
                        Tra31ListBmp(4) = My.Resources._3_1_list_4_def
                        Tra31ListBmp(5) = My.Resources._4_1_list_1_def
                        Tra31ListBmp(6) = My.Resources._4_1_list_2_def
                        Tra31ListBmp(3) = My.Resources._3_1_list_3_ent
                        Tra31ListBmp(0) = My.Resources._3_1_list_3_def
                        Tra31ListRect(0).Width = Tra31ListBmp(0).Width
                        Tra31ListRect(0).Height = Tra31ListBmp(0).Height

                        TraCategoryInt = 3
                        Tra31subBMP(0) = My.Resources._7_1_3_maru1_def
                        Tra31subBMP(1) = My.Resources._7_1_3_maru2_def
                        Tra31subBMP(2) = My.Resources._7_1_3_maru3_def

                        ModeSet71()
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                    ElseIf pos.Y >= Tra31ListRect(4).Y And pos.Y <= (Tra31ListRect(4).Y + Tra31ListRect(4).Height) Then

                        Tra31ListBmp(1) = My.Resources._3_1_list_1_def
                        Tra31ListBmp(2) = My.Resources._3_1_list_2_def
                        Tra31ListBmp(3) = My.Resources._3_1_list_3_def
                        Tra31ListBmp(4) = My.Resources._3_1_list_4_def
                        Tra31ListBmp(5) = My.Resources._4_1_list_1_def
                        Tra31ListBmp(6) = My.Resources._4_1_list_2_def
                        Tra31ListBmp(4) = My.Resources._3_1_list_4_ent
                        Tra31ListBmp(0) = My.Resources._3_1_list_4_def
                        Tra31ListRect(0).Width = Tra31ListBmp(0).Width
                        Tra31ListRect(0).Height = Tra31ListBmp(0).Height

                        TraCategoryInt = 4
                        Tra31subBMP(0) = My.Resources._7_1_4_maru1_def
                        Tra31subBMP(1) = My.Resources._7_1_4_maru2_def
                        Tra31subBMP(2) = My.Resources._7_1_4_maru3_def

                        ModeSet71()
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)


                    ElseIf pos.Y >= Tra31ListRect(5).Y And pos.Y <= (Tra31ListRect(5).Y + Tra31ListRect(5).Height) Then

                        Tra31ListBmp(1) = My.Resources._3_1_list_1_def
                        Tra31ListBmp(2) = My.Resources._3_1_list_2_def
                        Tra31ListBmp(3) = My.Resources._3_1_list_3_def
                        Tra31ListBmp(4) = My.Resources._3_1_list_4_def
                        Tra31ListBmp(5) = My.Resources._4_1_list_1_def
                        Tra31ListBmp(6) = My.Resources._4_1_list_2_def
                        Tra31ListBmp(5) = My.Resources._4_1_list_1_ent
                        Tra31ListBmp(0) = My.Resources._4_1_list_1_def
                        Tra31ListRect(0).Width = Tra31ListBmp(0).Width
                        Tra31ListRect(0).Height = Tra31ListBmp(0).Height

                        TraCategoryInt = 5
                        Tra31subBMP(0) = My.Resources._7_1_5_maru1_def
                        Tra31subBMP(1) = My.Resources._7_1_5_maru2_def
                        Tra31subBMP(2) = My.Resources._7_1_5_maru3_def

                        ModeSet71()
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                    ElseIf pos.Y >= Tra31ListRect(6).Y And pos.Y <= (Tra31ListRect(6).Y + Tra31ListRect(6).Height) Then

                        Tra31ListBmp(1) = My.Resources._3_1_list_1_def
                        Tra31ListBmp(2) = My.Resources._3_1_list_2_def
                        Tra31ListBmp(3) = My.Resources._3_1_list_3_def
                        Tra31ListBmp(4) = My.Resources._3_1_list_4_def
                        Tra31ListBmp(5) = My.Resources._4_1_list_1_def
                        Tra31ListBmp(6) = My.Resources._4_1_list_2_def
                        Tra31ListBmp(6) = My.Resources._4_1_list_2_ent
                        Tra31ListBmp(0) = My.Resources._4_1_list_2_def
                        Tra31ListRect(0).Width = Tra31ListBmp(0).Width
                        Tra31ListRect(0).Height = Tra31ListBmp(0).Height

                        TraCategoryInt = 6
                        Tra31subBMP(0) = My.Resources._7_1_6_maru1_def
                        Tra31subBMP(1) = My.Resources._7_1_6_maru2_def
                        Tra31subBMP(2) = My.Resources._7_1_6_maru3_def

                        ModeSet71()
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                    End If



                ElseIf pos.X >= Tra31subRect(1).X And pos.X <= (Tra31subRect(1).X + Tra31subRect(1).Width) Then

                    ' stDate is stamped as soon as the click lands in the sub-button column, even
                    ' if the vertical tests below then miss all three buttons.
                    stDate = Now

                    ' Each sub button sets TraMaruNoInt to 1, 2 or 3, clears Tra342PlayCnt and
                    ' switches TraMode to "742" before DB742set and ModeSet742 run, so the next
                    ' mouse-up is handled by the video branch.
                    If pos.Y >= Tra31subRect(1).Y And pos.Y <= (Tra31subRect(1).Y + Tra31subRect(1).Height) Then

                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                        Tra342PlayCnt = 0
                        TraMaruNoInt = 1
                        TraMode = "742"
                        DB742set()
                        ModeSet742()

                    ElseIf pos.Y >= Tra31subRect(2).Y And pos.Y <= (Tra31subRect(2).Y + Tra31subRect(2).Height) Then

                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                        Tra342PlayCnt = 0
                        TraMaruNoInt = 2
                        TraMode = "742"
                        DB742set()
                        ModeSet742()

                    ElseIf pos.Y >= Tra31subRect(3).Y And pos.Y <= (Tra31subRect(3).Y + Tra31subRect(3).Height) Then

                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                        Tra342PlayCnt = 0
                        TraMaruNoInt = 3
                        TraMode = "742"
                        DB742set()
                        ModeSet742()

                    End If

                End If

            ' In the video screen the checks run in a fixed order: resuming a recorded position,
            ' the popup target, the return button, play and pause, and then the six track buttons.
            ' The resume, return and play/pause paths exit early, while the popup and track paths
            ' fall through to the repaint at the end.
            Case "742"

                ' ---3-4-2（ビデオ再生）---

                Tra342VolmON = False

                '　記録飛んで来た場合
                If Tra342PlogON Then

                    Tra342PlogON = False                                            '※※※---確認はMOUSEUPに有り---※※※
                    Tra342VolmON = False

                    ' While Tra342PlogON is set, any click resumes playback at TraPlogValue,
                    ' converted to a Double for currentPosition, and restarts Timer1. No other
                    ' target is tested for that click.
                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = CDbl(TraPlogValue)
                    AxWindowsMediaPlayer1.Ctlcontrols.play()

                    Tra342PlaySW = True
                    Timer1.Enabled = True

                    Exit Sub

                End If


                ' A click on TraTagetBak742Rect copies the current category and number into the
                ' instance fields. It then pauses and hides the player and opens the video popup,
                ' storing popupEventInstance in hPopupEvent.
                If pos.X >= TraTagetBak742Rect.X And pos.X <= (TraTagetBak742Rect.X + TraTagetBak742Rect.Width) Then

                    If pos.Y >= TraTagetBak742Rect.Y And pos.Y <= (TraTagetBak742Rect.Y + TraTagetBak742Rect.Height) Then

                        ' 使用済み領域をクリア
                        resetInt = 0

                        '　現在の値をグローバルの値へ設定
                        TraCategoryInstance = TraCategoryInt
                        TraMaruNoInstance = TraMaruNoInt

                        AxWindowsMediaPlayer1.Ctlcontrols.pause()
                        AxWindowsMediaPlayer1.Visible = False

                        'グローバル変数にぶち込む
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                        '　ポップアップ画面の表示（現在の状態がカテゴリー１なので、その値を入れ込む）
                        video = PopupScreen(PopupType.Video, "")

                        ' カテゴリーを渡す
                        hPopupEvent = popupEventInstance


                    End If

                End If

                ' Return button: this ends the video screen and starts scoring.
                If pos.X >= Tra342ReturnRect.X And pos.X <= (Tra342ReturnRect.X + Tra342ReturnRect.Width) Then

                    If pos.Y >= Tra342ReturnRect.Y And pos.Y <= (Tra342ReturnRect.Y + Tra342ReturnRect.Height) Then

                        ' Clicks are ignored while the player is transitioning or ready, so a
                        ' return cannot interrupt a clip that is still loading.
                        If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsTransitioning Then Exit Sub
                        If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsReady Then Exit Sub

                        ' Playback is paused and hidden, the timer is stopped and both flags are
                        ' cleared before CompreteHantei70 runs. The Exit Sub then skips the
                        ' repaint below.
                        TravideoPlayBmp = My.Resources._3_4_2_videoPlay
                        AxWindowsMediaPlayer1.Ctlcontrols.pause()
                        AxWindowsMediaPlayer1.Visible = False
                        Tra342PlaySW = False
                        Timer1.Enabled = False
                        '　成功記録を初期化
                        Tra342PlogON = False
                        Tra342VolmON = False

                        ' 採点開始
                        CompreteHantei70()

                        Exit Sub

                    End If

                End If


                '　ビデオカウンタ

                If pos.X >= TraVideoPlayRect.X And pos.X <= (TraVideoPlayRect.X + TraVideoPlayRect.Width) Then

                    If pos.Y >= TraVideoPlayRect.Y And pos.Y <= (TraVideoPlayRect.Y + TraVideoPlayRect.Height) Then


                        ' The button toggles on Tra342PlaySW. When it is False, the clip plays,
                        ' the timer starts and the pause icon is shown; when True, the reverse
                        ' happens. Both paths clear Tra342PlogON and repaint before leaving.
                        Select Case Tra342PlaySW

                            Case False

                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                                TravideoPlayBmp = My.Resources._3_4_2_videoPause
                                AxWindowsMediaPlayer1.Ctlcontrols.play()
                                Timer1.Enabled = True
                                Tra342PlaySW = True
                                '　成功記録を初期化
                                Tra342PlogON = False

                                Me.Invalidate()

                                Exit Sub

                            Case True

                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                                TravideoPlayBmp = My.Resources._3_4_2_videoPlay
                                AxWindowsMediaPlayer1.Ctlcontrols.pause()
                                Tra342PlaySW = False
                                Timer1.Enabled = False
                                Me.Invalidate()
                                '　成功記録を初期化
                                Tra342PlogON = False

                                Exit Sub

                        End Select

                    End If

                End If

                '---ビデオランプを押された事が無い状態---
                Tra342VolmON = False


                ' The horizontal test uses the X range of Tra342PlayRect(0) for all six track
                ' buttons. Each button loads Tra342VideoStr at its own index from position 0,
                ' marks that button as playing, zeroes TraTrackValue before TraPichcont, applies
                ' gCurWMPMaxVolume and stores its index in Tra342PlayCnt. For example, the third
                ' button loads Tra342VideoStr(2) and sets Tra342PlayCnt to 2.
                If pos.X >= Tra342PlayRect(0).X And pos.X <= (Tra342PlayRect(0).X + Tra342PlayRect(0).Width) Then

                    If pos.Y >= Tra342PlayRect(0).Y And pos.Y <= (Tra342PlayRect(0).Y + Tra342PlayRect(0).Height) Then

                        ' The player is hidden and a wait cursor is shown while the new URL is
                        ' loaded and started. Timer1 is turned on together with playback.
                        AxWindowsMediaPlayer1.Visible = False

                        Tra342PlaySW = True
                        TravideoPlayBmp = My.Resources._3_4_2_videoPause
                        Tra342PlayBmp(0) = My.Resources._3_4_2_PlayButton_Play
                        TraTrackValue = 0
                        TraPichcont()

                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)
                        Cursor.Current = Cursors.WaitCursor
                        AxWindowsMediaPlayer1.URL = Tra342VideoStr(0)
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Timer1.Enabled = True
                        ' Tra342PlayCnt records which of the six clips is loaded; the sub-button
                        ' path reset it to 0 on entry to this mode.
                        Tra342PlayCnt = 0

                    ElseIf pos.Y >= Tra342PlayRect(1).Y And pos.Y <= (Tra342PlayRect(1).Y + Tra342PlayRect(1).Height) Then

                        AxWindowsMediaPlayer1.Visible = False

                        Tra342PlaySW = True
                        TravideoPlayBmp = My.Resources._3_4_2_videoPause
                        Tra342PlayBmp(1) = My.Resources._3_4_2_PlayButton_Play
                        TraTrackValue = 0
                        TraPichcont()

                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)
                        Cursor.Current = Cursors.WaitCursor
                        AxWindowsMediaPlayer1.URL = Tra342VideoStr(1)
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Timer1.Enabled = True
                        Tra342PlayCnt = 1

                    ElseIf pos.Y >= Tra342PlayRect(2).Y And pos.Y <= (Tra342PlayRect(2).Y + Tra342PlayRect(2).Height) Then

                        AxWindowsMediaPlayer1.Visible = False

                        Tra342PlaySW = True
                        TravideoPlayBmp = My.Resources._3_4_2_videoPause
                        Tra342PlayBmp(2) = My.Resources._3_4_2_PlayButton_Play
                        TraTrackValue = 0
                        TraPichcont()

                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)
                        Cursor.Current = Cursors.WaitCursor
                        AxWindowsMediaPlayer1.URL = Tra342VideoStr(2)
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Timer1.Enabled = True
                        Tra342PlayCnt = 2


                    ElseIf pos.Y >= Tra342PlayRect(3).Y And pos.Y <= (Tra342PlayRect(3).Y + Tra342PlayRect(3).Height) Then

                        AxWindowsMediaPlayer1.Visible = False

                        Tra342PlaySW = True
                        TravideoPlayBmp = My.Resources._3_4_2_videoPause
                        Tra342PlayBmp(3) = My.Resources._3_4_2_PlayButton_Play
                        TraTrackValue = 0
                        TraPichcont()

                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)
                        Cursor.Current = Cursors.WaitCursor
                        AxWindowsMediaPlayer1.URL = Tra342VideoStr(3)
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Timer1.Enabled = True
                        Tra342PlayCnt = 3

                    ElseIf pos.Y >= Tra342PlayRect(4).Y And pos.Y <= (Tra342PlayRect(4).Y + Tra342PlayRect(4).Height) Then

                        AxWindowsMediaPlayer1.Visible = False

                        Tra342PlaySW = True
                        TravideoPlayBmp = My.Resources._3_4_2_videoPause
                        Tra342PlayBmp(4) = My.Resources._3_4_2_PlayButton_Play
                        TraTrackValue = 0
                        TraPichcont()

                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)
                        Cursor.Current = Cursors.WaitCursor
                        AxWindowsMediaPlayer1.URL = Tra342VideoStr(4)
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Timer1.Enabled = True
                        Tra342PlayCnt = 4

                    ElseIf pos.Y >= Tra342PlayRect(5).Y And pos.Y <= (Tra342PlayRect(5).Y + Tra342PlayRect(5).Height) Then

                        AxWindowsMediaPlayer1.Visible = False

                        Tra342PlaySW = True
                        TravideoPlayBmp = My.Resources._3_4_2_videoPause
                        Tra342PlayBmp(5) = My.Resources._3_4_2_PlayButton_Play
                        TraTrackValue = 0
                        TraPichcont()

                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)
                        Cursor.Current = Cursors.WaitCursor
                        AxWindowsMediaPlayer1.URL = Tra342VideoStr(5)
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Timer1.Enabled = True
                        Tra342PlayCnt = 5

                    End If

                End If

                ' Every click that reaches here is repainted, including one that hit no target.
                Me.Invalidate()


                ' ---（メニュー修了証書）---
            Case "77"

                ' Only a hit on Tra37seisekiRect does anything. If TraCompretSW is False, the
                ' screen goes back via ChangePrevScreen. Otherwise, when CheckCongratulations
                ' returns True the method exits with the flag still set, so a later click repeats
                ' that check. If it returns anything else, ALLComp_Hantei runs and the flag is
                ' cleared.
                If pos.Y >= Tra37seisekiRect.Y And pos.Y <= (Tra37seisekiRect.Y + Tra37seisekiRect.Height) Then
                    If pos.X >= Tra37seisekiRect.X And pos.X <= (Tra37seisekiRect.X + Tra37seisekiRect.Width) Then
                        TraRirekiRootSW = False

                        ' 修了証を開いた状態から更に履歴を見た場合
                        If TraCompretSW = False Then
                            ChangePrevScreen()
                        Else
                            ' 修了のお知らせ出力
                            If CheckCongratulations() = True Then
                                Exit Sub
                            End If
                            '共通完了判定
                            ALLComp_Hantei()

                            ' フラグのクリア
                            TraCompretSW = False

                        End If

                        Exit Sub

                    End If

                End If
                ' The repaint is reached only when the click misses the button, because every hit
                ' path exits first.
                Me.Invalidate()

        End Select


    End Sub


End Class
