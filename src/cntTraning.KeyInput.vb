' Turns keystrokes into edits of a per-character answer grid for a typing drill, then scores the
' answer and moves between questions. The KeyDown handler branches on the mode string TraMode. In
' mode "931" it edits Tra93BoxStr against Tra93Astr. In modes "A3", "B3" and "932" it edits
' TraQBoxStr, using TraABoxStr as a template whose "_" cells the cursor skips. All of these share
' the cursor TraiKeyPos, bounded by TraiKeyMax. Enter compares the typed text with the expected
' answer ignoring case, records ○ or × in TraQaBox and TraSeiHiBox, starts TraMaruBatuTimer and
' calls PlayLog2DB. Modes "94", "A4" and "B4" react only to Enter: it either sets up the next
' question through a ModeSet routine, or, after the last question, copies the results into work
' fields and calls a CompreteHantei routine. The Load handler enables double buffering, hands the
' media player to gCurWMP, runs the ModeSet routine for modes "21", "71" and "81" and hides the
' player.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    Private Sub cntTraning_KeyDown(
     ByVal sender As Object,
     ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter starts TraMaruBatuTimer, so once an answer has been judged, no key is processed in
        ' any mode until other code disables that timer again.
        If TraMaruBatuTimer.Enabled = True Then Exit Sub
        Dim StrTmp As String
        Dim StrHan As String
        Dim Strhantei As String
        Dim StrHanMidStr As String
        Dim i As Integer
        Dim ii As Integer
        Dim Lenc As Integer
        Dim Lens As Integer
        Select Case TraMode
            Case "931"
                Lens = Len(Tra93Astr) '全角用
                Lenc = Len(Tra93BoxStr(1))

                ' StrTmp holds the key name, such as "A" or "D7"; the letter branch below turns it
                ' into the character stored in the grid.
                StrTmp = e.KeyCode.ToString
                ' This mode switches on KeyData, which includes modifier bits, so Shift+A or
                ' Ctrl+Right match no case and do nothing; the A3/B3/932 branch switches on
                ' KeyCode and accepts them.
                Select Case e.KeyData
                    Case Keys.Right
                        PlaySound(SEWavFolderStr & "12typing1.wav", SoundBuffer.Se1, False, -1)
                        ' Moves one cell forward, then hops over separator cells in the fixed
                        ' order space, ".", ",", "!", "?". So " ." is skipped as a pair, but ". "
                        ' only skips the "."; with cells "a", " ", "b" and the cursor at 0, Right
                        ' lands on 2.
                        TraiKeyPos += 1
                        If Tra93BoxStr(TraiKeyPos) = " " Then TraiKeyPos += 1
                        If Tra93BoxStr(TraiKeyPos) = "." Then TraiKeyPos += 1
                        If Tra93BoxStr(TraiKeyPos) = "," Then TraiKeyPos += 1
                        If Tra93BoxStr(TraiKeyPos) = "!" Then TraiKeyPos += 1
                        If Tra93BoxStr(TraiKeyPos) = "?" Then TraiKeyPos += 1
                        ' The clamp runs after the skips, so the cursor never rests beyond the
                        ' last cell, index TraiKeyMax - 1.
                        If TraiKeyPos >= TraiKeyMax Then
                            TraiKeyPos = TraiKeyMax - 1
                        End If
                    Case Keys.Left
                        PlaySound(SEWavFolderStr & "12typing1.wav", SoundBuffer.Se1, False, -1)
                        ' Moves one cell back and clamps at 0, then skips the same separators in
                        ' the same order as Right, clamping at 0 after each step.
                        TraiKeyPos -= 1
                        If TraiKeyPos <= 0 Then
                            TraiKeyPos = 0
                        End If
                        If Tra93BoxStr(TraiKeyPos) = " " Then
                            TraiKeyPos -= 1
                            If TraiKeyPos <= 0 Then
                                TraiKeyPos = 0
                            End If
                        End If
                        If Tra93BoxStr(TraiKeyPos) = "." Then
                            TraiKeyPos -= 1
                            If TraiKeyPos <= 0 Then
                                TraiKeyPos = 0
                            End If
                        End If
                        If Tra93BoxStr(TraiKeyPos) = "," Then
                            TraiKeyPos -= 1
                            If TraiKeyPos <= 0 Then
                                TraiKeyPos = 0
                            End If
                        End If
                        If Tra93BoxStr(TraiKeyPos) = "!" Then
                            TraiKeyPos -= 1
                            If TraiKeyPos <= 0 Then
                                TraiKeyPos = 0
                            End If
                        End If
                        If Tra93BoxStr(TraiKeyPos) = "?" Then
                            TraiKeyPos -= 1
                            If TraiKeyPos <= 0 Then
                                TraiKeyPos = 0
                            End If
                        End If
                    Case Keys.Delete
                        ' Delete blanks the cell under the cursor with "■" without moving the
                        ' cursor or rebuilding Tra33Qstr(1).
                        Tra93BoxStr(TraiKeyPos) = "■"
                        PlaySound(SEWavFolderStr & "12typing1.wav", SoundBuffer.Se1, False, -1)
                    Case Keys.Back
                        ' At the last cell, Backspace blanks a filled cell but keeps the cursor
                        ' there, and only a second press on the blank cell steps left. With
                        ' TraiKeyMax 5 and cell 4 holding "e", the first press sets cell 4 to "■"
                        ' and the cursor stays at 4; the next press moves it to 3. Anywhere else,
                        ' Backspace blanks the cell and steps left at once.
                        If TraiKeyPos = TraiKeyMax - 1 Then
                            If Tra93BoxStr(TraiKeyPos) = "■" Then
                                Tra93BoxStr(TraiKeyPos) = "■"
                                TraiKeyPos -= 1

                            Else
                                Tra93BoxStr(TraiKeyPos) = "■"
                            End If
                        Else
                            Tra93BoxStr(TraiKeyPos) = "■"
                            TraiKeyPos -= 1
                        End If
                        ' After the step back, the cursor is clamped at 0 and moved off separator
                        ' cells the same way as the Left key.
                        If TraiKeyPos <= 0 Then
                            TraiKeyPos = 0
                        End If
                        If Tra93BoxStr(TraiKeyPos) = " " Then
                            TraiKeyPos -= 1
                            If TraiKeyPos <= 0 Then
                                TraiKeyPos = 0
                            End If
                        End If
                        If Tra93BoxStr(TraiKeyPos) = "." Then
                            TraiKeyPos -= 1
                            If TraiKeyPos <= 0 Then
                                TraiKeyPos = 0
                            End If
                        End If
                        If Tra93BoxStr(TraiKeyPos) = "," Then
                            TraiKeyPos -= 1
                            If TraiKeyPos <= 0 Then
                                TraiKeyPos = 0
                            End If
                        End If
                        If Tra93BoxStr(TraiKeyPos) = "!" Then
                            TraiKeyPos -= 1
                            If TraiKeyPos <= 0 Then
                                TraiKeyPos = 0
                            End If
                        End If
                        If Tra93BoxStr(TraiKeyPos) = "?" Then
                            TraiKeyPos -= 1
                            If TraiKeyPos <= 0 Then
                                TraiKeyPos = 0
                            End If
                        End If
                        ' Rebuilds Tra33Qstr(1) from cells 0 through TraiKeyMax, so the string
                        ' Enter judges stays in step with the grid after every edit.
                        Tra33Qstr(1) = ""
                        For i = 0 To TraiKeyMax
                            Tra33Qstr(1) = Tra33Qstr(1) & Tra93BoxStr(i)
                        Next

                        PlaySound(SEWavFolderStr & "12typing1.wav", SoundBuffer.Se1, False, -1)
                    Case Keys.Return
                        ' Enter does nothing until a letter key has set TraiKey1hitSW, so an empty
                        ' grid cannot be judged.
                        If TraiKey1hitSW = False Then Exit Sub
                        StopSound(SoundBuffer.Se2)
                        PlaySound(SEWavFolderStr & "12typing1.wav", SoundBuffer.Se1, False, -1)

                        ' Playback and Timer1 are stopped before judging, and stay stopped
                        ' whichever way the judgement goes.
                        AxWindowsMediaPlayer1.Ctlcontrols.stop()
                        Timer1.Enabled = False
                        ' When Tra93ZenbunSW is True, the judged string is rebuilt from cells 0 to
                        ' TraiKeyMax - 1 only, replacing the string built on each keystroke. The
                        ' If below then compares it with Tra93Astr ignoring case, so "Tom" typed
                        ' as "tom" counts as correct.
                        If Tra93ZenbunSW = True Then
                            Strhantei = ""
                            For ii = 0 To TraiKeyMax - 1
                                Strhantei = Strhantei & Tra93BoxStr(ii)
                            Next
                            Tra33Qstr(1) = Strhantei
                        End If
                        'VB.net 判定
                        If LCase(Tra33Qstr(1)) = LCase(Tra93Astr) Then
                            PlaySound(SEWavFolderStr & "6maru.wav", SoundBuffer.Se1, False, -1)
                            TraQaSW(0) = True
                            TraQaBox(0) = "○"
                            ' A correct answer always writes ○ into this question's slot in
                            ' TraSeiHiBox.
                            TraSeiHiBox(Tra33qcnt) = "○"
                            ' While this timer runs, the handler returns at its first line, so the
                            ' ○ result cannot be changed by further keys.
                            TraMaruBatuTimer.Enabled = True
                            Me.Invalidate()
                            Call PlayLog2DB() '2016/12/4
                            Me.Invalidate()
                        Else
                            PlaySound(SEWavFolderStr & "7ng.wav", SoundBuffer.Se1, False, -1)
                            TraQaSW(0) = True
                            TraQaBox(0) = "×"
                            ' A wrong answer writes × only into an empty slot, so a ○ already
                            ' stored for this question is kept.
                            If TraSeiHiBox(Tra33qcnt) = "" Then TraSeiHiBox(Tra33qcnt) = "×"
                            TraMaruBatuTimer.Enabled = True
                            Me.Invalidate()
                            Call PlayLog2DB()  '2016/12/4
                            Me.Invalidate()
                        End If
                        ' TraTrackValue is reset and TraPichcont is called after either outcome.
                        TraTrackValue = 0
                        TraPichcont()
                    ' D7 is the top-row 7 key; it stands for an apostrophe here. The case of the
                    ' stored letter follows the expected answer, and Mid is 1-based, hence
                    ' TraiKeyPos + 1. With Tra93Astr "Tom", T at cursor 0 finds "T" = UCase("T")
                    ' and stores "T"; O at cursor 1 finds "o", which differs from "O", so it
                    ' stores "o".
                    Case Keys.A To Keys.Z, Keys.D7
                        TraiKey1hitSW = True

                        If StrTmp = "D7" Then StrTmp = "'"
                        StrHanMidStr = Mid(Tra93Astr, TraiKeyPos + 1, 1)
                        If StrHanMidStr = UCase(StrTmp) Then
                            Tra93BoxStr(TraiKeyPos) = UCase(StrTmp)
                        Else
                            Tra93BoxStr(TraiKeyPos) = LCase(StrTmp)
                        End If


                        TraiKeyPos += 1
                        PlaySound(SEWavFolderStr & "12typing1.wav", SoundBuffer.Se1, False, -1)

                        ' The space check for this sound reads TraQBoxStr at the new cursor
                        ' position, while the skip below reads Tra93BoxStr.
                        If TraQBoxStr(TraiKeyPos) = " " Then PlaySound(SEWavFolderStr & "13next.wav", SoundBuffer.Se3, False, -1)

                        ' After typing, only a space cell is skipped, not punctuation, and the end
                        ' clamp is applied only when no space was skipped.
                        If Tra93BoxStr(TraiKeyPos) = " " Then
                            TraiKeyPos += 1
                        ElseIf TraiKeyPos >= TraiKeyMax Then
                            TraiKeyPos = TraiKeyMax - 1
                        End If

                        ' Same rebuild as after Backspace, cells 0 through TraiKeyMax, so
                        ' Tra33Qstr(1) reflects the new character.
                        Tra33Qstr(1) = ""
                        For i = 0 To TraiKeyMax

                            Tra33Qstr(1) = Tra33Qstr(1) & Tra93BoxStr(i)
                        Next
                End Select
                ' Repaints after every key in this mode, including keys that matched no case.
                Me.Invalidate()
            Case "A3", "B3", "932"

                StrTmp = e.KeyCode.ToString
                ' These modes switch on KeyCode, so a letter typed with Shift or Ctrl held still
                ' counts.
                Select Case e.KeyCode
                    Case Keys.Right
                        PlaySound(SEWavFolderStr & "12typing1.wav", SoundBuffer.Se1, False, -1)
                        ' At or past the last cell, the cursor is clamped to TraiKeyMax - 1 and
                        ' walks back over "_" cells. Otherwise it walks forward over "_" cells,
                        ' and if that run reaches the end it turns back. With TraABoxStr
                        ' "a","b","_","_", TraiKeyMax 4 and the cursor at 1, Right reaches 2, then
                        ' 3, clamps and walks back to 1, so the cursor does not move.
                        TraiKeyPos += 1
                        If TraiKeyPos >= TraiKeyMax - 1 Then
                            TraiKeyPos = TraiKeyMax - 1
                            Do
                                If TraABoxStr(TraiKeyPos) = "_" Then
                                    TraiKeyPos -= 1
                                    If TraiKeyPos <= 0 Then
                                        TraiKeyPos = 0
                                        Exit Do
                                    End If
                                Else
                                    Exit Do
                                End If
                            Loop
                        Else
                            Do
                                If TraABoxStr(TraiKeyPos) = "_" Then

                                    TraiKeyPos += 1
                                    If TraiKeyPos >= TraiKeyMax - 1 Then
                                        TraiKeyPos = TraiKeyMax - 1
                                        Do
                                            If TraABoxStr(TraiKeyPos) = "_" Then
                                                TraiKeyPos -= 1
                                                If TraiKeyPos <= 0 Then
                                                    TraiKeyPos = 0
                                                    Exit Do
                                                End If
                                            Else
                                                Exit Do
                                            End If
                                        Loop

                                        Exit Do
                                    End If
                                Else
                                    Exit Do
                                End If
                            Loop
                        End If

                    Case Keys.Left
                        PlaySound(SEWavFolderStr & "12typing1.wav", SoundBuffer.Se1, False, -1)
                        ' Mirrors Right. At or before cell 0 the cursor walks forward over "_"
                        ' cells. Otherwise it walks back over them and turns forward if it reaches
                        ' 0. The forward walk clamps at TraiKeyMax, not TraiKeyMax - 1.
                        TraiKeyPos -= 1
                        If TraiKeyPos <= 0 Then
                            TraiKeyPos = 0
                            Do
                                If TraABoxStr(TraiKeyPos) = "_" Then
                                    TraiKeyPos += 1
                                    If TraiKeyPos >= TraiKeyMax Then
                                        TraiKeyPos = TraiKeyMax
                                        Exit Do
                                    End If
                                Else
                                    Exit Do
                                End If
                            Loop
                        Else
                            Do
                                If TraABoxStr(TraiKeyPos) = "_" Then

                                    TraiKeyPos -= 1
                                    If TraiKeyPos <= 0 Then
                                        TraiKeyPos = 0
                                        Do
                                            If TraABoxStr(TraiKeyPos) = "_" Then
                                                TraiKeyPos += 1
                                                If TraiKeyPos >= TraiKeyMax Then
                                                    TraiKeyPos = TraiKeyMax
                                                    Exit Do
                                                End If
                                            Else
                                                Exit Do
                                            End If
                                        Loop

                                        Exit Do
                                    End If
                                Else
                                    Exit Do
                                End If
                            Loop
                        End If

                    Case Keys.Delete
                        ' Blanks the current TraQBoxStr cell with "■" and leaves the cursor in
                        ' place.
                        TraQBoxStr(TraiKeyPos) = "■"
                        PlaySound(SEWavFolderStr & "12typing1.wav", SoundBuffer.Se1, False, -1)
                    Case Keys.Back
                        ' Same two-press rule at the last cell as in mode 931. The cursor is then
                        ' settled off "_" template cells exactly as by the Left key.
                        If TraiKeyPos = TraiKeyMax - 1 Then
                            If TraQBoxStr(TraiKeyPos) = "■" Then
                                TraQBoxStr(TraiKeyPos) = "■"
                                TraiKeyPos -= 1

                            Else
                                TraQBoxStr(TraiKeyPos) = "■"
                            End If
                        Else
                            TraQBoxStr(TraiKeyPos) = "■"
                            TraiKeyPos -= 1
                        End If
                        If TraiKeyPos <= 0 Then
                            TraiKeyPos = 0
                            Do
                                If TraABoxStr(TraiKeyPos) = "_" Then
                                    TraiKeyPos += 1
                                    If TraiKeyPos >= TraiKeyMax Then
                                        TraiKeyPos = TraiKeyMax
                                        Exit Do
                                    End If
                                Else
                                    Exit Do
                                End If
                            Loop
                        Else
                            Do
                                If TraABoxStr(TraiKeyPos) = "_" Then

                                    TraiKeyPos -= 1
                                    If TraiKeyPos <= 0 Then
                                        TraiKeyPos = 0
                                        Do
                                            If TraABoxStr(TraiKeyPos) = "_" Then
                                                TraiKeyPos += 1
                                                If TraiKeyPos >= TraiKeyMax Then
                                                    TraiKeyPos = TraiKeyMax
                                                    Exit Do
                                                End If
                                            Else
                                                Exit Do
                                            End If
                                        Loop

                                        Exit Do
                                    End If
                                Else
                                    Exit Do
                                End If
                            Loop
                        End If
                        PlaySound(SEWavFolderStr & "12typing1.wav", SoundBuffer.Se1, False, -1)
                    Case Keys.Return
                        ' As in mode 931, Enter is ignored until a letter key has been typed.
                        If TraiKey1hitSW = False Then Exit Sub
                        StopSound(SoundBuffer.Se2)
                        PlaySound(SEWavFolderStr & "12typing1.wav", SoundBuffer.Se1, False, -1)

                        AxWindowsMediaPlayer1.Ctlcontrols.stop()
                        Timer1.Enabled = False
                        'VB.net 判定

                        StrHan = ""
                        ' Joins TraQBoxStr cells 0 to TraiKeyMax - 1, blanks included, and
                        ' compares the result with TraAnswerStr ignoring case. A cell still
                        ' holding "■" therefore makes the strings differ unless TraAnswerStr has
                        ' "■" at that position.
                        For ii = 0 To TraiKeyMax - 1
                            StrHan = StrHan & TraQBoxStr(ii)
                        Next

                        If LCase(StrHan) = LCase(TraAnswerStr) Then
                            PlaySound(SEWavFolderStr & "6maru.wav", SoundBuffer.Se1, False, -1)
                            TraQaSW(0) = True
                            TraQaBox(0) = "○"
                            TraSeiHiBox(Tra33qcnt) = "○"
                            TraMaruBatuTimer.Enabled = True
                            Me.Invalidate()
                            Call PlayLog2DB() '2016/12/4
                        Else
                            PlaySound(SEWavFolderStr & "7ng.wav", SoundBuffer.Se1, False, -1)
                            TraQaSW(0) = True
                            TraQaBox(0) = "×"
                            If TraSeiHiBox(Tra33qcnt) = "" Then TraSeiHiBox(Tra33qcnt) = "×"
                            TraMaruBatuTimer.Enabled = True
                            Me.Invalidate()
                            Call PlayLog2DB()  '2016/12/4

                        End If
                        TraTrackValue = 0
                        TraPichcont()

                    Case Keys.A To Keys.Z, Keys.D7
                        TraiKey1hitSW = True

                        If StrTmp = "D7" Then StrTmp = "'"
                        ' The letter's case follows the template cell at the same 0-based index,
                        ' rather than a character taken from an answer string.
                        If TraABoxStr(TraiKeyPos) = UCase(StrTmp) Then
                            TraQBoxStr(TraiKeyPos) = UCase(StrTmp)
                        Else
                            TraQBoxStr(TraiKeyPos) = LCase(StrTmp)
                        End If
                        TraiKeyPos += 1
                        PlaySound(SEWavFolderStr & "12typing1.wav", SoundBuffer.Se1, False, -1)
                        ' The sound depends on the new cursor cell before that cursor is settled
                        ' off "_" cells below.
                        If TraQBoxStr(TraiKeyPos) = " " Then PlaySound(SEWavFolderStr & "13next.wav", SoundBuffer.Se3, False, -1)

                        ' Settles the cursor with the same rules as the Right key, so typing never
                        ' leaves it on a "_" template cell.
                        If TraiKeyPos >= TraiKeyMax - 1 Then
                            TraiKeyPos = TraiKeyMax - 1
                            Do
                                If TraABoxStr(TraiKeyPos) = "_" Then
                                    TraiKeyPos -= 1
                                    If TraiKeyPos <= 0 Then
                                        TraiKeyPos = 0
                                        Exit Do
                                    End If
                                Else
                                    Exit Do
                                End If
                            Loop
                        Else
                            Do
                                If TraABoxStr(TraiKeyPos) = "_" Then

                                    TraiKeyPos += 1
                                    If TraiKeyPos >= TraiKeyMax - 1 Then
                                        TraiKeyPos = TraiKeyMax - 1
                                        Do
                                            If TraABoxStr(TraiKeyPos) = "_" Then
                                                TraiKeyPos -= 1
                                                If TraiKeyPos <= 0 Then
                                                    TraiKeyPos = 0
                                                    Exit Do
                                                End If
                                            Else
                                                Exit Do
                                            End If
                                        Loop

                                        Exit Do
                                    End If
                                Else
                                    Exit Do
                                End If
                            Loop
                        End If
                End Select
                ' Repaints after every key in these modes.
                Me.Invalidate()
            Case "94"
                ' While TraiKeyPouseSW is True, every key is ignored. Otherwise only Enter or
                ' Return does anything in this mode.
                If TraiKeyPouseSW = True Then Exit Sub
                StrTmp = e.KeyCode.ToString
                Select Case e.KeyData
                    Case Keys.Enter, Keys.Return

                        PlaySound(SEWavFolderStr & "12typing1.wav", SoundBuffer.Se1, False, -1)
                        ' Tra33qcnt is 0-based, so the last question is Tra33syutudaiMax - 1. With
                        ' a maximum of 10, a count of 4 becomes 5 and moves to the next question,
                        ' while a count of 9 becomes 10, is set back to 9, and the run is
                        ' finished.
                        Tra33qcnt += 1
                        Select Case Tra33qcnt
                            Case Is > Tra33syutudaiMax - 1
                                Tra33qcnt = Tra33syutudaiMax - 1

                                ' Before finishing, the category, number, question count, voice
                                ' and result marks are copied into the WK fields. The copy covers
                                ' indexes 0 to 300, so both mark arrays must hold at least 301
                                ' entries.
                                TraCategryWk = TraCategoryInt
                                TraMaruNoWK = TraMaruNoInt
                                TraSyutudaiMaxWK = Tra33syutudaiMax
                                TraVoiceWKStr = TraVoiceTmp
                                For i = 0 To 300
                                    TraSeihiBoxWK(i) = TraSeiHiBox(i)
                                Next
                                ' Tra95playSW is cleared before CompreteHantei90 runs, and Exit
                                ' Sub then returns without the Invalidate in the other branch.
                                Tra95playSW = False '2019/06/01

                                Call CompreteHantei90()


                                Exit Sub
                            Case Else
                                ' For the next question, playback is stopped and reset. The next
                                ' input mode is 931 when Tra93ZenbunSW is False and 932 otherwise;
                                ' ModeSet93 prepares both.
                                AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                Timer1.Enabled = False

                                TraTrackValue = 0
                                TraPichcont()
                                If Tra93ZenbunSW = False Then
                                    TraMode = "931"
                                    Call ModeSet93()
                                Else
                                    TraMode = "932"
                                    Call ModeSet93()
                                End If
                                Me.Invalidate()
                        End Select
                End Select
            Case "A4"
                If TraiKeyPouseSW = True Then Exit Sub
                StrTmp = e.KeyCode.ToString
                Select Case e.KeyData
                    Case Keys.Enter, Keys.Return

                        PlaySound(SEWavFolderStr & "12typing1.wav", SoundBuffer.Se1, False, -1)
                        ' Works like mode 94, but finishes by clearing TraA5playSW and calling
                        ' CompreteHanteiA0; otherwise it returns to mode A3 through ModeSetA3.
                        Tra33qcnt += 1
                        Select Case Tra33qcnt
                            Case Is > Tra33syutudaiMax - 1
                                Tra33qcnt = Tra33syutudaiMax - 1

                                TraCategryWk = TraCategoryInt
                                TraMaruNoWK = TraMaruNoInt
                                TraSyutudaiMaxWK = Tra33syutudaiMax
                                TraVoiceWKStr = TraVoiceTmp
                                For i = 0 To 300
                                    TraSeihiBoxWK(i) = TraSeiHiBox(i)
                                Next
                                TraA5playSW = False
                                Call CompreteHanteiA0()


                                Exit Sub
                            Case Else


                                AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                Timer1.Enabled = False

                                TraTrackValue = 0
                                TraPichcont()

                                TraMode = "A3"
                                Call ModeSetA3()
                                Me.Invalidate()
                        End Select
                End Select
            Case "B4"
                If TraiKeyPouseSW = True Then Exit Sub
                StrTmp = e.KeyCode.ToString
                Select Case e.KeyData
                    Case Keys.Enter, Keys.Return

                        PlaySound(SEWavFolderStr & "12typing1.wav", SoundBuffer.Se1, False, -1)
                        ' Works like mode 94, but finishes by clearing TraB5playSW and calling
                        ' CompreteHanteiB0; otherwise it returns to mode B3 through ModeSetB3.
                        Tra33qcnt += 1
                        Select Case Tra33qcnt
                            Case Is > Tra33syutudaiMax - 1
                                Tra33qcnt = Tra33syutudaiMax - 1

                                TraCategryWk = TraCategoryInt
                                TraMaruNoWK = TraMaruNoInt
                                TraSyutudaiMaxWK = Tra33syutudaiMax
                                TraVoiceWKStr = TraVoiceTmp
                                For i = 0 To 300
                                    TraSeihiBoxWK(i) = TraSeiHiBox(i)
                                Next
                                TraB5playSW = False
                                Call CompreteHanteiB0()


                                Exit Sub
                            Case Else
                                AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                Timer1.Enabled = False

                                TraTrackValue = 0
                                TraPichcont()

                                TraMode = "B3"
                                Call ModeSetB3()
                                Me.Invalidate()
                        End Select
                End Select
        End Select
    End Sub

    Private Sub cntTraning_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The control paints everything itself through a double buffer. Because every key handler
        ' only calls Invalidate, redraws happen off screen and are shown in one step.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)    'ダブルバッファリング有効

        Dim i As Integer
        ' The player is assigned to gCurWMP before the mode setup below, so gCurWMP already refers
        ' to it if that setup uses the variable.
        gCurWMP = AxWindowsMediaPlayer1
        gCurWMPMaxVolume = 100  'WMP は 0 (無音) から 100 (最大音量) であり、Flash のより広い幅の音量設定を考慮します。そのため、ここでは音量の拡張可能な 'MaxVolume' を設定します。
        ' Only modes 21, 71 and 81 are prepared at load; any other TraMode value gets no setup
        ' here.
        Select Case TraMode
            Case "21"
                Call ModeSet21()
            Case "71"
                Call ModeSet71()
            Case "81"
                Call ModeSet81()
        End Select
        ' These settings run after the ModeSet call, so they replace any volume, autoStart or rate
        ' that the setup applied.
        AxWindowsMediaPlayer1.settings.volume = 100   '=0～100なあので0.4直す
        AxWindowsMediaPlayer1.settings.autoStart = False ''メディアをロードしたときに再生しない
        AxWindowsMediaPlayer1.settings.rate = 1  '再生速度 -無し

        ' 非表示作成必須
        '珍しく再生できました。AxWindowsMediaPlayer1を非表示にした時もAxWindowsMedia－Player１.setting.autoStart=falseでは再生されません。
        'わざわざsetting.autoStart＝trueにしているのです。グッドなのかも知れません。
        'これが再生音を押さえるコツかも知れません。それ以降鳴り止ませるのにストップしか一緒になります。
        AxWindowsMediaPlayer1.Visible = False

        ' Clears the first three TraQaSW flags. Enter later sets TraQaSW(0) to True when an answer
        ' is judged.
        For i = 0 To 2
            TraQaSW(i) = False
        Next 'i
    End Sub

End Class
