' Builds the next listening question: it reads the current row of TraDB2str (indexed by
' Tra33qcnt), picks the voice file to play, and shuffles the correct word and its distractors into
' two or three answer slots. Source index 0 of each column is the correct choice (marked ○), and
' indexes 1 and 2 are the wrong ones (marked ×). Each slot gets its text, second text, video path,
' two voice paths and mark, and the mark is also written back into column 8 by slot. After the
' layout, the shared tail at L0 stops Timer1, resets the play flags, calls ModeSet43, plays the
' cue sound and loads and starts the question voice.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.SQLite

Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    '-------------------------------------------------------------------------------
    'モジュール データ
    '-------------------------------------------------------------------------------
    '再生中・一時停止中監視用

    '選択肢選定処理

    '出題タイプ管理用

    '人は選択中か？

    Private Sub ModeSet43_Next()
        ' Any runtime error jumps to L1, where Resume Next carries on at the statement after the
        ' one that failed. A bad cell, a missing file or a player error therefore skips one
        ' assignment, and the rest of the setup still runs.
        On Error GoTo L1
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        '----------------------------------
        'PLAY中
        'ModeSet31 　　TraClassInt= 1
        'ModeSet32 　　TraClassInt= 2
        'ModeSet41 　　TraClassInt= 3
        'ModeSet42 　　TraClassInt= 4
        '----------------------------------

        Tra33QLBLstr = "【問題" & Tra33qcnt + 1 & "】音声を聞いて、発音された単語を選んでください。"
        ' Row layout of TraDB2str(Tra33qcnt, column, k) as used here: column 0 is the read-aloud
        ' text, 1 the choice count, 2 and 3 voice paths, 4 and 5 choice texts, 7 video path, 8 the
        ' mark written below, and 10 and 11 alternate voice paths.
        Tra33Musikuistr = TraDB2str(Tra33qcnt, 0, 0)       '読みあげ文字列

        ' If column 1 is not numeric, CInt raises an error and Resume Next leaves Tra33qTaku at
        ' its previous value. That value then decides between the two-slot and three-slot layout.
        Tra33qTaku = CInt(TraDB2str(Tra33qcnt, 1, 0))

        ' A new Random is created on each call, so its seed comes from the system clock.
        Dim Rnd As New Random()
        Dim Hpos As Integer = Rnd.Next(2, 4)

        ' The voice played for the question is chosen from four columns. TraClassInt = 1 reads
        ' column 2 or 3, and any other value reads column 10 or 11. TraManSW True takes the lower
        ' column of each pair, so class 2 with TraManSW False reads column 11.
        If TraClassInt = 1 Then
            If TraManSW Then
                TraVoiceTmp = TraDB2str(Tra33qcnt, 2, 0)
            Else
                TraVoiceTmp = TraDB2str(Tra33qcnt, 3, 0)
            End If
        Else
            '再度方法：再問題単語
            If TraManSW Then
                TraVoiceTmp = TraDB2str(Tra33qcnt, 10, 0)
            Else
                TraVoiceTmp = TraDB2str(Tra33qcnt, 11, 0)
            End If

        End If

        ' Only a count of exactly 2 uses the two-slot layout. Every other value, including 0 or 3,
        ' falls through to the six-way three-slot shuffle.
        If Tra33qTaku = 2 Then
            ' When Debug4SW is set, the correct word is always placed in slot 0, which makes the
            ' right answer predictable during testing.
            If Debug4SW = True Then
                Hpos = 0
            Else
                ' Next(2) returns 0 or 1, and that value is the slot that receives the correct
                ' word.
                Hpos = Rnd.Next(2)      'HIT する場所を乱数で設定
            End If
            Select Case Hpos
                Case 0                  'Hitポジション0
                    ' Slot 0 takes source index 0 here, so it gets the correct word's texts from
                    ' columns 4 and 5.
                    Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 0)
                    Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 0)
                    TraQaBox(0) = "○"
                    ' Column 8 is written by display slot, not by source index, so after the
                    ' shuffle TraDB2str(Tra33qcnt, 8, slot) matches TraQaBox(slot).
                    TraDB2str(Tra33qcnt, 8, 0) = "○"
                    Tra342VideoStr(0) = TraDB2str(Tra33qcnt, 7, 0)

                    '再度方法：再問題単語
                    If TraClassInt = 1 Then
                        ' Both branches read voice columns 2 and 3, so the per-slot voices do not
                        ' depend on TraClassInt; only TraVoiceTmp above does.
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

                    '再度方法：再問題単語
                    If TraClassInt = 1 Then
                        Tra341VoiceM(1) = TraDB2str(Tra33qcnt, 2, 1)
                        Tra341VoiceF(1) = TraDB2str(Tra33qcnt, 3, 1)
                    Else
                        Tra341VoiceM(1) = TraDB2str(Tra33qcnt, 2, 1)
                        Tra341VoiceF(1) = TraDB2str(Tra33qcnt, 3, 1)
                    End If
                ' The pair is swapped: the distractor at source index 1 goes to slot 0 and the
                ' correct word goes to slot 1.
                Case 1                  'Hitポジション1
                    Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 1)
                    Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 1)
                    TraQaBox(0) = "×"

                    TraDB2str(Tra33qcnt, 8, 0) = "×"
                    Tra342VideoStr(0) = TraDB2str(Tra33qcnt, 7, 1)

                    '再度方法：再問題単語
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

                    '再度方法：再問題単語
                    If TraClassInt = 1 Then
                        Tra341VoiceM(1) = TraDB2str(Tra33qcnt, 2, 0)
                        Tra341VoiceF(1) = TraDB2str(Tra33qcnt, 3, 0)
                    Else
                        Tra341VoiceM(1) = TraDB2str(Tra33qcnt, 2, 0)
                        Tra341VoiceF(1) = TraDB2str(Tra33qcnt, 3, 0)
                    End If

            End Select

            ' This jump skips the three-slot shuffle. Index 2 of Tra33Qstr, Tra33Hstr, TraQaBox,
            ' Tra342VideoStr and the voice arrays is not written, so it keeps whatever an earlier
            ' question left there.
            GoTo L0
        End If

        If Debug4SW = True Then
            Hpos = 0

        Else
            ' Next(6) returns 0 to 5, one value for each ordering of three choices.
            Hpos = Rnd.Next(6)      'HIT する場所を乱数で設定
        End If
        ' Each case maps source indexes to slots 0, 1 and 2 as follows: 0→(0,1,2), 1→(1,0,2),
        ' 2→(1,2,0), 3→(0,2,1), 4→(2,0,1), 5→(2,1,0). The correct word therefore lands in slot
        ' Hpos Mod 3, and each slot holds it in exactly two of the six cases.
        Select Case Hpos
            Case 0                  'Hitポジション0
                Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 0)
                Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 0)
                TraQaBox(0) = "○"

                TraDB2str(Tra33qcnt, 8, 0) = "○"
                Tra342VideoStr(0) = TraDB2str(Tra33qcnt, 7, 0)

                '再度方法：再問題単語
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

                '再度方法：再問題単語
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
                '再度方法：再問題単語
                If TraClassInt = 1 Then
                    Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 2)
                    Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 2)
                Else
                    Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 2)
                    Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 2)
                End If

            ' Correct word in slot 1; slots 0 and 2 take distractors 1 and 2.
            Case 1                  'Hitポジション1
                Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 1)
                Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 1)
                TraQaBox(0) = "×"

                TraDB2str(Tra33qcnt, 8, 0) = "×"
                Tra342VideoStr(0) = TraDB2str(Tra33qcnt, 7, 1)

                '再度方法：再問題単語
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

                '再度方法：再問題単語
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

                '再度方法：再問題単語
                If TraClassInt = 1 Then
                    Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 2)
                    Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 2)
                Else
                    Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 2)
                    Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 2)
                End If

            ' Correct word in slot 2; slots 0 and 1 take distractors 1 and 2.
            Case 2                  'Hitポジション2
                Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 1)
                Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 1)
                TraQaBox(0) = "×"

                TraDB2str(Tra33qcnt, 8, 0) = "×"

                Tra342VideoStr(0) = TraDB2str(Tra33qcnt, 7, 1)

                '再度方法：再問題単語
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

                '再度方法：再問題単語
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

                '再度方法：再問題単語
                If TraClassInt = 1 Then
                    Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 0)
                    Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 0)
                Else
                    Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 0)
                    Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 0)
                End If

            ' Correct word in slot 0, with the distractors reversed: source 2 goes in slot 1 and
            ' source 1 in slot 2.
            Case 3                  'Hitポジション3
                Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 0)
                Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 0)
                TraQaBox(0) = "○"

                TraDB2str(Tra33qcnt, 8, 0) = "○"
                Tra342VideoStr(0) = TraDB2str(Tra33qcnt, 7, 0)

                '再度方法：再問題単語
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

                '再度方法：再問題単語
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

                '再度方法：再問題単語
                If TraClassInt = 1 Then
                    Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 1)
                    Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 1)
                Else
                    Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 1)
                    Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 1)
                End If

            ' Worked case, Hpos = 4: slot 0 gets source 2 (×), slot 1 gets source 0 (○) and slot 2
            ' gets source 1 (×). 4 Mod 3 = 1 matches the ○ slot.
            Case 4                  'Hitポジション4
                Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 2)
                Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 2)
                TraQaBox(0) = "×"

                TraDB2str(Tra33qcnt, 8, 0) = "×"

                Tra342VideoStr(0) = TraDB2str(Tra33qcnt, 7, 2)

                '再度方法：再問題単語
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

                '再度方法：再問題単語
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

                '再度方法：再問題単語
                If TraClassInt = 1 Then
                    Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 1)
                    Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 1)
                Else
                    Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 1)
                    Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 1)
                End If

            ' Correct word in slot 2, with distractors 2 and 1 in slots 0 and 1.
            Case 5                  'Hitポジション5
                Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 2)
                Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 2)
                TraQaBox(0) = "×"

                TraDB2str(Tra33qcnt, 8, 0) = "×"

                Tra342VideoStr(0) = TraDB2str(Tra33qcnt, 7, 2)

                '再度方法：再問題単語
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

                '再度方法：再問題単語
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

                '再度方法：再問題単語
                If TraClassInt = 1 Then
                    Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 0)
                    Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 0)
                Else
                    Tra341VoiceM(2) = TraDB2str(Tra33qcnt, 2, 0)
                    Tra341VoiceF(2) = TraDB2str(Tra33qcnt, 3, 0)
                End If

        End Select
' Both layouts meet here, so everything below runs once per question whatever the choice count.
L0:
        '------------------------
        'タイマー停止
        '------------------------
        Timer1.Enabled = False

        '------------------------
        '再生中
        '------------------------
        TraPlaySW = True
        ' TraPlaySW and TraTimeUpSW are reset, and Timer1 stopped, before ModeSet43 is called, so
        ' that call runs with these values already in place.
        TraTimeUpSW = False

        ModeSet43()

        ' The question cue sound is started before the voice file is loaded into the player.
        PlaySound(SEWavFolderStr & "4que.wav", Module1.SoundBuffer.Se1, False, -1)              '質問開始音
        ' When the file is missing, URL is cleared so the player does not keep the previous
        ' question's file.
        If My.Computer.FileSystem.FileExists(TraVoiceTmp) Then

            ' Only a path that exists on disk is handed to the player, and it is the path chosen
            ' from columns 2/3 or 10/11 above.
            AxWindowsMediaPlayer1.URL = TraVoiceTmp

            AxWindowsMediaPlayer1.Ctlcontrols.play()                '一度再生開始しないと初期位置が０にならない
            AxWindowsMediaPlayer1.Ctlcontrols.stop()                '直ぐ停止（ファイルを掴む）
        Else

            ' The missing-path message appears only when Debug3SW is set; otherwise a missing file
            ' passes silently, leaving TraPlaySW False.
            If Debug3SW Then
                MsgBox(TraVoiceTmp & vbCrLf & "ファイルが見つかりません。")
            End If
            AxWindowsMediaPlayer1.URL = ""
            TraPlaySW = False                                                   '再生中・一時停止中監視用・・・・再生なし
        End If

        '------------------------
        '選択項目１幅位置
        '------------------------
        TraTrackValue = 0    '1問目へ設定

        '------------------------
        'change position in music
        '------------------------
        TraPichcont()

        ' The position is set to 0 after TraPichcont, so playback starts from the beginning
        ' whatever that call does to the player.
        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
        ' The maximum volume is set to 100 on every question and passed to frmVolume before
        ' playback starts.
        gCurWMPMaxVolume = 100      'エラー通報対応変更その３
        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

        ' play is called on both the found and missing paths; TraPlaySW is the only record of
        ' whether a voice file was actually loaded.
        AxWindowsMediaPlayer1.Ctlcontrols.play()                                '一度再生開始しないと初期位置が０にならない

        '画面表示カウンタ
        TraDspWait = 14         'エラー通報対応変更その４
        ' Exit Sub keeps normal flow from dropping into the error handler below.
        Exit Sub
L1:
        ' Resume Next returns to the statement after whichever one raised the error, so the method
        ' keeps going rather than stopping.
        Resume Next
    End Sub

End Class
