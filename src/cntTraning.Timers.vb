' Reacts to the control's timers. When the answer timer runs out, the current question is scored
' from the shared fields TraMode, TraQaSW, TraQaBox, TraSeiHiBox and Tra33qcnt, and the control
' then moves to the next question, a follow-up mode or a completion routine. A polling timer
' watches the media player and the pending mode in TraModeInstance, and switches TraMode and calls
' the matching ModeSet routine once playback is neither loading nor ready. While the answer timer
' is running, that switch is held back. Helpers choose a text-label layout, convert between volume
' and slider position, and track the cursor for a delayed mouse-move update.
Imports jalremex.Module1

Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    '○×テスト関連

    Private Sub TraMaruBatuTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TraMaruBatuTimer.Tick
        ' Loop index, used only by the loops that clear all three TraQaSW switches.
        Dim i As Integer
        '時間終了。
        TraMaruBatuTimer.Enabled = False '計測停止

        ' TraMode chooses the scoring rule: "33" and "43" can branch to a follow-up mode on a
        ' wrong answer, "53" always advances, "63" ends on the first wrong answer, and the 9x, A
        ' and B modes jump straight to their next stage.
        Select Case TraMode
            Case "33"
                ' Select Case True runs only the first TraQaSW slot that is True, checked in the
                ' order 0, 1, 2. If no slot is True, nothing is scored for this mode and only the
                ' final Invalidate runs.
                Select Case True
                    ' Slot 0's answer is in TraQaBox(0). A value that is neither "○" nor "×"
                    ' matches no case, so the question stays where it is and the timer stays off.
                    Case TraQaSW(0)
                        Select Case TraQaBox(0)
                            Case "○"
                                TraQaSW(0) = False
                                TraTimeUpSW = False
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                                ' A result is written only into an empty TraSeiHiBox entry, so a
                                ' mark already recorded for this question is kept and not
                                ' overwritten.
                                If TraSeiHiBox(Tra33qcnt) = "" Then TraSeiHiBox(Tra33qcnt) = "○"
                                Tra33qcnt += 1
                                ' Tra33qcnt is a zero-based question index. With Tra33syutudaiMax
                                ' = 10, answering index 9 makes it 10, so CompreteHantei30 runs
                                ' instead of loading an eleventh question.
                                If Tra33qcnt >= Tra33syutudaiMax Then
                                    CompreteHantei30()
                                    Exit Sub
                                End If
                                ModeSet33_Next()
                            Case "×"
                                '正解○
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                                ' A wrong answer is also recorded only if nothing has been stored
                                ' for this question yet.
                                If TraSeiHiBox(Tra33qcnt) = "" Then TraSeiHiBox(Tra33qcnt) = "×"
                                TraQaSW(0) = False
                                TraTimeUpSW = False
                                ' In category 5 a wrong answer just moves on, like a correct one.
                                ' In any other category the control switches to mode "34" without
                                ' advancing Tra33qcnt, so that mode works on the same question
                                ' index.
                                If TraCategoryInt = 5 Then
                                    Tra33qcnt += 1
                                    If Tra33qcnt >= Tra33syutudaiMax Then
                                        CompreteHantei30()
                                        Exit Sub
                                    End If
                                    ModeSet33_Next()
                                Else
                                    TraMode = "34"
                                    ModeSet34()
                                End If
                        End Select

                    ' Slot 1 follows the same rules as slot 0, reading and clearing index 1
                    ' instead.
                    Case TraQaSW(1)
                        Select Case TraQaBox(1)
                            Case "○"
                                TraQaSW(1) = False
                                TraTimeUpSW = False
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                                If TraSeiHiBox(Tra33qcnt) = "" Then TraSeiHiBox(Tra33qcnt) = "○"
                                Tra33qcnt += 1
                                If Tra33qcnt >= Tra33syutudaiMax Then
                                    CompreteHantei30()
                                    Exit Sub
                                End If
                                ModeSet33_Next()
                            Case "×"
                                '正解○
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                                If TraSeiHiBox(Tra33qcnt) = "" Then TraSeiHiBox(Tra33qcnt) = "×"
                                TraQaSW(1) = False
                                TraTimeUpSW = False
                                If TraCategoryInt = 5 Then
                                    Tra33qcnt += 1
                                    If Tra33qcnt >= Tra33syutudaiMax Then
                                        CompreteHantei30()
                                        Exit Sub
                                    End If
                                    ModeSet33_Next()
                                Else
                                    TraMode = "34"
                                    ModeSet34()
                                End If
                        End Select

                    ' Slot 2 follows the same rules as slots 0 and 1.
                    Case TraQaSW(2)
                        Select Case TraQaBox(2)
                            Case "○"
                                TraQaSW(2) = False
                                TraTimeUpSW = False
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                                If TraSeiHiBox(Tra33qcnt) = "" Then TraSeiHiBox(Tra33qcnt) = "○"
                                Tra33qcnt += 1
                                If Tra33qcnt >= Tra33syutudaiMax Then
                                    CompreteHantei30()
                                    Exit Sub
                                End If
                                ModeSet33_Next()
                            Case "×"
                                '正解○
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                                If TraSeiHiBox(Tra33qcnt) = "" Then TraSeiHiBox(Tra33qcnt) = "×"
                                TraQaSW(2) = False
                                TraTimeUpSW = False
                                If TraCategoryInt = 5 Then
                                    Tra33qcnt += 1
                                    If Tra33qcnt >= Tra33syutudaiMax Then
                                        CompreteHantei30()
                                        Exit Sub
                                    End If
                                    ModeSet33_Next()
                                Else
                                    TraMode = "34"
                                    ModeSet34()
                                End If
                        End Select
                End Select
            ' Mode "43" mirrors "33", but category 3 is the one that skips the follow-up on a
            ' wrong answer, and it finishes through CompreteHantei40 and ModeSet43_Next or
            ' ModeSet44.
            Case "43"
                Select Case True
                    Case TraQaSW(0)
                        Select Case TraQaBox(0)
                            Case "○"
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                                If TraSeiHiBox(Tra33qcnt) = "" Then TraSeiHiBox(Tra33qcnt) = "○"
                                TraQaSW(0) = False
                                TraTimeUpSW = False
                                Tra33qcnt += 1
                                If Tra33qcnt >= Tra33syutudaiMax Then
                                    CompreteHantei40()
                                    Exit Sub
                                End If
                                ModeSet43_Next()
                            Case "×"
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                                If TraSeiHiBox(Tra33qcnt) = "" Then TraSeiHiBox(Tra33qcnt) = "×"
                                TraQaSW(0) = False
                                TraTimeUpSW = False
                                ' Apart from category 3, a wrong answer switches to mode "44"
                                ' while keeping the current question index.
                                If TraCategoryInt = 3 Then
                                    Tra33qcnt += 1
                                    If Tra33qcnt >= Tra33syutudaiMax Then
                                        CompreteHantei40()
                                        Exit Sub
                                    End If
                                    ModeSet43_Next()
                                Else
                                    TraMode = "44"
                                    ModeSet44()
                                End If
                        End Select
                    ' Slot 1 of mode "43", with the same rules as slot 0.
                    Case TraQaSW(1)
                        Select Case TraQaBox(1)
                            Case "○"
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                                If TraSeiHiBox(Tra33qcnt) = "" Then TraSeiHiBox(Tra33qcnt) = "○"
                                TraQaSW(1) = False
                                TraTimeUpSW = False
                                Tra33qcnt += 1
                                If Tra33qcnt >= Tra33syutudaiMax Then
                                    CompreteHantei40()
                                    Exit Sub
                                End If
                                ModeSet43_Next()
                            Case "×"
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                                If TraSeiHiBox(Tra33qcnt) = "" Then TraSeiHiBox(Tra33qcnt) = "×"
                                TraQaSW(1) = False
                                TraTimeUpSW = False
                                If TraCategoryInt = 3 Then
                                    Tra33qcnt += 1
                                    If Tra33qcnt >= Tra33syutudaiMax Then
                                        CompreteHantei40()
                                        Exit Sub
                                    End If
                                    ModeSet43_Next()
                                Else
                                    TraMode = "44"
                                    ModeSet44()
                                End If
                        End Select
                    ' Slot 2 of mode "43", with the same rules as slot 0.
                    Case TraQaSW(2)
                        Select Case TraQaBox(2)
                            Case "○"
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                                If TraSeiHiBox(Tra33qcnt) = "" Then TraSeiHiBox(Tra33qcnt) = "○"
                                TraQaSW(2) = False
                                TraTimeUpSW = False
                                Tra33qcnt += 1
                                If Tra33qcnt >= Tra33syutudaiMax Then
                                    CompreteHantei40()
                                    Exit Sub
                                End If
                                ModeSet43_Next()
                            Case "×"
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                                If TraSeiHiBox(Tra33qcnt) = "" Then TraSeiHiBox(Tra33qcnt) = "×"
                                TraQaSW(2) = False
                                TraTimeUpSW = False
                                If TraCategoryInt = 3 Then
                                    Tra33qcnt += 1
                                    If Tra33qcnt >= Tra33syutudaiMax Then
                                        CompreteHantei40()
                                        Exit Sub
                                    End If
                                    ModeSet43_Next()
                                Else
                                    TraMode = "44"
                                    ModeSet44()
                                End If
                        End Select
                End Select
            ' Mode "53" records "○" or "×" and then always advances, whatever the answer. Once the
            ' last question is passed it switches to "54" instead of calling a completion routine.
            Case "53"
                Select Case True
                    Case TraQaSW(0)
                        Select Case TraQaBox(0)
                            Case "○"
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                                If TraSeiHiBox(Tra33qcnt) = "" Then TraSeiHiBox(Tra33qcnt) = "○"
                            Case "×"
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                                If TraSeiHiBox(Tra33qcnt) = "" Then TraSeiHiBox(Tra33qcnt) = "×"
                        End Select
                        ' These steps run after the inner Select, so they also run when TraQaBox
                        ' holds neither mark. In that case the question advances with no result
                        ' recorded.
                        TraQaSW(0) = False
                        TraTimeUpSW = False
                        Tra33qcnt += 1
                        If Tra33qcnt >= Tra33syutudaiMax Then
                            TraMode = "54"
                            ModeSet54()
                            Exit Sub
                        End If
                        ModeSet53_Next()
                    ' Slot 1 of mode "53", same sequence as slot 0.
                    Case TraQaSW(1)
                        Select Case TraQaBox(1)
                            Case "○"
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                                If TraSeiHiBox(Tra33qcnt) = "" Then TraSeiHiBox(Tra33qcnt) = "○"
                            Case "×"
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                                If TraSeiHiBox(Tra33qcnt) = "" Then TraSeiHiBox(Tra33qcnt) = "×"
                        End Select
                        TraQaSW(1) = False
                        TraTimeUpSW = False
                        Tra33qcnt += 1
                        If Tra33qcnt >= Tra33syutudaiMax Then
                            TraMode = "54"
                            ModeSet54()
                            Exit Sub
                        End If
                        ModeSet53_Next()
                    ' Slot 2 of mode "53", same sequence as slot 0.
                    Case TraQaSW(2)
                        Select Case TraQaBox(2)
                            Case "○"
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                                If TraSeiHiBox(Tra33qcnt) = "" Then TraSeiHiBox(Tra33qcnt) = "○"
                            Case "×"
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                                If TraSeiHiBox(Tra33qcnt) = "" Then TraSeiHiBox(Tra33qcnt) = "×"
                        End Select
                        TraQaSW(2) = False
                        TraTimeUpSW = False
                        Tra33qcnt += 1
                        If Tra33qcnt >= Tra33syutudaiMax Then
                            TraMode = "54"
                            ModeSet54()
                            Exit Sub
                        End If
                        ModeSet53_Next()
                End Select
            ' Mode "63" keeps going while answers are correct and ends at the first wrong one.
            ' There is no check against Tra33syutudaiMax here, so the number of questions depends
            ' on ModeSet63_Next.
            Case "63"
                '○(正解）の場合は結果が表示。

                Select Case True
                    Case TraQaSW(0)
                        Select Case TraQaBox(0)
                            Case "○"

                                ' Each correct answer calls Mode64Hiscorecnt before the question
                                ' counter advances.
                                Mode64Hiscorecnt()

                                '余り時間表示
                                TraRimtTimeInt = Tra33RimitTimeRect.Width

                            ' A wrong answer clears all three switches, not just this slot,
                            ' redraws and switches to mode "64". Exit Sub skips the counter
                            ' increment and the final Invalidate.
                            Case "×"
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                                For i = 0 To 2
                                    TraQaSW(i) = False
                                Next
                                TraMaruBatuTimer.Enabled = False '計測停止
                                Me.Invalidate() '再描画を指示する
                                TraMode = "64"
                                ModeSet64() '再描画
                                Exit Sub
                        End Select

                        ' This is reached after a correct answer, or after any value other than
                        ' "×". The slot is cleared and the next question is loaded.
                        TraQaSW(0) = False
                        TraTimeUpSW = False

                        Tra33qcnt += 1
                        ModeSet63_Next()
                    ' Slot 1 of mode "63", same sequence as slot 0.
                    Case TraQaSW(1)
                        Select Case TraQaBox(1)
                            Case "○"

                                Mode64Hiscorecnt()

                                '余り時間表示
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                            Case "×"
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                                For i = 0 To 2
                                    TraQaSW(i) = False
                                Next
                                TraMaruBatuTimer.Enabled = False '計測停止
                                Me.Invalidate() '再描画を指示する
                                TraMode = "64"
                                ModeSet64() '再描画
                                Exit Sub
                        End Select
                        TraQaSW(1) = False
                        TraTimeUpSW = False

                        Tra33qcnt += 1
                        ModeSet63_Next()
                    ' Slot 2 of mode "63", same sequence as slot 0.
                    Case TraQaSW(2)
                        Select Case TraQaBox(2)
                            Case "○"

                                Mode64Hiscorecnt()

                                '余り時間表示
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                            Case "×"
                                TraRimtTimeInt = Tra33RimitTimeRect.Width
                                For i = 0 To 2
                                    TraQaSW(i) = False
                                Next
                                TraMaruBatuTimer.Enabled = False '計測停止
                                Me.Invalidate() '再描画を指示する
                                TraMode = "64"
                                ModeSet64() '再描画
                                Exit Sub
                        End Select
                        TraQaSW(2) = False
                        TraTimeUpSW = False

                        Tra33qcnt += 1
                        ModeSet63_Next()
                End Select
            ' In these modes the time-up ends the timed phase with no scoring. All answer switches
            ' are cleared before the mode moves on to "94".
            Case "931", "932"
                '集中トレーニングタイム表示
                TraQaSW(0) = False
                For i = 0 To 2
                    TraQaSW(i) = False
                Next
                TraTimeUpSW = False
                TraMode = "94"
                ModeSet94()
            ' Time-up in mode "A3" clears every answer switch and moves to mode "A4".
            Case "A3"
                'タイムオーバー時共通処理
                TraQaSW(0) = False
                For i = 0 To 2
                    TraQaSW(i) = False
                Next
                TraTimeUpSW = False

                'A3に来るのは書き2の時のみ
                TraMode = "A4"
                ModeSetA4()
            ' Time-up in mode "B3" clears every answer switch and moves to mode "B4".
            Case "B3"
                'タイムオーバー時共通処理
                TraQaSW(0) = False
                For i = 0 To 2
                    TraQaSW(i) = False
                Next
                TraTimeUpSW = False

                'B3に来るのはMaruNo13と16の時のみ
                TraMode = "B4"
                ModeSetB4()
        End Select
        ' Redraws for every path that does not leave early with Exit Sub. The "63" wrong-answer
        ' path calls Invalidate itself before leaving.
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Polls the media player. Whatever pending mode is left in TraModeInstance is acted on here,
    ''' and the field is cleared once it has been handled.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        'ModeSetの中で設定し、ここで読む。
        '音声終了に反応。
        Dim Ntemp As String
        Dim Ntemp2 As String
        ' An empty TraModeInstance means nothing is pending, so the tick does nothing.
        If TraModeInstance = "" Then Exit Sub
        ' While the player is loading or ready, the tab matching the first character of TraMode is
        ' selected and the pending mode is dropped. For example, TraMode "43" selects the Kiso tab
        ' and "A3" selects Katsuyou. A first character outside these lists changes no tab but
        ' still clears the pending mode.
        If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsTransitioning Then
            '読込み中
            Ntemp = Mid(TraMode, 1, 1)
            Select Case Ntemp
                Case "2", "3", "4", "5", "6"
                    Module1.SetSelectTab(scrContentsBase.TabType.Kiso)
                Case "7"
                    Module1.SetSelectTab(scrContentsBase.TabType.Visual)
                Case "8", "9", "A", "B"
                    Module1.SetSelectTab(scrContentsBase.TabType.Katsuyou)
            End Select
            TraModeInstance = ""
        ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsReady Then
            '開始
            Ntemp2 = Mid(TraMode, 1, 1)
            Select Case Ntemp2
                Case "2", "3", "4", "5", "6"
                    Module1.SetSelectTab(scrContentsBase.TabType.Kiso)
                Case "7"
                    Module1.SetSelectTab(scrContentsBase.TabType.Visual)
                Case "8", "9", "A", "B"
                    Module1.SetSelectTab(scrContentsBase.TabType.Katsuyou)
            End Select
            TraModeInstance = ""
        Else

            ' If an answer timer is running, the pending transition is dropped rather than
            ' applied, so it cannot replace a question that is being answered.
            If TraMaruBatuTimer.Enabled = True Then
                TraModeInstance = ""
                Exit Sub
            End If
            ' Both sound-effect buffers are stopped before the click is played, so effects do not
            ' overlap.
            Module1.StopSound(Module1.SoundBuffer.Se1)
            Module1.StopSound(Module1.SoundBuffer.Se2)
            ' Only "21", "71" and "81" start a mode here. Any other value is not cleared in this
            ' branch, so it is checked again on the next tick.
            Select Case TraModeInstance
                Case "21"
                    ' Each transition plays the click on Se1, pauses and hides the player, sets
                    ' category 1, and then enters the named mode through its ModeSet routine.
                    Module1.PlaySound(".\kiTR\8SE\1click1.wav", Module1.SoundBuffer.Se1, False, -1)
                    Me.AxWindowsMediaPlayer1.Ctlcontrols.pause()

                    Me.AxWindowsMediaPlayer1.Visible = False
                    '次へ
                    TraCategoryInt = 1
                    TraMode = "21"
                    ModeSet21()
                    TraModeInstance = ""
                Case "71"
                    Module1.PlaySound(".\kiTR\8SE\1click1.wav", Module1.SoundBuffer.Se1, False, -1)
                    Me.AxWindowsMediaPlayer1.Ctlcontrols.pause()

                    Me.AxWindowsMediaPlayer1.Visible = False
                    '次へ
                    TraCategoryInt = 1
                    TraMode = "71"
                    ModeSet71()
                    TraModeInstance = ""
                Case "81"
                    Module1.PlaySound(".\kiTR\8SE\1click1.wav", Module1.SoundBuffer.Se1, False, -1)
                    TraCategoryInt = 1
                    Me.AxWindowsMediaPlayer1.Ctlcontrols.pause()

                    Me.AxWindowsMediaPlayer1.Visible = False
                    '次へ
                    TraMode = "81"
                    ModeSet81()
                    TraModeInstance = ""
            End Select
        End If
    End Sub

    '正解不正解の情報を記録する変数。

    Private Sub TxtLageChk()
        '手入力表示用ラベル表示選択


        Select Case TraMode
            ' Sets TraTxtLageMode, which selects the layout of the label for typed input. Modes
            ' that are not listed here leave its value unchanged.
            Case "932", "942"
                ' Only category 2 with TraMaruNoInt 4 looks at the data. In category 2 with any
                ' other TraMaruNoInt, the previous TraTxtLageMode is kept, while every other
                ' category resets it to 0.
                If TraCategoryInt = 2 Then

                    ' Column 13 of the current question's row (index 2 in the third dimension) is
                    ' the value tested. In this case a 2 selects layout 1.
                    Select Case TraMaruNoInt
                        Case 4
                            If TraDB2str(Tra33qcnt, 13, 2) = 2 Then
                                TraTxtLageMode = 1
                            Else
                                TraTxtLageMode = 0
                            End If
                    End Select
                Else
                    TraTxtLageMode = 0
                End If
            ' In modes "B3" and "B4", each TraMaruNoInt has its own trigger value in column 13. A
            ' match selects layout 1, except for 28, which selects layout 2. Anything else resets
            ' the layout to 0.
            Case "B3", "B4"
                '簡易言う順練習で動作
                Select Case TraMaruNoInt
                    Case 20 'a)

                        If TraDB2str(Tra33qcnt, 13, 2) = 1 Then
                            TraTxtLageMode = 1
                        Else
                            TraTxtLageMode = 0
                        End If
                    Case 26 'a)

                        If TraDB2str(Tra33qcnt, 13, 2) = 1 Then
                            TraTxtLageMode = 1
                        Else
                            TraTxtLageMode = 0
                        End If
                    ' Here a value of 5 selects layout 2, not 1.
                    Case 28 '(4) 

                        If TraDB2str(Tra33qcnt, 13, 2) = 5 Then
                            TraTxtLageMode = 2
                        Else
                            TraTxtLageMode = 0
                        End If
                    Case 31 '(f)

                        If TraDB2str(Tra33qcnt, 13, 2) = 2 Then
                            TraTxtLageMode = 1
                        Else
                            TraTxtLageMode = 0
                        End If
                    Case 32 '(2) 

                        If TraDB2str(Tra33qcnt, 13, 2) = 7 Then
                            TraTxtLageMode = 1
                        Else
                            TraTxtLageMode = 0
                        End If
                    ' Other TraMaruNoInt values always use layout 0 in these modes.
                    Case Else
                        TraTxtLageMode = 0
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Converts a 0–100 volume into a slider position within cVolumeWidth. The "/" operator is
    ''' floating-point division, so nothing is truncated. For example, if cVolumeWidth were 200, a
    ''' volume of 30 would give 60.0.
    ''' </summary>
    Private Function GetVoiceValueX(ByVal volume As Integer) As Double
        Return (volume * cVolumeWidth / 100)
    End Function

    ''' <summary>
    ''' Inverse of GetVoiceValueX, turning a slider position back into a 0–100 volume. With the same
    ''' width of 200, x = 60 gives 30.0.
    ''' </summary>
    Private Function GetVoiceValueV(ByVal x As Integer) As Double
        Return (x * 100 / cVolumeWidth)
    End Function

    Private Sub move_Timer_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles move_Timer.Disposed

    End Sub
    ''' <summary>
    ''' Samples the cursor on each tick and counts down TraDspWait before forwarding mouse movement.
    ''' </summary>
    Private Sub Move_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles move_Timer.Tick
        Dim temppos As Point
        ' Cursor.Position is in screen coordinates, so it is converted to this control's client
        ' coordinates before it is stored in pos.
        temppos = Me.PointToClient(System.Windows.Forms.Cursor.Position)
        pos.X = temppos.X
        pos.Y = temppos.Y

        ' TraDspWait works as a tick delay. Starting from 3, the third tick brings it to 0 and
        ' triggers the call.
        TraDspWait -= 1
        ' The counter is held at 0, so once the delay has run out, every later tick calls
        ' inSwichTra20_MouseMove until TraDspWait is set again.
        If TraDspWait <= 0 Then
            TraDspWait = 0
            Call inSwichTra20_MouseMove()
        End If
    End Sub

End Class
