' Builds four question tables for cntTraning from the gKitrDB teiban data, then shuffles each one.
' DB63_10set reads the tango lists and the bun lists for group 1 (numbers 1 to 4) and group 2
' (numbers 1 to 2). It routes each entry by its number of wrong answers into a three-choice table
' or a two-choice table, and stores each table's filled row count in the matching Max field. It
' then zeroes the four cnt fields and calls the four rnd methods. Each rnd method only touches
' rows below its Max, so those Max fields must be set before it runs.
Option Explicit On

Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Fills Tra63DBList3T, Tra63DBList3B, Tra63DBList2T and Tra63DBList2B. Each row holds: 0 word,
    ''' 1 choice count, 2 and 3 wrong answers, 4 sentence (bun only), 5 translation, 6 group number
    ''' passed to gKitrDB, 7 question number, 8 one-based position in the list, 9 source kind (1
    ''' tango, 2 bun). Columns a row does not write keep whatever the array held before.
    ''' </summary>
    Private Sub DB63_10set()
        Dim qnumid As Integer
        Dim qcnt As Integer
        Dim ArrayListWK As ArrayList
        Dim loopcnt As Integer
        Dim r As New Random
        Dim a, b As Integer
        ' a is the next free row of the tango table being filled and b the next free row of the
        ' bun table; each is reset before its table is built.
        a = 0
        '4択問題は、TDXから出す(1つでも間違ってる単語があれば)
        For qnumid = 1 To 4
            ' qcnt bounds the inner loop, so ReadTeibanTango must return at least qcnt items for
            ' the same group and number, or Item(loopcnt) fails.
            qcnt = gKitrDB.GetTeibanTangoQuestionNum(1, qnumid)
            ArrayListWK = gKitrDB.ReadTeibanTango(1, qnumid)
            For loopcnt = 0 To qcnt - 1
                ' Word and choice count are written into row a before the filter. A rejected entry
                ' leaves them there for the next entry to overwrite, and the last leftover sits at
                ' row Max, outside the counted range, so the table needs one spare row beyond the
                ' kept entries.
                Tra63DBList3T(a, 0) = ArrayListWK.Item(loopcnt).word.ToString
                ' The choice count is the wrong answers plus the correct word. Two wrong answers
                ' give 3 and land here; one gives 2 and is kept only by the two-choice pass below;
                ' none gives 1 and is kept by neither.
                Tra63DBList3T(a, 1) = CInt(ArrayListWK.Item(loopcnt).wrong.Length) + 1
                If Tra63DBList3T(a, 1) = 3 Then
                    Tra63DBList3T(a, 2) = ArrayListWK.Item(loopcnt).wrong(0).ToString
                    Tra63DBList3T(a, 3) = ArrayListWK.Item(loopcnt).wrong(1).ToString
                    Tra63DBList3T(a, 5) = ArrayListWK.Item(loopcnt).translation.ToString
                    '問題数は1択なので、wrong配列の3つめにツッコむワケダ
                    Tra63DBList3T(a, 6) = CStr(1)                 '１択
                    ' Columns 7 and 8 record which list and which position the entry came from,
                    ' and they travel with the row through the shuffle.
                    Tra63DBList3T(a, 7) = CStr(qnumid)       '配列＋1番号
                    Tra63DBList3T(a, 8) = CStr(loopcnt + 1)  '配列＋1番号
                    Tra63DBList3T(a, 9) = CStr(1)            '1:テニドアン(3)
                    a = a + 1
                End If
            Next
        Next
        '4択問題は、TDXから出す(1つでも間違ってる単語があれば)
        For qnumid = 1 To 2 '１択の番号
            ' Group 2 rows continue after group 1 rows on the same counter a, so column 6 is what
            ' tells the two groups apart within one table.
            qcnt = gKitrDB.GetTeibanTangoQuestionNum(2, qnumid)
            ArrayListWK = gKitrDB.ReadTeibanTango(2, qnumid)
            For loopcnt = 0 To qcnt - 1
                Tra63DBList3T(a, 0) = ArrayListWK.Item(loopcnt).word.ToString
                Tra63DBList3T(a, 1) = CInt(ArrayListWK.Item(loopcnt).wrong.Length) + 1
                If Tra63DBList3T(a, 1) = 3 Then
                    Tra63DBList3T(a, 2) = ArrayListWK.Item(loopcnt).wrong(0).ToString
                    Tra63DBList3T(a, 3) = ArrayListWK.Item(loopcnt).wrong(1).ToString
                    Tra63DBList3T(a, 5) = ArrayListWK.Item(loopcnt).translation.ToString
                    '問題数は1択なので、wrong配列の3つめにツッコむワケダ
                    Tra63DBList3T(a, 6) = CStr(2)                 '２択
                    Tra63DBList3T(a, 7) = CStr(qnumid)       '配列＋1番号
                    Tra63DBList3T(a, 8) = CStr(loopcnt + 1)  '配列＋1番号
                    Tra63DBList3T(a, 9) = CStr(1)            '1:テニドアン(3)
                    a = a + 1
                End If
            Next
        Next
        ' a now equals the number of kept rows. For example, 5 kept from group 1 and 2 from group
        ' 2 give 7, with valid rows 0 to 6.
        Tra63DB3TMax = a

        '******************'
        ' ここまでTDX ***********

        b = 0
        '4択問題は、BUNから問題を作る
        For qnumid = 1 To 4 '１択の番号
            qcnt = gKitrDB.GetTeibanBunQuestionNum(1, qnumid)
            ArrayListWK = gKitrDB.ReadTeibanBun(1, qnumid)
            For loopcnt = 0 To qcnt - 1
                Tra63DBList3B(b, 0) = ArrayListWK.Item(loopcnt).word.ToString
                Tra63DBList3B(b, 1) = CInt(ArrayListWK.Item(loopcnt).wrong.Length) + 1
                If Tra63DBList3B(b, 1) = 3 Then
                    Tra63DBList3B(b, 2) = ArrayListWK.Item(loopcnt).wrong(0).ToString
                    Tra63DBList3B(b, 3) = ArrayListWK.Item(loopcnt).wrong(1).ToString
                    ' Bun entries also carry a sentence in column 4; tango rows leave column 4
                    ' untouched.
                    Tra63DBList3B(b, 4) = ArrayListWK.Item(loopcnt).sentence.ToString
                    Tra63DBList3B(b, 5) = ArrayListWK.Item(loopcnt).translation.ToString
                    '問題数は1択なので、wrong配列の3つめにツッコむワケダ
                    Tra63DBList3B(b, 6) = CStr(1)                 '１択
                    Tra63DBList3B(b, 7) = CStr(qnumid)       '配列＋1番号
                    Tra63DBList3B(b, 8) = CStr(loopcnt + 1)  '配列＋1番号
                    ' Column 9 is 2 for every bun row, against 1 for every tango row.
                    Tra63DBList3B(b, 9) = CStr(2)            '1:テニドアン(3)

                    b = b + 1
                End If
            Next
        Next
        '4択問題は、BUNから問題を作る
        For qnumid = 1 To 2 '１択の番号
            qcnt = gKitrDB.GetTeibanBunQuestionNum(2, qnumid)
            ArrayListWK = gKitrDB.ReadTeibanBun(2, qnumid)
            For loopcnt = 0 To qcnt - 1
                Tra63DBList3B(b, 0) = ArrayListWK.Item(loopcnt).word.ToString
                Tra63DBList3B(b, 1) = CInt(ArrayListWK.Item(loopcnt).wrong.Length) + 1
                If Tra63DBList3B(b, 1) = 3 Then
                    Tra63DBList3B(b, 2) = ArrayListWK.Item(loopcnt).wrong(0).ToString
                    Tra63DBList3B(b, 3) = ArrayListWK.Item(loopcnt).wrong(1).ToString
                    Tra63DBList3B(b, 4) = ArrayListWK.Item(loopcnt).sentence.ToString
                    Tra63DBList3B(b, 5) = ArrayListWK.Item(loopcnt).translation.ToString
                    '問題数は1択なので、wrong配列の3つめにツッコむワケダ
                    Tra63DBList3B(b, 6) = CStr(2)                 '２択
                    Tra63DBList3B(b, 7) = CStr(qnumid)       '配列＋1番号
                    Tra63DBList3B(b, 8) = CStr(loopcnt + 1)  '配列＋1番号
                    Tra63DBList3B(b, 9) = CStr(2)            '1:テニドアン(3)

                    b = b + 1
                End If
            Next
        Next
        Tra63DB3BMax = b

        '*************
        '***二択

        a = 0
        '4択問題は、TDXから出す(1つでも間違ってる単語があれば)
        For qnumid = 1 To 4
            qcnt = gKitrDB.GetTeibanTangoQuestionNum(1, qnumid)
            ArrayListWK = gKitrDB.ReadTeibanTango(1, qnumid)
            For loopcnt = 0 To qcnt - 1
                Tra63DBList2T(a, 0) = ArrayListWK.Item(loopcnt).word.ToString
                Tra63DBList2T(a, 1) = CInt(ArrayListWK.Item(loopcnt).wrong.Length) + 1
                ' Only entries with exactly one wrong answer pass, so column 3 is never written in
                ' this table.
                If Tra63DBList2T(a, 1) = 2 Then
                    Tra63DBList2T(a, 2) = ArrayListWK.Item(loopcnt).wrong(0).ToString
                    Tra63DBList2T(a, 5) = ArrayListWK.Item(loopcnt).translation.ToString
                    '問題数は1択なので、wrong配列の3つめにツッコむワケダ
                    Tra63DBList2T(a, 6) = CStr(1)                 '１択
                    Tra63DBList2T(a, 7) = CStr(qnumid)       '配列＋1番号
                    Tra63DBList2T(a, 8) = CStr(loopcnt + 1)  '配列＋1番号
                    Tra63DBList2T(a, 9) = CStr(1)            '1:テニドアン(3)
                    a = a + 1
                End If
            Next
        Next
        '4択問題は、TDXから出す(1つでも間違ってる単語があれば)
        For qnumid = 1 To 2 '１択の番号
            qcnt = gKitrDB.GetTeibanTangoQuestionNum(2, qnumid)
            ArrayListWK = gKitrDB.ReadTeibanTango(2, qnumid)
            For loopcnt = 0 To qcnt - 1
                Tra63DBList2T(a, 0) = ArrayListWK.Item(loopcnt).word.ToString
                Tra63DBList2T(a, 1) = CInt(ArrayListWK.Item(loopcnt).wrong.Length) + 1
                If Tra63DBList2T(a, 1) = 2 Then
                    Tra63DBList2T(a, 2) = ArrayListWK.Item(loopcnt).wrong(0).ToString
                    Tra63DBList2T(a, 5) = ArrayListWK.Item(loopcnt).translation.ToString
                    '問題数は1択なので、wrong配列の3つめにツッコむワケダ
                    Tra63DBList2T(a, 6) = CStr(2)                 '２択
                    Tra63DBList2T(a, 7) = CStr(qnumid)       '配列＋1番号
                    Tra63DBList2T(a, 8) = CStr(loopcnt + 1)  '配列＋1番号
                    Tra63DBList2T(a, 9) = CStr(1)            '1:テニドアン(3)
                    a = a + 1
                End If
            Next
        Next
        Tra63DB2TMax = a


        '**************************
        '******
        b = 0
        '4択問題は、BUNから問題を作る
        For qnumid = 1 To 4 '１択の番号
            qcnt = gKitrDB.GetTeibanBunQuestionNum(1, qnumid)
            ArrayListWK = gKitrDB.ReadTeibanBun(1, qnumid)
            For loopcnt = 0 To qcnt - 1
                Tra63DBList2B(b, 0) = ArrayListWK.Item(loopcnt).word.ToString
                Tra63DBList2B(b, 1) = CInt(ArrayListWK.Item(loopcnt).wrong.Length) + 1
                ' As in the tango pass, exactly one wrong answer is required and column 3 stays
                ' unwritten.
                If Tra63DBList2B(b, 1) = 2 Then
                    Tra63DBList2B(b, 2) = ArrayListWK.Item(loopcnt).wrong(0).ToString
                    Tra63DBList2B(b, 4) = ArrayListWK.Item(loopcnt).sentence.ToString
                    Tra63DBList2B(b, 5) = ArrayListWK.Item(loopcnt).translation.ToString
                    '問題数は1択なので、wrong配列の3つめにツッコむワケダ
                    Tra63DBList2B(b, 6) = CStr(1)                 '１択
                    Tra63DBList2B(b, 7) = CStr(qnumid)       '配列＋1番号
                    Tra63DBList2B(b, 8) = CStr(loopcnt + 1)  '配列＋1番号
                    Tra63DBList2B(b, 9) = CStr(2)            '1:テニドアン(3)

                    b = b + 1
                End If
            Next
        Next
        '4択問題は、BUNから問題を作る
        For qnumid = 1 To 2 '１択の番号
            qcnt = gKitrDB.GetTeibanBunQuestionNum(2, qnumid)
            ArrayListWK = gKitrDB.ReadTeibanBun(2, qnumid)
            For loopcnt = 0 To qcnt - 1
                Tra63DBList2B(b, 0) = ArrayListWK.Item(loopcnt).word.ToString
                Tra63DBList2B(b, 1) = CInt(ArrayListWK.Item(loopcnt).wrong.Length) + 1
                If Tra63DBList2B(b, 1) = 2 Then
                    Tra63DBList2B(b, 2) = ArrayListWK.Item(loopcnt).wrong(0).ToString
                    Tra63DBList2B(b, 4) = ArrayListWK.Item(loopcnt).sentence.ToString
                    Tra63DBList2B(b, 5) = ArrayListWK.Item(loopcnt).translation.ToString
                    '問題数は1択なので、wrong配列の3つめにツッコむワケダ
                    Tra63DBList2B(b, 6) = CStr(2)                 '２択
                    Tra63DBList2B(b, 7) = CStr(qnumid)       '配列＋1番号
                    Tra63DBList2B(b, 8) = CStr(loopcnt + 1)  '配列＋1番号
                    Tra63DBList2B(b, 9) = CStr(2)            '1:テニドアン(3)

                    b = b + 1
                End If
            Next
        Next
        Tra63DB2BMax = b

        ' The four cnt fields are zeroed together with the rebuilt tables; this method does not
        ' read them.
        Tra63DB2Tcnt = 0
        Tra63DB2Bcnt = 0
        Tra63DB3Tcnt = 0
        Tra63DB3Bcnt = 0

        ' Shuffling comes last because each rnd method draws indexes below the Max value set
        ' above.
        Db63_2Trnd()
        DB63_2Brnd()
        DB63_3Trnd()
        DB63_3Brnd()
    End Sub
    ''' <summary>
    ''' Mixes rows 0 to Tra63DB3TMax - 1 of Tra63DBList3T with 51 swaps of two randomly picked rows.
    ''' All ten columns are copied through bf. When the two picks coincide, the row stays where it
    ''' is. With Max 0, Random.Next returns 0, so row 0 is swapped with itself and nothing changes.
    ''' </summary>
    Private Sub DB63_3Trnd()
        Dim r As New Random()
        Dim bf(9) As String
        Dim a As Integer
        Dim b, c As Integer
        ' a only counts the swaps, 0 to 50; it is not a row index.
        For a = 0 To 50
            b = r.Next(Tra63DB3TMax)
            System.Threading.Thread.Sleep(1)
            c = r.Next(Tra63DB3TMax)

            ' All ten columns move together, so a row's word, answers, translation and source
            ' columns stay matched.
            For d As Integer = 0 To 9
                bf(d) = Tra63DBList3T(b, d)
                Tra63DBList3T(b, d) = Tra63DBList3T(c, d)
                Tra63DBList3T(c, d) = bf(d)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Applies the same swap scheme as DB63_3Trnd to Tra63DBList3B, bounded by Tra63DB3BMax.
    ''' </summary>
    Private Sub DB63_3Brnd()
        Dim r As New Random()
        Dim bf(9) As String
        For a As Integer = 0 To 50
            ' Picks range from 0 to Max - 1; for example, Max 7 gives 0 to 6, matching the rows
            ' DB63_10set filled.
            Dim b As Integer = r.Next(Tra63DB3BMax)
            System.Threading.Thread.Sleep(1)
            Dim c As Integer = r.Next(Tra63DB3BMax)

            For d As Integer = 0 To 9
                bf(d) = Tra63DBList3B(b, d)
                Tra63DBList3B(b, d) = Tra63DBList3B(c, d)
                Tra63DBList3B(c, d) = bf(d)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Applies the same swap scheme to Tra63DBList2T, bounded by Tra63DB2TMax.
    ''' </summary>
    Private Sub Db63_2Trnd()
        Dim r As New Random()
        Dim bf(9) As String
        For a As Integer = 0 To 50
            Dim b As Integer = r.Next(Tra63DB2TMax)
            System.Threading.Thread.Sleep(1)
            Dim c As Integer = r.Next(Tra63DB2TMax)

            For d As Integer = 0 To 9
                bf(d) = Tra63DBList2T(b, d)
                Tra63DBList2T(b, d) = Tra63DBList2T(c, d)
                Tra63DBList2T(c, d) = bf(d)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Applies the same swap scheme to Tra63DBList2B, bounded by Tra63DB2BMax.
    ''' </summary>
    Private Sub DB63_2Brnd()
        Dim r As New Random()
        Dim bf(9) As String
        For a As Integer = 0 To 50
            Dim b As Integer = r.Next(Tra63DB2BMax)
            System.Threading.Thread.Sleep(1)
            Dim c As Integer = r.Next(Tra63DB2BMax)

            For d As Integer = 0 To 9
                bf(d) = Tra63DBList2B(b, d)
                Tra63DBList2B(b, d) = Tra63DBList2B(c, d)
                Tra63DBList2B(c, d) = bf(d)
            Next
        Next
    End Sub
End Class
