' Builds a ten-question drill set from the fixed word or sentence tables read through gKitrDB,
' choosing the table and the required number of answer choices by TraCategoryInt, which must be
' set before the call. Three local pools are filled first: a random pool from group 1 units 1 to
' 4, an fps pool from group 2 unit 1, and a trank pool from group 2 unit 2, each keeping only
' items with the required choice count. Each pool is shuffled by repeated row swaps. Eight
' random-pool rows and two group 2 rows then form sozaiDRAND, which is shuffled again and copied
' into the shared TraDB2str table. Each chosen row is finally looked up again by group, unit and
' item number to add its translation and audio file paths, and the method also writes the shared
' fields Tra33syutudaiMax and TraSeiHiBox.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    'starタイトルは初等部関連-------------------------------------------------------
    Private Sub DB53_10set()
        '初等5級高学年部1章 単語 単元3
        Dim k As Integer
        ' k, k2 and k3 count the accepted rows of the random, fps and trank pools. Each is both
        ' the next free row index and the bound passed to Random.Next when that pool is shuffled,
        ' so rows at that index or above are never drawn.
        Dim k2 As Integer
        Dim k3 As Integer
        Dim cnt As Integer

        ' Receives the result of the per-row lookup at the end; only its item 0 is read, and no
        ' count check is made first.
        Dim box As ArrayList
        ' One Random instance feeds all four shuffles, so every draw continues a single sequence.
        Dim shuffleRnd As New System.Random

        ' Ten rows are used: eight from the random pool plus rows 8 and 9 from the group 2 pools.
        ' The final copy and lookup loops run up to this value, and sozaiDRAND is filled at rows 0
        ' to 9 only.
        Tra33syutudaiMax = 10
        For cnt = DA0 To Tra33syutudaiMax - 1
            ' Clears the per-question TraSeiHiBox entries for the ten questions about to be built.
            TraSeiHiBox(cnt) = ""
        Next
        'トラン素材保存
        Dim sozaiDterm(300, 9) As String
        ' All four tables share one row layout: 0 word, 1 choice count, 2 and 3 wrong choices, 4
        ' sentence, 5 translation, 6 unit, 7 the constant -1, 8 one-based item number, 9 group.
        ' Rows 0 to 300 exist, so a pool can hold at most 301 accepted items; a larger pool would
        ' go past the array bounds.
        Dim sozaiDRAND(300, 9) As String
        Dim sozaiDfps(300, 9) As String
        Dim sozaiDTR(300, 9) As String


        '単語
        Select Case TraCategoryInt

            ' Word tables with two choices in all three pools.
            Case 1
                'ランダム用の素材
                k = 0
                ' Units 1 to 4 of group 1 are appended one after another into one random pool, so
                ' k keeps counting across units.
                For cnt3 = 1 To 4
                    Dim unitQuestionNum As Integer
                    unitQuestionNum = gKitrDB.GetTeibanTangoQuestionNum(1, cnt3)
                    Dim unitList As ArrayList
                    unitList = gKitrDB.ReadTeibanTango(1, cnt3)

                    For cnt = 0 To unitQuestionNum - 1
                        ' Columns 0 and 1 are written before the choice-count test. A rejected
                        ' item leaves them in row k, but k does not advance, so the next item
                        ' overwrites that row.
                        sozaiDterm(k, 0) = unitList.Item(cnt).word.ToString
                        ' The choice count is the wrong-answer count plus the correct word. For
                        ' example, a wrong array of length 1 gives 2, which is accepted here;
                        ' length 2 gives 3 and is skipped.
                        sozaiDterm(k, 1) = CInt(unitList.Item(cnt).wrong.Length) + 1
                        ' The stored string is compared with an integer, so VB converts it and
                        ' compares numerically.
                        If (sozaiDterm(k, 1)) = 2 Then
                            sozaiDterm(k, 2) = unitList.Item(cnt).wrong(0).ToString
                            sozaiDterm(k, 5) = unitList.Item(cnt).translation.ToString
                            sozaiDterm(k, 6) = cnt3
                            sozaiDterm(k, 7) = -1
                            ' The one-based position inside the unit list. Together with the unit
                            ' in column 6 and the group in column 9, it forms the key passed to
                            ' GetTeibanTangoForNo at the end, so all three must match the
                            ' arguments given to ReadTeibanTango.
                            sozaiDterm(k, 8) = cnt + 1
                            sozaiDterm(k, 9) = 1
                            k += 1
                        End If

                    Next
                Next
                'fps用の素材
                k2 = 0

                ' Only unit 1 of group 2 feeds the fps pool. kaisu is stored in column 6 so that
                ' the later lookup uses the same unit.
                Dim kaisu As Integer = 1
                Dim kaisuMAX As Integer = gKitrDB.GetTeibanTangoQuestionNum(2, kaisu)
                Dim Tango As ArrayList = gKitrDB.ReadTeibanTango(2, kaisu)
                For cnt = 0 To kaisuMAX - 1
                    sozaiDfps(k2, 0) = Tango.Item(cnt).word.ToString
                    sozaiDfps(k2, 1) = CInt(Tango.Item(cnt).wrong.Length) + 1
                    If (sozaiDfps(k2, 1)) = 2 Then
                        sozaiDfps(k2, 2) = Tango.Item(cnt).wrong(0).ToString
                        sozaiDfps(k2, 5) = Tango.Item(cnt).translation.ToString
                        sozaiDfps(k2, 6) = kaisu
                        sozaiDfps(k2, 7) = -1
                        sozaiDfps(k2, 8) = cnt + 1
                        sozaiDfps(k2, 9) = 2
                        k2 += 1
                    End If
                Next
                'トランクイズ用の素材
                k3 = 0
                ' The trank pool reuses kaisuMAX and Tango for group 2 unit 2.
                kaisuMAX = gKitrDB.GetTeibanTangoQuestionNum(2, 2)
                Tango = gKitrDB.ReadTeibanTango(2, 2)
                For cnt = 0 To kaisuMAX - 1
                    sozaiDTR(k3, 0) = Tango.Item(cnt).word.ToString
                    sozaiDTR(k3, 1) = CInt(Tango.Item(cnt).wrong.Length) + 1
                    If (sozaiDTR(k3, 1)) = 2 Then
                        sozaiDTR(k3, 2) = Tango.Item(cnt).wrong(0).ToString
                        sozaiDTR(k3, 5) = Tango.Item(cnt).translation.ToString
                        ' The literal 2 equals the unit passed to ReadTeibanTango just above,
                        ' which keeps the lookup key consistent.
                        sozaiDTR(k3, 6) = 2
                        sozaiDTR(k3, 7) = -1
                        sozaiDTR(k3, 8) = cnt + 1
                        sozaiDTR(k3, 9) = 2
                        k3 += 1
                    End If
                Next

            ' Same word sources as case 1, but all three pools keep only three-choice items, so
            ' both wrong choices are stored.
            Case 2
                'ランダム用の素材
                k = 0
                For cnt3 = 1 To 4
                    Dim unitQuestionNum As Integer
                    unitQuestionNum = gKitrDB.GetTeibanTangoQuestionNum(1, cnt3)
                    Dim unitList As ArrayList
                    unitList = gKitrDB.ReadTeibanTango(1, cnt3)

                    For cnt = 0 To unitQuestionNum - 1
                        sozaiDterm(k, 0) = unitList.Item(cnt).word.ToString
                        sozaiDterm(k, 1) = CInt(unitList.Item(cnt).wrong.Length) + 1
                        If (sozaiDterm(k, 1)) = 3 Then
                            sozaiDterm(k, 2) = unitList.Item(cnt).wrong(0).ToString
                            sozaiDterm(k, 3) = unitList.Item(cnt).wrong(1).ToString
                            sozaiDterm(k, 5) = unitList.Item(cnt).translation.ToString
                            sozaiDterm(k, 6) = cnt3
                            sozaiDterm(k, 7) = -1
                            sozaiDterm(k, 8) = cnt + 1
                            sozaiDterm(k, 9) = 1
                            k += 1
                        End If

                    Next
                Next

                'fps用の素材
                k2 = 0

                Dim kaisu As Integer = 1
                Dim kaisuMAX As Integer = gKitrDB.GetTeibanTangoQuestionNum(2, kaisu)
                Dim Tango As ArrayList = gKitrDB.ReadTeibanTango(2, kaisu)
                For cnt = 0 To kaisuMAX - 1
                    sozaiDfps(k2, 0) = Tango.Item(cnt).word.ToString
                    sozaiDfps(k2, 1) = CInt(Tango.Item(cnt).wrong.Length) + 1
                    If (sozaiDfps(k2, 1)) = 3 Then
                        sozaiDfps(k2, 2) = Tango.Item(cnt).wrong(0).ToString
                        sozaiDfps(k2, 3) = Tango.Item(cnt).wrong(1).ToString
                        sozaiDfps(k2, 5) = Tango.Item(cnt).translation.ToString
                        sozaiDfps(k2, 6) = kaisu
                        sozaiDfps(k2, 7) = -1
                        sozaiDfps(k2, 8) = cnt + 1
                        sozaiDfps(k2, 9) = 2
                        k2 += 1
                    End If
                Next
                'トランクイズ用の素材
                k3 = 0
                kaisuMAX = gKitrDB.GetTeibanTangoQuestionNum(2, 2)
                Tango = gKitrDB.ReadTeibanTango(2, 2)
                For cnt = 0 To kaisuMAX - 1
                    sozaiDTR(k3, 0) = Tango.Item(cnt).word.ToString
                    sozaiDTR(k3, 1) = CInt(Tango.Item(cnt).wrong.Length) + 1
                    If (sozaiDTR(k3, 1)) = 3 Then
                        sozaiDTR(k3, 2) = Tango.Item(cnt).wrong(0).ToString
                        sozaiDTR(k3, 3) = Tango.Item(cnt).wrong(1).ToString
                        sozaiDTR(k3, 5) = Tango.Item(cnt).translation.ToString
                        sozaiDTR(k3, 6) = 2
                        sozaiDTR(k3, 7) = -1
                        sozaiDTR(k3, 8) = cnt + 1
                        sozaiDTR(k3, 9) = 2
                        k3 += 1
                    End If
                Next

            ' Sentence tables with two choices in all three pools. Column 4 receives the sentence,
            ' and column 3 stays Nothing.
            Case 3
                'ランダム用の素材
                k = 0
                For cnt3 = 1 To 4
                    Dim unitQuestionNum As Integer
                    unitQuestionNum = gKitrDB.GetTeibanBunQuestionNum(1, cnt3)
                    Dim unitList As ArrayList
                    unitList = gKitrDB.ReadTeibanBun(1, cnt3)

                    For cnt = 0 To unitQuestionNum - 1
                        sozaiDterm(k, 0) = unitList.Item(cnt).word.ToString
                        sozaiDterm(k, 1) = CInt(unitList.Item(cnt).wrong.Length) + 1
                        If (sozaiDterm(k, 1)) = 2 Then
                            sozaiDterm(k, 2) = unitList.Item(cnt).wrong(0).ToString

                            sozaiDterm(k, 4) = unitList.Item(cnt).sentence.ToString
                            sozaiDterm(k, 5) = unitList.Item(cnt).translation.ToString
                            sozaiDterm(k, 6) = cnt3
                            sozaiDterm(k, 7) = -1
                            sozaiDterm(k, 8) = cnt + 1
                            sozaiDterm(k, 9) = 1
                            k += 1
                        End If

                    Next
                Next

                'fps用の素材
                k2 = 0

                Dim kaisu As Integer = 1
                Dim kaisuMAX As Integer = gKitrDB.GetTeibanBunQuestionNum(2, kaisu)
                Dim Tango As ArrayList = gKitrDB.ReadTeibanBun(2, kaisu)
                For cnt = 0 To kaisuMAX - 1
                    sozaiDfps(k2, 0) = Tango.Item(cnt).word.ToString
                    sozaiDfps(k2, 1) = CInt(Tango.Item(cnt).wrong.Length) + 1
                    If (sozaiDfps(k2, 1)) = 2 Then
                        sozaiDfps(k2, 2) = Tango.Item(cnt).wrong(0).ToString
                        sozaiDfps(k2, 4) = Tango.Item(cnt).sentence.ToString
                        sozaiDfps(k2, 5) = Tango.Item(cnt).translation.ToString
                        sozaiDfps(k2, 6) = kaisu
                        sozaiDfps(k2, 7) = -1
                        sozaiDfps(k2, 8) = cnt + 1
                        sozaiDfps(k2, 9) = 2
                        k2 += 1
                    End If
                Next
                'トランクイズ用の素材
                k3 = 0
                kaisuMAX = gKitrDB.GetTeibanBunQuestionNum(2, 2)
                Tango = gKitrDB.ReadTeibanBun(2, 2)
                For cnt = 0 To kaisuMAX - 1
                    sozaiDTR(k3, 0) = Tango.Item(cnt).word.ToString
                    sozaiDTR(k3, 1) = CInt(Tango.Item(cnt).wrong.Length) + 1
                    If (sozaiDTR(k3, 1)) = 2 Then
                        sozaiDTR(k3, 2) = Tango.Item(cnt).wrong(0).ToString

                        sozaiDTR(k3, 4) = Tango.Item(cnt).sentence.ToString
                        sozaiDTR(k3, 5) = Tango.Item(cnt).translation.ToString
                        sozaiDTR(k3, 6) = 2
                        sozaiDTR(k3, 7) = -1
                        sozaiDTR(k3, 8) = cnt + 1
                        sozaiDTR(k3, 9) = 2
                        k3 += 1
                    End If
                Next

            ' Sentence tables. The random pool keeps three-choice items, while the fps and trank
            ' pools keep two-choice items, so the final set mixes both kinds.
            Case 4
                'ランダム用の素材
                k = 0
                For cnt3 = 1 To 4
                    Dim unitQuestionNum As Integer
                    unitQuestionNum = gKitrDB.GetTeibanBunQuestionNum(1, cnt3)
                    Dim unitList As ArrayList
                    unitList = gKitrDB.ReadTeibanBun(1, cnt3)

                    For cnt = 0 To unitQuestionNum - 1
                        sozaiDterm(k, 0) = unitList.Item(cnt).word.ToString
                        sozaiDterm(k, 1) = CInt(unitList.Item(cnt).wrong.Length) + 1
                        If (sozaiDterm(k, 1)) = 3 Then
                            sozaiDterm(k, 2) = unitList.Item(cnt).wrong(0).ToString
                            sozaiDterm(k, 3) = unitList.Item(cnt).wrong(1).ToString
                            sozaiDterm(k, 4) = unitList.Item(cnt).sentence.ToString
                            sozaiDterm(k, 5) = unitList.Item(cnt).translation.ToString
                            sozaiDterm(k, 6) = cnt3
                            sozaiDterm(k, 7) = -1
                            sozaiDterm(k, 8) = cnt + 1
                            sozaiDterm(k, 9) = 1
                            k += 1
                        End If

                    Next
                Next

                'fps用の素材
                k2 = 0

                ' The unit is written as the literal 1 here instead of through kaisu; column 6
                ' below stores the same 1.
                Dim kaisuMAX As Integer = gKitrDB.GetTeibanBunQuestionNum(2, 1)
                Dim Tango As ArrayList = gKitrDB.ReadTeibanBun(2, 1)
                For cnt = 0 To kaisuMAX - 1
                    sozaiDfps(k2, 0) = Tango.Item(cnt).word.ToString
                    sozaiDfps(k2, 1) = CInt(Tango.Item(cnt).wrong.Length) + 1
                    If (sozaiDfps(k2, 1)) = 2 Then
                        sozaiDfps(k2, 2) = Tango.Item(cnt).wrong(0).ToString
                        sozaiDfps(k2, 4) = Tango.Item(cnt).sentence.ToString
                        sozaiDfps(k2, 5) = Tango.Item(cnt).translation.ToString
                        sozaiDfps(k2, 6) = 1
                        sozaiDfps(k2, 7) = -1
                        sozaiDfps(k2, 8) = cnt + 1
                        sozaiDfps(k2, 9) = 2
                        k2 += 1
                    End If
                Next
                'トランクイズ用の素材
                k3 = 0
                kaisuMAX = gKitrDB.GetTeibanBunQuestionNum(2, 2)
                Tango = gKitrDB.ReadTeibanBun(2, 2)
                For cnt = 0 To kaisuMAX - 1
                    sozaiDTR(k3, 0) = Tango.Item(cnt).word.ToString
                    sozaiDTR(k3, 1) = CInt(Tango.Item(cnt).wrong.Length) + 1
                    If (sozaiDTR(k3, 1)) = 2 Then
                        sozaiDTR(k3, 2) = Tango.Item(cnt).wrong(0).ToString
                        sozaiDTR(k3, 4) = Tango.Item(cnt).sentence.ToString
                        sozaiDTR(k3, 5) = Tango.Item(cnt).translation.ToString
                        sozaiDTR(k3, 6) = 2
                        sozaiDTR(k3, 7) = -1
                        sozaiDTR(k3, 8) = cnt + 1
                        sozaiDTR(k3, 9) = 2
                        k3 += 1

                    End If
                Next

            ' Sentence tables. The random and fps pools keep three-choice items and the trank pool
            ' keeps two-choice items. In this case rows 8 and 9 both come from the trank pool, so
            ' the fps rows built here are not copied on.
            Case 5
                'ランダム用の素材
                k = 0
                For cnt3 = 1 To 4
                    Dim unitQuestionNum As Integer
                    unitQuestionNum = gKitrDB.GetTeibanBunQuestionNum(1, cnt3)
                    Dim unitList As ArrayList
                    unitList = gKitrDB.ReadTeibanBun(1, cnt3)

                    For cnt = 0 To unitQuestionNum - 1
                        sozaiDterm(k, 0) = unitList.Item(cnt).word.ToString
                        sozaiDterm(k, 1) = CInt(unitList.Item(cnt).wrong.Length) + 1
                        If (sozaiDterm(k, 1)) = 3 Then
                            sozaiDterm(k, 2) = unitList.Item(cnt).wrong(0).ToString
                            sozaiDterm(k, 3) = unitList.Item(cnt).wrong(1).ToString
                            sozaiDterm(k, 4) = unitList.Item(cnt).sentence.ToString
                            sozaiDterm(k, 5) = unitList.Item(cnt).translation.ToString
                            sozaiDterm(k, 6) = cnt3
                            sozaiDterm(k, 7) = -1
                            sozaiDterm(k, 8) = cnt + 1
                            sozaiDterm(k, 9) = 1
                            k += 1
                        End If

                    Next
                Next

                'fps用の素材
                k2 = 0

                Dim kaisu As Integer = 1
                Dim kaisuMAX As Integer = gKitrDB.GetTeibanBunQuestionNum(2, kaisu)
                Dim Tango As ArrayList = gKitrDB.ReadTeibanBun(2, kaisu)
                For cnt = 0 To kaisuMAX - 1
                    sozaiDfps(k2, 0) = Tango.Item(cnt).word.ToString
                    sozaiDfps(k2, 1) = CInt(Tango.Item(cnt).wrong.Length) + 1
                    If (sozaiDfps(k2, 1)) = 3 Then
                        sozaiDfps(k2, 2) = Tango.Item(cnt).wrong(0).ToString
                        sozaiDfps(k2, 3) = Tango.Item(cnt).wrong(1).ToString
                        sozaiDfps(k2, 4) = Tango.Item(cnt).sentence.ToString
                        sozaiDfps(k2, 5) = Tango.Item(cnt).translation.ToString
                        sozaiDfps(k2, 6) = kaisu
                        sozaiDfps(k2, 7) = -1
                        sozaiDfps(k2, 8) = cnt + 1
                        sozaiDfps(k2, 9) = 2
                        k2 += 1
                    End If
                Next
                'トランクイズ用の素材
                k3 = 0
                kaisuMAX = gKitrDB.GetTeibanBunQuestionNum(2, 2)
                Tango = gKitrDB.ReadTeibanBun(2, 2)
                For cnt = 0 To kaisuMAX - 1
                    sozaiDTR(k3, 0) = Tango.Item(cnt).word.ToString
                    sozaiDTR(k3, 1) = CInt(Tango.Item(cnt).wrong.Length) + 1
                    If (sozaiDTR(k3, 1)) = 2 Then
                        sozaiDTR(k3, 2) = Tango.Item(cnt).wrong(0).ToString
                        sozaiDTR(k3, 4) = Tango.Item(cnt).sentence.ToString
                        sozaiDTR(k3, 5) = Tango.Item(cnt).translation.ToString
                        sozaiDTR(k3, 6) = 2
                        sozaiDTR(k3, 7) = -1
                        sozaiDTR(k3, 8) = cnt + 1
                        sozaiDTR(k3, 9) = 2
                        k3 += 1

                    End If
                Next
        End Select

        ' Holds one ten-column row while two rows are swapped.
        Dim memory(9) As String
        Dim kakruC As Integer
        Dim ArrayNo As Integer

        Dim swapNo As Integer

        '少なければ少ない分に応じて混ぜる最大を制限する
        For cn3 = DA0 To 50
            ' Each pass swaps two rows drawn from 0 to k-1, so only accepted rows are mixed.
            ' Random.Next(0) returns 0, so an empty pool just swaps row 0 with itself. These
            ' repeated swaps run from DA0 to 50 and are a mix of pair exchanges, not a
            ' Fisher-Yates shuffle.
            ArrayNo = shuffleRnd.Next(k)
            ' The pause blocks the calling thread for at least a millisecond but does not change
            ' which numbers the single Random instance yields.
            Threading.Thread.Sleep(1)
            swapNo = shuffleRnd.Next(k)

            For cnt = 0 To 9
                memory(cnt) = sozaiDterm(ArrayNo, cnt)
                sozaiDterm(ArrayNo, cnt) = sozaiDterm(swapNo, cnt)
                sozaiDterm(swapNo, cnt) = memory(cnt)
            Next
        Next
        '問題数4問ちょうどのものをトランクスタイルに入れ込み問題数最大での問題に余りは除外される
        For cnt = 0 To 7
            ' The first eight shuffled rows become questions 0 to 7. If fewer than eight items
            ' were accepted, the later rows copy Nothing or the partial data left by a rejected
            ' item.
            sozaiDRAND(cnt, 0) = sozaiDterm(cnt, 0)
            sozaiDRAND(cnt, 2) = sozaiDterm(cnt, 2)
            sozaiDRAND(cnt, 3) = sozaiDterm(cnt, 3)
            sozaiDRAND(cnt, 1) = sozaiDterm(cnt, 1)
            sozaiDRAND(cnt, 4) = sozaiDterm(cnt, 4)
            sozaiDRAND(cnt, 5) = sozaiDterm(cnt, 5)
            sozaiDRAND(cnt, 6) = sozaiDterm(cnt, 6)
            sozaiDRAND(cnt, 7) = sozaiDterm(cnt, 7)
            sozaiDRAND(cnt, 8) = sozaiDterm(cnt, 8)
            sozaiDRAND(cnt, 9) = sozaiDterm(cnt, 9)
        Next


        '少なければ少ない分に応じて混ぜる最大を制限する
        For cn3 = DA0 To 50
            ' The fps pool is mixed the same way within its k2 accepted rows.
            ArrayNo = shuffleRnd.Next(k2)
            Threading.Thread.Sleep(1)
            swapNo = shuffleRnd.Next(k2)

            For cnt = 0 To 9
                memory(cnt) = sozaiDfps(ArrayNo, cnt)
                sozaiDfps(ArrayNo, cnt) = sozaiDfps(swapNo, cnt)
                sozaiDfps(swapNo, cnt) = memory(cnt)
            Next
        Next
        ' The trank pool is mixed within its k3 rows. Here cnt counts passes and cnt3 counts
        ' columns.
        For cnt = 0 To 50
            ArrayNo = shuffleRnd.Next(k3)
            Threading.Thread.Sleep(1)
            swapNo = shuffleRnd.Next(k3)

            For cnt3 = 0 To 9
                memory(cnt3) = sozaiDTR(ArrayNo, cnt3)
                sozaiDTR(ArrayNo, cnt3) = sozaiDTR(swapNo, cnt3)
                sozaiDTR(swapNo, cnt3) = memory(cnt3)
            Next
        Next
        '//RANDトランク用の8番9番にFPSとトランクの素材


        If TraCategoryInt = 5 Then
            ' Category 5 takes both extra rows from trank rows 0 and 1, so it needs at least two
            ' accepted trank items to fill them with real data.
            kakruC = 8
            sozaiDRAND(kakruC, 0) = sozaiDTR(0, 0)
            sozaiDRAND(kakruC, 2) = sozaiDTR(0, 2)
            sozaiDRAND(kakruC, 3) = sozaiDTR(0, 3)
            sozaiDRAND(kakruC, 1) = sozaiDTR(0, 1)
            sozaiDRAND(kakruC, 4) = sozaiDTR(0, 4)
            sozaiDRAND(kakruC, 5) = sozaiDTR(0, 5)
            sozaiDRAND(kakruC, 6) = sozaiDTR(0, 6)
            sozaiDRAND(kakruC, 7) = sozaiDTR(0, 7)
            sozaiDRAND(kakruC, 8) = sozaiDTR(0, 8)
            sozaiDRAND(kakruC, 9) = sozaiDTR(0, 9)
            kakruC = 9
            sozaiDRAND(kakruC, 0) = sozaiDTR(1, 0)
            sozaiDRAND(kakruC, 2) = sozaiDTR(1, 2)
            sozaiDRAND(kakruC, 3) = sozaiDTR(1, 3)
            sozaiDRAND(kakruC, 1) = sozaiDTR(1, 1)
            sozaiDRAND(kakruC, 4) = sozaiDTR(1, 4)
            sozaiDRAND(kakruC, 5) = sozaiDTR(1, 5)
            sozaiDRAND(kakruC, 6) = sozaiDTR(1, 6)
            sozaiDRAND(kakruC, 7) = sozaiDTR(1, 7)
            sozaiDRAND(kakruC, 8) = sozaiDTR(1, 8)
            sozaiDRAND(kakruC, 9) = sozaiDTR(1, 9)
        Else
            ' Other categories take row 8 from fps row 0 and row 9 from trank row 0. Because both
            ' pools were shuffled, these are random picks from group 2 units 1 and 2.
            kakruC = 8
            sozaiDRAND(kakruC, 0) = sozaiDfps(0, 0)
            sozaiDRAND(kakruC, 2) = sozaiDfps(0, 2)
            sozaiDRAND(kakruC, 3) = sozaiDfps(0, 3)
            sozaiDRAND(kakruC, 1) = sozaiDfps(0, 1)
            sozaiDRAND(kakruC, 4) = sozaiDfps(0, 4)
            sozaiDRAND(kakruC, 5) = sozaiDfps(0, 5)
            sozaiDRAND(kakruC, 6) = sozaiDfps(0, 6)
            sozaiDRAND(kakruC, 7) = sozaiDfps(0, 7) '=-1
            sozaiDRAND(kakruC, 8) = sozaiDfps(0, 8)
            sozaiDRAND(kakruC, 9) = sozaiDfps(0, 9)
            kakruC = 9
            sozaiDRAND(kakruC, 0) = sozaiDTR(0, 0)
            sozaiDRAND(kakruC, 2) = sozaiDTR(0, 2)
            sozaiDRAND(kakruC, 3) = sozaiDTR(0, 3)
            sozaiDRAND(kakruC, 1) = sozaiDTR(0, 1)
            sozaiDRAND(kakruC, 4) = sozaiDTR(0, 4)
            sozaiDRAND(kakruC, 5) = sozaiDTR(0, 5)
            sozaiDRAND(kakruC, 6) = sozaiDTR(0, 6)
            sozaiDRAND(kakruC, 7) = sozaiDTR(0, 7)
            sozaiDRAND(kakruC, 8) = sozaiDTR(0, 8)
            sozaiDRAND(kakruC, 9) = sozaiDTR(0, 9)
        End If

        ' A final set of 51 swaps over all ten rows moves the two group 2 rows away from fixed
        ' positions 8 and 9.
        For cnt = 0 To 50
            ArrayNo = shuffleRnd.Next(10)
            Threading.Thread.Sleep(1)
            swapNo = shuffleRnd.Next(10)
            For cnt3 = 0 To 9
                memory(cnt3) = sozaiDRAND(ArrayNo, cnt3)
                sozaiDRAND(ArrayNo, cnt3) = sozaiDRAND(swapNo, cnt3)
                sozaiDRAND(swapNo, cnt3) = memory(cnt3)
            Next
        Next
        '/*ここで性格別の出題問題10の出題を決める
        'FPS、トランク、ランダムの切り替えや優先度などによる
        '条件付き20ガチャガチャ

        For cnt = DA0 To Tra33syutudaiMax - 1
            ' Copies each row into the shared TraDB2str slots: word at (4,0), wrong choices at
            ' (4,1) and (4,2), choice count at (1,0), sentence at (0,0), translation at (9,0), and
            ' unit, -1, item number and group at (13,0) to (13,3).
            TraDB2str(cnt, 4, 0) = sozaiDRAND(cnt, 0)
            TraDB2str(cnt, 4, 1) = sozaiDRAND(cnt, 2)
            TraDB2str(cnt, 4, 2) = sozaiDRAND(cnt, 3)
            ' Cases 3 to 5 below test this choice count to choose the audio folder.
            TraDB2str(cnt, 1, 0) = sozaiDRAND(cnt, 1)
            TraDB2str(cnt, 0, 0) = sozaiDRAND(cnt, 4)
            TraDB2str(cnt, 9, 0) = sozaiDRAND(cnt, 5)
            TraDB2str(cnt, 13, 0) = sozaiDRAND(cnt, 6)
            TraDB2str(cnt, 13, 1) = sozaiDRAND(cnt, 7)
            TraDB2str(cnt, 13, 2) = sozaiDRAND(cnt, 8)
            TraDB2str(cnt, 13, 3) = sozaiDRAND(cnt, 9)
        Next


        Select Case TraCategoryInt
            ' Every accepted row in case 1 has two choices, so the folder is fixed to 2taku
            ' without testing (1,0).
            Case 1
                'この時に問題単位の番号でデータベースを引っ張り出して音源情報をを得る
                '問題数最大分の機会出力
                For cnt = DA0 To Tra33syutudaiMax - 1
                    ' The arguments are (13,3), (13,0) and (13,2), that is group, unit and item
                    ' number, in the order GetTeibanTangoForNo takes them. The translation
                    ' returned here is stored at (6,0), separate from the one copied to (9,0).
                    box = gKitrDB.GetTeibanTangoForNo(TraDB2str(cnt, 13, 3), TraDB2str(cnt, 13, 0), TraDB2str(cnt, 13, 2))
                    TraDB2str(cnt, 6, 0) = box.Item(0).translation.ToString '訳
                    ' The question slot (2,0) and the translation slot (3,0) receive the same file
                    ' path.
                    TraDB2str(cnt, 2, 0) = ".\kiTR\2teiban\tango\2taku\" & box.Item(0).file.ToString & ".wma"  '問題
                    TraDB2str(cnt, 3, 0) = ".\kiTR\2teiban\tango\2taku\" & box.Item(0).file.ToString & ".wma" '訳

                Next
            ' Every accepted row in case 2 has three choices, so the folder is fixed to 3taku.
            Case 2
                'この時に問題単位の番号でデータベースを引っ張り出して音源情報をを得る
                '問題数最大分の機会出力
                For cnt = DA0 To Tra33syutudaiMax - 1
                    box = gKitrDB.GetTeibanTangoForNo(TraDB2str(cnt, 13, 3), TraDB2str(cnt, 13, 0), TraDB2str(cnt, 13, 2))
                    TraDB2str(cnt, 6, 0) = box.Item(0).translation.ToString '訳
                    TraDB2str(cnt, 2, 0) = ".\kiTR\2teiban\tango\3taku\" & box.Item(0).file.ToString & ".wma"  '問題
                    TraDB2str(cnt, 3, 0) = ".\kiTR\2teiban\tango\3taku\" & box.Item(0).file.ToString & ".wma" '訳
                Next
            ' In case 3 every accepted row has choice count 2, so such rows take the Else branch.
            ' Sentence audio goes to slots (10,0) and (11,0) instead of the (2,0) and (3,0) used
            ' for words.
            Case 3
                'この時に問題単位の番号でデータベースを引っ張り出して音源情報をを得る
                '問題数最大分の機会出力
                For cnt = DA0 To Tra33syutudaiMax - 1
                    ' The string in (1,0) is converted and compared numerically with 3.
                    If TraDB2str(cnt, 1, 0) = 3 Then '3択


                        box = gKitrDB.GetTeibanBunForNo(TraDB2str(cnt, 13, 3), TraDB2str(cnt, 13, 0), TraDB2str(cnt, 13, 2))
                        TraDB2str(cnt, 6, 0) = box.Item(0).translation.ToString '訳
                        TraDB2str(cnt, 10, 0) = ".\kiTR\2teiban\bun\3taku\" & box.Item(0).file.ToString & ".wma"  '問題
                        TraDB2str(cnt, 11, 0) = ".\kiTR\2teiban\bun\3taku\" & box.Item(0).file.ToString & ".wma" '訳

                    Else  '2択

                        box = gKitrDB.GetTeibanBunForNo(TraDB2str(cnt, 13, 3), TraDB2str(cnt, 13, 0), TraDB2str(cnt, 13, 2))
                        TraDB2str(cnt, 6, 0) = box.Item(0).translation.ToString '訳
                        TraDB2str(cnt, 10, 0) = ".\kiTR\2teiban\bun\2taku\" & box.Item(0).file.ToString & ".wma"  '問題
                        TraDB2str(cnt, 11, 0) = ".\kiTR\2teiban\bun\2taku\" & box.Item(0).file.ToString & ".wma" '訳

                    End If
                Next
            ' Case 4 mixes the two kinds of row. For example, a row from the random pool has count
            ' "3" and gets a 3taku path, while the rows that came from fps row 0 and trank row 0
            ' have "2" and get 2taku paths.
            Case 4
                'この時に問題単位の番号でデータベースを引っ張り出して音源情報をを得る
                '問題数最大分の機会出力
                For cnt = DA0 To Tra33syutudaiMax - 1
                    If TraDB2str(cnt, 1, 0) = 3 Then '3択


                        box = gKitrDB.GetTeibanBunForNo(TraDB2str(cnt, 13, 3), TraDB2str(cnt, 13, 0), TraDB2str(cnt, 13, 2))
                        TraDB2str(cnt, 6, 0) = box.Item(0).translation.ToString '訳
                        TraDB2str(cnt, 10, 0) = ".\kiTR\2teiban\\bun\3taku\" & box.Item(0).file.ToString & ".wma"  '問題
                        TraDB2str(cnt, 11, 0) = ".\kiTR\2teiban\\bun\3taku\" & box.Item(0).file.ToString & ".wma" '訳

                    Else  '2択

                        box = gKitrDB.GetTeibanBunForNo(TraDB2str(cnt, 13, 3), TraDB2str(cnt, 13, 0), TraDB2str(cnt, 13, 2))
                        TraDB2str(cnt, 6, 0) = box.Item(0).translation.ToString '訳
                        TraDB2str(cnt, 10, 0) = ".\kiTR\2teiban\bun\2taku\" & box.Item(0).file.ToString & ".wma"  '問題
                        TraDB2str(cnt, 11, 0) = ".\kiTR\2teiban\bun\2taku\" & box.Item(0).file.ToString & ".wma" '訳

                    End If
                Next
            ' The eight random-pool rows have three choices and go to 3taku, while the two trank
            ' rows have two choices and go to 2taku.
            Case 5
                'この時に問題単位の番号でデータベースを引っ張り出して音源情報をを得る
                '問題数最大分の機会出力
                For cnt = DA0 To Tra33syutudaiMax - 1
                    If TraDB2str(cnt, 1, 0) = 3 Then '3択


                        box = gKitrDB.GetTeibanBunForNo(TraDB2str(cnt, 13, 3), TraDB2str(cnt, 13, 0), TraDB2str(cnt, 13, 2))
                        TraDB2str(cnt, 6, 0) = box.Item(0).translation.ToString '訳
                        TraDB2str(cnt, 10, 0) = ".\kiTR\2teiban\bun\3taku\" & box.Item(0).file.ToString & ".wma"  '問題
                        TraDB2str(cnt, 11, 0) = ".\kiTR\2teiban\bun\3taku\" & box.Item(0).file.ToString & ".wma" '訳

                    Else  '2択

                        box = gKitrDB.GetTeibanBunForNo(TraDB2str(cnt, 13, 3), TraDB2str(cnt, 13, 0), TraDB2str(cnt, 13, 2))
                        TraDB2str(cnt, 6, 0) = box.Item(0).translation.ToString '訳
                        TraDB2str(cnt, 10, 0) = ".\kiTR\2teiban\bun\2taku\" & box.Item(0).file.ToString & ".wma"  '問題
                        TraDB2str(cnt, 11, 0) = ".\kiTR\2teiban\bun\2taku\" & box.Item(0).file.ToString & ".wma" '訳

                    End If
                Next
        End Select

    End Sub
End Class
