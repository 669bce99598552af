Option Strict Off
Option Explicit On

Partial Public Class cntTraning
	Inherits System.Windows.Forms.UserControl

    '=== Mouse Up ======================================================================================

    '----------------------------------------------------------------
    ' [ヘッダー情報]
    '   処  理  名  : inSwichTra30_MouseUP
    '   処理機能概要: 3.0 制御部MouseUP
    '   備      考  :
    '----------------------------------------------------------------
    Private Sub inSwichTra30_MouseUP()

        ' 2.1 3.1 3.2
        ' 3.3
        ' 3.4.1 3.4.2
        ' 3.5


        Select Case TraMode

            '#========================#
            '#                        #
            '#       3.1 ｺｰｽ選択      #
            '#                        #
            '#========================#
            Case "31"


                ' === 科目リスト ===

                'マウスX座標切り出し
                With pos

                    '科目欄
                    If .X >= Tra31ListRect(2).X And .X <= Tra31ListRect(2).X + Tra31ListRect(2).Width Then

                        'マウスY座標位置での動作
                        With pos

                            '1.国語
                            If .Y >= Tra31ListRect(1).Y And .Y <= Tra31ListRect(1).Y + Tra31ListRect(1).Height Then
                                ' All five subject rows go back to their _def image first, so
                                ' after this branch only the clicked row shows its _ent image. For
                                ' example, clicking row 3 after row 1 returns row 1 to _def.
                                Tra31ListBmp(1) = My.Resources._3_1_list_1_def
                                Tra31ListBmp(2) = My.Resources._3_1_list_2_def
                                Tra31ListBmp(3) = My.Resources._3_1_list_3_def
                                Tra31ListBmp(4) = My.Resources._3_1_list_4_def
                                Tra31ListBmp(5) = My.Resources._3_1_list_5_def

                                ' Only the clicked row, here row 1, is switched to the _ent image,
                                ' after the reset above.
                                Tra31ListBmp(1) = My.Resources._3_1_list_1_ent

                                ' Slot 0 is separate from rows 1 to 5 and holds the _def image of
                                ' the chosen subject, so other drawing code can show the current
                                ' selection apart from the list.
                                Tra31ListBmp(0) = My.Resources._3_1_list_1_def
                                ' The width of rectangle 0 follows the width of the bitmap just
                                ' stored. Subjects with images of different widths therefore keep
                                ' a matching rectangle without any fixed sizes.
                                Tra31ListRect(0).Width = Tra31ListBmp(0).Width

                                ' TraCategoryInt stores the row number 1 to 5. Later branches test
                                ' it for the value 5 to pick DB33_5set, to use the special start
                                ' button on "32", and to block several buttons.
                                TraCategoryInt = 1

                                ' TraMode stays "31" here, so ModeSet31 rebuilds the same screen
                                ' with the new subject rather than moving on.
                                ModeSet31()

                                ' On the list rows the click sound plays after the state change;
                                ' on the numbered buttons below it plays before.
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ

                                '2.社会
                            ElseIf .Y >= Tra31ListRect(2).Y And .Y <= Tra31ListRect(2).Y + Tra31ListRect(2).Height Then
                                ' Same reset-then-highlight sequence as row 1, applied to row 2.
                                Tra31ListBmp(1) = My.Resources._3_1_list_1_def
                                Tra31ListBmp(2) = My.Resources._3_1_list_2_def
                                Tra31ListBmp(3) = My.Resources._3_1_list_3_def
                                Tra31ListBmp(4) = My.Resources._3_1_list_4_def
                                Tra31ListBmp(5) = My.Resources._3_1_list_5_def

                                ' Row 2 alone gets its _ent image.
                                Tra31ListBmp(2) = My.Resources._3_1_list_2_ent

                                ' Slot 0 takes row 2's _def image, and its rectangle width is
                                ' resized just below.
                                Tra31ListBmp(0) = My.Resources._3_1_list_2_def
                                Tra31ListRect(0).Width = Tra31ListBmp(0).Width

                                ' Subject 2 is recorded for the later data-loading and blocking
                                ' checks.
                                TraCategoryInt = 2

                                ' ModeSet31 redraws the subject-select screen; TraMode is
                                ' unchanged.
                                ModeSet31()

                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ

                                '3.算数
                            ElseIf .Y >= Tra31ListRect(3).Y And .Y <= Tra31ListRect(3).Y + Tra31ListRect(3).Height Then
                                ' Row 3 follows the same pattern: clear all highlights, then
                                ' highlight this row.
                                Tra31ListBmp(1) = My.Resources._3_1_list_1_def
                                Tra31ListBmp(2) = My.Resources._3_1_list_2_def
                                Tra31ListBmp(3) = My.Resources._3_1_list_3_def
                                Tra31ListBmp(4) = My.Resources._3_1_list_4_def
                                Tra31ListBmp(5) = My.Resources._3_1_list_5_def

                                ' Only row 3 shows _ent after this line.
                                Tra31ListBmp(3) = My.Resources._3_1_list_3_ent

                                Tra31ListBmp(0) = My.Resources._3_1_list_3_def
                                Tra31ListRect(0).Width = Tra31ListBmp(0).Width

                                ' Subject 3 is recorded; DB33Tset or DB33Kset is chosen later by
                                ' TraClassInt, not by this value.
                                TraCategoryInt = 3

                                ModeSet31()

                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ

                                '4.理科
                            ElseIf .Y >= Tra31ListRect(4).Y And .Y <= Tra31ListRect(4).Y + Tra31ListRect(4).Height Then
                                ' Row 4 repeats the pattern of clearing all five highlights first.
                                Tra31ListBmp(1) = My.Resources._3_1_list_1_def
                                Tra31ListBmp(2) = My.Resources._3_1_list_2_def
                                Tra31ListBmp(3) = My.Resources._3_1_list_3_def
                                Tra31ListBmp(4) = My.Resources._3_1_list_4_def
                                Tra31ListBmp(5) = My.Resources._3_1_list_5_def

                                ' Row 4 alone is highlighted.
                                Tra31ListBmp(4) = My.Resources._3_1_list_4_ent

                                Tra31ListBmp(0) = My.Resources._3_1_list_4_def
                                Tra31ListRect(0).Width = Tra31ListBmp(0).Width

                                ' Subject 4 is recorded for later screens.
                                TraCategoryInt = 4

                                ModeSet31()

                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ

                                '5.生活
                            ElseIf .Y >= Tra31ListRect(5).Y And .Y <= Tra31ListRect(5).Y + Tra31ListRect(5).Height Then
                                ' Row 5 repeats the reset, but it is the only row that also
                                ' changes the sub-button images below.
                                Tra31ListBmp(1) = My.Resources._3_1_list_1_def
                                Tra31ListBmp(2) = My.Resources._3_1_list_2_def
                                Tra31ListBmp(3) = My.Resources._3_1_list_3_def
                                Tra31ListBmp(4) = My.Resources._3_1_list_4_def
                                Tra31ListBmp(5) = My.Resources._3_1_list_5_def

                                ' Row 5 alone shows its _ent image.
                                Tra31ListBmp(5) = My.Resources._3_1_list_5_ent

                                Tra31ListBmp(0) = My.Resources._3_1_list_5_def
                                Tra31ListRect(0).Width = Tra31ListBmp(0).Width

                                ' Value 5 is the one later checks look for. It makes the second
                                ' and third buttons of each column return without action, and "32"
                                ' shows its special start button.
                                TraCategoryInt = 5

                                ' Only this row writes Tra31subBMP, setting slots 0 and 3 to the
                                ' _3_1_Fukubtn1_def image; the other rows leave those slots as
                                ' they were.
                                Tra31subBMP(0) = My.Resources._3_1_Fukubtn1_def
                                Tra31subBMP(3) = My.Resources._3_1_Fukubtn1_def

                                ' The screen is rebuilt after the sub-button images change, so
                                ' ModeSet31 sees the new images.
                                ModeSet31()

                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ

                            End If

                        End With

                        ' 壹・貳・参ボタン
                    ElseIf .X >= Tra31subRect(1).X And .X <= Tra31subRect(1).X + Tra31subRect(1).Width Then

                        'マウスY座標位置での動作
                        With pos

                            '壹
                            If .Y >= Tra31subRect(1).Y And .Y <= Tra31subRect(1).Y + Tra31subRect(1).Height Then
                                ' The first button column sets TraClassInt to 1, which later
                                ' selects DB33Tset and the voice columns 2 and 3; the second
                                ' column sets 2, which selects DB33Kset and columns 10 and 11.
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ
                                ' Class 1 here; TraMaruNoInt stores which of the three buttons in
                                ' the column was clicked, 1 for the top one.
                                TraClassInt = 1
                                TraMaruNoInt = 1
                                ' TraMode is set before ModeSet32 runs, so the new screen is
                                ' already current while it is built.
                                TraMode = "32"
                                ModeSet32()


                                '貳
                            ElseIf .Y >= Tra31subRect(2).Y And .Y <= Tra31subRect(2).Y + Tra31subRect(2).Height Then
                                ' When subject 5 is chosen, only the top button of each column
                                ' responds. Return leaves without a sound or a mode change.
                                If TraCategoryInt = 5 Then
                                    Return
                                Else
                                    ' For the other subjects, the middle button of column 1 starts
                                    ' class 1 at TraMaruNoInt 2.
                                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ
                                    TraClassInt = 1
                                    TraMaruNoInt = 2
                                    TraMode = "32"
                                    ModeSet32()
                                End If


                                '参
                            ElseIf .Y >= Tra31subRect(3).Y And .Y <= Tra31subRect(3).Y + Tra31subRect(3).Height Then
                                If TraCategoryInt = 5 Then
                                    Return
                                Else
                                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ
                                    TraClassInt = 1
                                    TraMaruNoInt = 3
                                    TraMode = "32"
                                    ModeSet32()
                                End If

                            End If

                        End With

                        ' 四・伍・陸ボタン
                    ElseIf .X >= Tra31subRect(4).X And .X <= Tra31subRect(4).X + Tra31subRect(4).Width Then

                        'マウスY座標位置での動作
                        With pos

                            '四
                            If .Y >= Tra31subRect(4).Y And .Y <= Tra31subRect(4).Y + Tra31subRect(4).Height Then
                                ' The second column mirrors the first, with TraClassInt set to 2.
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ
                                ' Class 2 makes the later start and retry code call DB33Kset
                                ' instead of DB33Tset.
                                TraClassInt = 2
                                TraMaruNoInt = 1
                                TraMode = "32"
                                ModeSet32()

                                '伍
                            ElseIf .Y >= Tra31subRect(5).Y And .Y <= Tra31subRect(5).Y + Tra31subRect(5).Height Then
                                ' Subject 5 blocks the middle button of column 2 as well.
                                If TraCategoryInt = 5 Then
                                    Return
                                Else
                                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ
                                    TraClassInt = 2
                                    TraMaruNoInt = 2
                                    TraMode = "32"
                                    ModeSet32()
                                End If

                                '陸
                            ElseIf .Y >= Tra31subRect(6).Y And .Y <= Tra31subRect(6).Y + Tra31subRect(6).Height Then
                                ' Subject 5 blocks the bottom button of column 2, matching the
                                ' first column.
                                If TraCategoryInt = 5 Then
                                    Return
                                Else
                                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ
                                    TraClassInt = 2
                                    TraMaruNoInt = 3
                                    TraMode = "32"
                                    ModeSet32()
                                End If

                            End If

                        End With

                    End If

                End With


                '#========================#
                '#                        #
                '#       3.2 問題選択     #
                '#                        #
                '#========================#
            Case "32"

                'special start button操作
                If TraCategoryInt = 5 Then


                    ' === 3.2.2 === 科目のスタートボタン ========================================================================================================

                    Tra322StartBMP = My.Resources._3_2_2_start_def

                    'マウスY座標位置での動作
                    With pos
                        ' Subject 5 uses its own start button. Its image is reset to _def on every
                        ' release in this mode, even a miss, and the hit test checks Y before X.
                        If .Y >= Tra322StartRect.Y And .Y <= Tra322StartRect.Y + Tra322StartRect.Height Then
                            With pos
                                ' The X test runs only after the Y band has matched, so both
                                ' ranges must hold.
                                If .X >= Tra322StartRect.X And .X <= Tra322StartRect.X + Tra322StartRect.Width Then
                                    ' The click sound plays before the data load, which may take
                                    ' time.
                                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ

                                    ' The wait cursor covers the data load and screen build. This
                                    ' branch is the only start path here that puts it back to
                                    ' Default afterward.
                                    Cursor.Current = Cursors.WaitCursor

                                    '科目のstart
                                    '3.3.3
                                    TraMode = "33"

                                    ' TraManSW True marks the question pass. On "35" it picks the
                                    ' question voice columns instead of the explanation columns,
                                    ' and it sets the MyFolder type to 0.
                                    TraManSW = True 'loop

                                    'DBset
                                    DB33_5set()
                                    ' The order matters: DB33_5set fills the question data first,
                                    ' ModeSet33_Next reads it, and then ModeSet33 builds the
                                    ' answer screen.
                                    ModeSet33_Next()
                                    ' ModeSet33 runs after TraMode was set to "33" above, so the
                                    ' answer screen is current.
                                    ModeSet33()

                                    ' The cursor goes back to Default once the load is done.
                                    Cursor.Current = Cursors.Default

                                    ' stDate holds the start time of the run, taken after the
                                    ' screen is ready.
                                    stDate = DateTime.Now

                                    ' TraRimtTimeInt starts at the pixel width of
                                    ' Tra33RimitTimeRect. For example, a 300-pixel bar gives 300.
                                    TraRimtTimeInt = Tra33RimitTimeRect.Width

                                End If
                            End With
                        End If

                    End With


                Else
                    'Default

                    ' === 3.2.2 === 大問部スタートボタン操作 ========================================================================================================

                    With pos
                        '総合 or 先に進む
                        If .Y >= Tra32StartMRect.Y And .Y <= Tra32StartMRect.Y + Tra32StartMRect.Height Then
                            ' The two start buttons share the vertical band of Tra32StartMRect;
                            ' only X tells them apart, and the second button's own Y range is
                            ' never checked.
                            With pos

                                '自動で解く
                                If .X >= Tra32StartMRect.X And .X <= Tra32StartMRect.X + Tra32StartMRect.Width Then

                                    ' The first button starts with TraManSW True; the second,
                                    ' below, starts with False. Otherwise the steps are the same.
                                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ

                                    '３．４ビデオ再生と３．３小問部頭文字スタートの共通部
                                    '小問部頭文字スタート
                                    '3.3.3
                                    TraMode = "33"

                                    TraManSW = True 'loop

                                    'DBset
                                    If TraClassInt = 1 Then 'DB33Tset

                                        ' TraClassInt 1 loads data with DB33Tset; any other value
                                        ' uses DB33Kset.
                                        DB33Tset()
                                    Else
                                        DB33Kset()
                                    End If
                                    ' ModeSet33_Next needs the data the DB call just loaded, so it
                                    ' must follow that call and come before ModeSet33.
                                    ModeSet33_Next()
                                    ModeSet33()

                                    ' The start time and the remaining-time value are set after
                                    ' the screen is built, so the load time does not count.
                                    stDate = DateTime.Now

                                    TraRimtTimeInt = Tra33RimitTimeRect.Width

                                ' This second start button is tested only when the first one's X
                                ' range missed.
                                ElseIf .X >= Tra32StartFRect.X And .X <= Tra32StartFRect.X + Tra32StartFRect.Width Then

                                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ

                                    '３．４ビデオ再生と３．３小問部頭文字スタートの共通部
                                    '小問部頭文字スタート
                                    '3.3.3
                                    TraMode = "33"

                                    ' TraManSW False makes the "35" voice icons play the
                                    ' explanation columns 3 or 11, and sets the MyFolder type to
                                    ' 1.
                                    TraManSW = False '初期時の固定値

                                    'DBset
                                    If TraClassInt = 1 Then
                                        ' The data source follows the same class rule as the first
                                        ' button.
                                        DB33Tset()
                                    Else
                                        DB33Kset()
                                    End If
                                    ModeSet33_Next()
                                    ModeSet33()

                                    stDate = DateTime.Now

                                    TraRimtTimeInt = Tra33RimitTimeRect.Width

                                End If
                            End With
                        End If

                    End With

                End If ' TraCategoryInt

                '#========================#
                '#                        #
                '#       3.3 回答Ⅰ       #
                '#                        #
                '#========================#
            Case "33"

                ' 再生中に操作したときに何もしないとの関連もあり

                If TraPlaySW = True Then
                    ' While TraPlaySW is True, every click on this screen is ignored, including
                    ' replay.
                    Exit Sub
                End If

                '○×が出ている時も実行しない
                If TraMaruBatuTimer.Enabled = True Then
                    ' While the correct/wrong timer is running, nothing on this screen responds.
                    ' Every answer click below starts that timer, so this also stops a second
                    ' answer during the feedback.
                    Exit Sub
                End If

                ' ==========================================================================================================================================


                ' === 3.3.3 === 回答１マウス操作 ========================================================================================================

                '「何もしない時間」無効モードを最優先に実装
                ' - TraTimeUpSW -


                'マウスY座標位置での動作
                With pos

                    'A, B, Cボタン
                    If .Y >= Tra33QRect(0).Y And .Y <= Tra33QRect(0).Y + Tra33QRect(0).Height Then

                        'マウスX座標位置での動作
                        With pos

                            'A
                            If .X >= Tra33QRect(0).X And .X <= Tra33QRect(0).X + Tra33QRect(0).Width Then

                                '思考時間を過ぎたら無効とする
                                If TraTimeUpSW = True Then
                                    ' The time-up check sits inside each answer button only.
                                    ' Answers are refused after time runs out, but the replay
                                    ' button still works.
                                    Exit Sub
                                End If

                                ' TraQaSW(0) records that button A was chosen before the result is
                                ' shown.
                                TraQaSW(0) = True

                                'タイマーを停止する
                                Timer1.Enabled = False

                                'タイマー停止後すぐにすべてのサウンドを停止する
                                StopSound(SoundBuffer.Se1)

                                '正誤判定
                                Select Case TraQaBox(0)
                                    ' TraQaBox(0) holds "○" or "×" for button A. Any other value
                                    ' matches neither case, so the timer and sound stay stopped
                                    ' and no feedback is shown.
                                    Case "○" 'Correct
                                        PlaySound(SEWavFolderStr & "6maru.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ
                                        ' Starting TraMaruBatuTimer is what locks the screen. The
                                        ' checks at the top of this mode and at replay refuse
                                        ' clicks while it runs.
                                        TraMaruBatuTimer.Enabled = True

                                        ' A correct and a wrong answer show the same _ovr image on
                                        ' the pressed button; only the sound differs.
                                        Tra33QBMP(0) = My.Resources._3_3_1_Abutton_ovr
                                        ' Invalidate asks for a repaint, so the new button image
                                        ' shows.
                                        Me.Invalidate()

                                    ' A wrong answer plays a different sound but locks the screen
                                    ' the same way.
                                    Case "×" 'Fault
                                        PlaySound(SEWavFolderStr & "7ng.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ

                                        'あっけなくして暗いのでタイマーだけにする
                                        TraMaruBatuTimer.Enabled = True

                                        Tra33QBMP(0) = My.Resources._3_3_1_Abutton_ovr

                                        Me.Invalidate()
                                End Select

                                'B
                            ElseIf .X >= Tra33QRect(1).X And .X <= Tra33QRect(1).X + Tra33QRect(1).Width Then

                                '思考時間を過ぎたら無効とする
                                If TraTimeUpSW = True Then
                                    Exit Sub
                                End If

                                ' Button B follows the same steps as A, using index 1 in TraQaSW,
                                ' TraQaBox and Tra33QBMP.
                                TraQaSW(1) = True

                                'タイマーを停止する
                                Timer1.Enabled = False

                                'タイマー停止後すぐにすべてのサウンドを停止する
                                StopSound(SoundBuffer.Se1)

                                ' Button B is judged from its own TraQaBox entry, so each button
                                ' carries its own result.
                                Select Case TraQaBox(1)
                                    Case "○" 'Correct
                                        PlaySound(SEWavFolderStr & "6maru.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ
                                        TraMaruBatuTimer.Enabled = True

                                        Tra33QBMP(1) = My.Resources._3_3_1_Abutton_ovr
                                        Me.Invalidate()

                                    Case "×" 'Fault
                                        PlaySound(SEWavFolderStr & "7ng.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ

                                        'あっけなくして暗いのでタイマーだけにする
                                        TraMaruBatuTimer.Enabled = True

                                        Tra33QBMP(1) = My.Resources._3_3_1_Abutton_ovr
                                        Me.Invalidate()
                                End Select

                                'C
                            ElseIf .X >= Tra33QRect(2).X And .X <= Tra33QRect(2).X + Tra33QRect(2).Width Then

                                '思考時間を過ぎたら無効とする
                                If TraTimeUpSW = True Then
                                    Exit Sub
                                End If

                                ' Button C uses index 2; the order is the same: mark the choice,
                                ' stop Timer1, stop the sound, judge.
                                TraQaSW(2) = True

                                'タイマーを停止する
                                Timer1.Enabled = False

                                'タイマー停止後すぐにすべてのサウンドを停止する
                                StopSound(SoundBuffer.Se1)

                                ' Button C is judged from TraQaBox(2).
                                Select Case TraQaBox(2)
                                    Case "○" 'Correct
                                        PlaySound(SEWavFolderStr & "6maru.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ
                                        TraMaruBatuTimer.Enabled = True

                                        Tra33QBMP(2) = My.Resources._3_3_1_Abutton_ovr
                                        Me.Invalidate()

                                    Case "×" 'Fault
                                        PlaySound(SEWavFolderStr & "7ng.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ

                                        'あっけなくして暗いのでタイマーだけにする
                                        TraMaruBatuTimer.Enabled = True

                                        Tra33QBMP(2) = My.Resources._3_3_1_Abutton_ovr
                                        Me.Invalidate()
                                End Select
                            End If

                        End With


                        'もう一度聞く
                    ElseIf .Y >= Tra33ReplayRect.Y And .Y <= Tra33ReplayRect.Y + Tra33ReplayRect.Height Then

                        'マウスX座標位置での動作
                        With pos
                            ' Replay sits in its own vertical band, so it is tested only when the
                            ' answer row missed.
                            If .X >= Tra33ReplayRect.X And .X <= Tra33ReplayRect.X + Tra33ReplayRect.Width Then
                                With AxWindowsMediaPlayer1

                                    ' In Windows Media Player, playState 9 is Transitioning, 10 is
                                    ' Ready and 3 is Playing. In any of these states replay
                                    ' returns, so a voice that is loading or playing is not
                                    ' restarted.
                                    If .playState = 9 Then
                                        Exit Sub
                                    ElseIf .playState = 10 Then
                                        Exit Sub
                                    ElseIf .playState = 3 Then
                                        Exit Sub
                                    End If

                                    'OK,戻せ!
                                    If TraMaruBatuTimer.Enabled = True Then
                                        ' Replay is also refused while the correct/wrong timer
                                        ' runs.
                                        Exit Sub
                                    End If

                                    '今読んでいる音声サウンドを停止
                                    .URL = TraVoiceTmp
                                    ' Play followed at once by stop loads TraVoiceTmp and ends any
                                    ' current playback, leaving the player stopped at the new
                                    ' media before the position is reset.
                                    .Ctlcontrols.play()
                                    .Ctlcontrols.stop()

                                    TraTrackValue = 0               'この変数を0にすることでAxWindowsMediaPlayer1_PositionChange()を抜け、プログレスバーヘの描画を行う

                                    ' TraPichcont runs after TraTrackValue is cleared, so it sees
                                    ' the reset value.
                                    TraPichcont()

                                    ' The position is set to 0 after the stop, so playback starts
                                    ' from the beginning.
                                    .Ctlcontrols.currentPosition = 0

                                    '音量をMAXにする
                                    'プレーヤーのSetVolume関数を呼ぶ
                                    gCurWMPMaxVolume = 100

                                    ' gCurWMPMaxVolume is set to 100 first, and the same shared
                                    ' value is passed to frmVolume, so later code that reads it
                                    ' sees 100.
                                    frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                                    '砂時計のカーソル
                                    Cursor.Current = Cursors.WaitCursor

                                    ' The real playback starts here. The wait cursor set just
                                    ' above is not restored in this handler.
                                    .Ctlcontrols.play()

                                End With

                            End If
                        End With
                    End If
                End With


                '----------------
                '#========================#
                '#                        #
                '#       3.4 解答説明     #
                '#                        #
                '#========================#
            Case "34"
                With pos
                    ' Mode "34" has one active spot, the voice-coach button. A click anywhere else
                    ' does nothing.
                    If .Y >= Tra34VoiceCochRect.Y And .Y <= Tra34VoiceCochRect.Y + Tra34VoiceCochRect.Height Then

                        'マウスX座標位置での動作
                        With pos
                            If .X >= Tra34VoiceCochRect.X And .X <= Tra34VoiceCochRect.X + Tra34VoiceCochRect.Width Then

                                ' TraMode moves to "341" before ModeSet341 builds that screen.
                                TraMode = "341"


                                ' ModeSet341 runs with TraMode already "341".
                                ModeSet341()

                                ' TraPlaySW is set True after the screen change; the answer screen
                                ' "33" checks it and ignores all clicks while it is True.
                                TraPlaySW = True


                            End If
                        End With
                    End If
                End With


                '#========================#
                '#                        #
                '#       3.4.1 解答ラジオ  #
                '#                        #
                '#========================#
            Case "341"
                With pos
                    ' All six voice buttons share the vertical band of Tra341playMRect(0). X then
                    ' picks among them in the order M0, F0, M1, F1, M2, F2.
                    If .Y >= Tra341playMRect(0).Y And .Y <= Tra341playMRect(0).Y + Tra341playMRect(0).Height Then
                        'マウスX座標位置での動作

                        With pos
                            '1
                            If .X >= Tra341playMRect(0).X And .X <= Tra341playMRect(0).X + Tra341playMRect(0).Width Then
                                ' Each voice button repeats the same sequence: playState guard,
                                ' load, stop, reset the track, rewind, set the volume, play.
                                With AxWindowsMediaPlayer1

                                    ' A click during Transitioning (9), Ready (10) or Playing (3)
                                    ' is ignored, so only one voice plays at a time.
                                    If .playState = 9 Then
                                        Exit Sub
                                    ElseIf .playState = 10 Then
                                        Exit Sub
                                    ElseIf .playState = 3 Then
                                        Exit Sub
                                    End If

                                    ' Tra341VoiceM(0) is the file for the first M button; the F
                                    ' buttons use Tra341VoiceF.
                                    .URL = Tra341VoiceM(0)
                                    .Ctlcontrols.play()
                                    ' The quick play-then-stop loads the new URL and halts it, so
                                    ' the rewind below applies to the new file.
                                    .Ctlcontrols.stop()

                                    ' TraPichcont resets the track display before playback starts.
                                    TraPichcont()

                                    ' Rewinding after the stop makes each click play from the
                                    ' start.
                                    .Ctlcontrols.currentPosition = 0

                                    '音量をMAXにする
                                    'プレーヤーのSetVolume関数を呼ぶ
                                    gCurWMPMaxVolume = 100

                                    ' The volume is forced to 100 through frmVolume before each
                                    ' play.
                                    frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                                    '砂時計のカーソル
                                    Cursor.Current = Cursors.WaitCursor

                                    ' Playback starts only after the URL, position and volume are
                                    ' all set.
                                    .Ctlcontrols.play()

                                    ' TraDspWait is set to 14 after playback starts; the voice
                                    ' icons on "35" set the same value.
                                    TraDspWait = 14
                                End With

                            ' The F button of the first pair, tested only when the M button's X
                            ' range missed.
                            ElseIf .X >= Tra341playFRect(0).X And .X <= Tra341playFRect(0).X + Tra341playFRect(0).Width Then

                                With AxWindowsMediaPlayer1

                                    If .playState = 9 Then
                                        Exit Sub
                                    ElseIf .playState = 10 Then
                                        Exit Sub
                                    ElseIf .playState = 3 Then
                                        Exit Sub
                                    End If


                                    ' Same steps as the M button, with Tra341VoiceF(0).
                                    .URL = Tra341VoiceF(0)
                                    .Ctlcontrols.play()
                                    .Ctlcontrols.stop()

                                    TraPichcont()

                                    .Ctlcontrols.currentPosition = 0

                                    '音量をMAXにする
                                    'プレーヤーのSetVolume関数を呼ぶ
                                    gCurWMPMaxVolume = 100

                                    frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                                    '砂時計のカーソル
                                    Cursor.Current = Cursors.WaitCursor

                                    .Ctlcontrols.play()

                                    TraDspWait = 14

                                End With

                                '2
                            ElseIf .X >= Tra341playMRect(1).X And .X <= Tra341playMRect(1).X + Tra341playMRect(1).Width Then
                                ' The second pair starts here, with index 1.
                                With AxWindowsMediaPlayer1

                                    If .playState = 9 Then
                                        Exit Sub
                                    ElseIf .playState = 10 Then
                                        Exit Sub
                                    ElseIf .playState = 3 Then
                                        Exit Sub
                                    End If

                                    ' Tra341VoiceM(1) is loaded for the second M button.
                                    .URL = Tra341VoiceM(1)
                                    .Ctlcontrols.play()
                                    .Ctlcontrols.stop()

                                    TraPichcont()

                                    .Ctlcontrols.currentPosition = 0

                                    '音量をMAXにする
                                    'プレーヤーのSetVolume関数を呼ぶ
                                    gCurWMPMaxVolume = 100

                                    frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                                    '砂時計のカーソル
                                    Cursor.Current = Cursors.WaitCursor

                                    .Ctlcontrols.play()

                                    TraDspWait = 14
                                End With

                            ' F button of the second pair, using Tra341VoiceF(1).
                            ElseIf .X >= Tra341playFRect(1).X And .X <= Tra341playFRect(1).X + Tra341playFRect(1).Width Then

                                With AxWindowsMediaPlayer1

                                    If .playState = 9 Then
                                        Exit Sub
                                    ElseIf .playState = 10 Then
                                        Exit Sub
                                    ElseIf .playState = 3 Then
                                        Exit Sub
                                    End If

                                    .URL = Tra341VoiceF(1)
                                    .Ctlcontrols.play()
                                    .Ctlcontrols.stop()

                                    TraPichcont()

                                    .Ctlcontrols.currentPosition = 0

                                    '音量をMAXにする
                                    'プレーヤーのSetVolume関数を呼ぶ
                                    gCurWMPMaxVolume = 100

                                    frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                                    '砂時計のカーソル
                                    Cursor.Current = Cursors.WaitCursor

                                    .Ctlcontrols.play()

                                    TraDspWait = 14

                                End With

                                '3
                            ElseIf .X >= Tra341playMRect(2).X And .X <= Tra341playMRect(2).X + Tra341playMRect(2).Width Then
                                ' The third pair uses index 2.
                                With AxWindowsMediaPlayer1

                                    If .playState = 9 Then
                                        Exit Sub
                                    ElseIf .playState = 10 Then
                                        Exit Sub
                                    ElseIf .playState = 3 Then
                                        Exit Sub
                                    End If

                                    .URL = Tra341VoiceM(2)
                                    .Ctlcontrols.play()
                                    .Ctlcontrols.stop()

                                    TraPichcont()

                                    .Ctlcontrols.currentPosition = 0

                                    '音量をMAXにする
                                    'プレーヤーのSetVolume関数を呼ぶ
                                    gCurWMPMaxVolume = 100

                                    frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                                    '砂時計のカーソル
                                    Cursor.Current = Cursors.WaitCursor

                                    .Ctlcontrols.play()

                                    TraDspWait = 14
                                End With

                            ' F button of the third pair, the last X range tested in this row.
                            ElseIf .X >= Tra341playFRect(2).X And .X <= Tra341playFRect(2).X + Tra341playFRect(2).Width Then

                                With AxWindowsMediaPlayer1

                                    If .playState = 9 Then
                                        Exit Sub
                                    ElseIf .playState = 10 Then
                                        Exit Sub
                                    ElseIf .playState = 3 Then
                                        Exit Sub
                                    End If


                                    .URL = Tra341VoiceF(2)
                                    .Ctlcontrols.play()
                                    .Ctlcontrols.stop()

                                    TraPichcont()

                                    .Ctlcontrols.currentPosition = 0

                                    '音量をMAXにする
                                    'プレーヤーのSetVolume関数を呼ぶ
                                    gCurWMPMaxVolume = 100

                                    frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                                    '砂時計のカーソル
                                    Cursor.Current = Cursors.WaitCursor

                                    .Ctlcontrols.play()

                                    TraDspWait = 14

                                End With
                            End If

                        End With


                        'ビデオ再生へ
                    ElseIf .Y >= Tra34visualcochRect.Y And .Y <= Tra34visualcochRect.Y + Tra34visualcochRect.Height Then

                        '３．４ビデオ再生と３．３小問部頭文字スタートの共通部
                        'マウスX座標位置での動作

                        With pos
                            ' The video-coach button moves on to mode "342".
                            If .X >= Tra34visualcochRect.X And .X <= Tra34visualcochRect.X + Tra34visualcochRect.Width Then

                                ' Tra342PlayCnt is cleared before ModeSet342 runs, so the new
                                ' screen starts from the first video's setting.
                                Tra342PlayCnt = 0 'リセット 1 or 2

                                TraMode = "342"
                                ' TraMode is set to "342" before ModeSet342 builds the video
                                ' screen.
                                ModeSet342()

                                ' Exit Sub skips the Invalidate below; any repaint is left to
                                ' ModeSet342 or later code.
                                Exit Sub
                            End If
                        End With
                    End If
                End With

                ' Every other release in mode "341", including a miss and the voice buttons, ends
                ' with a repaint.
                Me.Invalidate()


                '#========================#
                '#                        #
                '#       3.4.2 ビデオ再生  #
                '#                        #
                '#========================#
            Case "342"

                'ログオン中は操作無効 PlogCnt disabled
                If Tra342PlogON = True Then
                    '操作無効

                    Tra342PlogON = False

                    '▶つまSTART
                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = TraPlogValue
                    ' While Tra342PlogON is True, a click anywhere resumes the video. The position
                    ' is set to TraPlogValue before play, so playback continues from the stored
                    ' point, and the flag is cleared first so the next click is handled normally.
                    AxWindowsMediaPlayer1.Ctlcontrols.play()


                    ' The play state and Timer1 are turned back on together, as the play button
                    ' does.
                    Tra342PlaySW = True

                    ' Timer1 runs only while a video plays in this mode; the pause and return
                    ' paths turn it off.
                    Timer1.Enabled = True

                    Exit Sub
                End If

                'Return
                With pos
                    ' The return button is tested first, so it wins over the play controls if
                    ' their rectangles overlap.
                    If .X >= Tra342ReturnRect.X And .X <= Tra342ReturnRect.X + Tra342ReturnRect.Width Then
                        With pos
                            If .Y >= Tra342ReturnRect.Y And .Y <= Tra342ReturnRect.Y + Tra342ReturnRect.Height Then

                                ' The click sound plays before the video stops.
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ

                                '戻す
                                TravideoPlayBmp = My.Resources._3_4_2_videoPlay


                                '停止
                                AxWindowsMediaPlayer1.Ctlcontrols.pause()

                                ' The video state, Timer1 and Tra342PlayCnt are all cleared, so a
                                ' later visit to "342" starts fresh.
                                Tra342PlaySW = False

                                ' Timer1 stops along with the paused video.
                                Timer1.Enabled = False

                                ' Tra342PlayCnt goes back to 0, the same value the video-coach
                                ' button sets on entry.
                                Tra342PlayCnt = 0

                                '33へ
                                TraMode = "33"

                                '表示→非表示
                                AxWindowsMediaPlayer1.Visible = False

                                ' ModeSet33 runs after the player is hidden, so the answer screen
                                ' is built without the video on top.
                                ModeSet33()

                                ' The 4que sound plays on the return to the answer screen.
                                PlaySound(SEWavFolderStr & "4que.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ


                                ' The track value is cleared and TraPichcont runs before the
                                ' question voice reloads, as in the replay button.
                                TraTrackValue = 0
                                ' TraPichcont sees TraTrackValue at 0.
                                TraPichcont()


                                '再生ポジションを初期化
                                AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0

                                '音量をMAXにする
                                'プレーヤーのSetVolume関数を呼ぶ
                                gCurWMPMaxVolume = 100

                                ' The volume is forced to 100 before the question voice in
                                ' TraVoiceTmp is loaded and played again.
                                frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                                '砂時計のカーソル
                                Cursor.Current = Cursors.WaitCursor

                                'URLの設定
                                AxWindowsMediaPlayer1.URL = TraVoiceTmp

                                'ボタンに合わせたビデオを実行
                                AxWindowsMediaPlayer1.Ctlcontrols.play()


                                ' This leaves after replaying the question voice, so the play
                                ' controls below are never checked for this click.
                                Exit Sub
                            End If
                        End With
                    End If
                End With


                '再生、停止（場合によっては一時停止）


                ' -PLAY-PLAY-PLAY- ボタン =============================================================================
                '▶つぼみ
                With pos
                    ' The play/pause button toggles on Tra342PlaySW. Both branches leave at once,
                    ' so the numbered video buttons below are not tested on the same click.
                    If .X >= TraVideoPlayRect.X And .X <= TraVideoPlayRect.X + TraVideoPlayRect.Width Then
                        With pos
                            If .Y >= TraVideoPlayRect.Y And .Y <= TraVideoPlayRect.Y + TraVideoPlayRect.Height Then

                                ' False means nothing is playing, so the click plays; True means
                                ' it pauses.
                                Select Case Tra342PlaySW
                                    Case False

                                        ' Resume does not reset currentPosition, so playback
                                        ' continues from where the pause left it.
                                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ

                                        '▶を■に
                                        TravideoPlayBmp = My.Resources._3_4_2_videoPause


                                        'ここ追加後解決
                                        TraTrackValue = 0
                                        ' The track is reset before play, so TraPichcont and the
                                        ' player start in step.
                                        TraPichcont()
                                        '再生
                                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                                        '再生中のタイマーを同時に起動
                                        Timer1.Enabled = True

                                        'ステータス
                                        Tra342PlaySW = True

                                        ' Both branches clear Tra342PlogON, so a resume after the
                                        ' toggle does not take the whole-screen path at the top.
                                        Tra342PlogON = False


                                        Me.Invalidate()

                                        ' Exit here keeps this click from also reaching the
                                        ' numbered video buttons.
                                        Exit Sub
                                        '■stop
                                    Case True

                                        ' The pause branch switches the icon back to play and
                                        ' stops Timer1 with the video.
                                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ

                                        '■を▶に
                                        TravideoPlayBmp = My.Resources._3_4_2_videoPlay
                                        'playも?別に関係ないからいらない
                                        '停止
                                        'つまタイマー
                                        AxWindowsMediaPlayer1.Ctlcontrols.pause()
                                        ' Tra342PlaySW False means the next click on this button
                                        ' resumes playback.
                                        Tra342PlaySW = False
                                        Timer1.Enabled = False

                                        Me.Invalidate()

                                        ' Tra342PlogON is cleared on pause as well.
                                        Tra342PlogON = False

                                        Exit Sub

                                End Select
                            End If
                        End With
                    End If
                End With


                'PlayClick


                With pos
                    ' The three video buttons share the X range of Tra342PlayRect(0), and Y picks
                    ' the index. Each one rewinds, loads Tra342VideoStr for its index and plays.
                    If .X >= Tra342PlayRect(0).X And .X <= Tra342PlayRect(0).X + Tra342PlayRect(0).Width Then
                        With pos
                            If .Y >= Tra342PlayRect(0).Y And .Y <= Tra342PlayRect(0).Y + Tra342PlayRect(0).Height Then

                                'かぶり解消のため
                                TraTrackValue = 0
                                ' The track is reset first so the old and new playback do not
                                ' overlap.
                                TraPichcont()

                                '一応非表示にする
                                AxWindowsMediaPlayer1.Visible = False

                                ' The play state is set before playback starts, so the toggle
                                ' button then shows pause.
                                Tra342PlaySW = True

                                ' The toggle icon shows pause while a numbered video plays.
                                TravideoPlayBmp = My.Resources._3_4_2_videoPause

                                '再生ポジションを初期化
                                Tra342PlayBmp(0) = My.Resources._3_4_2_PlayButton_Play


                                ' The position is set to 0 before the URL changes. The volume call
                                ' below passes gCurWMPMaxVolume without setting it to 100, so it
                                ' uses whatever value was last stored.
                                AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0


                                '音量をMAXにする
                                'プレーヤーのSetVolume関数を呼ぶ
                                frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                                '砂時計のカーソル
                                Cursor.Current = Cursors.WaitCursor

                                'URLの設定
                                AxWindowsMediaPlayer1.URL = Tra342VideoStr(0)

                                'ボタンに合わせたビデオを実行

                                AxWindowsMediaPlayer1.Ctlcontrols.play()

                                ' Timer1 starts with the video, as in the play branch of the
                                ' toggle.
                                Timer1.Enabled = True

                                '画像の種類(手の画像を入れるかどうか)
                                Tra342PlayCnt = 0

                            ' The second video button sets Tra342PlayCnt to 1, so each button
                            ' leaves its own index for the drawing code.
                            ElseIf .Y >= Tra342PlayRect(1).Y And .Y <= Tra342PlayRect(1).Y + Tra342PlayRect(1).Height Then

                                'かぶり解消のため
                                TraTrackValue = 0
                                ' The second button follows the same reset and load steps, with
                                ' Tra342VideoStr(1).
                                TraPichcont()

                                '一応非表示にする
                                AxWindowsMediaPlayer1.Visible = False

                                Tra342PlaySW = True

                                TravideoPlayBmp = My.Resources._3_4_2_videoPause

                                '再生ポジションを初期化
                                Tra342PlayBmp(1) = My.Resources._3_4_2_PlayButton_Play


                                ' The rewind again comes before the URL change.
                                AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0


                                '音量をMAXにする
                                'プレーヤーのSetVolume関数を呼ぶ
                                frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                                '砂時計のカーソル
                                Cursor.Current = Cursors.WaitCursor

                                'URLの設定
                                AxWindowsMediaPlayer1.URL = Tra342VideoStr(1)

                                'ボタンに合わせたビデオを実行

                                AxWindowsMediaPlayer1.Ctlcontrols.play()

                                ' Timer1 starts with the second video.
                                Timer1.Enabled = True

                                '画像の種類(手の画像を入れるかどうか)
                                Tra342PlayCnt = 1

                            ' The third video button is skipped when Tra33qTaku is 2.
                            ElseIf .Y >= Tra342PlayRect(2).Y And .Y <= Tra342PlayRect(2).Y + Tra342PlayRect(2).Height Then

                                '問題が２問以前の３問目は動作しない
                                If Tra33qTaku = 2 Then

                                    ' Leaving here also skips the repaint at the end of this mode.
                                    Exit Sub
                                End If

                                'かぶり解消のため
                                TraTrackValue = 0
                                TraPichcont()

                                '一応非表示にする
                                AxWindowsMediaPlayer1.Visible = False

                                Tra342PlaySW = True

                                TravideoPlayBmp = My.Resources._3_4_2_videoPause

                                '再生ポジションを初期化
                                Tra342PlayBmp(2) = My.Resources._3_4_2_PlayButton_Play


                                ' The third button rewinds, loads Tra342VideoStr(2) and plays,
                                ' setting Tra342PlayCnt to 2.
                                AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0


                                '音量をMAXにする
                                'プレーヤーのSetVolume関数を呼ぶ
                                frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                                '砂時計のカーソル
                                Cursor.Current = Cursors.WaitCursor

                                'URLの設定
                                AxWindowsMediaPlayer1.URL = Tra342VideoStr(2)

                                'ボタンに合わせたビデオを実行

                                AxWindowsMediaPlayer1.Ctlcontrols.play()

                                ' Timer1 starts for the third video.
                                Timer1.Enabled = True

                                '画像の種類(手の画像を入れるかどうか)
                                Tra342PlayCnt = 2

                            End If

                        End With
                    End If
                End With

                ' A miss or a numbered video click in "342" ends with a repaint.
                Me.Invalidate()


                '#========================#
                '#                        #
                '#        3.5 解答動画     #
                '#                        #
                '#========================#
            Case "35"
                With pos
                    ' Retry and next share the vertical band of Tra35ReTryRect; X tells them
                    ' apart.
                    If .Y >= Tra35ReTryRect.Y And .Y <= Tra35ReTryRect.Y + Tra35ReTryRect.Height Then

                        'マウスX座標位置での動作
                        With pos
                            ' The retry button reloads the same question set from the start.
                            If .X >= Tra35ReTryRect.X And .X <= Tra35ReTryRect.X + Tra35ReTryRect.Width Then

                                ' The click sound plays before the congratulations check.
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ

                                ' CheckCongratulations runs on the current results before they are
                                ' cleared below.
                                CheckCongratulations()


                                ' The mode goes back to "33" and the question counter to 0, so the
                                ' set restarts at its first question.
                                TraMode = "33"
                                ' Tra33qcnt restarts at 0 for the new pass.
                                Tra33qcnt = 0

                                ' Timer1 is turned off before the reload.
                                Timer1.Enabled = False

                                ' Subject 5 takes priority and always uses DB33_5set; otherwise
                                ' TraClassInt picks DB33Tset (1) or DB33Kset.
                                If TraCategoryInt = 5 Then
                                    DB33_5set()
                                ElseIf TraClassInt = 1 Then 'DB33Tset

                                    DB33Tset()
                                Else
                                    DB33Kset()
                                End If

                                '答えのリセット
                                For j As Integer = 0 To Tra33syutudaiMax - 1
                                    ' Only the first Tra33syutudaiMax result slots are cleared.
                                    ' For example, with 8 questions, slots 0 to 7 are emptied.
                                    TraSeiHiBox(j) = "" ' correct fault
                                Next

                                ' Retry calls ModeSet33_Next but not ModeSet33, unlike the start
                                ' buttons on "32".
                                ModeSet33_Next()


                                Exit Sub


                                'つぎにすすむ
                            ElseIf .X >= Tra35NextTryRect.X And .X <= Tra35NextTryRect.X + Tra35NextTryRect.Width Then
                                ' At TraMaruNoInt 3 there is no next set, so the click does
                                ' nothing: no sound and no congratulations check.
                                If TraMaruNoInt = 3 Then Exit Sub

                                '追加(20140917)
                                CheckCongratulations()

                                ' For next, the congratulations check runs before the click sound;
                                ' for retry it runs after.
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ


                                ' Timer1 stops before either path reloads data.
                                Timer1.Enabled = False

                                '科目ｽﾀｰﾄ
                                If TraCategoryInt = 5 Then
                                    'mode
                                    TraMode = "33"
                                    ' Subject 5 reloads DB33_5set without changing TraMaruNoInt,
                                    ' so it plays its set again instead of advancing.
                                    Tra33qcnt = 0


                                    '答えのリセット
                                    For j As Integer = 0 To 9
                                        ' This path clears a fixed ten result slots, 0 to 9,
                                        ' rather than using Tra33syutudaiMax.
                                        TraSeiHiBox(j) = "" ' correct fault
                                    Next

                                    ' The data is reloaded after the results are cleared.
                                    DB33_5set()

                                    ' ModeSet33_Next runs on the reloaded data.
                                    ModeSet33_Next()

                                    Exit Sub
                                Else
                                    '丸番号
                                    TraMaruNoInt = TraMaruNoInt + 1
                                    ' TraMaruNoInt rises by one, capped at 3. For example, 1
                                    ' becomes 2 and 2 becomes 3; the value 3 was already turned
                                    ' away above.
                                    If TraMaruNoInt > 3 Then
                                        TraMaruNoInt = 3
                                    End If


                                    'mode
                                    TraMode = "33"
                                    ' The question counter restarts at 0 for the next set.
                                    Tra33qcnt = 0

                                    ' The next set keeps the same TraClassInt, so it stays on the
                                    ' same data source.
                                    If TraClassInt = 1 Then 'DB33Tset
                                        DB33Tset()
                                    Else

                                        DB33Kset()
                                    End If

                                    '答えのリセット
                                    For j As Integer = 0 To Tra33syutudaiMax - 1
                                        ' The clear uses Tra33syutudaiMax as it stood before the
                                        ' reload just above.
                                        TraSeiHiBox(j) = "" ' correct fault
                                    Next
                                    ' As with retry, only ModeSet33_Next is called here.
                                    ModeSet33_Next()


                                    Exit Sub
                                End If
                            End If
                        End With
                    End If
                End With

                '総合メニューへ
                With pos
                    ' The two menu buttons share the X range of Tra35toKisomenuRect; Y picks the
                    ' menu.
                    If .X >= Tra35toKisomenuRect.X And .X <= Tra35toKisomenuRect.X + Tra35toKisomenuRect.Width Then

                        With pos
                            ' The first menu button goes to mode "21".
                            If .Y >= Tra35toKisomenuRect.Y And .Y <= Tra35toKisomenuRect.Y + Tra35toKisomenuRect.Height Then
                                ' Both menu buttons run CheckCongratulations before the mode
                                ' change.
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ

                                '追加(20140917)
                                CheckCongratulations()

                                'mode
                                TraMode = "21"
                                'mode set
                                ModeSet21()
                                ' The exit keeps the row icons below from also reacting to this
                                ' click.
                                Exit Sub


                            ' The second menu button returns to subject selection, mode "31",
                            ' which keeps the current TraCategoryInt.
                            ElseIf .Y >= Tra35toBoinmenuRect.Y And .Y <= Tra35toBoinmenuRect.Y + Tra35toBoinmenuRect.Height Then
                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ

                                '追加(20140917)
                                CheckCongratulations()

                                'mode
                                TraMode = "31"
                                'mode set
                                ModeSet31()
                                ' This exit also skips the row icons.
                                Exit Sub
                            End If

                        End With
                    End If
                End With


                'ボイス再生
                'y座標での再生ボタンの捜査　
                For j As Integer = 0 To Tra33syutudaiMax - 1

                    'マウスY座標位置での動作


                    With pos

                        'あんまり下の方でクリックすると反応位置がおかしい
                        If .Y < TraSclFormRect.Y Then
                            ' Before any row is tested, the click must lie in the scroll area. For
                            ' example, with TraSclFormRect.Y at 100, only Y from 100 to 370 goes
                            ' on; anything else exits.
                            Exit Sub
                        ' The lower limit is a fixed 270 pixels below the top of the scroll area,
                        ' not a value taken from a rectangle.
                        ElseIf .Y > TraSclFormRect.Y + 270 Then
                            Exit Sub
                        End If

                        '正規処理
                        If .Y >= Tra35VoiceIconRect(j).Y + TraSclBarPos.Y And .Y <= Tra35VoiceIconRect(j).Y + Tra35VoiceIconRect(j).Height + TraSclBarPos.Y Then
                            ' Each row's icon Y is shifted by TraSclBarPos.Y. For example, icon Y
                            ' 200, height 30 and TraSclBarPos.Y -120 give a band from 80 to 110.
                            With pos
                                ' Inside a row, X picks the voice, video or MyFolder icon; they
                                ' are tested in that order.
                                If .X >= Tra35VoiceIconRect(j).X And .X <= Tra35VoiceIconRect(j).X + Tra35VoiceIconRect(j).Width Then
                                    ' The voice icon is refused while the player is transitioning,
                                    ' ready or playing, and while the correct/wrong timer runs.
                                    With AxWindowsMediaPlayer1

                                        '再生中は他を無効にする

                                        If .playState = 9 Then
                                            ' playState 9 (Transitioning) ends the whole handler,
                                            ' not just this row.
                                            Exit Sub
                                        ElseIf .playState = 10 Then

                                            Exit Sub
                                        ElseIf .playState = 3 Then
                                            Exit Sub
                                        End If

                                        ' Voice playback is also refused during the correct/wrong
                                        ' timer.
                                        If TraMaruBatuTimer.Enabled = True Then
                                            Exit Sub
                                        End If


                                        '早期再生
                                        For i As Integer = 0 To 0

                                            '問題文がボイスの場合

                                            If TraClassInt = 1 Then

                                                '問題文
                                                If TraManSW = True Then

                                                    ' The file comes from TraDB2str column 2 (question)
                                                    ' or 3 (explanation) for class 1, and 10 or 11
                                                    ' otherwise, by TraManSW, always at third index 0.
                                                    ' The single-pass loop around this ends in an Exit
                                                    ' Sub on every branch.
                                                    .URL = TraDB2str(j, 2, 0)
                                                    .Ctlcontrols.play()
                                                    ' The play-then-stop loads the new URL and halts it
                                                    ' before the rewind.
                                                    .Ctlcontrols.stop()

                                                    TraPichcont()

                                                    .Ctlcontrols.currentPosition = 0

                                                    '音量をMAXにする
                                                    'プレーヤーのSetVolume関数を呼ぶ
                                                    gCurWMPMaxVolume = 100

                                                    frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                                                    '砂時計のカーソル
                                                    Cursor.Current = Cursors.WaitCursor

                                                    .Ctlcontrols.play()

                                                    ' TraDspWait is set to 14, as after the "341" voice
                                                    ' buttons.
                                                    TraDspWait = 14

                                                    ' Exit Sub here ends the handler, so the scrollbar
                                                    ' update and repaint at the end do not run after a
                                                    ' voice click.
                                                    Exit Sub

                                                    '解説
                                                Else

                                                    ' Class 1 uses column 3 when TraManSW is False.
                                                    .URL = TraDB2str(j, 3, 0)
                                                    .Ctlcontrols.play()
                                                    .Ctlcontrols.stop()

                                                    TraPichcont()

                                                    .Ctlcontrols.currentPosition = 0

                                                    '音量をMAXにする
                                                    'プレーヤーのSetVolume関数を呼ぶ
                                                    gCurWMPMaxVolume = 100

                                                    frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                                                    '砂時計のカーソル
                                                    Cursor.Current = Cursors.WaitCursor

                                                    .Ctlcontrols.play()


                                                    TraDspWait = 14

                                                    Exit Sub
                                                End If

                                            Else

                                                '問題文
                                                If TraManSW = True Then

                                                    ' Class 2 uses column 10 for the question pass.
                                                    .URL = TraDB2str(j, 10, 0)
                                                    .Ctlcontrols.play()
                                                    .Ctlcontrols.stop()


                                                    TraPichcont()

                                                    .Ctlcontrols.currentPosition = 0

                                                    '音量をMAXにする
                                                    'プレーヤーのSetVolume関数を呼ぶ
                                                    gCurWMPMaxVolume = 100

                                                    frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                                                    '砂時計のカーソル
                                                    Cursor.Current = Cursors.WaitCursor

                                                    .Ctlcontrols.play()

                                                    TraDspWait = 14

                                                    Exit Sub
                                                    '解説
                                                Else

                                                    ' Class 2 uses column 11 for the explanation pass.
                                                    .URL = TraDB2str(j, 11, 0)
                                                    .Ctlcontrols.play()
                                                    .Ctlcontrols.stop()


                                                    TraPichcont()

                                                    .Ctlcontrols.currentPosition = 0

                                                    '音量をMAXにする
                                                    'プレーヤーのSetVolume関数を呼ぶ
                                                    gCurWMPMaxVolume = 100

                                                    frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                                                    '砂時計のカーソル
                                                    Cursor.Current = Cursors.WaitCursor

                                                    .Ctlcontrols.play()

                                                    TraDspWait = 14

                                                    Exit Sub

                                                End If

                                            End If

                                        Next


                                    End With

                                    ' The voice icon always ends the handler here.
                                    Exit Sub
                                ' The video icon opens a separate video popup instead of using the
                                ' embedded player.
                                ElseIf .X >= Tra35VideoIconRect(j).X And .X <= Tra35VideoIconRect(j).X + Tra35VideoIconRect(j).Width Then
                                    'mp3じゃないな

                                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ

                                    '手っ取り早く
                                    Dim SendData As Integer = Nothing

                                    ' The popup gets its category, set number and item number from
                                    ' column 13 of the row. Subject 5 reads category and set from
                                    ' sub-indices 3 and 4, other subjects from 0 and 1; the item
                                    ' number always comes from 2.
                                    If TraCategoryInt = 5 Then
                                        ' CInt throws InvalidCastException if the cell text is not
                                        ' a number.
                                        TraCategoryInstance = CInt(TraDB2str(j, 13, 3))
                                        TraMaruNoInstance = CInt(TraDB2str(j, 13, 4))
                                        TraItemNoInstance = CInt(TraDB2str(j, 13, 2))
                                    Else
                                        ' For subjects other than 5, sub-indices 0 and 1 give the
                                        ' category and set.
                                        TraCategoryInstance = CInt(TraDB2str(j, 13, 0))
                                        TraMaruNoInstance = CInt(TraDB2str(j, 13, 1))
                                        TraItemNoInstance = CInt(TraDB2str(j, 13, 2))
                                    End If

                                    '再生中の解説を停止
                                    AxWindowsMediaPlayer1.Ctlcontrols.pause()
                                    '非表示とする
                                    AxWindowsMediaPlayer1.Visible = False


                                    '差し込み
                                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ
                                    ' The player is paused and hidden before the popup opens.
                                    ' DirectCast throws InvalidCastException if PopupScreen
                                    ' returns anything but a cutVideo.
                                    Dim vform As cutVideo = DirectCast(PopupScreen(PopupType.Video, "Tango"), cutVideo)

                                    ' hPopupEvent takes popupEventInstance after the popup has
                                    ' been created.
                                    hPopupEvent = popupEventInstance

                                    ' TraDspWait is set to 14, as on the voice paths.
                                    TraDspWait = 14
                                    '再生を全く別にする
                                    'これが一番シンプル
                                    'videoパスは2問以降も3問分必要	

                                    Exit Sub

                                ' The MyFolder icon does nothing for subject 5.
                                ElseIf .X >= Tra35MyFolderIconRect(j).X And .X <= Tra35MyFolderIconRect(j).X + Tra35MyFolderIconRect(j).Width Then

                                    ' Return leaves before any sound plays.
                                    If TraCategoryInt = 5 Then Return

                                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1) 'SEｸﾘｯｸ
                                    ' A new structMyFolder record is filled from the row and the
                                    ' current class.
                                    Dim mf As New userDB.structMyFolder

                                    ' studyItemGroup is always 0 and partNo always 1 here.
                                    mf.studyItemGroup = 0

                                    ' Class 1 maps to studyItemDetail 0 and class 2 to 1; any
                                    ' other class leaves the field at its default.
                                    Select Case TraClassInt
                                        Case 1
                                            mf.studyItemDetail = 0

                                        Case 2
                                            mf.studyItemDetail = 1

                                    End Select

                                    ' partNo is fixed at 1 for every record added here.
                                    mf.partNo = 1

                                    ' subPartNo, itemNo and no come from sub-indices 0, 1 and 2 of
                                    ' column 13, whichever subject is chosen.
                                    mf.subPartNo = CInt(TraDB2str(j, 13, 0))

                                    mf.itemNo = CInt(TraDB2str(j, 13, 1))

                                    mf.no = CInt(TraDB2str(j, 13, 2))


                                    ' The record type follows the pass: 0 when TraManSW is True, 1
                                    ' when False.
                                    If TraManSW = True Then
                                        mf.type = 0 'denhan voice
                                        '問題
                                    Else
                                        mf.type = 1 'denhan voice
                                        '解説
                                    End If

                                    '裏メニューに追加
                                    Select Case TraClassInt
                                        Case 1
                                            ' AddMyFolder returns 1 for added and 2 for already
                                            ' present; any other value is reported as a failure.
                                            Dim Ret = gUserDB.AddMyFolder(mf)

                                            ' Each return value gets its own message box with
                                            ' TraDialogTitle as the caption.
                                            If Ret = 1 Then
                                                ' Class 1 names the item from column 4 of the row;
                                                ' class 2 uses column 0.
                                                MsgBox(TraDB2str(j, 4, 0) & vbCrLf & "をマイフォルダに登録しました", , TraDialogTitle)
                                            ElseIf Ret = 2 Then
                                                MsgBox(TraDB2str(j, 4, 0) & vbCrLf & "はすでに登録されています", , TraDialogTitle)
                                            Else
                                                MsgBox(TraDB2str(j, 4, 0) & vbCrLf & "の登録に失敗しました", , TraDialogTitle)
                                            End If
                                            ' Continue For goes on to the next row, as class 2
                                            ' also does by falling through. Once the loop ends,
                                            ' the scrollbar update and repaint below run.
                                            Continue For
                                        Case 2
                                            ' Class 2 calls the same AddMyFolder but takes the
                                            ' label from column 0.
                                            Dim Ret = gUserDB.AddMyFolder(mf)

                                            If Ret = 1 Then
                                                ' The label in the message differs from class 1 only
                                                ' in the column read.
                                                MsgBox(TraDB2str(j, 0, 0) & vbCrLf & "をマイフォルダに登録しました", , TraDialogTitle)
                                            ElseIf Ret = 2 Then
                                                MsgBox(TraDB2str(j, 0, 0) & vbCrLf & "はすでに登録されています", , TraDialogTitle)
                                            Else
                                                MsgBox(TraDB2str(j, 0, 0) & vbCrLf & "の登録に失敗しました", , TraDialogTitle)
                                            End If

                                    End Select

                                End If

                            End With
                        End If
                    End With

                Next

                'ドラッグでボイス再生不能の対応

                'スクロールのワイド切り替え
                If Tra33syutudaiMax > 6 Then
                    ' The scrollbar helper runs only when there are more than 6 rows; with 6 or
                    ' fewer it is skipped.
                    TraScrollBerUpDownObj()
                End If

                ' TraSclBarOn is cleared on every release that reaches this point, so a drag of
                ' the scrollbar ends here.
                TraSclBarOn = False

                ' The "35" screen is repainted after misses, MyFolder clicks and scrollbar
                ' releases.
                Me.Invalidate()

                '#========================#
                '#                        #
                '#       3.7  結果       #
                '#                        #
                '#========================#
            Case "37"

                '情報ボタン

                'マウスY座標位置での動作
                With pos

                    '3.7
                    If .Y >= Tra37seisekiRect.Y And .Y <= Tra37seisekiRect.Y + Tra37seisekiRect.Height Then


                        'マウスX座標位置での動作
                        With pos
                            ' Mode "37" has one active spot, the results button.
                            If .X >= Tra37seisekiRect.X And .X <= Tra37seisekiRect.X + Tra37seisekiRect.Width Then
                                ' TraRirekiRootSW is cleared on every hit of this button, before
                                ' the branch.
                                TraRirekiRootSW = False

                                ' TraCompretSW picks the action. When it is False, the click goes
                                ' back through ChangePrevScreen.
                                If TraCompretSW = False Then

                                    ' ChangePrevScreen runs, and the exit skips the repaint.
                                    ChangePrevScreen()

                                    Exit Sub
                                Else


                                    ' When TraCompretSW is True, ALLComp_Hantei runs and the flag
                                    ' is then cleared. The first click after completion runs
                                    ' ALLComp_Hantei; the next one runs ChangePrevScreen.
                                    ALLComp_Hantei()


                                    'ホントは暫く鳴らす必要性もある▲


                                    TraCompretSW = False

                                    ' This exit also skips the repaint.
                                    Exit Sub

                                End If


                            End If
                        End With



                    End If

                End With

                ' A miss on the "37" screen still triggers a repaint.
                Me.Invalidate()


        End Select

    End Sub

End Class
