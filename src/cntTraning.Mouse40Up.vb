' Turns a mouse release into the next step of the training flow: TraMode picks a branch, and each
' branch compares pos.X and pos.Y against rectangles laid out by the ModeSet routines, inclusive
' at both edges. A hit updates shared state such as category, class, level, the TraManSW voice
' switch, timers and button bitmaps. It may also load a question set through the DB43 routines,
' then switch TraMode and call the matching ModeSet routine, so the next release is handled by the
' next branch. Effect sounds go through PlaySound on buffer Se1, while voice and video go through
' AxWindowsMediaPlayer1. Modes 441, 442, 45 and 47 end with Me.Invalidate, but many hits leave
' earlier through Exit Sub and skip it.
Imports System.Data.SQLite
Imports System.io
Imports WMPLib

Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl


    'トレーニングタッチ処理定義  (フロー管理)　モード=40  マウス押し上げ処理  
    '2012.11.20
    Private Sub inSwichTra40_MouseUP()
        ' i and j are the loop counters for clearing answers and for walking the answer-list rows
        ' in mode 45.
        Dim i As Integer
        Dim j As Integer
        ' adr holds one coordinate of pos at a time, first one axis and then the other, so every
        ' hit test is two nested range checks on the same variable.
        Dim adr As Single

        ' TraMode is a string, so each Case compares text. A value with no matching Case, for
        ' example "46", makes the release do nothing at all.
        Select Case TraMode
            '問題選択
            '****************************************************************************************************
            Case "41"
                ' The three category entries share one column: the X range comes from
                ' Tra31ListRect(3) only, and the Y ranges of entries 1 to 3 then choose the
                ' category. Entry 0 is never hit-tested here.
                adr = pos.X
                If adr >= Tra31ListRect(3).X And adr <= Tra31ListRect(3).X + Tra31ListRect(3).Width Then
                    ' === 201111 タッチ範囲の指定 =======================================
                    adr = pos.Y
                    If adr >= Tra31ListRect(1).Y And adr <= Tra31ListRect(1).Y + Tra31ListRect(1).Height Then
                        ' All three entries are reset to their default image before the chosen one
                        ' gets its entered image, so after this path exactly one of entries 1 to 3
                        ' shows the entered image.
                        Tra31ListBmp(1) = My.Resources._4_1_list_1_def
                        Tra31ListBmp(2) = My.Resources._4_1_list_2_def
                        Tra31ListBmp(3) = My.Resources._4_1_list_3_def

                        Tra31ListBmp(1) = My.Resources._4_1_list_1_ent
                        ' Slot 0 takes the default image of the chosen entry, and the width of
                        ' rectangle 0 is copied from that bitmap; a 240 pixel wide image makes
                        ' Tra31ListRect(0).Width 240.
                        Tra31ListBmp(0) = My.Resources._4_1_list_1_def
                        Tra31ListRect(0).Width = Tra31ListBmp(0).Width

                        ' Picking a category keeps TraMode at 41: ModeSet41 rebuilds the same
                        ' selection screen for the new TraCategoryInt, and the click sound comes
                        ' after that rebuild.
                        TraCategoryInt = 1
                        Call ModeSet41()                            ' 042 画面セットアップ(問題選択)
                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False)


                    ElseIf adr >= Tra31ListRect(2).Y And adr <= Tra31ListRect(2).Y + Tra31ListRect(2).Height Then
                        ' Category 2 repeats the reset-then-mark sequence, with slot 0 taking
                        ' entry 2's default image and its width.
                        Tra31ListBmp(1) = My.Resources._4_1_list_1_def
                        Tra31ListBmp(2) = My.Resources._4_1_list_2_def
                        Tra31ListBmp(3) = My.Resources._4_1_list_3_def
                        Tra31ListBmp(2) = My.Resources._4_1_list_2_ent
                        Tra31ListBmp(0) = My.Resources._4_1_list_2_def
                        Tra31ListRect(0).Width = Tra31ListBmp(0).Width
                        TraCategoryInt = 2
                        Call ModeSet41()                            ' 042 画面セットアップ(問題選択)
                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False)

                    ElseIf adr >= Tra31ListRect(3).Y And adr <= Tra31ListRect(3).Y + Tra31ListRect(3).Height Then
                        ' Category 3 uses the same sequence, but it also changes what the level
                        ' buttons below accept, because only level 1 stays available while
                        ' TraCategoryInt is 3.
                        Tra31ListBmp(1) = My.Resources._4_1_list_1_def
                        Tra31ListBmp(2) = My.Resources._4_1_list_2_def
                        Tra31ListBmp(3) = My.Resources._4_1_list_3_def
                        Tra31ListBmp(3) = My.Resources._4_1_list_3_ent
                        Tra31ListBmp(0) = My.Resources._4_1_list_3_def
                        Tra31ListRect(0).Width = Tra31ListBmp(0).Width
                        TraCategoryInt = 3
                        Call ModeSet41()                            ' 042 画面セットアップ(問題選択)
                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False)

                    End If
                    ' ===================================================================

                ElseIf adr >= Tra31subRect(1).X And adr <= Tra31subRect(1).X + Tra31subRect(1).Width Then
                    ' === 201111 タッチ範囲の指定 =======================================
                    adr = pos.Y
                    ' The X range of Tra31subRect(1) bounds the first column of level buttons,
                    ' rectangles 1 to 3, which sets TraClassInt to 1. The row that is hit sets
                    ' TraMaruNoInt to 1, 2 or 3, and the branch then moves to mode 42. Row 1 is
                    ' accepted in every category.
                    If adr >= Tra31subRect(1).Y And adr <= Tra31subRect(1).Y + Tra31subRect(1).Height Then
                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False)

                        TraClassInt = 1
                        TraMaruNoInt = 1
                        TraMode = "42"
                        Call ModeSet42() ' 043　画面セットアップ(問題選択)
                    ElseIf adr >= Tra31subRect(2).Y And adr <= Tra31subRect(2).Y + Tra31subRect(2).Height Then
                        ' Under category 3, rows 2 and 3 leave before the click sound, so a tap
                        ' there is silent and changes nothing.
                        If TraCategoryInt = 3 Then Exit Sub
                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False)
                        TraClassInt = 1
                        TraMaruNoInt = 2
                        TraMode = "42"
                        Call ModeSet42() ' 043　画面セットアップ(問題選択)
                    ElseIf adr >= Tra31subRect(3).Y And adr <= Tra31subRect(3).Y + Tra31subRect(3).Height Then
                        If TraCategoryInt = 3 Then Exit Sub
                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False)
                        TraMode = "42"
                        TraClassInt = 1
                        TraMaruNoInt = 3
                        Call ModeSet42() ' 043　画面セットアップ(問題選択)
                    End If
                    ' ===================================================================
                ElseIf adr >= Tra31subRect(4).X And adr <= Tra31subRect(4).X + Tra31subRect(4).Width Then
                    ' The second column, bounded in X by Tra31subRect(4), mirrors the first. It
                    ' uses TraClassInt = 2 and rectangles 4 to 6 for levels 1 to 3, with the same
                    ' category 3 block on levels 2 and 3.
                    adr = pos.Y
                    If adr >= Tra31subRect(4).Y And adr <= Tra31subRect(4).Y + Tra31subRect(4).Height Then
                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False)
                        TraClassInt = 2
                        TraMaruNoInt = 1
                        TraMode = "42"
                        Call ModeSet42() ' 043　画面セットアップ(問題選択)
                    ElseIf adr >= Tra31subRect(5).Y And adr <= Tra31subRect(5).Y + Tra31subRect(5).Height Then
                        If TraCategoryInt = 3 Then Exit Sub
                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False)
                        TraClassInt = 2
                        TraMaruNoInt = 2
                        TraMode = "42"
                        Call ModeSet42() ' 043　画面セットアップ(問題選択)
                    ElseIf adr >= Tra31subRect(6).Y And adr <= Tra31subRect(6).Y + Tra31subRect(6).Height Then
                        If TraCategoryInt = 3 Then Exit Sub
                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False)
                        TraClassInt = 2
                        TraMaruNoInt = 3
                        TraMode = "42"
                        Call ModeSet42() ' 043　画面セットアップ(問題選択)
                    End If
                End If


                '次へ/戻るクリック:43へ
                '****************************************************************************************************
            Case "42"

                ' Category 3 has a single start button. The other categories have two, and the one
                ' pressed sets TraManSW, which later decides which voice column the answer list
                ' plays.
                If TraCategoryInt = 3 Then      ' === 2012.10.02 新レッスン(文法)追加 ===

                    ' The start image is reset to its default on every release in this mode, even
                    ' when the tap misses the button.
                    Tra322StartBMP = My.Resources._3_2_2_start_def
                    adr = pos.Y
                    '=== 20121127 修正 タッチの可動範囲を指定
                    If adr >= Tra322StartRect.Y And adr <= Tra322StartRect.Y + Tra322StartRect.Height Then
                        adr = pos.X
                        If adr >= Tra322StartRect.X And adr <= Tra322StartRect.X + Tra322StartRect.Width Then

                            Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False)
                            ' The wait cursor covers question loading and screen setup, and it is
                            ' put back to the default once they return. This is the only start
                            ' path here that sets and then restores the cursor.
                            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                            TraMode = "43"
                            ' Category 3 always starts with TraManSW True, so voice taps in the
                            ' mode 45 list then read column 2 or 10 of TraDB2str.
                            TraManSW = True ' タッチ初期化
                            ' DB43_5set loads the questions first, and only then do ModeSet43_Next
                            ' and ModeSet43 run, in that order.
                            Call DB43_5set()
                            Call ModeSet43_Next()   '解答メニュー(1問ずつ）)
                            Call ModeSet43() ' 043　問題１−１画面セットアップ

                            System.Windows.Forms.Cursor.Current = Cursors.Default
                            ' stDate records the moment setup finished. TraRimtTimeInt starts
                            ' equal to the full width of Tra33RimitTimeRect, for example 400 when
                            ' that rectangle is 400 wide.
                            stDate = Now
                            TraRimtTimeInt = Tra33RimitTimeRect.Width
                        End If
                    End If
                    '**********************************************
                Else
                    adr = pos.Y
                    '=== 20121127 修正 タッチの可動範囲を指定
                    If adr >= Tra32StartMRect.Y And adr <= Tra32StartMRect.Y + Tra32StartMRect.Height Then
                        adr = pos.X
                        If adr >= Tra32StartMRect.X And adr <= Tra32StartMRect.X + Tra32StartMRect.Width Then

                            Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False)
                            TraMode = "43"
                            ' Setting TraManSW to True here and to False in the F branch is the
                            ' only difference between the two start buttons.
                            TraManSW = True ' タッチ初期化*********** 2012.10.02 レッスン(文法)追加 ***
                            ' TraClassInt 1 loads through DB43Tset. Any other value, normally 2
                            ' from the second column in mode 41, loads through DB43Kset.
                            If TraClassInt = 1 Then '1:単語 2:構文
                                Call DB43Tset() '問題１の代入(問題ナンバー指定かうまれる)　問題の数を返す
                            Else
                                Call DB43Kset() '問題１の代入(問題ナンバー指定かうまれる)　問題の数を返す
                            End If
                            Call ModeSet43_Next()   '解答メニュー(1問ずつ）)
                            Call ModeSet43() ' 043　問題１−１画面セットアップ
                            ' These start values match the category 3 path: the timer width starts
                            ' full and stDate is the current time.
                            TraRimtTimeInt = Tra33RimitTimeRect.Width
                            stDate = Now

                        ElseIf adr >= Tra32StartFRect.X And adr <= Tra32StartFRect.X + Tra32StartFRect.Width Then

                            Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False)

                            TraMode = "43"
                            TraManSW = False       '********** 2012.10.02 レッスン(文法)追加 *******
                            If TraClassInt = 1 Then '1:単語 2:構文
                                Call DB43Tset() '問題１の代入(問題ナンバー指定かうまれる)　問題の数を返す
                            Else
                                Call DB43Kset() '問題１の代入(問題ナンバー指定かうまれる)　問題の数を返す
                            End If
                            Call ModeSet43_Next()   '解答メニュー(1問ずつ）)
                            Call ModeSet43() ' 043　問題１−１画面セットアップ
                            stDate = Now
                            TraRimtTimeInt = Tra33RimitTimeRect.Width
                        End If
                    End If

                End If


                '正解/不正解クリック:43へ
                '****************************************************************************************************
            Case "43"
                '== 200971019 マルバツタッチの改良 ============================================================
                If TraPlaySW = True Then Exit Sub
                ' Taps are ignored in two cases. One is while TraPlaySW is set, which the
                ' voice-coach button in mode 44 does. The other is while TraMaruBatuTimer is
                ' enabled after an answer, which blocks a second answer and the replay button
                ' until that timer is disabled.
                If TraMaruBatuTimer.Enabled = True Then Exit Sub
                adr = pos.Y
                ' The three answer buttons share the Y band of Tra33QRect(0), and X then picks
                ' button 0, 1 or 2. A tap outside this band is tested against the replay button
                ' instead.
                If adr >= Tra33QRect(0).Y And adr <= Tra33QRect(0).Y + Tra33QRect(0).Height Then
                    adr = pos.X
                    '―――――――――――――いい―――――――――――――
                    If adr >= Tra33QRect(0).X And adr <= Tra33QRect(0).X + Tra33QRect(0).Width Then
                        ' Once TraTimeUpSW is set, the answer buttons do nothing.
                        If TraTimeUpSW = True Then Exit Sub

                        ' TraQaSW records which button was pressed, and Timer1 and the Se1 sound
                        ' are stopped before the answer is judged. These steps happen even when
                        ' TraQaBox holds neither mark.
                        TraQaSW(0) = True
                        Timer1.Enabled = False
                        Call StopSound(SoundBuffer.Se1)    ' メディア再生停止
                        ' TraQaBox(n) holds the mark for button n. "○" plays 6maru.wav and "×"
                        ' plays 7ng.wav, and either way TraMaruBatuTimer starts and the button
                        ' takes its ovr image. Any other value plays nothing, starts no timer and
                        ' does not redraw.
                        Select Case TraQaBox(0)
                            Case "○"
                                Call PlaySound(SEWavFolderStr & "6maru.wav", SoundBuffer.Se1, False)
                                ' Starting this timer is what makes the guards above reject
                                ' further taps in mode 43.
                                TraMaruBatuTimer.Enabled = True     '20121010
                                Tra33QBMP(0) = My.Resources._3_3_1_Abutton_ovr

                                Me.Invalidate()    ' 再描画

                            Case "×"
                                Call PlaySound(SEWavFolderStr & "7ng.wav", SoundBuffer.Se1, False)
                                TraMaruBatuTimer.Enabled = True     '20121010
                                Tra33QBMP(0) = My.Resources._3_3_1_Abutton_ovr
                                Me.Invalidate()    ' 再描画

                        End Select

                        '―――――――――――わるい――――――――――――
                    ElseIf adr >= Tra33QRect(1).X And adr <= Tra33QRect(1).X + Tra33QRect(1).Width Then
                        If TraTimeUpSW = True Then Exit Sub

                        ' Button 1 follows the same steps as button 0, using TraQaSW(1),
                        ' TraQaBox(1) and Tra33QBMP(1).
                        TraQaSW(1) = True
                        Timer1.Enabled = False
                        Call StopSound(SoundBuffer.Se1)    ' メディア再生停止
                        Select Case TraQaBox(1)

                            Case "○"
                                Call PlaySound(SEWavFolderStr & "6maru.wav", SoundBuffer.Se1, False)
                                TraMaruBatuTimer.Enabled = True
                                Tra33QBMP(1) = My.Resources._3_3_1_Abutton_ovr
                                Me.Invalidate()    ' 再描画

                            Case "×"
                                Call PlaySound(SEWavFolderStr & "7ng.wav", SoundBuffer.Se1, False)
                                TraMaruBatuTimer.Enabled = True     '20121010
                                Tra33QBMP(1) = My.Resources._3_3_1_Abutton_ovr
                                Me.Invalidate()    ' 再描画
                        End Select

                        '―――――――――――つまらない――――――――――――
                    ElseIf adr >= Tra33QRect(2).X And adr <= Tra33QRect(2).X + Tra33QRect(2).Width Then
                        If TraTimeUpSW = True Then Exit Sub
                        ' Button 2 follows the same steps using index 2.
                        TraQaSW(2) = True
                        Timer1.Enabled = False
                        Call StopSound(SoundBuffer.Se1)    ' メディア再生停止
                        Select Case TraQaBox(2)
                            Case "○"
                                Call PlaySound(SEWavFolderStr & "6maru.wav", SoundBuffer.Se1, False)
                                TraMaruBatuTimer.Enabled = True     '20121010
                                Tra33QBMP(2) = My.Resources._3_3_1_Abutton_ovr

                                Me.Invalidate()    ' 再描画

                            Case "×"
                                Call PlaySound(SEWavFolderStr & "7ng.wav", SoundBuffer.Se1, False)
                                TraMaruBatuTimer.Enabled = True     '20121010
                                Tra33QBMP(2) = My.Resources._3_3_1_Abutton_ovr
                                Me.Invalidate()    ' 再描画

                        End Select

                    End If
                    '―――――――――――再生――――――――――――
                ElseIf adr >= Tra33ReplayRect.Y And adr <= Tra33ReplayRect.Y + Tra33ReplayRect.Height Then
                    adr = pos.X
                    If adr >= Tra33ReplayRect.X And adr <= Tra33ReplayRect.X + Tra33ReplayRect.Width Then
                        ' In AxWindowsMediaPlayer, playState 9 is Transitioning, 10 is Ready and 3
                        ' is Playing. Replay is refused in those states and while the answer
                        ' result timer runs, so it never restarts a voice that is still loading or
                        ' playing.
                        If AxWindowsMediaPlayer1.playState = 9 Then Exit Sub    ' 読み込み状態
                        If AxWindowsMediaPlayer1.playState = 10 Then Exit Sub    ' 準備完了


                        If AxWindowsMediaPlayer1.playState = 3 Then Exit Sub  ' 再生中の場合　おわり
                        If TraMaruBatuTimer.Enabled = True Then Exit Sub     ' 20121010 タイマーが動作中(IE以降だは無視する)
                        ' TraVoiceTmp is the same path the return button in mode 442 plays. The
                        ' URL is set, played and stopped at once, then rewound to position 0, so
                        ' the final play call starts from the beginning.
                        AxWindowsMediaPlayer1.URL = TraVoiceTmp
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        AxWindowsMediaPlayer1.Ctlcontrols.stop()

                        ' TraTrackValue is zeroed before TraPichcont runs, the same order the mode
                        ' 442 video buttons use.
                        TraTrackValue = 0                   ' 再生位置の初期化
                        Call TraPichcont()  ' スライドバーの操作

                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0   ' 位置の初期化
                        ' gCurWMPMaxVolume is overwritten with 100 on every playback start and
                        ' then passed to frmVolume.SetMediaPlayerVolume, so a lower value stored
                        ' there earlier does not survive a replay.
                        gCurWMPMaxVolume = 100  '
                        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)         ' WMP:音量の設定（上限）
                        ' This routine sets the wait cursor here but never restores it.
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生
                    End If
                    '2012.11.20 フロー制御追加 =====================================

                End If

                'ローカル説明クリック:441へ
                '****************************************************************************************************
            Case "44"
                '=== 20121127 修正 タッチの可動範囲を指定
                adr = pos.Y
                If adr >= Tra34VoiceCochRect.Y And adr <= Tra34VoiceCochRect.Y + Tra34VoiceCochRect.Height Then
                    adr = pos.X
                    If adr >= Tra34VoiceCochRect.X And adr <= Tra34VoiceCochRect.X + Tra34VoiceCochRect.Width Then

                        ' Only the voice-coach rectangle responds in mode 44. The switch to 441
                        ' sets TraPlaySW after ModeSet441, which keeps mode 43 answer and replay
                        ' taps blocked until the flag is cleared.
                        TraMode = "441"
                        Call ModeSet441() '045　画面セットアップ(解説ボクシング)
                        TraPlaySW = True    ' タッチ再生モード

                    End If
                End If

                '各音声クリック:■
                '****************************************************************************************************
            Case "441"
                '20121025追加
                '=== 20121127 修正 タッチの可動範囲を指定
                adr = pos.Y
                ' The six voice buttons share the Y band of Tra341playMRect(0). In X order they
                ' are M0, F0, M1, F1, M2 and F2, each playing the matching Tra341VoiceM or
                ' Tra341VoiceF entry. A tap outside the band is tested against the visual-coach
                ' button.
                If adr >= Tra341playMRect(0).Y And adr <= Tra341playMRect(0).Y + Tra341playMRect(0).Height Then '855<900<955
                    adr = pos.X
                    If adr >= Tra341playMRect(0).X And adr <= Tra341playMRect(0).X + Tra341playMRect(0).Width Then


                        '201140828 対策

                        If AxWindowsMediaPlayer1.playState = 9 Then Exit Sub    ' 読み込み状態
                        ' This is the same playState guard as the replay button. A tap while the
                        ' player is loading or playing leaves through Exit Sub, which also skips
                        ' the redraw at the end of this mode.
                        If AxWindowsMediaPlayer1.playState = 10 Then Exit Sub    ' 準備完了
                        If AxWindowsMediaPlayer1.playState = 3 Then Exit Sub  ' 再生中の場合　おわり

                        ' Each voice button runs the same sequence: set the URL, play and stop,
                        ' call TraPichcont, rewind to 0, force volume 100, show the wait cursor,
                        ' play, and set TraDspWait to 14.
                        AxWindowsMediaPlayer1.URL = Tra341VoiceM(0)                       ' パスの代入
                        AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生
                        '======================200909改造
                        AxWindowsMediaPlayer1.Ctlcontrols.stop()
                        TraPichcont()  ' スライドバーの操作
                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0   ' 位置の初期化
                        gCurWMPMaxVolume = 100  '
                        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)         ' WMP:音量の設定（上限）
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生
                        '======================200909改造
                        TraDspWait = 14                     ' ｳｪｲﾄ（）
                        '================================================

                    ElseIf adr >= Tra341playFRect(0).X And adr <= Tra341playFRect(0).X + Tra341playFRect(0).Width Then

                        '201140828 対策
                        If AxWindowsMediaPlayer1.playState = 9 Then Exit Sub    ' 読み込み状態
                        If AxWindowsMediaPlayer1.playState = 10 Then Exit Sub    ' 準備完了
                        If AxWindowsMediaPlayer1.playState = 3 Then Exit Sub  ' 再生中の場合　おわり

                        ' F0 differs from M0 only in reading Tra341VoiceF(0).
                        AxWindowsMediaPlayer1.URL = Tra341VoiceF(0)                     ' パスの代入
                        AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生
                        '======================200909改造
                        AxWindowsMediaPlayer1.Ctlcontrols.stop()
                        TraPichcont()  ' スライドバーの操作
                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0   ' 位置の初期化
                        gCurWMPMaxVolume = 100  '
                        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)         ' WMP:音量の設定（上限）
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生
                        '======================200909改造
                        TraDspWait = 14                     ' ｳｪｲﾄ（）
                        '================================================


                    ElseIf adr >= Tra341playMRect(1).X And adr <= Tra341playMRect(1).X + Tra341playMRect(1).Width Then
                        '201140828 対策
                        If AxWindowsMediaPlayer1.playState = 9 Then Exit Sub    ' 読み込み状態
                        If AxWindowsMediaPlayer1.playState = 10 Then Exit Sub    ' 準備完了
                        If AxWindowsMediaPlayer1.playState = 3 Then Exit Sub  ' 再生中の場合　おわり

                        ' M1 and F1, then M2 and F2, follow in X order with indexes 1 and 2 into
                        ' the same two arrays.
                        AxWindowsMediaPlayer1.URL = Tra341VoiceM(1)                      ' パスの代入
                        AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生
                        '======================200909改造
                        AxWindowsMediaPlayer1.Ctlcontrols.stop()
                        TraPichcont()  ' スライドバーの操作
                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0   ' 位置の初期化
                        gCurWMPMaxVolume = 100  '
                        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)         ' WMP:音量の設定（上限）
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生
                        '======================200909改造
                        TraDspWait = 14                     ' ｳｪｲﾄ（）
                        '================================================

                    ElseIf adr >= Tra341playFRect(1).X And adr <= Tra341playFRect(1).X + Tra341playFRect(1).Width Then
                        '201140828 対策
                        If AxWindowsMediaPlayer1.playState = 9 Then Exit Sub    ' 読み込み状態
                        If AxWindowsMediaPlayer1.playState = 10 Then Exit Sub    ' 準備完了
                        If AxWindowsMediaPlayer1.playState = 3 Then Exit Sub  ' 再生中の場合　おわり

                        AxWindowsMediaPlayer1.URL = Tra341VoiceF(1)                      ' パスの代入
                        AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生
                        '======================200909改造
                        AxWindowsMediaPlayer1.Ctlcontrols.stop()
                        TraPichcont()  ' スライドバーの操作
                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0   ' 位置の初期化
                        gCurWMPMaxVolume = 100  '
                        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)         ' WMP:音量の設定（上限）
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生
                        '======================200909改造
                        TraDspWait = 14                     ' ｳｪｲﾄ（）
                        '================================================

                    ElseIf adr >= Tra341playMRect(2).X And adr <= Tra341playMRect(2).X + Tra341playMRect(2).Width Then
                        '201140828 対策
                        If AxWindowsMediaPlayer1.playState = 9 Then Exit Sub    ' 読み込み状態
                        If AxWindowsMediaPlayer1.playState = 10 Then Exit Sub    ' 準備完了
                        If AxWindowsMediaPlayer1.playState = 3 Then Exit Sub  ' 再生中の場合　おわり

                        AxWindowsMediaPlayer1.URL = Tra341VoiceM(2)                      ' パスの代入
                        AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生
                        '======================200909改造
                        AxWindowsMediaPlayer1.Ctlcontrols.stop()
                        TraPichcont()  ' スライドバーの操作
                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0   ' 位置の初期化
                        gCurWMPMaxVolume = 100  '
                        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)         ' WMP:音量の設定（上限）
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生
                        ' Every voice, replay-free list and coach playback start in this file
                        ' gives TraDspWait the same value, 14.
                        TraDspWait = 14                     ' ｳｪｲﾄ（）
                        '======================200909改造
                        '================================================
                    ElseIf adr >= Tra341playFRect(2).X And adr <= Tra341playFRect(2).X + Tra341playFRect(2).Width Then
                        '201140828 対策
                        If AxWindowsMediaPlayer1.playState = 9 Then Exit Sub    ' 読み込み状態
                        If AxWindowsMediaPlayer1.playState = 10 Then Exit Sub    ' 準備完了
                        If AxWindowsMediaPlayer1.playState = 3 Then Exit Sub  ' 再生中の場合　おわり

                        AxWindowsMediaPlayer1.URL = Tra341VoiceF(2)                      ' パスの代入
                        AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生
                        '======================200909改造
                        AxWindowsMediaPlayer1.Ctlcontrols.stop()
                        TraPichcont()  ' スライドバーの操作
                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0   ' 位置の初期化
                        gCurWMPMaxVolume = 100  '
                        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)         ' WMP:音量の設定（上限）
                        ' =====▼200911音声処理改造 ===
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生
                        TraDspWait = 14                     ' ｳｪｲﾄ（）
                        '======================200909改造
                        '================================================
                    End If
                    '2012.11.20 フロー制御追加 =====================================
                ElseIf adr >= Tra34visualcochRect.Y And adr <= Tra34visualcochRect.Y + Tra34visualcochRect.Height Then
                    adr = pos.X
                    If adr >= Tra34visualcochRect.X And adr <= Tra34visualcochRect.X + Tra34visualcochRect.Width Then
                        ' ========＝＝＝▼　201113フロー制御変更 ＝＝＝＝＝＝＝＝＝＝
                        Tra342PlayCnt = 0                       ' プレーカウンター　＝0
                        ' Entering mode 442 resets Tra342PlayCnt to 0 and leaves through Exit Sub,
                        ' so the redraw below is skipped and ModeSet442 is the last call on this
                        ' path.
                        TraMode = "442"
                        Call ModeSet442() '046　画面セットアップ(ビジュアル解説)
                        Exit Sub
                        ' ＝＝＝＝＝＝＝＝▲　201113フロー制御変更 ＝＝＝＝＝＝＝＝＝＝

                    End If
                End If
                ' This line is reached after any miss and after a voice playback start, so the
                ' screen is redrawn even when nothing was hit.
                Me.Invalidate()    ' 再描画

                '各録音クリック:■
                '****************************************************************************************************
            Case "442"
                ' This block runs on every release in mode 442, before any hit test. When
                ' Tra342PlogON is set, playback resumes from TraPlogValue, Tra342PlaySW becomes
                ' True and Timer1 restarts.
                If Tra342PlogON = True Then
                    Tra342PlogON = False
                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = TraPlogValue   ' 位置の初期化
                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                    Tra342PlaySW = True
                    Timer1.Enabled = True
                End If

                adr = pos.X
                ' The return button is tested X first, then Y. It stops the video path by pausing,
                ' clearing Tra342PlaySW, turning Timer1 off and zeroing the count. It then goes
                ' back to mode 43 and hides the player, then plays 4que.wav before restarting
                ' TraVoiceTmp.
                If adr >= Tra342ReturnRect.X And adr <= Tra342ReturnRect.X + Tra342ReturnRect.Width Then
                    adr = pos.Y
                    If adr >= Tra342ReturnRect.Y And adr <= Tra342ReturnRect.Y + Tra342ReturnRect.Height Then

                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False)
                        TravideoPlayBmp = My.Resources._3_4_2_videoPlay
                        AxWindowsMediaPlayer1.Ctlcontrols.pause()   ' ムービー一時停止
                        Tra342PlaySW = False    '20121024追加
                        Timer1.Enabled = False  '20121024追加
                        Tra342PlayCnt = 0   ' プレーカウンター　＝0
                        TraMode = "43"
                        ' The player is hidden before ModeSet43 rebuilds the question screen.
                        AxWindowsMediaPlayer1.Visible = False ' normal
                        Call ModeSet43() ' 048　画面セットアップ(ビジュアル解説)
                        Call PlaySound(SEWavFolderStr & "4que.wav", SoundBuffer.Se1, False)
                        TraTrackValue = 0                   ' 再生位置の初期化
                        Call TraPichcont()  ' スライドバーの操作

                        ' On this path the position is rewound before the URL is assigned, and
                        ' there is no play-then-stop step: the voice starts directly from the new
                        ' URL.
                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0   ' 位置の初期化
                        gCurWMPMaxVolume = 100  '
                        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)         ' WMP:音量の設定（上限）
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        AxWindowsMediaPlayer1.URL = TraVoiceTmp                       ' パスの代入(上で読込済み)
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub

                    End If
                End If
                adr = pos.X
                If adr >= TraVideoPlayRect.X And adr <= TraVideoPlayRect.X + TraVideoPlayRect.Width Then
                    adr = pos.Y
                    If adr >= TraVideoPlayRect.Y And adr <= TraVideoPlayRect.Y + TraVideoPlayRect.Height Then

                        ' Tra342PlaySW decides the toggle. False starts playback, shows the pause
                        ' image and enables Timer1. True pauses, shows the play image and disables
                        ' Timer1. Both cases clear Tra342PlogON, redraw and leave.
                        Select Case Tra342PlaySW
                            Case False
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False)
                                TravideoPlayBmp = My.Resources._3_4_2_videoPause
                                AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生
                                Timer1.Enabled = True
                                Tra342PlaySW = True
                                Tra342PlogON = False
                                Me.Invalidate()    ' 再描画
                                Exit Sub
                            Case True
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False)
                                TravideoPlayBmp = My.Resources._3_4_2_videoPlay
                                AxWindowsMediaPlayer1.Ctlcontrols.pause()   ' ムービー一時停止
                                Tra342PlaySW = False
                                Timer1.Enabled = False
                                Me.Invalidate()    ' 再描画
                                Tra342PlogON = False
                                Exit Sub
                        End Select

                    End If
                End If
                adr = pos.X
                ' The three video buttons share the X range of Tra342PlayRect(0). Y picks video 0,
                ' 1 or 2 from Tra342VideoStr, and Tra342PlayCnt records which one was started.
                If adr >= Tra342PlayRect(0).X And adr <= Tra342PlayRect(0).X + Tra342PlayRect(0).Width Then
                    adr = pos.Y
                    If adr >= Tra342PlayRect(0).Y And adr <= Tra342PlayRect(0).Y + Tra342PlayRect(0).Height Then
                        TraTrackValue = 0                   ' 再生位置の初期化
                        Call TraPichcont()  ' スライドバーの操作
                        ' The player is hidden while a video starts, and the play/pause button
                        ' switches to its pause image because Tra342PlaySW becomes True.
                        AxWindowsMediaPlayer1.Visible = False                                   'Ver3 20120924
                        Tra342PlaySW = True
                        TravideoPlayBmp = My.Resources._3_4_2_videoPause
                        Tra342PlayBmp(0) = My.Resources._3_4_2_PlayButton_Play
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                        Timer1.Enabled = True
                        Tra342PlayCnt = 0
                        ' For video 0, Timer1 and the count are set before the URL, while videos 1
                        ' and 2 set them after play starts. The state left behind is the same
                        ' either way.
                        AxWindowsMediaPlayer1.URL = Tra342VideoStr(0)
                        AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生
                    ElseIf adr >= Tra342PlayRect(1).Y And adr <= Tra342PlayRect(1).Y + Tra342PlayRect(1).Height Then
                        TraTrackValue = 0                   ' 再生位置の初期化
                        Call TraPichcont()  ' スライドバーの操作
                        AxWindowsMediaPlayer1.Visible = False                               'Ver3 20120924
                        Tra342PlaySW = True
                        TravideoPlayBmp = My.Resources._3_4_2_videoPause
                        Tra342PlayBmp(1) = My.Resources._3_4_2_PlayButton_Play
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        AxWindowsMediaPlayer1.URL = Tra342VideoStr(1)
                        AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生

                        Timer1.Enabled = True
                        Tra342PlayCnt = 1
                    ElseIf adr >= Tra342PlayRect(2).Y And adr <= Tra342PlayRect(2).Y + Tra342PlayRect(2).Height Then
                        ' The third video is refused when Tra33qTaku is 2, before any state
                        ' changes.
                        If Tra33qTaku = 2 Then Exit Sub
                        TraTrackValue = 0                   ' 再生位置の初期化
                        Call TraPichcont()  ' スライドバーの操作
                        AxWindowsMediaPlayer1.Visible = False                               'Ver3 20120924
                        Tra342PlaySW = True
                        TravideoPlayBmp = My.Resources._3_4_2_videoPause
                        Tra342PlayBmp(2) = My.Resources._3_4_2_PlayButton_Play
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        AxWindowsMediaPlayer1.URL = Tra342VideoStr(2)
                        AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生
                        Timer1.Enabled = True
                        Tra342PlayCnt = 2

                    End If
                End If

                ' This line is reached after a video button start or a miss, because the return
                ' and toggle buttons have already left through Exit Sub.
                Me.Invalidate()    ' 再描画

                ' 解答一覧:48へ
                '**************************************************************
            Case "45"
                adr = pos.Y
                ' Retry and Next share the Y band of Tra35ReTryRect, and X picks Retry
                ' (Tra35ReTryRect) or Next (Tra35NextTryRect). A tap in neither falls through to
                ' the menu buttons and then to the list.
                If adr >= Tra35ReTryRect.Y And adr <= Tra35ReTryRect.Y + Tra35ReTryRect.Height Then
                    adr = pos.X
                    If adr >= Tra35ReTryRect.X And adr <= Tra35ReTryRect.X + Tra35ReTryRect.Width Then
                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False)

                        ' CheckCongratulations runs on each of the four buttons that leave mode
                        ' 45, always before the next screen is prepared.
                        Call CheckCongratulations()                                                     ' === 20130209 追加 コングラ完・未完チェック
                        ' ==========▼ 201011　リピート方式変更のため制御追加 ==========

                        Timer1.Enabled = False  ' === 2011向タイマー停止


                        TraMode = "43"
                        ' Tra33qcnt is reset to 0 on every exit from mode 45, so the next run
                        ' starts its question counter from 0.
                        Tra33qcnt = 0       ' 問題連番初期値　もう一度が押されたときの処理の区別のため
                        ' Retry reloads the same level. Category 3 uses DB43_5set; otherwise
                        ' TraClassInt 1 uses DB43Tset and any other class uses DB43Kset.
                        ' TraMaruNoInt is left unchanged.
                        If TraCategoryInt = 3 Then
                            Call DB43_5set()
                        ElseIf TraClassInt = 1 Then
                            Call DB43Tset()             ' 101関数をコールし問題を作成(問題数に合わせて)
                        Else
                            Call DB43Kset()             ' 101関数をコールし問題を作成(問題数に合わせて)
                        End If


                        ' This clearing reads Tra33syutudaiMax after the reload call, and with a
                        ' value of 0 the loop does not run (0 To -1). Retry then calls only
                        ' ModeSet43_Next, not ModeSet43.
                        For i = 0 To Tra33syutudaiMax - 1
                            TraSeiHiBox(i) = ""         ' 正解表示のクリア
                        Next

                        Call ModeSet43_Next()
                        Exit Sub

                    ElseIf adr >= Tra35NextTryRect.X And adr <= Tra35NextTryRect.X + Tra35NextTryRect.Width Then     ' ★次の問題
                        ' Next is refused at level 3, before the congratulations check and the
                        ' click sound.
                        If TraMaruNoInt = 3 Then Exit Sub                                   ' === 20011 定義を入れる

                        ' === 2010.10.02 追加
                        Call CheckCongratulations()                                                     ' === 20130209 追加 コングラ完・未完チェック
                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False)
                        Timer1.Enabled = False  ' === 2011向タイマー停止
                        ' Category 3 does not advance the level. It clears TraSeiHiBox(0) to
                        ' TraSeiHiBox(9), which needs the array to hold at least ten entries, and
                        ' reloads through DB43_5set.
                        If TraCategoryInt = 3 Then
                            TraMode = "43"
                            Tra33qcnt = 0       ' 問題連番初期値　もう一度が押されたときの処理の区別のため
                            For i = 0 To 9
                                TraSeiHiBox(i) = ""         ' 正解表示のクリア
                            Next
                            Call DB43_5set()
                            Call ModeSet43_Next()
                            Exit Sub
                        Else

                            ' Other categories move one level up and clamp at 3, so level 1
                            ' becomes 2 and level 2 becomes 3. Because level 3 was refused above,
                            ' the clamp acts only when TraMaruNoInt was already above 3; for
                            ' example, 5 becomes 6 and is then set to 3.
                            TraMaruNoInt = TraMaruNoInt + 1
                            If TraMaruNoInt > 3 Then
                                TraMaruNoInt = 3

                            End If
                            TraMode = "43"
                            Tra33qcnt = 0       ' 問題連番初期値　もう一度が押されたときの処理の区別のため
                            ' The reload runs after the level change, with DB43Tset for class 1
                            ' and DB43Kset otherwise.
                            Select Case TraClassInt
                                Case 1
                                    Call DB43Tset()             ' 101関数をコールし問題を作成(問題数に合わせて)
                                Case Else
                                    Call DB43Kset()             ' 101関数をコールし問題を作成(問題数に合わせて)
                            End Select

                            ' Like the category 3 path, this clears a fixed ten entries rather
                            ' than Tra33syutudaiMax entries.
                            For i = 0 To 9
                                TraSeiHiBox(i) = ""         ' 正解表示のクリア
                            Next
                            Call ModeSet43_Next()
                            Exit Sub
                        End If
                    End If
                End If

                adr = pos.X
                ' The two menu buttons share the X range of Tra35toKisomenuRect. Y picks mode 21
                ' with ModeSet21 or mode 41 with ModeSet41, and both leave through Exit Sub.
                If adr >= Tra35toKisomenuRect.X And adr <= Tra35toKisomenuRect.X + Tra35toKisomenuRect.Width Then
                    adr = pos.Y
                    If adr >= Tra35toKisomenuRect.Y And adr <= Tra35toKisomenuRect.Y + Tra35toKisomenuRect.Height Then
                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False)
                        Tra33qcnt = 0       ' 問題連番初期値    もう一度が押されたときの処理の区別のため
                        Call CheckCongratulations()                                                         ' === 20130209 追加 コングラ完・未完チェック
                        TraMode = "21"
                        Call ModeSet21() ' 画面セットアップ(基礎文法単元選択)
                        Exit Sub
                    ElseIf adr >= Tra35toBoinmenuRect.Y And adr <= Tra35toBoinmenuRect.Y + Tra35toBoinmenuRect.Height Then
                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False)
                        Call CheckCongratulations()                                                         ' === 20130209 追加 コングラ完・未完チェック
                        Tra33qcnt = 0                                               ' もう一度が押されたときの処理の区別のため
                        TraMode = "41"
                        Call ModeSet41() ' 画面セットアップ(基礎語彙単元選択)
                        Exit Sub
                    End If

                End If


                ' Each row j of the answer list has voice, video and folder icons. Rows are tested
                ' in order from 0, and the first matching voice or video action leaves the
                ' routine, while the folder action lets the loop continue.
                For j = 0 To Tra33syutudaiMax - 1
                    adr = pos.Y

                    '===== ▼ 20120704 変更 問題リスト一覧タッチ範囲(スクロール分も含む)　==================
                    If adr < TraSclFormRect.Y Then Exit Sub
                    ' A release above TraSclFormRect.Y, or more than 270 below it, leaves at j =
                    ' 0. So for a non-empty list, the scroll handling and redraw after the loop
                    ' run only for releases inside this band.
                    If adr > TraSclFormRect.Y + 270 Then Exit Sub
                    ' Row Y ranges move with the scroll offset TraSclBarPos.Y. For example, an
                    ' icon at Y 100 that is 40 high, with an offset of -60, is hit from 40 to 80.
                    If adr >= Tra35VoiceIconRect(j).Y + TraSclBarPos.Y And adr <= Tra35VoiceIconRect(j).Y + Tra35VoiceIconRect(j).Height + TraSclBarPos.Y Then
                        '======================================= ▲ 20120704 変更　==================
                        adr = pos.X
                        If adr >= Tra35VoiceIconRect(j).X And adr <= Tra35VoiceIconRect(j).X + Tra35VoiceIconRect(j).Width Then

                            ' === 2010.10.04 追加
                            If AxWindowsMediaPlayer1.playState = 9 Then Exit Sub    ' 読み込み状態
                            ' Voice icons use the same playState guard as the other voice buttons,
                            ' and they are also blocked while the answer result timer runs.
                            If AxWindowsMediaPlayer1.playState = 10 Then Exit Sub    ' 準備完了
                            If AxWindowsMediaPlayer1.playState = 3 Then Exit Sub  ' 再生中の場合　おわり
                            '============
                            If TraMaruBatuTimer.Enabled = True Then Exit Sub        ' === 20121010
                            TraPichcont()  ' スライドバーの操作
                            ' The voice column comes from TraClassInt and TraManSW, both set in
                            ' modes 41 and 42. Class 1 uses column 2 when TraManSW is True and
                            ' column 3 otherwise; other classes use columns 10 and 11.
                            Select Case TraClassInt
                                Case 1
                                    If TraManSW = True Then
                                        AxWindowsMediaPlayer1.URL = TraDB2str(j, 2, 0) ' パスの代入
                                        AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生
                                        AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0   ' 位置の初期化
                                        gCurWMPMaxVolume = 100  '
                                        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)         ' WMP:音量の設定（上限）
                                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                                        TraDspWait = 14                     ' ｳｪｲﾄ（）
                                        Exit Sub
                                    Else
                                        AxWindowsMediaPlayer1.URL = TraDB2str(j, 3, 0)                      ' パスの代入
                                        AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生
                                        AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0   ' 位置の初期化
                                        gCurWMPMaxVolume = 100  '
                                        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)         ' WMP:音量の設定（上限）
                                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                                        AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生
                                        TraDspWait = 14                     ' ｳｪｲﾄ（）
                                        Exit Sub
                                    End If
                                Case Else
                                    If TraManSW = True Then
                                        AxWindowsMediaPlayer1.URL = TraDB2str(j, 10, 0) ' パスの代入
                                        AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生
                                        AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0   ' 位置の初期化
                                        gCurWMPMaxVolume = 100  '
                                        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)         ' WMP:音量の設定（上限）
                                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                                        TraDspWait = 14                     ' ｳｪｲﾄ（）
                                        Exit Sub
                                    Else
                                        AxWindowsMediaPlayer1.URL = TraDB2str(j, 11, 0)                      ' パスの代入
                                        AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生
                                        AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0   ' 位置の初期化
                                        gCurWMPMaxVolume = 100  '
                                        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)         ' WMP:音量の設定（上限）
                                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                                        AxWindowsMediaPlayer1.Ctlcontrols.play()                        ' ムービー再生
                                        TraDspWait = 14                     ' ｳｪｲﾄ（）
                                        Exit Sub
                                    End If
                            End Select

                        ElseIf adr >= Tra35VideoIconRect(j).X And adr <= Tra35VideoIconRect(j).X + Tra35VideoIconRect(j).Width Then
                            ' === 20120815 変更
                            Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False)
                            ' Video targets come from column 13 of row j. Category 3 reads entries
                            ' 3, 4 and 2. Other categories add 4 to entry 0, so a stored "2" gives
                            ' 6, and then read entries 1 and 2. A non-numeric entry makes the
                            ' conversion throw.
                            If TraCategoryInt = 3 Then
                                TraCategoryInstance = CType(TraDB2str(j, 13, 3), Integer)    ' === 20120921 追加 文法用
                                TraMaruNoInstance = CType(TraDB2str(j, 13, 4), Integer)    ' === 20120921 追加 文法用
                                TraItemNoInstance = CType(TraDB2str(j, 13, 2), Integer)          ' ビデオ再生用
                            Else
                                TraCategoryInstance = TraDB2str(j, 13, 0) + 4      ' === 20120921
                                TraMaruNoInstance = CType(TraDB2str(j, 13, 1), Integer)          ' ビデオ再生用
                                TraItemNoInstance = CType(TraDB2str(j, 13, 2), Integer)          ' ビデオ再生用
                            End If

                            ' The player is paused and hidden before PopupScreen opens the Video
                            ' popup with "Tango". hPopupEvent then takes popupEventInstance, and
                            ' TraDspWait is set before leaving.
                            AxWindowsMediaPlayer1.Ctlcontrols.pause()
                            AxWindowsMediaPlayer1.Visible = False ' normal
                            Dim videoForm As cutVideo = CType(PopupScreen(PopupType.Video, "Tango"), cutVideo)
                            hPopupEvent = popupEventInstance
                            TraDspWait = 14                     ' ｳｪｲﾄ（）
                            Exit Sub

                            ' =================
                        ElseIf adr >= Tra35MyFolderIconRect(j).X And adr <= Tra35MyFolderIconRect(j).X + Tra35MyFolderIconRect(j).Width Then

                            ' Rows in category 3 have no folder action, and a tap there does not
                            ' even play the click.
                            If TraCategoryInt = 3 Then         ' === 20121012 変更 音声ボタン ===
                                Exit Sub
                            End If

                            Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False)
                            Dim myfolder As userdb.structMyFolder
                            myfolder = New userdb.structMyFolder

                            ' The folder record uses group 0, detail 0 for class 1 and 1 for class
                            ' 2, and partNo 2. subPartNo, itemNo and no come from column 13
                            ' entries 0, 1 and 2 of row j, and type is 0 when TraManSW is True and
                            ' 1 otherwise.
                            myfolder.studyItemGroup = 0
                            Select Case TraClassInt ' 2;構文 1:単語
                                Case 1
                                    myfolder.studyItemDetail = 0 ' 単語 
                                Case 2
                                    myfolder.studyItemDetail = 1 ' 構文
                            End Select

                            myfolder.partNo = 2                         'PART4
                            myfolder.subPartNo = CType(TraDB2str(j, 13, 0), Integer)         ' Long
                            myfolder.itemNo = CType(TraDB2str(j, 13, 1), Integer)            ' キー値１
                            myfolder.no = CType(TraDB2str(j, 13, 2), Integer)           ' キー値２
                            If TraManSW = True Then
                                myfolder.type = 0 ' (1=Voice,2=Video, 0=Fixed)
                            Else
                                myfolder.type = 1 ' (1=Voice,2=Video, 0=Fixed)
                            End If


                            ' AddMyFolder is called only for class 1 or 2, and its result picks
                            ' the message: 1 means registered, 2 means already registered, and
                            ' anything else means the registration failed. Class 1 names the item
                            ' with column 4 of row j, class 2 with column 0.
                            Select Case TraClassInt
                                Case 1
                                    Dim result As Object = gUserDB.AddMyFolder(myfolder)
                                    If result = 1 Then
                                        MsgBox(TraDB2str(j, 4, 0) & vbNewLine & "をマイフォルダに登録しました", , TraDialogTitle)
                                    ElseIf result = 2 Then
                                        MsgBox(TraDB2str(j, 4, 0) & vbNewLine & "はすでに登録されています", , TraDialogTitle)
                                    Else
                                        MsgBox(TraDB2str(j, 4, 0) & vbNewLine & "の登録に失敗しました", , TraDialogTitle)
                                    End If
                                Case 2
                                    Dim result As Object = gUserDB.AddMyFolder(myfolder)
                                    If result = 1 Then
                                        MsgBox(TraDB2str(j, 0, 0) & vbNewLine & "をマイフォルダに登録しました", , TraDialogTitle)
                                    ElseIf result = 2 Then
                                        MsgBox(TraDB2str(j, 0, 0) & vbNewLine & "はすでに登録されています", , TraDialogTitle)
                                    Else
                                        MsgBox(TraDB2str(j, 0, 0) & vbNewLine & "の登録に失敗しました", , TraDialogTitle)
                                    End If
                            End Select


                        End If
                    End If
                Next
                ' ===== ▼ 20120704 リストボックス化  　==================

                If Tra33syutudaiMax > 6 Then
                    ' The scroll control is handled only when the list has more than six
                    ' questions, but TraSclBarOn is cleared on every release that reaches this
                    ' point.
                    Call TraScrollBerUpDownObj()
                End If
                TraSclBarOn = False

                ' ===== ▲ 20120704 リストボックス化 　==================
                Me.Invalidate()    ' 再描画

            Case "47"
                adr = pos.Y
                ' Only Tra37seisekiRect responds in mode 47. TraRirekiRootSW is cleared first,
                ' then TraCompretSW chooses between ChangePrevScreen and ALLComp_Hantei, and after
                ' ALLComp_Hantei the flag is reset to False.
                If adr >= Tra37seisekiRect.Y And adr <= Tra37seisekiRect.Y + Tra37seisekiRect.Height Then
                    adr = pos.X
                    If adr >= Tra37seisekiRect.X And adr <= Tra37seisekiRect.X + Tra37seisekiRect.Width Then
                        TraRirekiRootSW = False
                        If TraCompretSW = False Then
                            Call ChangePrevScreen() ' 2つ前の画面へ戻る
                        Else
                            Call ALLComp_Hantei()
                            TraCompretSW = False
                        End If
                        Exit Sub

                    End If
                End If
                ' This line is reached only on a miss, because a hit leaves through Exit Sub.
                Me.Invalidate()    ' 再描画
        End Select


    End Sub


End Class
