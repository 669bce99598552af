' Mouse handling and painting for one group of quiz screens, selected by the string TraMode: "62"
' is a start screen, "63" is answering with three buttons and a replay, "64" is the result screen
' with retry, web ranking registration and return to the menu, and "67" is a score sheet, while
' mouse-down starts lever, progress-bar, volume and scroll-bar drags in "641", "642" and "65".
' Every handler reads the shared mouse position pos and tests it against rectangle fields. Hover
' swaps bitmap fields between their _def and _ovr images. Clicks change TraMode, timers, sounds
' and the media player, and Invalidate then repaints. imagDsp62 paints the "62" screen from those
' same fields.
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices.Marshal

Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    'mode21
    'mode33表示
    'ビデオ再生
    'mode35
    'mode37
    'Debug表示追加
    'mode51
    '制限時間
    '問題スクロールバー
    'ビデオ再生ズレ補正バックアップ
    'web登録ダイアログタイトル

#Region "mode60（スターター）"
    ''' <summary>
    ''' Mouse-up handler: the actual click actions, dispatched on TraMode. Every hit test here is
    ''' inclusive on all four edges (&gt;= and &lt;=), so a rectangle with X=10 and Width=20 accepts
    ''' pos.X from 10 through 30, one pixel wider than Rectangle.Contains would.
    ''' </summary>
    Private Sub inSwichTra60_MouseUP()
        Select Case TraMode
            Case "62"   '小テストスタート
                ' The start bitmap goes back to default on any release in mode 62, even one
                ' outside the button, so the hover highlight is cleared before the screen changes.
                Tra322StartBMP = My.Resources._3_2_2_start_def
                'スタートボタン押下
                If pos.Y >= Tra322StartRect.Y AndAlso pos.Y <= (Tra322StartRect.Y + Tra322StartRect.Height) Then
                    If pos.X >= Tra322StartRect.X AndAlso pos.X <= (Tra322StartRect.X + Tra322StartRect.Width) Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                        Cursor.Current = Cursors.WaitCursor '読込カーソル

                        TraMode = "63"                  'mode63へ
                        TraManSW = True                 'mode42から手動でskipした
                        ' Select Case True runs the first flag that is True, so the debug word
                        ' list wins over the debug phrase list. With neither flag set, the regular
                        ' set-up runs and is then shuffled by DB63_10Rnd.
                        Select Case True
                            Case cntTraning.Debug5TangoAllSW
                                Call DB63_DebugTangoSet()                        '単語一覧設定
                            Case cntTraning.Debug5BunAllSW
                                Call DB63_DebugBunSet()                          '単語フレーズ一覧設定
                            Case Else
                                Call DB63_10set()                        '単語一覧設定
                                Call DB63_10Rnd()                       'ランダムセット
                        End Select
                        ' The count is reset after the question set is built and before
                        ' ModeSet63_Next is called.
                        Tra33qcnt = 0                                  '正解数初期化
                        Call ModeSet63_Next()
                        Cursor.Current = Cursors.Default '読込カーソル
                        ' The start time is taken only after loading and the first question
                        ' set-up, so that work falls outside anything measured from stDate.
                        stDate = Date.Now                       '開始時刻
                        ' The time limit starts at the pixel width of Tra33RimitTimeRect, so the
                        ' remaining time is held in the same units as that bar's width.
                        TraRimtTimeInt = Tra33RimitTimeRect.Width   '時間制限
                    End If
                End If


                '移動先確認追加
                'ランキングページ押下
                If pos.Y >= Tra52webRnkingRect.Y AndAlso pos.Y <= (Tra52webRnkingRect.Y + Tra52webRnkingRect.Height) Then
                    If pos.X >= Tra52webRnkingRect.X AndAlso pos.X <= (Tra52webRnkingRect.X + Tra52webRnkingRect.Width) Then
                        ' This is a separate If, not an ElseIf, so it is tested even after the
                        ' start button was handled. Process.Start given a URL opens it in the
                        ' default browser.
                        Process.Start("http://ranking.example/KiTR/KiTR-ranking.php")
                    End If
                End If
            ' Clicks are ignored while the video plays or while the ○/× feedback timer runs. An
            ' answer therefore cannot be given twice, and a replay cannot start during feedback.
            Case "63"   '回答表示
                'ビデオ再生中 
                If TraPlaySW = True Then
                    Exit Sub
                ElseIf TraMaruBatuTimer.Enabled = True Then
                    Exit Sub
                End If

                'Qボタン押下
                If pos.Y >= Tra33QRect(0).Y AndAlso pos.Y <= (Tra33QRect(0).Y + Tra33QRect(0).Height) Then
                    If pos.X >= Tra33QRect(0).X AndAlso pos.X <= (Tra33QRect(0).X + Tra33QRect(0).Width) Then
                        ' Once time is up, answer clicks do nothing.
                        If TraTimeUpSW = True Then Exit Sub
                        ' The chosen button is recorded and the limit timer is frozen. Se1 is
                        ' stopped so that the ○/× sound does not overlap the click sound.
                        TraQaSW(0) = True
                        Timer1.Enabled = False      '制限時間止める
                        StopSound(SoundBuffer.Se1)
                        Select Case TraQaBox(0)
                            Case "○"
                                PlaySound(SEWavFolderStr & "6maru.wav", SoundBuffer.Se1, False, -1)
                                ' Enabling the feedback timer also makes the guards at the top of
                                ' mode 63 reject further clicks and hovers until it is disabled
                                ' again.
                                TraMaruBatuTimer.Enabled = True
                                ' The pressed look is kept because MouseMove exits early while
                                ' this timer runs and never resets it to _def.
                                Tra33QBMP(0) = My.Resources._3_3_1_Abutton_ovr
                                Call Invalidate()
                            Case "×"
                                PlaySound(SEWavFolderStr & "7ng.wav", SoundBuffer.Se1, False, -1)
                                TraMaruBatuTimer.Enabled = True
                                Tra33QBMP(0) = My.Resources._3_3_1_Abutton_ovr
                                Call Invalidate()
                        End Select
                    ElseIf pos.X >= Tra33QRect(1).X AndAlso pos.X <= (Tra33QRect(1).X + Tra33QRect(1).Width) Then
                        If TraTimeUpSW = True Then Exit Sub
                        TraQaSW(1) = True
                        Timer1.Enabled = False      '制限時間止める
                        StopSound(SoundBuffer.Se1)
                        Select Case TraQaBox(1)
                            Case "○"
                                PlaySound(SEWavFolderStr & "6maru.wav", SoundBuffer.Se1, False, -1)
                                TraMaruBatuTimer.Enabled = True
                                Tra33QBMP(1) = My.Resources._3_3_1_Abutton_ovr
                                Call Invalidate()
                            Case "×"
                                PlaySound(SEWavFolderStr & "7ng.wav", SoundBuffer.Se1, False, -1)
                                TraMaruBatuTimer.Enabled = True
                                Tra33QBMP(1) = My.Resources._3_3_1_Abutton_ovr
                                Call Invalidate()
                        End Select
                    ElseIf pos.X >= Tra33QRect(2).X AndAlso pos.X <= (Tra33QRect(2).X + Tra33QRect(2).Width) Then
                        If TraTimeUpSW = True Then Exit Sub
                        TraQaSW(2) = True
                        Timer1.Enabled = False      '制限時間止める
                        StopSound(SoundBuffer.Se1)
                        Select Case TraQaBox(2)
                            Case "○"
                                PlaySound(SEWavFolderStr & "6maru.wav", SoundBuffer.Se1, False, -1)
                                TraMaruBatuTimer.Enabled = True
                                Tra33QBMP(2) = My.Resources._3_3_1_Abutton_ovr
                                Call Invalidate()
                            Case "×"
                                PlaySound(SEWavFolderStr & "7ng.wav", SoundBuffer.Se1, False, -1)
                                TraMaruBatuTimer.Enabled = True
                                Tra33QBMP(2) = My.Resources._3_3_1_Abutton_ovr
                                Call Invalidate()
                        End Select
                    End If
                    'リプレイ
                ElseIf pos.Y >= Tra33ReplayRect.Y AndAlso pos.Y <= (Tra33ReplayRect.Y + Tra33ReplayRect.Height) Then
                    If pos.X >= Tra33ReplayRect.X AndAlso pos.X <= (Tra33ReplayRect.X + Tra33ReplayRect.Width) Then
                        '再生中なら回答表示で再生開始
                        If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsTransitioning Then
                            Exit Sub
                        ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsReady Then
                            Exit Sub
                        ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                            Exit Sub
                        ElseIf TraMaruBatuTimer.Enabled Then
                            Exit Sub
                        End If
                        ' The voice file is loaded, started and at once stopped to reload it. Then
                        ' the track value, the position and the volume (100) are reset before it
                        ' is played again from the start.
                        AxWindowsMediaPlayer1.URL = TraVoiceTmp
                        AxWindowsMediaPlayer1.Ctlcontrols.play() '再生
                        '読み直し
                        AxWindowsMediaPlayer1.Ctlcontrols.stop() '停止
                        'バー名称
                        TraTrackValue = 0
                        Call TraPichcont()
                        '再生位置
                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                        '音量100
                        gCurWMPMaxVolume = 100
                        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)
                        '再生
                        Cursor.Current = Cursors.WaitCursor '読込カーソル
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                    End If
                End If


            ' Result screen: retry, web ranking registration and return to the menu.
            Case "64"
                '終了処理
                'Qボタン押下
                If pos.Y >= Tra35ReTryRect.Y AndAlso pos.Y <= (Tra35ReTryRect.Y + Tra35ReTryRect.Height) Then
                    ' Retry and web registration share the vertical band of Tra35ReTryRect and are
                    ' told apart only by X.
                    If pos.X >= Tra35ReTryRect.X AndAlso pos.X <= (Tra35ReTryRect.X + Tra35ReTryRect.Width) Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                        ' Retry zeroes the score that web registration sends. It always rebuilds
                        ' the regular question set and ignores the debug flags that mode 62
                        ' honours.
                        Tra63QcntInt = 0
                        Timer1.Enabled = False      '制限時間　Tick
                        Cursor.Current = Cursors.WaitCursor '読込カーソル
                        TraMode = "63"                  'mode63へ
                        TraManSW = True                 'mode42から手動でskipした
                        Tra33qcnt = 0
                        Call DB63_10set()                        '単語一覧設定
                        Call DB63_10Rnd()                       'ランダムセット
                        Call ModeSet63_Next()                    '33
                        Cursor.Current = Cursors.Default '読込カーソル
                        ' This return skips the Invalidate at the end of this case.
                        Exit Sub
                    ElseIf pos.X >= Tra35NextTryRect.X AndAlso pos.X <= (Tra35NextTryRect.X + Tra35NextTryRect.Width) Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                        Dim msgstr As String
                        ' Tra63webSW only chooses the wording. When it is False the user is warned
                        ' that this is not a high score, but registration is still offered.
                        If Tra63webSW Then
                            msgstr = "webランキングに登録しますか？"
                        Else
                            msgstr = "ハイスコアではありませんが" & vbNewLine _
                                         & "webランキングに登録しますか？"


                        End If
                        Dim msgresult As MsgBoxResult = _
                        MsgBox(msgstr, vbYesNo, TraDialogWebTitle)

                        If msgresult = MsgBoxResult.Yes Then
                            Dim HttpObj As New cmnHttp
                            ' Tra63QcntInt is sent as the score. Success offers to open the
                            ' ranking page, Failed_ParamUser explains that profile details are
                            ' needed, and any other result shows a generic failure.
                            Select Case HttpObj.SendBangaiChallenge(Tra63QcntInt)
                                Case cmnHttp.eResult.Success
                                    Dim result = MsgBox("登録しました。ランキングページを開きますか？", vbYesNo, "web登録")
                                    If result = MsgBoxResult.Yes Then
                                        System.Diagnostics.Process.Start("http://ranking.example/KiTR/KiTR-ranking.php")
                                    End If
                                Case cmnHttp.eResult.Failed_ParamUser
                                    MsgBox("登録にはニックネーム、お住まい、年齢の登録が必要になります。" & vbNewLine & _
                                    "登録するにはログイン画面の「設定」、もしくは設定画面からの「学習者設定を変更」で登録できます。", vbOKOnly, TraDialogWebTitle)
                                Case Else
                                    MsgBox("登録に失敗しました。", vbOKOnly, TraDialogWebTitle)
                            End Select
                        End If
                    End If
                End If
                'Qボタン押下
                If pos.X >= Tra35toKisomenuRect.X AndAlso pos.X <= (Tra35toKisomenuRect.X + Tra35toKisomenuRect.Width) Then
                    If pos.Y >= Tra35toKisomenuRect.Y AndAlso pos.Y <= (Tra35toKisomenuRect.Y + Tra35toKisomenuRect.Height) Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                        ' CheckCongratulations runs before the switch to mode 21 and ModeSet21.
                        Call CheckCongratulations()
                        TraMode = "21"                  'mode21へ
                        Tra33qcnt = 0
                        Call ModeSet21()
                        Exit Sub
                    End If
                End If
                ' This repaint is reached only when neither retry nor the menu button returned
                ' early, for example after web registration or a miss.
                Call Invalidate()
            Case "67" '成績表
                If pos.Y >= Tra37seisekiRect.Y AndAlso pos.Y <= (Tra37seisekiRect.Y + Tra37seisekiRect.Height) Then
                    If pos.X >= Tra37seisekiRect.X AndAlso pos.X <= (Tra37seisekiRect.X + Tra37seisekiRect.Width) Then
                        ' TraCompretSW decides the score-sheet button's effect: False goes back
                        ' with ChangePrevScreen, True runs ALLComp_Hantei.
                        If TraCompretSW = False Then
                            ChangePrevScreen()
                        Else
                            Call ALLComp_Hantei()
                        End If
                        Exit Sub
                    End If
                End If
                Call Invalidate()
        End Select

    End Sub
#End Region

#Region "MouseMove"
    ''' <summary>
    ''' Hover handler. Each case first resets its buttons to the _def images and then sets only the
    ''' button under pos to _ovr. At most one button in a row is highlighted, and the highlight
    ''' clears when the pointer leaves.
    ''' </summary>
    Private Sub inSwichTra60_MouseMove()

        Select Case TraMode
            Case "62"   '小テストスタート
                Tra322StartBMP = My.Resources._3_2_2_start_def
                Tra52webRnkingBmp = My.Resources._5_2_webRanking_def

                'スタート(3_2_2)
                If pos.Y >= Tra322StartRect.Y AndAlso pos.Y <= (Tra322StartRect.Y + Tra322StartRect.Height) Then
                    If pos.X >= Tra322StartRect.X AndAlso pos.X <= (Tra322StartRect.X + Tra322StartRect.Width) Then
                        Tra322StartBMP = My.Resources._3_2_2_start_ovr
                    End If
                End If
                'ランキングページ
                If pos.Y >= Tra52webRnkingRect.Y AndAlso pos.Y <= (Tra52webRnkingRect.Y + Tra52webRnkingRect.Height) Then
                    If pos.X >= Tra52webRnkingRect.X AndAlso pos.X <= (Tra52webRnkingRect.X + Tra52webRnkingRect.Width) Then
                        Tra52webRnkingBmp = My.Resources._5_2_webRanking_ovr
                    End If
                End If
                Call Invalidate()
            ' Hover is frozen during playback and feedback, so the answer bitmap set on click
            ' stays visible.
            Case "63"   '回答表示
                'ビデオ再生中 
                If TraPlaySW = True Then
                    Exit Sub
                ElseIf TraMaruBatuTimer.Enabled = True Then
                    Exit Sub
                End If

                Tra33ReplayBMP = My.Resources._3_3_1_Replay_def
                Tra33QBMP(0) = My.Resources._3_3_1_Abutton_def
                Tra33QBMP(1) = My.Resources._3_3_1_Abutton_def
                Tra33QBMP(2) = My.Resources._3_3_1_Abutton_def

                'Qボタン押下
                If pos.Y >= Tra33QRect(0).Y AndAlso pos.Y <= (Tra33QRect(0).Y + Tra33QRect(0).Height) Then
                    If pos.X >= Tra33QRect(0).X AndAlso pos.X <= (Tra33QRect(0).X + Tra33QRect(0).Width) Then
                        Tra33QBMP(0) = My.Resources._3_3_1_Abutton_ovr
                    ElseIf pos.X >= Tra33QRect(1).X AndAlso pos.X <= (Tra33QRect(1).X + Tra33QRect(1).Width) Then
                        Tra33QBMP(1) = My.Resources._3_3_1_Abutton_ovr
                    ElseIf pos.X >= Tra33QRect(2).X AndAlso pos.X <= (Tra33QRect(2).X + Tra33QRect(2).Width) Then
                        Tra33QBMP(2) = My.Resources._3_3_1_Abutton_ovr
                    End If
                    Call Invalidate()
                ElseIf pos.Y >= Tra33ReplayRect.Y AndAlso pos.Y <= (Tra33ReplayRect.Y + Tra33ReplayRect.Height) Then
                    If pos.X >= Tra33ReplayRect.X AndAlso pos.X <= (Tra33ReplayRect.X + Tra33ReplayRect.Width) Then
                        Tra33ReplayBMP = My.Resources._3_3_1_replay_ovr
                    End If
                End If
                Call Invalidate()
            ' The retry and web images share one Y band. The menu button is tested separately with
            ' X first.
            Case "64"
                Tra35toKisomenuBmp = My.Resources._3_5_tokisomenu_def
                Tra35ReTryBmp = My.Resources._3_5_retry_def
                Tra35NextTryBmp = My.Resources._6_4_web_def

                'Qボタン押下
                If pos.Y >= Tra35ReTryRect.Y AndAlso pos.Y <= (Tra35ReTryRect.Y + Tra35ReTryRect.Height) Then
                    If pos.X >= Tra35ReTryRect.X AndAlso pos.X <= (Tra35ReTryRect.X + Tra35ReTryRect.Width) Then
                        Tra35ReTryBmp = My.Resources._3_5_retry_ovr
                    ElseIf pos.X >= Tra35NextTryRect.X AndAlso pos.X <= (Tra35NextTryRect.X + Tra35NextTryRect.Width) Then
                        Tra35NextTryBmp = My.Resources._6_4_web_ovr
                    End If
                End If
                'Qボタン押下
                If pos.X >= Tra35toKisomenuRect.X AndAlso pos.X <= (Tra35toKisomenuRect.X + Tra35toKisomenuRect.Width) Then
                    If pos.Y >= Tra35toKisomenuRect.Y AndAlso pos.Y <= (Tra35toKisomenuRect.Y + Tra35toKisomenuRect.Height) Then
                        Tra35toKisomenuBmp = My.Resources._3_5_tokisomenu_ovr
                    End If
                End If
                Call Invalidate()
            ' Mode 67 sets the highlight image but has no reset to _def in this case.
            Case "67"
                If pos.Y >= Tra37seisekiRect.Y AndAlso pos.Y <= (Tra37seisekiRect.Y + Tra37seisekiRect.Height) Then
                    If pos.X >= Tra37seisekiRect.X AndAlso pos.X <= (Tra37seisekiRect.X + Tra37seisekiRect.Width) Then
                        Tra37seisekiBmp = My.Resources._3_7_seiseki_ovr
                    End If
                End If
                Call Invalidate()
        End Select
    End Sub
#End Region

#Region "MouseDown"
    ''' <summary>
    ''' Mouse-down handler. It only raises flags marking that a drag has begun on a lever, progress
    ''' knob, volume control or scroll bar. Each flag is set only while it is still False.
    ''' </summary>
    Private Sub inSwichTra60_MouseDown()
        Select Case TraMode
            Case "641"
                If TraReverOn = False Then
                    If pos.Y >= Tra341ReverRect.Y AndAlso pos.Y <= (Tra341ReverRect.Y + Tra341ReverRect.Height) Then
                        If pos.X >= Tra341ReverRect.X AndAlso pos.X <= (Tra341ReverRect.X + Tra341ReverRect.Width) Then
                            TraReverOn = True
                            ' In mode 641 the press returns without a repaint.
                            Exit Sub
                        End If
                    End If
                End If
            Case "642"
                If Tra342PlogON = False Then
                    'プログレスバー押下
                    If pos.Y >= TraVideoPlogBtnRect.Y AndAlso pos.Y <= (TraVideoPlogBtnRect.Y + TraVideoPlogBtnRect.Height) Then
                        If pos.X >= TraVideoPlogBtnRect.X AndAlso pos.X <= (TraVideoPlogBtnRect.X + TraVideoPlogBtnRect.Width) Then
                            ' Grabbing the progress knob pauses the player, clears the play flag
                            ' and stops the limit timer, so time does not run down while the user
                            ' drags.
                            Tra342PlogON = True
                            '再生中の場合は一時停止
                            AxWindowsMediaPlayer1.Ctlcontrols.pause()
                            Tra342PlaySW = False
                            Timer1.Enabled = False      '制限時間　Tick
                        End If
                    End If
                End If
                ' Volume is tested independently of the progress knob, so both flags could be
                ' raised by one press if their rectangles overlapped.
                If Tra342VolmON = False Then
                    If pos.Y >= TraVideoVolmRect.Y AndAlso pos.Y <= (TraVideoVolmRect.Y + TraVideoVolmRect.Height) Then
                        If pos.X >= TraVideoVolmRect.X AndAlso pos.X <= (TraVideoVolmRect.X + TraVideoVolmRect.Width) Then
                            Tra342VolmON = True
                        End If
                    End If
                End If

            ' Mode 65 can start both a lever drag and a scroll-bar drag, then always repaints.
            Case "65"
                If TraReverOn = False Then
                    If pos.Y >= Tra341ReverRect.Y AndAlso pos.Y <= (Tra341ReverRect.Y + Tra341ReverRect.Height) Then
                        If pos.X >= Tra341ReverRect.X AndAlso pos.X <= (Tra341ReverRect.X + Tra341ReverRect.Width) Then
                            TraReverOn = True
                        End If
                    End If
                End If
                If TraSclBarOn = False Then
                    'スクロールバー
                    If pos.Y >= TraSclBarRect.Y AndAlso pos.Y <= (TraSclBarRect.Y + TraSclBarRect.Height) Then
                        If pos.X >= TraSclBarRect.X AndAlso pos.X <= (TraSclBarRect.X + TraSclBarRect.Width) Then
                            TraSclBarOn = True
                        End If
                    End If
                End If
                Me.Invalidate()

        End Select
    End Sub
#End Region

#Region "描画"
    ''' <summary>
    ''' Paints the mode 62 screen. Everything is drawn onto an off-screen bitmap the size of the
    ''' control and copied to the screen in one DrawImage; the popup menu is then drawn straight
    ''' onto e.Graphics on top.
    ''' </summary>
    Private Sub imagDsp62(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' The fonts are sized in pixels from PointToPixel, with GraphicsUnit.Pixel to match.
        Dim mFnt As New Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim lgFnt As New Font("MS Pゴシック", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim sbrush As New SolidBrush(Color.FromArgb(64, 64, 64))


        Dim gp As Graphics = e.Graphics
        ' The Bitmap constructor throws ArgumentException if Width or Height is zero, so this
        ' needs a control with a non-empty size.
        Dim myImage As New Bitmap(Me.Width, Me.Height)
        Dim BackG As Graphics = Graphics.FromImage(myImage)
        '文字列が歯抜けになる可能性があるので凹凸をなくす
        BackG.TextRenderingHint = _
            System.Drawing.Text.TextRenderingHint.AntiAlias

        Dim sf As New System.Drawing.StringFormat()
        ' Far alignment right-aligns the score at the given point: its text ends at
        ' TraQcntRect(0).X instead of starting there.
        sf.Alignment = StringAlignment.Far

        ' The background is stretched over the whole bitmap first, so every later image overlays
        ' it.
        BackG.DrawImage(Me.BakpicBmp, 0, 0, Me.Width, Me.Height)

        '52　成績ボタン
        'スタート(3 2 2)
        BackG.DrawImage(Me.Tra322StartBMP, Me.Tra322StartRect)
        '成績ボタン5 1
        BackG.DrawImage(Me.Tra51LvMeterBMP, Me.Tra51LvMeterRect)
        ' The high score is drawn as text with the large bold font and dark grey brush.
        BackG.DrawString(CStr(Me.TraHiscoerInt), lgFnt, sbrush, Me.TraQcntRect(0).X, Me.TraQcntRect(0).Y, sf)

        'ランキングページ
        BackG.DrawImage(Me.Tra52webRnkingBmp, Me.Tra52webRnkingRect)


        ' メモリグラフィックへ書き込んだものをメインメモリへコピー
        gp.DrawImage(myImage, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)

        ' Anti-aliasing is set on the screen Graphics as well, because PaintMenu draws directly on
        ' it, not on the buffer.
        gp.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        '右クリック　ポップアップメニュー
        scrContentsBase.PaintMenu(e, TraIndexStr)

        ' Every GDI object created in this method is disposed here. e.Graphics is left alone
        ' because the paint event owns it.
        myImage.Dispose()
        BackG.Dispose()
        mFnt.Dispose()
        lgFnt.Dispose()
        sbrush.Dispose()
        sf.Dispose()
    End Sub
#End Region

End Class
