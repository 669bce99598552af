' Sets up and presents one listening question for the upper row of the three-by-three mode.
' ModeSet33_Next reads row Tra33qcnt of the shared TraDB2str table and shuffles its two or three
' choices into display slots. It marks the slot that holds the correct one. In that table, third
' index 0 always holds the item marked ○ and indexes 1 and 2 hold the items marked ×. Column 8 is
' rewritten per display slot, so anything reading it afterwards sees the shuffled order. Text,
' video and voice arrays for each slot are all filled before ModeSet33 is called to show the
' question, and the question voice is then played through the media player.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

#Region "３×３上段"
    '------------------------------------------------------------------------------
    ' ３×３マスの上段で問題を提示する
    '------------------------------------------------------------------------------
    Private Sub ModeSet33_Next()
        ' Any runtime error jumps to the handler at the end, which resumes at the statement after
        ' the one that failed. For example, if CInt on column 1 fails, Tra33qTaku keeps whatever
        ' value it held before and the routine carries on.
        On Error GoTo ModeSet33_Next_err
        Dim tcnt As Integer
        Dim RandomTaku2 As Integer
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor()
        ' Tra33qcnt is zero-based, so the label shows it plus one. The first question reads 【問題1】.
        Tra33QLBLstr = "【問題" & Tra33qcnt + 1 & "】音声を聞いて、発音された単語を選んでください。"
        ' Columns 0 and 1 are read from choice 0 only, so they describe the question as a whole
        ' rather than any single choice.
        Tra33Musikuistr = TraDB2str(Tra33qcnt, 0, 0)
        ' Only the value 2 selects the two-choice layout below. Every other value, including 3,
        ' takes the three-choice branch.
        Tra33qTaku = CInt(TraDB2str(Tra33qcnt, 1, 0))

        Dim Rnd1 As New Random
        ' The voice played for the question always comes from choice 0, the correct item.
        ' TraClassInt = 1 reads columns 2 or 3, and any other class reads columns 10 or 11.
        ' TraManSW picks the first column of each pair.
        If TraClassInt = 1 Then
            If TraManSW = True Then
                TraVoiceTmp = TraDB2str(Tra33qcnt, 2, 0)
            Else
                TraVoiceTmp = TraDB2str(Tra33qcnt, 3, 0)
            End If
        Else
            If TraManSW = True Then
                TraVoiceTmp = TraDB2str(Tra33qcnt, 10, 0)
            Else
                TraVoiceTmp = TraDB2str(Tra33qcnt, 11, 0)
            End If
        End If
        '- 問題ごとに、正しい選択肢を表す図をランダムに表示します
        If Tra33qTaku = 2 Then
            '2択問題
            If Debug4SW = True Then
                'デバック用コード
                RandomTaku2 = 0
            Else
                ' Next(2) returns 0 or 1, so the correct item lands in either display slot with
                ' equal chance. With Debug4SW on, it always sits in slot 0.
                RandomTaku2 = Rnd1.Next(2)
            End If
            ' Case 0 keeps the table order (correct, other). Case 1 swaps it, so slot 0 shows
            ' source 1 and slot 1 shows the correct source 0.
            Select Case RandomTaku2
                Case 0
                    'データ統合
                    Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 0)
                    Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 0)
                    TraQaBox(0) = "○"
                    ' Column 8 is indexed by display slot, not by source choice. After the
                    ' shuffle, TraDB2str(row, 8, k) matches TraQaBox(k).
                    TraDB2str(Tra33qcnt, 8, 0) = "○"

                    Tra342VideoStr(0) = TraDB2str(Tra33qcnt, 7, 0)
                    ' Both branches copy columns 2 and 3. The per-slot voices therefore come from
                    ' those columns for every class, and only the question voice above switches to
                    ' columns 10 and 11.
                    If TraClassInt = 1 Then
                        Tra341VoiceM(0) = TraDB2str(Tra33qcnt, 2, 0)
                        Tra341VoiceF(0) = TraDB2str(Tra33qcnt, 3, 0)
                    Else
                        Tra341VoiceM(0) = TraDB2str(Tra33qcnt, 2, 0)
                        Tra341VoiceF(0) = TraDB2str(Tra33qcnt, 3, 0)
                    End If
                    ' The second slot gets source choice 1 with all its columns, so each slot's
                    ' text, hint, video and voices always come from the same source choice.
                    Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 1)
                    Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 1)
                    TraQaBox(1) = "×"
                    TraDB2str(Tra33qcnt, 8, 1) = "×"

                    Tra342VideoStr(1) = TraDB2str(Tra33qcnt, 7, 1)
                    If TraClassInt = 1 Then
                        Tra341VoiceM(1) = TraDB2str(Tra33qcnt, 2, 1)
                        Tra341VoiceF(1) = TraDB2str(Tra33qcnt, 3, 1)
                    Else
                        Tra341VoiceM(1) = TraDB2str(Tra33qcnt, 2, 1)
                        Tra341VoiceF(1) = TraDB2str(Tra33qcnt, 3, 1)
                    End If
                ' Mirror of case 0. Slot 0 is marked ×, and slot 1 holds the correct item and is
                ' marked ○.
                Case 1
                    'データ統合
                    Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 1)
                    Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 1)
                    TraQaBox(0) = "×"
                    TraDB2str(Tra33qcnt, 8, 0) = "×"

                    Tra342VideoStr(0) = TraDB2str(Tra33qcnt, 7, 1)
                    If TraClassInt = 1 Then
                        Tra341VoiceM(0) = TraDB2str(Tra33qcnt, 2, 1)
                        Tra341VoiceF(0) = TraDB2str(Tra33qcnt, 3, 1)
                    Else
                        Tra341VoiceM(0) = TraDB2str(Tra33qcnt, 2, 1)
                        Tra341VoiceF(0) = TraDB2str(Tra33qcnt, 3, 1)
                    End If
                    Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 0)
                    Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 0)
                    TraQaBox(1) = "○"
                    TraDB2str(Tra33qcnt, 8, 1) = "○"

                    Tra342VideoStr(1) = TraDB2str(Tra33qcnt, 7, 0)
                    If TraClassInt = 1 Then
                        Tra341VoiceM(1) = TraDB2str(Tra33qcnt, 2, 0)
                        Tra341VoiceF(1) = TraDB2str(Tra33qcnt, 3, 0)
                    Else
                        Tra341VoiceM(1) = TraDB2str(Tra33qcnt, 2, 0)
                        Tra341VoiceF(1) = TraDB2str(Tra33qcnt, 3, 0)
                    End If

            End Select
        Else
            '3択問題


            If Debug4SW = True Then
                'デバック用コード
                RandomTaku2 = 0
            Else
                ' Next(6) returns 0 to 5, one value for each of the six orderings of three
                ' choices. Debug4SW forces case 0, the unshuffled order.
                RandomTaku2 = Rnd1.Next(6)
            End If
            ' Display order by case, listing the sources in slots 0, 1, 2: case 0 is 0,1,2; case 1
            ' is 1,0,2; case 2 is 1,2,0; case 3 is 0,2,1; case 4 is 2,0,1; case 5 is 2,1,0. The
            ' correct source 0 falls in each slot for exactly two of the six cases, so every slot
            ' is correct one time in three.
            Select Case RandomTaku2
                ' Sources 0, 1, 2 in table order, so the correct item is in slot 0.
                Case 0
                    Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 0)
                    Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 0)
                    TraQaBox(0) = "○"
                    TraDB2str(Tra33qcnt, 8, 0) = "○"

                    Tra342VideoStr(0) = TraDB2str(Tra33qcnt, 7, 0)
                    If TraClassInt = 1 Then
                        Tra341VoiceM(0) = TraDB2str(Tra33qcnt, 2, 0)
                        Tra341VoiceF(0) = TraDB2str(Tra33qcnt, 3, 0)
                    Else
                        Tra341VoiceM(0) = TraDB2str(Tra33qcnt, 2, 0)
                        Tra341VoiceF(0) = TraDB2str(Tra33qcnt, 3, 0)
                    End If
                    Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 1)
                    Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 1)
                    TraQaBox(1) = "×"
                    TraDB2str(Tra33qcnt, 8, 1) = "×"

                    Tra342VideoStr(1) = TraDB2str(Tra33qcnt, 7, 1)
                    If TraClassInt = 1 Then
                        Tra341VoiceM(1) = TraDB2str(Tra33qcnt, 2, 1)
                        Tra341VoiceF(1) = TraDB2str(Tra33qcnt, 3, 1)
                    Else
                        Tra341VoiceM(1) = TraDB2str(Tra33qcnt, 2, 1)
                        Tra341VoiceF(1) = TraDB2str(Tra33qcnt, 3, 1)
                    End If
                    Tra33Qstr(2) = TraDB2str(Tra33qcnt, 4, 2)
                    Tra33Hstr(2) = TraDB2str(Tra33qcnt, 5, 2)
                    TraQaBox(2) = "×"
                    TraDB2str(Tra33qcnt, 8, 2) = "×"

                    Tra342VideoStr(2) = TraDB2str(Tra33qcnt, 7, 2)
                    If TraClassInt = 1 Then
                        Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 2)
                        Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 2)
                    Else
                        Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 2)
                        Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 2)
                    End If
                ' Sources 1, 0, 2, so the correct item is in slot 1.
                Case 1
                    Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 1)
                    Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 1)
                    TraQaBox(0) = "×"
                    TraDB2str(Tra33qcnt, 8, 0) = "×"

                    Tra342VideoStr(0) = TraDB2str(Tra33qcnt, 7, 1)
                    If TraClassInt = 1 Then
                        Tra341VoiceM(0) = TraDB2str(Tra33qcnt, 2, 1)
                        Tra341VoiceF(0) = TraDB2str(Tra33qcnt, 3, 1)
                    Else
                        Tra341VoiceM(0) = TraDB2str(Tra33qcnt, 2, 1)
                        Tra341VoiceF(0) = TraDB2str(Tra33qcnt, 3, 1)
                    End If
                    Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 0)
                    Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 0)
                    TraQaBox(1) = "○"
                    TraDB2str(Tra33qcnt, 8, 1) = "○"

                    Tra342VideoStr(1) = TraDB2str(Tra33qcnt, 7, 0)
                    If TraClassInt = 1 Then
                        Tra341VoiceM(1) = TraDB2str(Tra33qcnt, 2, 0)
                        Tra341VoiceF(1) = TraDB2str(Tra33qcnt, 3, 0)
                    Else
                        Tra341VoiceM(1) = TraDB2str(Tra33qcnt, 2, 0)
                        Tra341VoiceF(1) = TraDB2str(Tra33qcnt, 3, 0)
                    End If
                    Tra33Qstr(2) = TraDB2str(Tra33qcnt, 4, 2)
                    Tra33Hstr(2) = TraDB2str(Tra33qcnt, 5, 2)
                    TraQaBox(2) = "×"
                    TraDB2str(Tra33qcnt, 8, 2) = "×"

                    Tra342VideoStr(2) = TraDB2str(Tra33qcnt, 7, 2)
                    If TraClassInt = 1 Then
                        Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 2)
                        Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 2)
                    Else
                        Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 2)
                        Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 2)
                    End If

                ' Sources 1, 2, 0, so the correct item is in slot 2.
                Case 2
                    Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 1)
                    Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 1)
                    TraQaBox(0) = "×"
                    TraDB2str(Tra33qcnt, 8, 0) = "×"

                    Tra342VideoStr(0) = TraDB2str(Tra33qcnt, 7, 1)
                    If TraClassInt = 1 Then
                        Tra341VoiceM(0) = TraDB2str(Tra33qcnt, 2, 1)
                        Tra341VoiceF(0) = TraDB2str(Tra33qcnt, 3, 1)
                    Else
                        Tra341VoiceM(0) = TraDB2str(Tra33qcnt, 2, 1)
                        Tra341VoiceF(0) = TraDB2str(Tra33qcnt, 3, 1)
                    End If
                    Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 2)
                    Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 2)
                    TraQaBox(1) = "×"
                    TraDB2str(Tra33qcnt, 8, 1) = "×"

                    Tra342VideoStr(1) = TraDB2str(Tra33qcnt, 7, 2)
                    If TraClassInt = 1 Then
                        Tra341VoiceM(1) = TraDB2str(Tra33qcnt, 2, 2)
                        Tra341VoiceF(1) = TraDB2str(Tra33qcnt, 3, 2)
                    Else
                        Tra341VoiceM(1) = TraDB2str(Tra33qcnt, 2, 2)
                        Tra341VoiceF(1) = TraDB2str(Tra33qcnt, 3, 2)
                    End If
                    Tra33Qstr(2) = TraDB2str(Tra33qcnt, 4, 0)
                    Tra33Hstr(2) = TraDB2str(Tra33qcnt, 5, 0)
                    TraQaBox(2) = "○"
                    TraDB2str(Tra33qcnt, 8, 2) = "○"

                    Tra342VideoStr(2) = TraDB2str(Tra33qcnt, 7, 0)
                    If TraClassInt = 1 Then
                        Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 0)
                        Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 0)
                    Else
                        Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 0)
                        Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 0)
                    End If
                ' Sources 0, 2, 1. The correct item is in slot 0 again, but the two others are
                ' reversed compared with case 0.
                Case 3
                    Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 0)
                    Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 0)
                    TraQaBox(0) = "○"
                    TraDB2str(Tra33qcnt, 8, 0) = "○"

                    Tra342VideoStr(0) = TraDB2str(Tra33qcnt, 7, 0)
                    If TraClassInt = 1 Then
                        Tra341VoiceM(0) = TraDB2str(Tra33qcnt, 2, 0)
                        Tra341VoiceF(0) = TraDB2str(Tra33qcnt, 3, 0)
                    Else
                        Tra341VoiceM(0) = TraDB2str(Tra33qcnt, 2, 0)
                        Tra341VoiceF(0) = TraDB2str(Tra33qcnt, 3, 0)
                    End If
                    Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 2)
                    Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 2)
                    TraQaBox(1) = "×"
                    TraDB2str(Tra33qcnt, 8, 1) = "×"

                    Tra342VideoStr(1) = TraDB2str(Tra33qcnt, 7, 2)
                    If TraClassInt = 1 Then
                        Tra341VoiceM(1) = TraDB2str(Tra33qcnt, 2, 2)
                        Tra341VoiceF(1) = TraDB2str(Tra33qcnt, 3, 2)
                    Else
                        Tra341VoiceM(1) = TraDB2str(Tra33qcnt, 2, 2)
                        Tra341VoiceF(1) = TraDB2str(Tra33qcnt, 3, 2)
                    End If
                    Tra33Qstr(2) = TraDB2str(Tra33qcnt, 4, 1)
                    Tra33Hstr(2) = TraDB2str(Tra33qcnt, 5, 1)
                    TraQaBox(2) = "×"
                    TraDB2str(Tra33qcnt, 8, 2) = "×"

                    Tra342VideoStr(2) = TraDB2str(Tra33qcnt, 7, 1)
                    If TraClassInt = 1 Then
                        Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 1)
                        Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 1)
                    Else
                        Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 1)
                        Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 1)
                    End If

                ' Sources 2, 0, 1, so the correct item is in slot 1.
                Case 4
                    Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 2)
                    Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 2)
                    TraQaBox(0) = "×"
                    TraDB2str(Tra33qcnt, 8, 0) = "×"

                    Tra342VideoStr(0) = TraDB2str(Tra33qcnt, 7, 2)
                    If TraClassInt = 1 Then
                        Tra341VoiceM(0) = TraDB2str(Tra33qcnt, 2, 2)
                        Tra341VoiceF(0) = TraDB2str(Tra33qcnt, 3, 2)
                    Else
                        Tra341VoiceM(0) = TraDB2str(Tra33qcnt, 2, 2)
                        Tra341VoiceF(0) = TraDB2str(Tra33qcnt, 3, 2)
                    End If
                    Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 0)
                    Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 0)
                    TraQaBox(1) = "○"
                    TraDB2str(Tra33qcnt, 8, 1) = "○"

                    Tra342VideoStr(1) = TraDB2str(Tra33qcnt, 7, 0)
                    If TraClassInt = 1 Then
                        Tra341VoiceM(1) = TraDB2str(Tra33qcnt, 2, 0)
                        Tra341VoiceF(1) = TraDB2str(Tra33qcnt, 3, 0)
                    Else
                        Tra341VoiceM(1) = TraDB2str(Tra33qcnt, 2, 0)
                        Tra341VoiceF(1) = TraDB2str(Tra33qcnt, 3, 0)
                    End If
                    Tra33Qstr(2) = TraDB2str(Tra33qcnt, 4, 1)
                    Tra33Hstr(2) = TraDB2str(Tra33qcnt, 5, 1)
                    TraQaBox(2) = "×"
                    TraDB2str(Tra33qcnt, 8, 2) = "×"

                    Tra342VideoStr(2) = TraDB2str(Tra33qcnt, 7, 1)
                    If TraClassInt = 1 Then
                        Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 1)
                        Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 1)
                    Else
                        Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 1)
                        Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 1)
                    End If

                ' Sources 2, 1, 0, so the correct item is in slot 2.
                Case 5
                    Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 2)
                    Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 2)
                    TraQaBox(0) = "×"
                    TraDB2str(Tra33qcnt, 8, 0) = "×"

                    Tra342VideoStr(0) = TraDB2str(Tra33qcnt, 7, 2)
                    If TraClassInt = 1 Then
                        Tra341VoiceM(0) = TraDB2str(Tra33qcnt, 2, 2)
                        Tra341VoiceF(0) = TraDB2str(Tra33qcnt, 3, 2)
                    Else
                        Tra341VoiceM(0) = TraDB2str(Tra33qcnt, 2, 2)
                        Tra341VoiceF(0) = TraDB2str(Tra33qcnt, 3, 2)
                    End If
                    Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 1)
                    Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 1)
                    TraQaBox(1) = "×"
                    TraDB2str(Tra33qcnt, 8, 1) = "×"

                    Tra342VideoStr(1) = TraDB2str(Tra33qcnt, 7, 1)
                    If TraClassInt = 1 Then
                        Tra341VoiceM(1) = TraDB2str(Tra33qcnt, 2, 1)
                        Tra341VoiceF(1) = TraDB2str(Tra33qcnt, 3, 1)
                    Else
                        Tra341VoiceM(1) = TraDB2str(Tra33qcnt, 2, 1)
                        Tra341VoiceF(1) = TraDB2str(Tra33qcnt, 3, 1)
                    End If
                    Tra33Qstr(2) = TraDB2str(Tra33qcnt, 4, 0)
                    Tra33Hstr(2) = TraDB2str(Tra33qcnt, 5, 0)
                    TraQaBox(2) = "○"
                    TraDB2str(Tra33qcnt, 8, 2) = "○"

                    Tra342VideoStr(2) = TraDB2str(Tra33qcnt, 7, 0)
                    If TraClassInt = 1 Then
                        Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 0)
                        Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 0)
                    Else
                        Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 0)
                        Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 0)
                    End If
            End Select
        End If

        ' The timer is stopped and the play and time-up flags are reset before the new question is
        ' shown, so no state from the previous question carries over into it.
        Timer1.Enabled = False
        TraPlaySW = True
        TraTimeUpSW = False
        ' All three answer flags are cleared even for a two-choice question. Slot 2 cannot keep a
        ' value left over from an earlier three-choice question.
        For tcnt = 0 To 2
            TraQaSW(tcnt) = False
        Next tcnt
        ' Called only after every slot array above has been filled for the current question.
        ModeSet33() '******問題表示******************
        ' The question sound effect plays on the Se1 buffer, separate from the media player that
        ' carries the spoken word.
        PlaySound(SEWavFolderStr & "4que.wav", SoundBuffer.Se1, False, -1)

        '----------------------------------------------------------------------
        '                   問題の音声を再生する
        '----------------------------------------------------------------------
        '----------------------------------------------------------------------
        '   音声ファイル存在チェックとエラー処理
        '----------------------------------------------------------------------
        If My.Computer.FileSystem.FileExists(TraVoiceTmp) Then
            ' The file is checked first so the player is only pointed at a path that exists on
            ' disk.
            AxWindowsMediaPlayer1.URL = TraVoiceTmp

            ' Play followed at once by stop opens the new URL without letting it run. Real
            ' playback waits for the final play call, after the volume and start position are set.
            AxWindowsMediaPlayer1.Ctlcontrols.play()
            AxWindowsMediaPlayer1.Ctlcontrols.stop()
        Else
            ' With Debug3SW on, the missing path is shown in a message box. Otherwise the failure
            ' stays silent apart from TraPlaySW becoming False.
            If Debug3SW = True Then
                MsgBox(TraVoiceTmp & vbCrLf &
                    "ファイルが見つかりません。")
            End If
            ' When the file is missing, the URL is cleared, so the play call at the end does not
            ' replay the previous question's clip.
            TraPlaySW = False
            AxWindowsMediaPlayer1.URL = ""
        End If

        ' TraTrackValue is reset to 0 for each new question before TraPichcont runs.
        TraTrackValue = 0
        TraPichcont()

        ' The player's own volume is set to 100 first. The frmVolume helper is then called with
        ' gCurWMPMaxVolume, so the helper's setting is the last one applied.
        AxWindowsMediaPlayer1.settings.volume = 100
        ' Rewinding to 0 makes the clip start from its beginning, even though the play and stop
        ' above may have moved the position.
        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)
        ' When the file was missing, the URL is empty here and no question voice plays.
        AxWindowsMediaPlayer1.Ctlcontrols.play()
        ' TraDspWait is set only on the normal path. If an error happens after this point, Resume
        ' Next still reaches it.
        TraDspWait = 14
        ' Leaving here keeps the normal path out of the error label below.
        Exit Sub
ModeSet33_Next_err:
        ' Execution continues with the statement after the one that raised the error. A bad row or
        ' column in TraDB2str therefore leaves that one slot value unchanged rather than stopping
        ' the whole question setup.
        Resume Next
    End Sub
#End Region

End Class
