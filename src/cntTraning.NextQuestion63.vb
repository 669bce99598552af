' Builds and presents questions for a listening drill: a recording is played and the learner picks
' the matching word or sentence from two or three choices. DB63_10Rnd draws ten rows from four
' question pools, choosing the mix by the running question count Tra63QcntInt. It shuffles the
' rows, copies them into the shared TraDB2str table and attaches each row's translation and
' recording path through gKitrDB. ModeSet63_Next sets up the question at row Tra33qcnt: it
' rebuilds the batch once Tra33qcnt reaches 10, sets the level, lays the choices out in random
' order while recording which position is correct, and starts the recording. The pool cursors,
' TraDB2str and Tra33qcnt are shared state, so DB63_10Rnd must fill a row before ModeSet63_Next
' reads it.
Option Explicit On
Imports System.IO
Imports System.Threading


Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    Private Const cVolumeWidth As Integer = 76

    ''' <summary>
    ''' Fills a batch of ten questions. Each slot copies all ten columns of one pool row and
    ''' advances that pool's cursor. The rows are then swapped at random, spread into TraDB2str by
    ''' field, and completed with database lookups. The batch size is fixed here at 10, the same
    ''' threshold ModeSet63_Next uses to trigger a refill.
    ''' </summary>
    Private Sub DB63_10Rnd()
        ' Rows 0 to 9 hold the drawn questions and columns 0 to 9 the fields of a pool row. The
        ' fields stay together so the later row swaps move a whole question at once.
        Dim Db63Tmp(10, 9) As String
        Dim tmp() As String
        Dim numlist As ArrayList
        ' Both the per-slot pool choice and the row shuffle draw from this one generator.
        Dim rndo As New System.Random()
        Dim Os_No, Os_Tango, Os_Bun As Integer

        ' The ten TraSeiHiBox entries are blanked for the new batch.
        Tra33syutudaiMax = 10
        For i = 0 To Tra33syutudaiMax - 1
            TraSeiHiBox(i) = ""
        Next i

        ' The pool mix depends on the question count. Below 10: eight rows from Tra63DBList2T and
        ' two from Tra63DBList2B. From 10 to 19: five from Tra63DBList3T and five from
        ' Tra63DBList2B. From 20 to 29: five from Tra63DBList2T and five from Tra63DBList2B. From
        ' 30 up, each slot picks at random. Negative counts fall into the first case.
        Select Case Tra63QcntInt
            Case Is < 10 '１～１０問目
                For i = 0 To 9
                    Select Case i
                        Case 0 To 7 '２つ
                            Db63Tmp(i, 0) = Tra63DBList2T(Tra63DB2Tcnt, 0)
                            Db63Tmp(i, 2) = Tra63DBList2T(Tra63DB2Tcnt, 2)
                            Db63Tmp(i, 3) = Tra63DBList2T(Tra63DB2Tcnt, 3)
                            Db63Tmp(i, 1) = Tra63DBList2T(Tra63DB2Tcnt, 1)
                            Db63Tmp(i, 4) = Tra63DBList2T(Tra63DB2Tcnt, 4)
                            Db63Tmp(i, 5) = Tra63DBList2T(Tra63DB2Tcnt, 5)
                            Db63Tmp(i, 6) = Tra63DBList2T(Tra63DB2Tcnt, 6)
                            Db63Tmp(i, 7) = Tra63DBList2T(Tra63DB2Tcnt, 7)
                            Db63Tmp(i, 8) = Tra63DBList2T(Tra63DB2Tcnt, 8)
                            Db63Tmp(i, 9) = Tra63DBList2T(Tra63DB2Tcnt, 9)
                            Tra63DB2Tcnt = Tra63DB2Tcnt + 1
                            ' Each pool is read in order through its own cursor. When the cursor
                            ' reaches Max minus 1, that pool's own routine reshuffles it and
                            ' reading restarts at row 0. For example, if Tra63DB2TMax were 20,
                            ' reading row 18 moves the cursor to 19, which triggers the refresh,
                            ' so the next slot reads row 0 of the new order.
                            If Tra63DB2Tcnt >= Tra63DB2TMax - 1 Then
                                Call Db63_2Trnd()
                                Tra63DB2Tcnt = 0
                            End If
                        ' Tra63DB2Bcnt is shared by every count range and persists between
                        ' batches, so each batch continues reading Tra63DBList2B where the
                        ' previous one stopped.
                        Case 8 To 9 '残り
                            Db63Tmp(i, 0) = Tra63DBList2B(Tra63DB2Bcnt, 0)
                            Db63Tmp(i, 2) = Tra63DBList2B(Tra63DB2Bcnt, 2)
                            Db63Tmp(i, 3) = Tra63DBList2B(Tra63DB2Bcnt, 3)
                            Db63Tmp(i, 1) = Tra63DBList2B(Tra63DB2Bcnt, 1)
                            Db63Tmp(i, 4) = Tra63DBList2B(Tra63DB2Bcnt, 4)
                            Db63Tmp(i, 5) = Tra63DBList2B(Tra63DB2Bcnt, 5)
                            Db63Tmp(i, 6) = Tra63DBList2B(Tra63DB2Bcnt, 6)
                            Db63Tmp(i, 7) = Tra63DBList2B(Tra63DB2Bcnt, 7)
                            Db63Tmp(i, 8) = Tra63DBList2B(Tra63DB2Bcnt, 8)
                            Db63Tmp(i, 9) = Tra63DBList2B(Tra63DB2Bcnt, 9)
                            Tra63DB2Bcnt = Tra63DB2Bcnt + 1
                            If Tra63DB2Bcnt >= Tra63DB2BMax - 1 Then
                                Call DB63_2Brnd()
                                Tra63DB2Bcnt = 0
                            End If
                    End Select
                Next i
            Case 10 To 19
                For i = 0 To 9
                    Select Case i
                        Case 0 To 4 '２つ
                            Db63Tmp(i, 0) = Tra63DBList3T(Tra63DB3Tcnt, 0)
                            Db63Tmp(i, 2) = Tra63DBList3T(Tra63DB3Tcnt, 2)
                            Db63Tmp(i, 3) = Tra63DBList3T(Tra63DB3Tcnt, 3)
                            Db63Tmp(i, 1) = Tra63DBList3T(Tra63DB3Tcnt, 1)
                            Db63Tmp(i, 4) = Tra63DBList3T(Tra63DB3Tcnt, 4)
                            Db63Tmp(i, 5) = Tra63DBList3T(Tra63DB3Tcnt, 5)
                            Db63Tmp(i, 6) = Tra63DBList3T(Tra63DB3Tcnt, 6)
                            Db63Tmp(i, 7) = Tra63DBList3T(Tra63DB3Tcnt, 7)
                            Db63Tmp(i, 8) = Tra63DBList3T(Tra63DB3Tcnt, 8)
                            Db63Tmp(i, 9) = Tra63DBList3T(Tra63DB3Tcnt, 9)
                            Tra63DB3Tcnt = Tra63DB3Tcnt + 1
                            If Tra63DB3Tcnt >= Tra63DB3TMax - 1 Then
                                Call DB63_3Trnd()
                                Tra63DB3Tcnt = 0
                            End If
                        Case 5 To 9 '残り
                            Db63Tmp(i, 0) = Tra63DBList2B(Tra63DB2Bcnt, 0)
                            Db63Tmp(i, 2) = Tra63DBList2B(Tra63DB2Bcnt, 2)
                            Db63Tmp(i, 3) = Tra63DBList2B(Tra63DB2Bcnt, 3)
                            Db63Tmp(i, 1) = Tra63DBList2B(Tra63DB2Bcnt, 1)
                            Db63Tmp(i, 4) = Tra63DBList2B(Tra63DB2Bcnt, 4)
                            Db63Tmp(i, 5) = Tra63DBList2B(Tra63DB2Bcnt, 5)
                            Db63Tmp(i, 6) = Tra63DBList2B(Tra63DB2Bcnt, 6)
                            Db63Tmp(i, 7) = Tra63DBList2B(Tra63DB2Bcnt, 7)
                            Db63Tmp(i, 8) = Tra63DBList2B(Tra63DB2Bcnt, 8)
                            Db63Tmp(i, 9) = Tra63DBList2B(Tra63DB2Bcnt, 9)
                            Tra63DB2Bcnt = Tra63DB2Bcnt + 1
                            If Tra63DB2Bcnt >= Tra63DB2BMax - 1 Then
                                Call DB63_2Brnd()
                                Tra63DB2Bcnt = 0
                            End If
                    End Select
                Next i
            Case 20 To 29
                For i = 0 To 9
                    Select Case i
                        Case 0 To 4 '２つ
                            Db63Tmp(i, 0) = Tra63DBList2T(Tra63DB2Tcnt, 0)
                            Db63Tmp(i, 2) = Tra63DBList2T(Tra63DB2Tcnt, 2)
                            Db63Tmp(i, 3) = Tra63DBList2T(Tra63DB2Tcnt, 3)
                            Db63Tmp(i, 1) = Tra63DBList2T(Tra63DB2Tcnt, 1)
                            Db63Tmp(i, 4) = Tra63DBList2T(Tra63DB2Tcnt, 4)
                            Db63Tmp(i, 5) = Tra63DBList2T(Tra63DB2Tcnt, 5)
                            Db63Tmp(i, 6) = Tra63DBList2T(Tra63DB2Tcnt, 6)
                            Db63Tmp(i, 7) = Tra63DBList2T(Tra63DB2Tcnt, 7)
                            Db63Tmp(i, 8) = Tra63DBList2T(Tra63DB2Tcnt, 8)
                            Db63Tmp(i, 9) = Tra63DBList2T(Tra63DB2Tcnt, 9)
                            Tra63DB2Tcnt = Tra63DB2Tcnt + 1
                            If Tra63DB2Tcnt >= Tra63DB2TMax - 1 Then
                                Call Db63_2Trnd()
                                Tra63DB2Tcnt = 0
                            End If
                        Case 5 To 9 '残り
                            Db63Tmp(i, 0) = Tra63DBList2B(Tra63DB2Bcnt, 0)
                            Db63Tmp(i, 2) = Tra63DBList2B(Tra63DB2Bcnt, 2)
                            Db63Tmp(i, 3) = Tra63DBList2B(Tra63DB2Bcnt, 3)
                            Db63Tmp(i, 1) = Tra63DBList2B(Tra63DB2Bcnt, 1)
                            Db63Tmp(i, 4) = Tra63DBList2B(Tra63DB2Bcnt, 4)
                            Db63Tmp(i, 5) = Tra63DBList2B(Tra63DB2Bcnt, 5)
                            Db63Tmp(i, 6) = Tra63DBList2B(Tra63DB2Bcnt, 6)
                            Db63Tmp(i, 7) = Tra63DBList2B(Tra63DB2Bcnt, 7)
                            Db63Tmp(i, 8) = Tra63DBList2B(Tra63DB2Bcnt, 8)
                            Db63Tmp(i, 9) = Tra63DBList2B(Tra63DB2Bcnt, 9)
                            Tra63DB2Bcnt = Tra63DB2Bcnt + 1
                            If Tra63DB2Bcnt >= Tra63DB2BMax - 1 Then
                                Call DB63_2Brnd()
                                Tra63DB2Bcnt = 0
                            End If
                    End Select
                Next i
            ' Counts of 30 and above land here. For slots 0 to 4, Os_No = 0 reads Tra63DBList2T
            ' and 1 reads Tra63DBList3T. For slots 5 to 9, 0 reads Tra63DBList2B and 1 reads
            ' Tra63DBList3B. Any split between the two families, from 0 to 10, can occur in one
            ' batch.
            Case Else
                For i = 0 To 9
                    ' Next(2) returns 0 or 1 and is drawn anew for every slot.
                    Os_No = rndo.Next(2)
                    Select Case i
                        Case 0 To 4 '３－２
                            If Os_No = 0 Then
                                Db63Tmp(i, 0) = Tra63DBList2T(Tra63DB2Tcnt, 0)
                                Db63Tmp(i, 2) = Tra63DBList2T(Tra63DB2Tcnt, 2)
                                Db63Tmp(i, 3) = Tra63DBList2T(Tra63DB2Tcnt, 3)
                                Db63Tmp(i, 1) = Tra63DBList2T(Tra63DB2Tcnt, 1)
                                Db63Tmp(i, 4) = Tra63DBList2T(Tra63DB2Tcnt, 4)
                                Db63Tmp(i, 5) = Tra63DBList2T(Tra63DB2Tcnt, 5)
                                Db63Tmp(i, 6) = Tra63DBList2T(Tra63DB2Tcnt, 6)
                                Db63Tmp(i, 7) = Tra63DBList2T(Tra63DB2Tcnt, 7)
                                Db63Tmp(i, 8) = Tra63DBList2T(Tra63DB2Tcnt, 8)
                                Db63Tmp(i, 9) = Tra63DBList2T(Tra63DB2Tcnt, 9)
                                Tra63DB2Tcnt = Tra63DB2Tcnt + 1
                                If Tra63DB2Tcnt >= Tra63DB2TMax - 1 Then
                                    Call Db63_2Trnd()
                                    Tra63DB2Tcnt = 0
                                End If
                            Else
                                Db63Tmp(i, 0) = Tra63DBList3T(Tra63DB3Tcnt, 0)
                                Db63Tmp(i, 2) = Tra63DBList3T(Tra63DB3Tcnt, 2)
                                Db63Tmp(i, 3) = Tra63DBList3T(Tra63DB3Tcnt, 3)
                                Db63Tmp(i, 1) = Tra63DBList3T(Tra63DB3Tcnt, 1)
                                Db63Tmp(i, 4) = Tra63DBList3T(Tra63DB3Tcnt, 4)
                                Db63Tmp(i, 5) = Tra63DBList3T(Tra63DB3Tcnt, 5)
                                Db63Tmp(i, 6) = Tra63DBList3T(Tra63DB3Tcnt, 6)
                                Db63Tmp(i, 7) = Tra63DBList3T(Tra63DB3Tcnt, 7)
                                Db63Tmp(i, 8) = Tra63DBList3T(Tra63DB3Tcnt, 8)
                                Db63Tmp(i, 9) = Tra63DBList3T(Tra63DB3Tcnt, 9)
                                Tra63DB3Tcnt = Tra63DB3Tcnt + 1
                                If Tra63DB3Tcnt >= Tra63DB3TMax - 1 Then
                                    Call DB63_3Trnd()
                                    Tra63DB3Tcnt = 0
                                End If
                            End If
                        Case 5 To 9 '残り
                            If Os_No = 0 Then
                                Db63Tmp(i, 0) = Tra63DBList2B(Tra63DB2Bcnt, 0)
                                Db63Tmp(i, 2) = Tra63DBList2B(Tra63DB2Bcnt, 2)
                                Db63Tmp(i, 3) = Tra63DBList2B(Tra63DB2Bcnt, 3)
                                Db63Tmp(i, 1) = Tra63DBList2B(Tra63DB2Bcnt, 1)
                                Db63Tmp(i, 4) = Tra63DBList2B(Tra63DB2Bcnt, 4)
                                Db63Tmp(i, 5) = Tra63DBList2B(Tra63DB2Bcnt, 5)
                                Db63Tmp(i, 6) = Tra63DBList2B(Tra63DB2Bcnt, 6)
                                Db63Tmp(i, 7) = Tra63DBList2B(Tra63DB2Bcnt, 7)
                                Db63Tmp(i, 8) = Tra63DBList2B(Tra63DB2Bcnt, 8)
                                Db63Tmp(i, 9) = Tra63DBList2B(Tra63DB2Bcnt, 9)
                                Tra63DB2Bcnt = Tra63DB2Bcnt + 1
                                If Tra63DB2Bcnt >= Tra63DB2BMax - 1 Then
                                    Call DB63_2Brnd()
                                    Tra63DB2Bcnt = 0
                                End If
                            Else
                                Db63Tmp(i, 0) = Tra63DBList3B(Tra63DB3Bcnt, 0)
                                Db63Tmp(i, 2) = Tra63DBList3B(Tra63DB3Bcnt, 2)
                                Db63Tmp(i, 3) = Tra63DBList3B(Tra63DB3Bcnt, 3)
                                Db63Tmp(i, 1) = Tra63DBList3B(Tra63DB3Bcnt, 1)
                                Db63Tmp(i, 4) = Tra63DBList3B(Tra63DB3Bcnt, 4)
                                Db63Tmp(i, 5) = Tra63DBList3B(Tra63DB3Bcnt, 5)
                                Db63Tmp(i, 6) = Tra63DBList3B(Tra63DB3Bcnt, 6)
                                Db63Tmp(i, 7) = Tra63DBList3B(Tra63DB3Bcnt, 7)
                                Db63Tmp(i, 8) = Tra63DBList3B(Tra63DB3Bcnt, 8)
                                Db63Tmp(i, 9) = Tra63DBList3B(Tra63DB3Bcnt, 9)
                                Tra63DB3Bcnt = Tra63DB3Bcnt + 1
                                If Tra63DB3Bcnt >= Tra63DB3BMax - 1 Then
                                    Call DB63_3Brnd()
                                    Tra63DB3Bcnt = 0
                                End If
                            End If
                    End Select
                Next i
        End Select

        ' Fifty-one random pair swaps mix the row order so a row's pool no longer fixes its
        ' position. Without them, a count below 10 would always put its eight Tra63DBList2T rows
        ' in slots 0 to 7. A swap that picks the same index twice leaves the order as it was.
        ReDim tmp(9)
        '入れ替え
        For i = 0 To 50
            ' Next(10) yields 0 to 9, so both indices are always valid rows of the batch.
            Os_Tango = rndo.Next(10)
            Thread.Sleep(1)
            Os_Bun = rndo.Next(10)
            For j = 0 To 9
                tmp(j) = Db63Tmp(Os_Tango, j)
                Db63Tmp(Os_Tango, j) = Db63Tmp(Os_Bun, j)
                Db63Tmp(Os_Bun, j) = tmp(j)
            Next j
        Next i

        ' Each field goes to a fixed slot of TraDB2str. ModeSet63_Next treats sub-slot 0 of slot 4
        ' as the correct choice and sub-slots 1 and 2 as the wrong ones. It reads slot 1 as the
        ' choice count.
        For i = 0 To Tra33syutudaiMax - 1
            TraDB2str(i, 4, 0) = Db63Tmp(i, 0) '本文
            TraDB2str(i, 4, 1) = Db63Tmp(i, 2) '"○"
            TraDB2str(i, 4, 2) = Db63Tmp(i, 3)
            TraDB2str(i, 1, 0) = Db63Tmp(i, 1) '２択かどうか
            TraDB2str(i, 0, 0) = Db63Tmp(i, 4) '問題文
            TraDB2str(i, 9, 0) = Db63Tmp(i, 5) '解説
            TraDB2str(i, 13, 0) = Db63Tmp(i, 6) '周回数
            TraDB2str(i, 13, 1) = Db63Tmp(i, 7) '単語 or 文 & Booknnnn & Lessonnnnn
            TraDB2str(i, 13, 2) = Db63Tmp(i, 8) '問題No
            TraDB2str(i, 13, 3) = Db63Tmp(i, 9) '単語のとき"1"。文　の場合"2"

        Next i

        '_______________________________________________________________
        For i = 0 To Tra33syutudaiMax - 1
            ' A value of 1 in slot 13 sub-slot 3 selects the word lookup; any other value takes
            ' the sentence lookup.
            If TraDB2str(i, 13, 3) = 1 Then
                ' A choice count of 3 uses the 3taku recording folder; any other value uses 2taku.
                If TraDB2str(i, 1, 0) = 3 Then
                    ' The lookup is keyed by the three identifying fields in slot 13 and must
                    ' return at least one item, since item 0 is read without a check. Only that
                    ' first item's translation and file name are used.
                    numlist = gKitrDB.GetTeibanTangoForNo(TraDB2str(i, 13, 0), TraDB2str(i, 13, 1), TraDB2str(i, 13, 2))
                    TraDB2str(i, 6, 0) = numlist(0).translation.ToString
                    ' Word recordings go into slots 2 and 3, and sentence recordings into slots 10
                    ' and 11. ModeSet63_Next picks slot 2 or slot 10 by the same word/sentence
                    ' flag.
                    TraDB2str(i, 2, 0) = ".\kiTR\2teiban\Tango\3taku\" & numlist(0).file.ToString & ".wma"
                    TraDB2str(i, 3, 0) = ".\kiTR\2teiban\Tango\3taku\" & numlist(0).file.ToString & ".wma"
                Else
                    numlist = gKitrDB.GetTeibanTangoForNo(TraDB2str(i, 13, 0), TraDB2str(i, 13, 1), TraDB2str(i, 13, 2))
                    TraDB2str(i, 6, 0) = numlist(0).translation.ToString
                    TraDB2str(i, 2, 0) = ".\kiTR\2teiban\Tango\2taku\" & numlist(0).file.ToString & ".wma"
                    TraDB2str(i, 3, 0) = ".\kiTR\2teiban\Tango\2taku\" & numlist(0).file.ToString & ".wma"
                End If
            Else
                If TraDB2str(i, 1, 0) = 3 Then
                    numlist = gKitrDB.GetTeibanBunForNo(TraDB2str(i, 13, 0), TraDB2str(i, 13, 1), TraDB2str(i, 13, 2))
                    TraDB2str(i, 6, 0) = numlist(0).translation.ToString
                    TraDB2str(i, 10, 0) = ".\kiTR\2teiban\bun\3taku\" + numlist(0).file.ToString + ".wma"
                    TraDB2str(i, 11, 0) = ".\kiTR\2teiban\bun\3taku\" + numlist(0).file.ToString + ".wma"
                Else
                    numlist = gKitrDB.GetTeibanBunForNo(TraDB2str(i, 13, 0), TraDB2str(i, 13, 1), TraDB2str(i, 13, 2))
                    TraDB2str(i, 6, 0) = numlist(0).translation.ToString
                    TraDB2str(i, 10, 0) = ".\kiTR\2teiban\bun\2taku\" + numlist(0).file.ToString + ".wma"
                    TraDB2str(i, 11, 0) = ".\kiTR\2teiban\bun\2taku\" + numlist(0).file.ToString + ".wma"
                End If
            End If


        Next
    End Sub

    ''' <summary>
    ''' Prepares and starts one question from row Tra33qcnt of TraDB2str, rebuilding the batch first
    ''' if its ten rows are used up. It publishes the question text, choice count, ordered choices
    ''' and their ○/× marks to the shared fields. It then loads the recording, sets the volume and
    ''' starts playback.
    ''' </summary>
    Private Sub ModeSet63_Next()
        Dim rndo As System.Random
        Dim Tmp As Integer

        ' Any runtime error jumps to er, which resumes at the statement after the failing one. A
        ' bad row or a failed player call therefore skips only that step, and setup continues.
        On Error GoTo er

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If Tra63QcntInt >= 9998 Then
            Tra33QLBLstr = "【問題" & Tra63QcntInt + 1 & "】音声を聞いて、発音された単語を選んでください。"
        Else
            Tra33QLBLstr = "【問題" & Tra63QcntInt + 1 & "】音声を聞いて、発音された単語を選んでください。"
        End If
        ' On a call that refills the batch, this increment is discarded, because the refill resets
        ' Tra63MondaiCnt to 0.
        Tra63MondaiCnt += 1

        ' Select Case True runs the first case whose expression is True, so either debug switch
        ' takes the first branch.
        Select Case True
            Case Debug5TangoAllSW, Debug5BunAllSW
                ' In debug mode the batch is not rebuilt; the cursor just wraps to row 0 and the
                ' same rows repeat.
                If Tra33qcnt >= Tra33syutudaiMax Then
                    Tra33qcnt = 0
                End If
            Case Else
                ' A cursor of 10 means every row of the batch has been used. After the tenth
                ' question the cursor reads 10, so DB63_10Rnd builds a new batch with the current
                ' Tra63QcntInt deciding its pool mix, and row 0 becomes the current question.
                If Tra33qcnt >= 10 Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    Call DB63_10Rnd()
                    Tra33qcnt = 0
                    Tra63MondaiCnt = 0
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                End If
        End Select

        ' The level rises with the question count: 0 to 15 gives 1, 16 to 30 gives 2, 31 to 50
        ' gives 3, 51 to 75 gives 4, and 76 or more gives 5. For example, a count of 30 is level 2
        ' and 31 is level 3. A negative count matches no case and leaves the level unchanged.
        Select Case Tra63QcntInt
            Case 0 To 15
                Tra61NowLvInt = 1
            Case 16 To 30
                Tra61NowLvInt = 2
            Case 31 To 50
                Tra61NowLvInt = 3
            Case 51 To 75
                Tra61NowLvInt = 4
            Case Is >= 76
                Tra61NowLvInt = 5
        End Select

        ' The current row's question text and choice count are published, and the choice count
        ' decides the layout below.
        Tra33Musikuistr = TraDB2str(Tra33qcnt, 0, 0)
        Tra33qTaku = TraDB2str(Tra33qcnt, 1, 0)
        rndo = New System.Random()

        Tmp = rndo.Next(2, 4)

        ' The recording path comes from slot 2 for words and from slot 10 for sentences, matching
        ' where DB63_10Rnd stored it.
        If TraDB2str(Tra33qcnt, 13, 3) = 1 Then
            TraVoiceTmp = TraDB2str(Tra33qcnt, 2, 0)
        Else
            TraVoiceTmp = TraDB2str(Tra33qcnt, 10, 0)
        End If

        ' Any choice count other than 2 is laid out as three choices. With two, Tmp 0 shows the
        ' correct choice first and Tmp 1 shows it second. Debug4SW forces 0 in both layouts, so
        ' the correct answer is then always first.
        If Tra33qTaku = 2 Then
            If Debug4SW = True Then
                Tmp = 0
            Else
                Tmp = rndo.Next(2)
            End If

            Select Case Tmp
                Case 0
                    ' Each position k gets its text in Tra33Qstr(k) and the slot 5 entry of the
                    ' same sub-slot in Tra33Hstr(k). Its mark goes into both TraQaBox(k) and
                    ' TraDB2str(row, 8, k), so the row keeps a record of which shown position was
                    ' correct.
                    Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 0)
                    Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 0)
                    TraQaBox(0) = "○"
                    TraDB2str(Tra33qcnt, 8, 0) = "○"

                    Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 1)
                    Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 1)
                    TraQaBox(1) = "×"
                    TraDB2str(Tra33qcnt, 8, 1) = "×"

                Case 1
                    Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 1)
                    Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 1)
                    TraQaBox(0) = "×"
                    TraDB2str(Tra33qcnt, 8, 0) = "×"

                    Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 0)
                    Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 0)
                    TraQaBox(1) = "○"
                    TraDB2str(Tra33qcnt, 8, 1) = "○"

            End Select
        Else
            If Debug4SW = True Then
                Tmp = 0
            Else
                Tmp = rndo.Next(6)
            End If

            ' The six cases are the six orderings of the three choices, each with chance 1 in 6.
            ' The correct choice is at position 0 in cases 0 and 3, position 1 in cases 1 and 4,
            ' and position 2 in cases 2 and 5, so each position is correct one time in three. For
            ' example, Tmp = 4 shows sub-slots 2, 0, 1, putting the correct choice second.
            Select Case Tmp
                Case 0
                    Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 0)
                    Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 0)
                    TraQaBox(0) = "○"
                    TraDB2str(Tra33qcnt, 8, 0) = "○"

                    Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 1)
                    Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 1)
                    TraQaBox(1) = "×"
                    TraDB2str(Tra33qcnt, 8, 1) = "×"

                    Tra33Qstr(2) = TraDB2str(Tra33qcnt, 4, 2)
                    Tra33Hstr(2) = TraDB2str(Tra33qcnt, 5, 2)
                    TraQaBox(2) = "×"
                    TraDB2str(Tra33qcnt, 8, 2) = "×"
                Case 1
                    Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 1)
                    Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 1)
                    TraQaBox(0) = "×"
                    TraDB2str(Tra33qcnt, 8, 0) = "×"

                    Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 0)
                    Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 0)
                    TraQaBox(1) = "○"
                    TraDB2str(Tra33qcnt, 8, 1) = "○"

                    Tra33Qstr(2) = TraDB2str(Tra33qcnt, 4, 2)
                    Tra33Hstr(2) = TraDB2str(Tra33qcnt, 5, 2)
                    TraQaBox(2) = "×"
                    TraDB2str(Tra33qcnt, 8, 2) = "×"
                Case 2
                    Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 1)
                    Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 1)
                    TraQaBox(0) = "×"
                    TraDB2str(Tra33qcnt, 8, 0) = "×"

                    Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 2)
                    Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 2)
                    TraQaBox(1) = "×"
                    TraDB2str(Tra33qcnt, 8, 1) = "×"

                    Tra33Qstr(2) = TraDB2str(Tra33qcnt, 4, 0)
                    Tra33Hstr(2) = TraDB2str(Tra33qcnt, 5, 0)
                    TraQaBox(2) = "○"
                    TraDB2str(Tra33qcnt, 8, 2) = "○"
                Case 3
                    Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 0)
                    Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 0)
                    TraQaBox(0) = "○"
                    TraDB2str(Tra33qcnt, 8, 0) = "○"

                    Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 2)
                    Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 2)
                    TraQaBox(1) = "×"
                    TraDB2str(Tra33qcnt, 8, 1) = "×"

                    Tra33Qstr(2) = TraDB2str(Tra33qcnt, 4, 1)
                    Tra33Hstr(2) = TraDB2str(Tra33qcnt, 5, 1)
                    TraQaBox(2) = "×"
                    TraDB2str(Tra33qcnt, 8, 2) = "×"
                Case 4
                    Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 2)
                    Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 2)
                    TraQaBox(0) = "×"
                    TraDB2str(Tra33qcnt, 8, 0) = "×"

                    Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 0)
                    Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 0)
                    TraQaBox(1) = "○"
                    TraDB2str(Tra33qcnt, 8, 1) = "○"

                    Tra33Qstr(2) = TraDB2str(Tra33qcnt, 4, 1)
                    Tra33Hstr(2) = TraDB2str(Tra33qcnt, 5, 1)
                    TraQaBox(2) = "×"
                    TraDB2str(Tra33qcnt, 8, 2) = "×"
                Case 5
                    Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 2)
                    Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 2)
                    TraQaBox(0) = "×"
                    TraDB2str(Tra33qcnt, 8, 0) = "×"

                    Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 1)
                    Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 1)
                    TraQaBox(1) = "×"
                    TraDB2str(Tra33qcnt, 8, 1) = "×"

                    Tra33Qstr(2) = TraDB2str(Tra33qcnt, 4, 0)
                    Tra33Hstr(2) = TraDB2str(Tra33qcnt, 5, 0)
                    TraQaBox(2) = "○"
                    TraDB2str(Tra33qcnt, 8, 2) = "○"

            End Select
        End If

        ' The timer is stopped and the play and time-up flags are reset before ModeSet63 runs.
        ' TraPlaySW stays True unless the recording file is missing.
        Timer1.Enabled = False
        TraPlaySW = True
        TraTimeUpSW = False

        Call ModeSet63()

        ' The question cue sound effect starts before the recording is loaded.
        Call PlaySound(SEWavFolderStr & "4que.wav", SoundBuffer.Se1, False, -1)

        If My.Computer.FileSystem.FileExists(TraVoiceTmp) Then
            ' Setting the URL and calling play then stop leaves the file loaded but not running.
            ' Actual playback begins at the later play call, after the position and volume are
            ' set.
            AxWindowsMediaPlayer1.URL = TraVoiceTmp
            AxWindowsMediaPlayer1.Ctlcontrols.play()
            AxWindowsMediaPlayer1.Ctlcontrols.stop()
        Else
            If Debug3SW = True Then MsgBox(TraVoiceTmp & vbNewLine & "ファイルが見つかりません。")
            ' A missing recording clears TraPlaySW and the player URL, so the play() below has
            ' nothing to play.
            TraPlaySW = False
            AxWindowsMediaPlayer1.URL = ""
        End If

        TraTrackValue = 0

        Call TraPichcont()
        ' The rewind makes every question's recording start from its beginning.
        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0 '"0点目"
        '音量を設定する
        gCurWMPMaxVolume = 100
        ' The volume is set to the full 100 for every question, and gCurWMPMaxVolume keeps that
        ' value for the rest of the class.
        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

        AxWindowsMediaPlayer1.Ctlcontrols.play()
        TraDspWait = 14
        Exit Sub
' Reached only through the error handler, since the normal path leaves by Exit Sub. Resume Next
' continues after the failing statement.
er:
        Resume Next
    End Sub

End Class
