' Handles a mouse release on the 50-series training screens by reading the click point in pos and
' branching on the TraMode string. Mode 51 is the level list, 52 the start screen, 53 the question
' screen, 54 and 55 the end-of-round screens, and 57 the results button. Each branch hit-tests pos
' against rectangles held in shared fields, then changes images, flags and TraMode. It then calls
' the matching ModeSet routine, or DB53_10set, to rebuild that screen's data. Each move into mode
' 53 ends with ModeSet53_Next, after any DB53_10set call, so the question set is built before the
' first question is shown. Sound effects play through PlaySound on the Se1 buffer, and voices play
' through the embedded Windows Media Player control.
Imports WMPLib
Imports System.Math

Partial Public Class cntTraning
    Inherits UserControl


    ''' <summary>
    ''' Takes no parameters: every decision reads the click point from the shared pos field and the
    ''' current screen from TraMode, so pos must already hold the release position when this runs.
    ''' All hit tests use inclusive bounds, so a click exactly on a rectangle's right or bottom edge
    ''' still counts as inside.
    ''' </summary>
    Private Sub inSwichTra50_MouseUP()

        '説明：制御全般【mode】＝50が呼ばれる

        'make:2020/05/02


        Select Case TraMode

            '@@@@@@＠＠＠＠＠＠＠＠＠＠＠＠＠
            Case "51"

                '選択項目モードであれば、
                '50モードTOPへ

                '選択項目のレベル一覧(レベル１～レベル２)

                If pos.X >= Tra31ListRect(1).X And pos.X <= Tra31ListRect(1).X + Tra31ListRect(1).Width Then

                    '****************
                    '選択項目のレベル一覧(レベル１～２)
                    '****************

                    'レベル・項目

                    '単語レベル１
                    If pos.Y >= Tra31ListRect(1).Y And pos.Y <= Tra31ListRect(1).Y + Tra31ListRect(1).Height Then

                        '選択されたものと、選択されていないものを表示するため並び
                        'その為ボタンのイメージを変更する
                        If Tra51NowLvInt >= 0 Then
                            ' Buttons up to the highest unlocked level get the default image and
                            ' the rest get grey. For example, Tra51NowLvInt = 2 leaves buttons 1
                            ' to 3 in default and turns 4 and 5 grey. In this level 1 branch every
                            ' test runs through without returning, so level 1 is selected even
                            ' when the value is negative and all five buttons are grey.
                            Tra31ListBmp(1) = My.Resources._5_1_list_1_def
                        Else
                            Tra31ListBmp(1) = My.Resources._5_1_list_1_gry
                        End If
                        If Tra51NowLvInt >= 1 Then
                            Tra31ListBmp(2) = My.Resources._5_1_list_2_def
                        Else
                            Tra31ListBmp(2) = My.Resources._5_1_list_2_gry
                        End If
                        If Tra51NowLvInt >= 2 Then
                            Tra31ListBmp(3) = My.Resources._5_1_list_3_def
                        Else
                            Tra31ListBmp(3) = My.Resources._5_1_list_3_gry
                        End If
                        If Tra51NowLvInt >= 3 Then
                            Tra31ListBmp(4) = My.Resources._5_1_list_4_def
                        Else
                            Tra31ListBmp(4) = My.Resources._5_1_list_4_gry
                        End If
                        If Tra51NowLvInt >= 4 Then
                            Tra31ListBmp(5) = My.Resources._5_1_list_5_def
                        Else
                            Tra31ListBmp(5) = My.Resources._5_1_list_5_gry
                        End If

                        '選択されたものを－２範囲にセットする。
                        Tra31ListBmp(1) = My.Resources._5_1_list_1_ent
                        'その他現在選択中の場合、色違い画像を－３にセットする。
                        Tra31ListBmp(0) = My.Resources._5_1_list_1_def
                        'その他現在選択中の場合、色違い画像のサイズを取得し、-３にセットする。
                        Tra31ListRect(0).Width = Tra31ListBmp(0).Width
                        'レベル選択画面に表示されているレベル目次を切り替える。
                        Tra31subBMP(0) = My.Resources._5_1_Lv1_def

                        'レベルカテゴリ番号（第何位の項目選択された状態）
                        TraCategoryInt = 1

                        'レベルを変更する
                        'データ、項目を更新する
                        ModeSet51()

                        '強制的に再描画する & 現在の状況で再描画する
                        Invalidate()

                        ' By this point the chosen row carries its entered image, slot 0 holds a
                        ' default copy with Tra31ListRect(0) resized to its width, and ModeSet51
                        ' has rebuilt the list for category 1.
                        PlaySound(SEWavFolderStr & "1click1.wav", Module1.SoundBuffer.Se1, False, -1)


                        '単語レベル２
                    ElseIf pos.Y >= Tra31ListRect(2).Y And pos.Y <= Tra31ListRect(2).Y + Tra31ListRect(2).Height Then

                        '選択されたものと、選択されていないものを表示するため並び
                        'その為ボタンのイメージを変更する
                        If Tra51NowLvInt >= 0 Then
                            Tra31ListBmp(1) = My.Resources._5_1_list_1_def
                        Else
                            Tra31ListBmp(1) = My.Resources._5_1_list_1_gry
                        End If
                        If Tra51NowLvInt >= 1 Then
                            Tra31ListBmp(2) = My.Resources._5_1_list_2_def
                        Else
                            ' Level 2 is locked when Tra51NowLvInt is below 1. Buttons 2 to 5 turn
                            ' grey and the handler returns before the entered image,
                            ' TraCategoryInt or ModeSet51 are touched, so the previous selection
                            ' stays in force.
                            Tra31ListBmp(2) = My.Resources._5_1_list_2_gry
                            Tra31ListBmp(3) = My.Resources._5_1_list_3_gry
                            Tra31ListBmp(4) = My.Resources._5_1_list_4_gry
                            Tra31ListBmp(5) = My.Resources._5_1_list_5_gry
                            Exit Sub
                        End If
                        If Tra51NowLvInt >= 2 Then
                            Tra31ListBmp(3) = My.Resources._5_1_list_3_def
                        Else
                            Tra31ListBmp(3) = My.Resources._5_1_list_3_gry
                        End If
                        If Tra51NowLvInt >= 3 Then
                            Tra31ListBmp(4) = My.Resources._5_1_list_4_def
                        Else
                            Tra31ListBmp(4) = My.Resources._5_1_list_4_gry
                        End If
                        If Tra51NowLvInt >= 4 Then
                            Tra31ListBmp(5) = My.Resources._5_1_list_5_def
                        Else
                            Tra31ListBmp(5) = My.Resources._5_1_list_5_gry
                        End If

                        '選択されたものを－２範囲にセットする
                        Tra31ListBmp(2) = My.Resources._5_1_list_2_ent

                        '現在操作中の場合－３範囲にその他のレベルののイメージをセット
                        Tra31ListBmp(0) = My.Resources._5_1_list_2_def
                        '現在操作中の場合－３に入れたイメージの大きさを取得
                        Tra31ListRect(0).Width = Tra31ListBmp(0).Width

                        '現在操作中のレベル名をセット
                        Tra31subBMP(0) = My.Resources._5_1_Lv2_def

                        'レベルカテゴリ番号（第何位の項目選択された状態）
                        TraCategoryInt = 2

                        'レベル２の場合だけ
                        Tra31subStr(0) = "単語レベル２"

                        'レベルを変更する
                        'データ、項目を更新する
                        ModeSet51()

                        PlaySound(SEWavFolderStr & "1click1.wav", Module1.SoundBuffer.Se1, False, -1)

                        '会話文レベル３
                    ElseIf pos.Y >= Tra31ListRect(3).Y And pos.Y <= Tra31ListRect(3).Y + Tra31ListRect(3).Height Then

                        '選択されたものと、選択されていないものを表示するため並び
                        'その為ボタンのイメージを変更する
                        If Tra51NowLvInt >= 0 Then
                            Tra31ListBmp(1) = My.Resources._5_1_list_1_def
                        Else
                            Tra31ListBmp(1) = My.Resources._5_1_list_1_gry
                        End If
                        If Tra51NowLvInt >= 1 Then
                            Tra31ListBmp(2) = My.Resources._5_1_list_2_def
                        Else
                            Tra31ListBmp(2) = My.Resources._5_1_list_2_gry
                        End If
                        If Tra51NowLvInt >= 2 Then
                            Tra31ListBmp(3) = My.Resources._5_1_list_3_def
                        Else
                            ' Level 3 needs Tra51NowLvInt of at least 2. With a value of 1,
                            ' buttons 1 and 2 stay default, 3 to 5 go grey, and the click selects
                            ' nothing.
                            Tra31ListBmp(3) = My.Resources._5_1_list_3_gry
                            Tra31ListBmp(4) = My.Resources._5_1_list_4_gry
                            Tra31ListBmp(5) = My.Resources._5_1_list_5_gry
                            Exit Sub
                        End If
                        If Tra51NowLvInt >= 3 Then
                            Tra31ListBmp(4) = My.Resources._5_1_list_4_def
                        Else
                            Tra31ListBmp(4) = My.Resources._5_1_list_4_gry
                        End If
                        If Tra51NowLvInt >= 4 Then
                            Tra31ListBmp(5) = My.Resources._5_1_list_5_def
                        Else
                            Tra31ListBmp(5) = My.Resources._5_1_list_5_gry
                        End If

                        '選択されたものを－２範囲にセットする
                        Tra31ListBmp(3) = My.Resources._5_1_list_3_ent

                        '現在操作中の場合－３範囲にその他のレベルののイメージをセット
                        Tra31ListBmp(0) = My.Resources._5_1_list_3_def
                        '現在操作中の場合－３に入れたイメージの大きさを取得
                        Tra31ListRect(0).Width = Tra31ListBmp(0).Width

                        '現在操作中のレベル名をセット
                        Tra31subBMP(0) = My.Resources._5_1_Lv3_def

                        'レベルカテゴリ番号（第何位の項目選択された状態）
                        TraCategoryInt = 3

                        ' Levels 2 to 5 also write a caption into Tra31subStr(0) alongside the
                        ' level image placed in Tra31subBMP(0); the level 1 branch leaves that
                        ' caption as it was.
                        Tra31subStr(0) = "会話文レベル３"

                        'レベルを変更する
                        'データ、項目を更新する
                        ModeSet51()

                        PlaySound(SEWavFolderStr & "1click1.wav", Module1.SoundBuffer.Se1, False, -1)


                        '会話文レベル４
                    ElseIf pos.Y >= Tra31ListRect(4).Y And pos.Y <= Tra31ListRect(4).Y + Tra31ListRect(4).Height Then

                        '選択されたものと、選択されていないものを表示するため並び
                        'その為ボタンのイメージを変更する
                        If Tra51NowLvInt >= 0 Then
                            Tra31ListBmp(1) = My.Resources._5_1_list_1_def
                        Else
                            Tra31ListBmp(1) = My.Resources._5_1_list_1_gry
                        End If
                        If Tra51NowLvInt >= 1 Then
                            Tra31ListBmp(2) = My.Resources._5_1_list_2_def
                        Else
                            Tra31ListBmp(2) = My.Resources._5_1_list_2_gry
                        End If
                        If Tra51NowLvInt >= 2 Then
                            Tra31ListBmp(3) = My.Resources._5_1_list_3_def
                        Else
                            Tra31ListBmp(3) = My.Resources._5_1_list_3_gry
                        End If
                        If Tra51NowLvInt >= 3 Then
                            Tra31ListBmp(4) = My.Resources._5_1_list_4_def
                        Else
                            ' Level 4 needs Tra51NowLvInt of at least 3. With a value of 2,
                            ' buttons 1 to 3 are default, 4 and 5 are grey, and the handler stops
                            ' here without selecting.
                            Tra31ListBmp(4) = My.Resources._5_1_list_4_gry
                            Tra31ListBmp(5) = My.Resources._5_1_list_5_gry
                            Exit Sub
                        End If
                        If Tra51NowLvInt >= 4 Then
                            Tra31ListBmp(5) = My.Resources._5_1_list_5_def
                        Else
                            Tra31ListBmp(5) = My.Resources._5_1_list_5_gry
                        End If

                        '選択されたものを－２範囲にセットする
                        Tra31ListBmp(4) = My.Resources._5_1_list_4_ent

                        '現在操作中の場合－３範囲にその他のレベルののイメージをセット
                        Tra31ListBmp(0) = My.Resources._5_1_list_4_def
                        '現在操作中の場合－３に入れたイメージの大きさを取得
                        Tra31ListRect(0).Width = Tra31ListBmp(0).Width

                        '現在操作中のレベル名をセット
                        Tra31subBMP(0) = My.Resources._5_1_Lv4_def

                        'レベルカテゴリ番号（第何位の項目選択された状態）
                        TraCategoryInt = 4

                        Tra31subStr(0) = "会話文レベル４"

                        'レベルを変更する
                        'データ、項目を更新する
                        ModeSet51()

                        PlaySound(SEWavFolderStr & "1click1.wav", Module1.SoundBuffer.Se1, False, -1)

                        '会話文レベル５
                    ElseIf pos.Y >= Tra31ListRect(5).Y And pos.Y <= Tra31ListRect(5).Y + Tra31ListRect(5).Height Then

                        '選択されたものと、選択されていないものを表示するため並び
                        'その為ボタンのイメージを変更する
                        If Tra51NowLvInt >= 0 Then
                            Tra31ListBmp(1) = My.Resources._5_1_list_1_def
                        Else
                            Tra31ListBmp(1) = My.Resources._5_1_list_1_gry
                        End If
                        If Tra51NowLvInt >= 1 Then
                            Tra31ListBmp(2) = My.Resources._5_1_list_2_def
                        Else
                            Tra31ListBmp(2) = My.Resources._5_1_list_2_gry
                        End If
                        If Tra51NowLvInt >= 2 Then
                            Tra31ListBmp(3) = My.Resources._5_1_list_3_def
                        Else
                            Tra31ListBmp(3) = My.Resources._5_1_list_3_gry
                        End If
                        If Tra51NowLvInt >= 3 Then
                            Tra31ListBmp(4) = My.Resources._5_1_list_4_def
                        Else
                            Tra31ListBmp(4) = My.Resources._5_1_list_4_gry
                        End If
                        If Tra51NowLvInt >= 4 Then
                            Tra31ListBmp(5) = My.Resources._5_1_list_5_def
                        Else
                            ' Level 5 needs Tra51NowLvInt of at least 4. Only button 5 is left to
                            ' grey here, because buttons 1 to 4 have already been set above.
                            Tra31ListBmp(5) = My.Resources._5_1_list_5_gry
                            Exit Sub
                        End If

                        '選択されたものを－２範囲にセットする
                        Tra31ListBmp(5) = My.Resources._5_1_list_5_ent

                        '現在操作中の場合－３範囲にその他のレベルののイメージをセット
                        Tra31ListBmp(0) = My.Resources._5_1_list_5_def
                        '現在操作中の場合－３に入れたイメージの大きさを取得
                        Tra31ListRect(0).Width = Tra31ListBmp(0).Width

                        '現在操作中のレベル名をセット
                        Tra31subBMP(0) = My.Resources._5_1_Lv5_def

                        'レベルカテゴリ番号（第何位の項目選択された状態）
                        TraCategoryInt = 5

                        Tra31subStr(0) = "会話文レベル５"

                        'レベルを変更する
                        'データ、項目を更新する
                        ModeSet51()
                        PlaySound(SEWavFolderStr & "1click1.wav", Module1.SoundBuffer.Se1, False, -1)
                    End If

                ElseIf pos.X >= Tra31subRect(1).X And pos.X <= Tra31subRect(1).X + Tra31subRect(1).Width Then

                    'スタートボタン範囲内でクリック
                    If pos.Y >= Tra31subRect(1).Y And pos.Y <= Tra31subRect(1).Y + Tra31subRect(1).Height Then

                        ' The start button lies in the column of Tra31subRect(1) and is tested
                        ' only when the click missed the level list column. Pressing it fixes
                        ' TraClassInt and TraMaruNoInt to 1 and moves to mode 52, whose screen is
                        ' prepared by ModeSet52.
                        PlaySound(SEWavFolderStr & "1click1.wav", Module1.SoundBuffer.Se1, False, -1)

                        'レベル２の単語練習を選択してるはず
                        'もし間違っていたら操作確認
                        'トレーニングのクラスを単語レベル２にセット
                        TraClassInt = 1

                        'TraMaruNoInt表示については初期化時に１をセットする
                        '　しておく事が望ましい。
                        TraMaruNoInt = 1

                        '　52モードへ移行
                        TraMode = "52"

                        'レベルを変更する
                        'データ、項目を更新する
                        ModeSet52()
                    End If
                End If


                '@@@@@@＠＠＠＠＠＠＠＠＠＠＠＠＠
                '52は、もしすべての数の単語の数と終了している場合
                '会話文等が一問目の時や二問目と対応するように記録する必要性があります。
            Case "52"

                'スタートをクリ
                If pos.Y >= Tra322StartRect.Y And pos.Y <= Tra322StartRect.Y + Tra322StartRect.Height Then
                    ' The start button is tested on Y first, then on X. Only a hit inside both
                    ' returns early; any other click in mode 52 does nothing.
                    If pos.X >= Tra322StartRect.X And pos.X <= Tra322StartRect.X + Tra322StartRect.Width Then

                        PlaySound(SEWavFolderStr & "1click1.wav", Module1.SoundBuffer.Se1, False, -1)

                        '開始時刻を保存する
                        stDate = DateTime.Now

                        '砂時計
                        Cursor.Current = Cursors.WaitCursor

                        '初めに５３モードへ
                        TraMode = "53"

                        ' TraManSW is set only when a round begins from this start screen; the
                        ' retry and next-level paths in mode 55 leave it unchanged.
                        TraManSW = True

                        '問題作成(mode = 11) & 初期化
                        DB53_10set()

                        '53モードのスタート関数
                        ModeSet53_Next()

                        '初期化した段階で経過時間は０です。
                        '経過時間、内容１、２、３
                        '　　　　　　　　　　　　　経過時間振り分け配列の
                        '　　　　　　　　　　　　　内容は随時更新されます
                        '　　　　　　　　　　　　　経過時間、内容１、２、３

                        'もとに戻すカーソル
                        Cursor.Current = Cursors.Default

                        'ゲージ制御時間をMAXにセットする
                        TraRimtTimeInt = Tra33RimitTimeRect.Width

                        ' Setting TraRimtTimeInt to the pixel width of the gauge rectangle starts
                        ' the remaining-time value equal to the full drawn bar.
                        Exit Sub
                    End If
                End If


            ' On the question screen, clicks are dropped while TraPlaySW is set or
            ' TraMaruBatuTimer is running. This keeps a second answer from replacing the mark
            ' shown after the first.
            Case "53"
                '全体の問題数に達し、まるばつ表示中は反応なし
                If TraPlaySW Then
                    Exit Sub
                End If

                '全体の問題数に達し、まるばつ表示中は反応なし
                If TraMaruBatuTimer.Enabled Then
                    Exit Sub
                End If

                ' The three answer buttons share the vertical band of Tra33QRect(0) and are told
                ' apart by X. A click inside that band but outside all three X ranges does
                ' nothing.
                If pos.Y >= Tra33QRect(0).Y And pos.Y <= Tra33QRect(0).Y + Tra33QRect(0).Height Then

                    If pos.X >= Tra33QRect(0).X And pos.X <= Tra33QRect(0).X + Tra33QRect(0).Width Then

                        '時間切れで終了
                        If TraTimeUpSW = True Then
                            ' Once TraTimeUpSW is set, answer clicks are ignored and the question
                            ' state is left untouched.
                            Exit Sub
                        End If

                        'イメージを選択状態にする
                        TraQaSW(0) = True
                        ' Timer1 and any sound on the Se1 buffer are stopped before the result
                        ' sound is played on that same buffer.
                        Timer1.Enabled = False
                        StopSound(Module1.SoundBuffer.Se1)

                        '回答者が答えた回答と回答が正しいか
                        'チェックする。
                        Select Case TraQaBox(0)
                            ' TraQaBox(k) holds the mark for button k. A circle plays the correct
                            ' sound and a cross the wrong sound; both start TraMaruBatuTimer and
                            ' swap in the same pressed image. Any other value sets no timer, so
                            ' the guard above does not block a further answer.
                            Case "○"

                                PlaySound(SEWavFolderStr & "6maru.wav", Module1.SoundBuffer.Se1, False, -1)

                                '○×イメージの表示時間を作る
                                ' 白い正解（不正解）イメージは
                                'ダブルクリック・解答をチェック・○×正解不正
                                ' ボタン何度も押しているので
                                TraMaruBatuTimer.Enabled = True

                                ' The pressed image replaces the button bitmap, and Invalidate
                                ' shows it at once.
                                Tra33QBMP(0) = My.Resources._3_3_1_Abutton_ovr

                                Invalidate()

                            Case "×"
                                PlaySound(SEWavFolderStr & "7ng.wav", Module1.SoundBuffer.Se1, False, -1)

                                TraMaruBatuTimer.Enabled = True

                                Tra33QBMP(0) = My.Resources._3_3_1_Abutton_ovr

                                Invalidate()

                        End Select
                        ' The first button returns here; the other two fall through to the end of
                        ' the mode 53 case, where nothing else runs.
                        Exit Sub

                    ElseIf pos.X >= Tra33QRect(1).X And pos.X <= Tra33QRect(1).X + Tra33QRect(1).Width Then
                        '時間切れで終了
                        If TraTimeUpSW = True Then
                            Exit Sub
                        End If

                        'イメージを選択状態にする
                        TraQaSW(1) = True
                        Timer1.Enabled = False
                        StopSound(Module1.SoundBuffer.Se1)

                        '回答者が答えた回答と回答が正しいか
                        'チェックする。
                        Select Case TraQaBox(1)
                            ' Same check as the first button, applied to TraQaBox(1) and
                            ' Tra33QBMP(1).
                            Case "○"
                                PlaySound(SEWavFolderStr & "6maru.wav", Module1.SoundBuffer.Se1, False, -1)

                                '○×イメージの表示時間を作る
                                ' 白い正解（不正解）イメージは
                                'ダブルクリック・解答をチェック・○×正解不正
                                ' ボタン何度も押しているので
                                TraMaruBatuTimer.Enabled = True

                                Tra33QBMP(1) = My.Resources._3_3_1_Abutton_ovr
                                Invalidate()

                            Case "×"
                                PlaySound(SEWavFolderStr & "7ng.wav", Module1.SoundBuffer.Se1, False, -1)

                                TraMaruBatuTimer.Enabled = True

                                Tra33QBMP(1) = My.Resources._3_3_1_Abutton_ovr
                                Invalidate()

                        End Select

                    ElseIf pos.X >= Tra33QRect(2).X And pos.X <= Tra33QRect(2).X + Tra33QRect(2).Width Then
                        '時間切れで終了
                        If TraTimeUpSW = True Then
                            Exit Sub
                        End If

                        'イメージを選択状態にする
                        TraQaSW(2) = True
                        Timer1.Enabled = False
                        StopSound(Module1.SoundBuffer.Se1)

                        '回答者が答えた回答と回答が正しいか
                        'チェックする。
                        Select Case TraQaBox(2)
                            ' Same check again, for TraQaBox(2) and Tra33QBMP(2).
                            Case "○"
                                PlaySound(SEWavFolderStr & "6maru.wav", Module1.SoundBuffer.Se1, False, -1)

                                '○×イメージの表示時間を作る
                                ' 白い正解（不正解）イメージは
                                'ダブルクリック・解答をチェック・○×正解不正
                                ' ボタン何度も押しているので
                                TraMaruBatuTimer.Enabled = True

                                Tra33QBMP(2) = My.Resources._3_3_1_Abutton_ovr
                                Invalidate()

                            Case "×"
                                PlaySound(SEWavFolderStr & "7ng.wav", Module1.SoundBuffer.Se1, False, -1)

                                TraMaruBatuTimer.Enabled = True

                                Tra33QBMP(2) = My.Resources._3_3_1_Abutton_ovr
                                Invalidate()

                        End Select

                    End If

                ElseIf pos.Y >= Tra33ReplayRect.Y And pos.Y <= Tra33ReplayRect.Y + Tra33ReplayRect.Height Then

                    ' The replay button is tested only when the click lies outside the answer
                    ' band, because this is the ElseIf of that band test.
                    If pos.X >= Tra33ReplayRect.X And pos.X <= Tra33ReplayRect.X + Tra33ReplayRect.Width Then

                        ' Replay is refused while the player is transitioning, ready or already
                        ' playing, so a second click cannot restart a voice mid-play.
                        If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsTransitioning Then
                            '読み込み中
                            'アニメーション
                            '初期化中
                            Exit Sub
                        ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsReady Then
                            Exit Sub
                        ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                            '再生中
                            Exit Sub
                        End If

                        '正解表示中は押しても反応なし
                        If TraMaruBatuTimer.Enabled Then
                            Exit Sub
                        End If

                        '初期化
                        With AxWindowsMediaPlayer1
                            ' Setting URL and then calling play and stop loads TraVoiceTmp without
                            ' leaving it playing. This lets the track value, pitch and position be
                            ' set before the real play call below.
                            .URL = TraVoiceTmp
                            .Ctlcontrols.play()
                            .Ctlcontrols.stop()
                        End With

                        TraTrackValue = 0
                        TraPichcont()

                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0

                        'フォーム音量を再生するファイルに登録する
                        gCurWMPMaxVolume = 100
                        ' The player volume is forced to 100 through frmVolume before every
                        ' replay, whatever gCurWMPMaxVolume held before.
                        Call frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                        '砂時計
                        Cursor.Current = Cursors.WaitCursor

                        ' This handler does not restore the wait cursor set just above on this
                        ' path.
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                    End If

                End If

            ' On the end-of-round screen only the results button reacts. It sets TraPlaySW, which
            ' also makes mode 53 ignore answer clicks, and then hands over to CompreteHantei50.
            Case "54"

                If pos.Y >= Tra54toSeisekiRect.Y And pos.Y <= Tra54toSeisekiRect.Y + Tra54toSeisekiRect.Height Then

                    If pos.X >= Tra54toSeisekiRect.X And pos.X <= Tra54toSeisekiRect.X + Tra54toSeisekiRect.Width Then
                        PlaySound(SEWavFolderStr & "1click1.wav", Module1.SoundBuffer.Se1, False, -1)

                        TraPlaySW = True

                        Call CompreteHantei50()

                        Exit Sub
                    End If
                End If

            ' Mode 55 shows a next-level button when Tra55compretSW is set, and retry and next-try
            ' buttons when it is clear. The two menu buttons further down are tested in both cases
            ' whenever no earlier button returned.
            Case "55"

                If Tra55compretSW Then
                    If pos.Y >= Tra35ReTryRect.Y And pos.Y <= Tra55NextLvRect.Y + Tra55NextLvRect.Height Then
                        If pos.X >= Tra55NextLvRect.X And pos.X <= Tra55NextLvRect.X + Tra55NextLvRect.Width Then

                            PlaySound(SEWavFolderStr & "1click1.wav", Module1.SoundBuffer.Se1, False, -1)

                            ' CheckCongratulations runs before TraMode and the category change,
                            ' while the finished round's state is still in place.
                            CheckCongratulations()

                            '初期化
                            TraMode = "53"
                            'トレーニング録音回数
                            Tra33qcnt = 0

                            '終了した時点でレベルを変更し、次のレベルへ移行する
                            Select Case TraCategoryInt
                                ' The category advances one step, from 1 to 2 up to 4 to 5. At 5
                                ' no case matches, so the next round is built again at level 5.
                                Case 1
                                    TraCategoryInt = 2
                                Case 2
                                    TraCategoryInt = 3
                                Case 3
                                    TraCategoryInt = 4
                                Case 4
                                    TraCategoryInt = 5
                            End Select

                            'トレーニングデータの一覧へ
                            DB53_10set()

                            '53モードのスタート関数
                            ModeSet53_Next()

                            'トレーニングデータ全部
                            For i As Integer = 0 To 9
                                TraSeiHiBox(i) = ""
                            Next
                            Exit Sub
                        End If


                    End If
                Else
                    '不正解の場合
                    If pos.Y >= Tra35ReTryRect.Y And pos.Y <= Tra35ReTryRect.Y + Tra35ReTryRect.Height Then
                        If pos.X >= Tra35ReTryRect.X And pos.X <= Tra35ReTryRect.X + Tra35ReTryRect.Width Then
                            PlaySound(SEWavFolderStr & "1click1.wav", Module1.SoundBuffer.Se1, False, -1)

                            CheckCongratulations()

                            '初期化
                            TraMode = "53"
                            'トレーニング録音回数
                            Tra33qcnt = 0

                            ' TraSeiHiBox is blanked for indices 0 to 300, so the array must hold
                            ' at least 301 entries or this loop throws.
                            For i As Integer = 0 To 300
                                TraSeiHiBox(i) = ""
                            Next

                            ' Retry skips DB53_10set, so ModeSet53_Next restarts on the question
                            ' set already built, and the time gauge is then refilled to full
                            ' width.
                            Timer1.Enabled = False

                            'トレーニングデータの一覧へ
                            '不正解の場合は同じモードを繰り返す
                            ModeSet53_Next()


                            'ゲージ制御時間をMAXにセットする
                            TraRimtTimeInt = Tra33RimitTimeRect.Width

                            Exit Sub

                        ElseIf pos.X >= Tra35NextTryRect.X And pos.X <= Tra35NextTryRect.X + Tra35NextTryRect.Width Then


                            ' Next try rebuilds the question set with DB53_10set at the unchanged
                            ' TraCategoryInt before restarting, giving a fresh round at the same
                            ' level. Here CheckCongratulations runs before the click sound rather
                            ' than after it.
                            CheckCongratulations()

                            PlaySound(SEWavFolderStr & "1click1.wav", Module1.SoundBuffer.Se1, False, -1)

                            '初期化
                            TraMode = "53"
                            'トレーニング録音回数
                            Tra33qcnt = 0
                            For i As Integer = 0 To 300
                                TraSeiHiBox(i) = ""
                            Next

                            'トレーニングデータの一覧へ
                            DB53_10set()

                            Timer1.Enabled = False
                            'トレーニングデータの一覧へ
                            'さらにもう一度トレーニングする場合
                            ModeSet53_Next()

                            'ゲージ制御時間をMAXにセットする
                            TraRimtTimeInt = Tra33RimitTimeRect.Width

                            Exit Sub

                        End If
                    End If

                End If

                ' The two menu buttons share the X range of Tra35toKisomenuRect and differ only in
                ' Y.
                If pos.X >= Tra35toKisomenuRect.X And pos.X <= Tra35toKisomenuRect.X + Tra35toKisomenuRect.Width Then

                    If pos.Y >= Tra35toKisomenuRect.Y And pos.Y <= Tra35toKisomenuRect.Y + Tra35toKisomenuRect.Height Then

                        '▼キソメニュー
                        PlaySound(SEWavFolderStr & "1click1.wav", Module1.SoundBuffer.Se1, False, -1)

                        ' Going to the base menu resets the recording count, sets mode 21 and lets
                        ' ModeSet21 build that screen.
                        CheckCongratulations()


                        'トレーニング録音回数
                        Tra33qcnt = 0

                        '初期化
                        TraMode = "21"

                        'トレーニングデータの一覧へ
                        ModeSet21()

                        Exit Sub

                    ElseIf pos.Y >= Tra35toBoinmenuRect.Y And pos.Y <= Tra35toBoinmenuRect.Y + Tra35toBoinmenuRect.Height Then
                        '▼ボイトレメニュー
                        PlaySound(SEWavFolderStr & "1click1.wav", Module1.SoundBuffer.Se1, False, -1)

                        ' Going back to the level list resets the count, then re-enters mode 51
                        ' through ModeSet51.
                        CheckCongratulations()

                        'トレーニング録音回数
                        Tra33qcnt = 0

                        '初期化
                        TraMode = "51"


                        'トレーニングデータの一覧へ
                        ModeSet51()




                        Exit Sub

                    End If

                End If

                'レベルに関する一覧に対しての個別選択


                For i As Integer = 0 To Tra33syutudaiMax - 1

                    ' The list reacts only inside a 270-pixel band that starts at
                    ' TraSclFormRect.Y. Outside that band the whole handler returns, skipping the
                    ' scrollbar handling and the repaint below. These tests sit inside the loop,
                    ' so when Tra33syutudaiMax is 0 they never run.
                    If pos.Y < TraSclFormRect.Y Then Exit Sub
                    If pos.Y > TraSclFormRect.Y + 270 Then Exit Sub


                    ' Row rectangles are shifted by the scroll offset in TraSclBarPos.Y. For
                    ' example, a row stored at Y 40 with an offset of -60 is hit from Y -20 down
                    ' to -20 plus its height.
                    If pos.Y >= Tra35VoiceIconRect(i).Y + TraSclBarPos.Y And _
                        pos.Y <= Tra35VoiceIconRect(i).Y + Tra35VoiceIconRect(i).Height + TraSclBarPos.Y Then

                        If pos.X >= Tra35VoiceIconRect(i).X And pos.X <= Tra35VoiceIconRect(i).X + Tra35VoiceIconRect(i).Width Then

                            ' Same play-state guard as the replay button: no new voice starts
                            ' while one is loading, ready or playing.
                            If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsTransitioning Then
                                '読み込み中
                                'アニメーション
                                '初期化中
                                Exit Sub
                            ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsReady Then
                                Exit Sub
                            ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                                '再生中
                                Exit Sub
                            End If

                            TraPichcont()


                            ' Word levels 1 and 2 play the file path in column 2 of the row, and
                            ' levels 3 to 5 use column 10. Any other category plays nothing and
                            ' the loop goes on to the next row.
                            Select Case TraCategoryInt
                                Case 1, 2
                                    '　　英語の先に日本語が発せられるタイプのもの

                                    AxWindowsMediaPlayer1.URL = TraDB2str(i, 2, 0)
                                    ' Calling play and then stop loads the file, and the position
                                    ' is rewound to 0 before the real play.
                                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                                    AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0

                                    'フォーム音量を再生するファイルに登録する
                                    gCurWMPMaxVolume = 100
                                    Call frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                                    '砂時計
                                    Cursor.Current = Cursors.WaitCursor

                                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                                    ' TraDspWait is set once playback has started. The handler
                                    ' then returns without the scrollbar handling and the repaint
                                    ' below.
                                    TraDspWait = 14

                                    Exit Sub

                                Case 3, 4, 5

                                    AxWindowsMediaPlayer1.URL = TraDB2str(i, 10, 0)
                                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                                    AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0

                                    'フォーム音量を再生するファイルに登録する
                                    gCurWMPMaxVolume = 100
                                    Call frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                                    '砂時計
                                    Cursor.Current = Cursors.WaitCursor

                                    AxWindowsMediaPlayer1.Ctlcontrols.play()

                                    TraDspWait = 14

                                    Exit Sub

                            End Select

                        ElseIf pos.X >= Tra35MyFolderIconRect(i).X And pos.X <= Tra35MyFolderIconRect(i).X + Tra35MyFolderIconRect(i).Width Then

                            ' Clicking the row's folder icon builds a structMyFolder record from
                            ' that row and registers it through gUserDB.AddMyFolder.
                            PlaySound(SEWavFolderStr & "1click1.wav", Module1.SoundBuffer.Se1, False, -1)

                            'マイフォルダに登録する情報の作成
                            Dim fol As New userDB.structMyFolder
                            Dim retInt As Object

                            fol.studyItemGroup = 1    'アイテムグループ:1=トレーニング  ※2=反転学習

                            'トレーニングのレベル
                            'ひとつ識別IDとしてつかう
                            'トレーニング ※0=lv1  ※1=lv2 ...
                            'トレーニングで追加できる項目は、単語・会話
                            Select Case TraCategoryInt
                                ' studyItemDetail is 0 for level 1, 1 for level 2 and 2 for level
                                ' 3. For levels 4 and 5 it follows column 1 of the row, giving 2
                                ' or 3, and any other value leaves the field unassigned here.
                                Case 1
                                    fol.studyItemDetail = 0
                                    'レベル１ 単語
                                Case 2
                                    'レベル２ 単語
                                    fol.studyItemDetail = 1
                                Case 3
                                    fol.studyItemDetail = 2
                                Case 4
                                    Select Case TraDB2str(i, 1, 0)
                                        Case 2
                                            fol.studyItemDetail = 2
                                        Case 3
                                            fol.studyItemDetail = 3
                                    End Select
                                Case 5
                                    Select Case TraDB2str(i, 1, 0)
                                        Case 2
                                            fol.studyItemDetail = 2
                                        Case 3
                                            fol.studyItemDetail = 3
                                    End Select
                            End Select


                            'single_signpostDBへの問題表示用ポジション(0～29)
                            '50音のなかからその問題にどんな音をいれるか
                            'それをDBにいれるとき。
                            fol.partNo = TraDB2str(i, 13, 3)

                            'subPartNo : ３桁の０～４３の内容、文・の位置、大本となるIDになっている
                            '              言い換えれば、toiレベル１はあ行とか、
                            fol.subPartNo = TraDB2str(i, 13, 0)
                            fol.itemNo = -1    '常に-1

                            '上の大項目から、50音何かっていう段階になると
                            'そのID番号にはいる組み合わせを示すID
                            fol.no = TraDB2str(i, 13, 2)

                            ' partNo, subPartNo and no are taken from column 13 of the row, at
                            ' positions 3, 0 and 2. AddMyFolder returns 1 when the item was added
                            ' and 2 when it was already there; anything else is reported as a
                            ' failure. The message names the item by column 4 for word levels and
                            ' by column 0 for levels 3 to 5.
                            Select Case TraCategoryInt
                                Case 1, 2
                                    retInt = gUserDB.AddMyFolder(fol)
                                    If retInt = 1 Then
                                        MsgBox(TraDB2str(i, 4, 0) & vbCrLf & "をマイフォルダに登録しました", , TraDialogTitle)
                                    ElseIf retInt = 2 Then
                                        MsgBox(TraDB2str(i, 4, 0) & vbCrLf & "はすでに登録されています", , TraDialogTitle)
                                    Else
                                        MsgBox(TraDB2str(i, 4, 0) & vbCrLf & "の登録に失敗しました", , TraDialogTitle)
                                    End If

                                Case 3, 4, 5
                                    retInt = gUserDB.AddMyFolder(fol)
                                    If retInt = 1 Then
                                        MsgBox(TraDB2str(i, 0, 0) & vbCrLf & "をマイフォルダに登録しました", , TraDialogTitle)
                                    ElseIf retInt = 2 Then
                                        MsgBox(TraDB2str(i, 0, 0) & vbCrLf & "はすでに登録されています", , TraDialogTitle)
                                    Else
                                        MsgBox(TraDB2str(i, 0, 0) & vbCrLf & "の登録に失敗しました", , TraDialogTitle)
                                    End If

                            End Select


                        End If
                    End If
                Next

                ' More than five rows means the list scrolls, so TraScrollBerUpDownObj handles the
                ' release. A folder-icon click also reaches this point, because that path does not
                ' return.
                If Tra33syutudaiMax > 5 Then
                    TraScrollBerUpDownObj()
                End If

                ' Both flags are cleared on every release that gets this far in mode 55.
                TraSclBarOn = False
                TraReverOn = False

                Invalidate()


            ' When TraCompretSW is clear, the results button returns to the previous screen. When
            ' it is set, ALLComp_Hantei runs and the flag is then cleared. TraRirekiRootSW is
            ' reset in both cases.
            Case "57"

                If pos.Y >= Tra37seisekiRect.Y And pos.Y <= Tra37seisekiRect.Y + Tra37seisekiRect.Height Then

                    If pos.X >= Tra37seisekiRect.X And pos.X <= Tra37seisekiRect.X + Tra37seisekiRect.Width Then

                        TraRirekiRootSW = False

                        '正解・不正解が未確定時のみ
                        If Not TraCompretSW Then

                            '画面を前の画面に戻す
                            ChangePrevScreen()

                            Exit Sub

                        Else
                            '再度すべての問題をトレーニングする
                            ALLComp_Hantei()
                            ' Clearing TraCompretSW after ALLComp_Hantei means a second click on
                            ' this button takes the previous-screen path instead.
                            TraCompretSW = False
                            Exit Sub
                        End If

                    End If
                End If

                'SPACE範囲終了
                Invalidate()

        End Select


    End Sub


End Class
