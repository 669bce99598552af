' Builds a debug question set for the training control. It reads every stock word entry
' (DB63_DebugTangoSet) or sentence entry (DB63_DebugBunSet) from category 1 levels 1 to 4, then
' category 2 levels 1 to 2, into a local staging table. It then copies the rows into the shared
' TraDB2str array and sets Tra33syutudaiMax to the row count. Finally it looks each row up again
' by its category, level and number key to fill the second translation and the audio paths.
' Callers must read Tra33syutudaiMax and TraDB2str only after one of these methods returns.
Option Explicit On

Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    '-------------------------------------------------------------
    Private Sub DB63_DebugTangoSet()
        ' Loads all word questions. Each staging row holds: 0 word, 1 choice count, 2-3 wrong
        ' options, 5 translation, 6 category, 7 level, 8 number, 9 kind.
        Dim i As Integer
        Dim arrayList As System.Collections.ArrayList
        Dim rnd As New Random

        Dim dbi As Integer
        Dim dbLevel As Integer
        Dim dbCntMax As Integer
        Dim tangoList As System.Collections.ArrayList

        '読み込み処理
        Dim db4str(300, 9) As String
        Dim db4strAns(300, 9) As String

        ' dbi keeps counting across both category loops, so category 2 rows land after category 1
        ' rows. Together they must fit the 301 rows (0 to 300) of db4str, or the writes throw.
        dbi = 0
        For dbLevel = 1 To 4
            dbCntMax = gKitrDB.GetTeibanTangoQuestionNum(1, dbLevel)
            tangoList = gKitrDB.ReadTeibanTango(1, dbLevel)
            ' The count query, not tangoList.Count, bounds this loop, so the two must agree or
            ' Item(i) throws.
            For i = 0 To dbCntMax - 1
                db4str(dbi, 0) = tangoList.Item(i).word.ToString
                ' Choice count is the wrong options plus the right one: one wrong option gives 2,
                ' two give 3. The value is stored as text.
                db4str(dbi, 1) = CInt(tangoList.Item(i).wrong.Length) + 1
                db4str(dbi, 2) = tangoList.Item(i).wrong(0).ToString
                ' The stored text is compared numerically. With only one wrong option, column 3 is
                ' never written and stays Nothing.
                If db4str(dbi, 1) = 3 Then
                    db4str(dbi, 3) = tangoList.Item(i).wrong(1).ToString
                End If
                db4str(dbi, 5) = tangoList.Item(i).translation.ToString
                ' Columns 6 to 8 form the lookup key used in the final loop. The number is
                ' 1-based, so the first entry of a level gets 1.
                db4str(dbi, 6) = 1
                db4str(dbi, 7) = dbLevel
                db4str(dbi, 8) = i + 1
                db4str(dbi, 9) = 1
                dbi = dbi + 1
            Next i
        Next

        'Bunモードにコピー////////////////////////////////
        Dim dbLevelB As Integer
        Dim dbCntMaxB As Integer
        Dim tangoListB As System.Collections.ArrayList

        '読み込み処理
        For dbLevelB = 1 To 2
            ' Same mapping as above for category 2, which has only two levels.
            dbCntMaxB = gKitrDB.GetTeibanTangoQuestionNum(2, dbLevelB)
            tangoListB = gKitrDB.ReadTeibanTango(2, dbLevelB)
            For i = 0 To dbCntMaxB - 1
                db4str(dbi, 0) = tangoListB.Item(i).word.ToString
                db4str(dbi, 1) = CInt(tangoListB.Item(i).wrong.Length) + 1
                db4str(dbi, 2) = tangoListB.Item(i).wrong(0).ToString
                If db4str(dbi, 1) = 3 Then
                    db4str(dbi, 3) = tangoListB.Item(i).wrong(1).ToString
                End If
                db4str(dbi, 5) = tangoListB.Item(i).translation.ToString
                db4str(dbi, 6) = 2
                db4str(dbi, 7) = dbLevelB
                db4str(dbi, 8) = i + 1
                db4str(dbi, 9) = 1
                dbi = dbi + 1
            Next i
        Next

        '問題の総数を取得
        Tra33syutudaiMax = dbi

        '清音化の前処理
        For i = 0 To Tra33syutudaiMax - 1
            ' Clears only the rows in use. TraSeiHiBox must hold at least Tra33syutudaiMax
            ' entries.
            TraSeiHiBox(i) = ""
        Next

        For i = 0 To Tra33syutudaiMax - 1
            ' In TraDB2str, the second index picks the field and the third picks a sub-item. For
            ' example, slot 4 holds the word and up to two wrong options, and slot 13 holds the
            ' four key parts.
            TraDB2str(i, 4, 0) = db4str(i, 0)
            TraDB2str(i, 4, 1) = db4str(i, 2)
            TraDB2str(i, 4, 2) = db4str(i, 3)
            TraDB2str(i, 1, 0) = db4str(i, 1)
            ' Column 4 is not filled in the word loader, so slot 0 receives Nothing here.
            TraDB2str(i, 0, 0) = db4str(i, 4)
            TraDB2str(i, 9, 0) = db4str(i, 5)
            TraDB2str(i, 13, 0) = db4str(i, 6)
            TraDB2str(i, 13, 1) = db4str(i, 7)
            TraDB2str(i, 13, 2) = db4str(i, 8)
            TraDB2str(i, 13, 3) = db4str(i, 9)
        Next

        'Tango
        For i = 0 To Tra33syutudaiMax - 1
            ' Two-choice questions take audio from the 2taku folder and all others from 3taku.
            If TraDB2str(i, 1, 0) = 2 Then
                ' The key parts are passed as stored text. Item(0) expects the lookup to return at
                ' least one row for every key built above.
                arrayList = gKitrDB.GetTeibanTangoForNo(TraDB2str(i, 13, 0), TraDB2str(i, 13, 1), TraDB2str(i, 13, 2))
                TraDB2str(i, 6, 0) = arrayList.Item(0).translation.ToString

                ' Both audio slots get the same file name with .wma appended.
                TraDB2str(i, 2, 0) = ".\kiTR\2teiban\tango\2taku\" + arrayList.Item(0).file.ToString + ".wma"
                TraDB2str(i, 3, 0) = ".\kiTR\2teiban\tango\2taku\" + arrayList.Item(0).file.ToString + ".wma"
            Else
                arrayList = gKitrDB.GetTeibanTangoForNo(TraDB2str(i, 13, 0), TraDB2str(i, 13, 1), TraDB2str(i, 13, 2))
                TraDB2str(i, 6, 0) = arrayList.Item(0).translation.ToString

                TraDB2str(i, 2, 0) = ".\kiTR\2teiban\tango\3taku\" + arrayList.Item(0).file.ToString + ".wma"
                TraDB2str(i, 3, 0) = ".\kiTR\2teiban\tango\3taku\" + arrayList.Item(0).file.ToString + ".wma"
            End If
        Next i
    End Sub

    '---------------------------------------------------------------
    Private Sub DB63_DebugBunSet()
        ' Loads the sentence questions in the same order and layout as DB63_DebugTangoSet. This
        ' version also fills column 4 with the sentence and marks column 9 with 2.
        Dim i As Integer
        Dim arrayList As System.Collections.ArrayList
        Dim rnd As New Random

        Dim dbi As Integer
        Dim dbLevel As Integer
        Dim dbCntMax As Integer
        Dim bunList As System.Collections.ArrayList

        '読み込み処理
        Dim db4str(300, 9) As String
        Dim db4strAns(300, 9) As String
        Dim db6str(300, 9) As String
        Dim db6strAns(300, 9) As String
        dbi = 0
        For dbLevel = 1 To 4
            dbCntMax = gKitrDB.GetTeibanBunQuestionNum(1, dbLevel)
            bunList = gKitrDB.ReadTeibanBun(1, dbLevel)
            For i = 0 To dbCntMax - 1
                db4str(dbi, 0) = bunList.Item(i).word.ToString
                db4str(dbi, 1) = CInt(bunList.Item(i).wrong.Length) + 1
                db4str(dbi, 2) = bunList.Item(i).wrong(0).ToString
                If db4str(dbi, 1) = 3 Then
                    db4str(dbi, 3) = bunList.Item(i).wrong(1).ToString
                End If
                ' The sentence goes to column 4, which ends up in TraDB2str slot 0.
                db4str(dbi, 4) = bunList.Item(i).sentence.ToString
                db4str(dbi, 5) = bunList.Item(i).translation.ToString
                db4str(dbi, 6) = 1
                db4str(dbi, 7) = dbLevel
                db4str(dbi, 8) = i + 1
                db4str(dbi, 9) = 2
                dbi = dbi + 1
            Next i
        Next

        'Bunモードにコピー////////////////////////////////
        Dim dbLevelB As Integer
        Dim dbCntMaxB As Integer
        Dim bunListB As System.Collections.ArrayList

        '読み込み処理
        For dbLevelB = 1 To 2
            dbCntMaxB = gKitrDB.GetTeibanBunQuestionNum(2, dbLevelB)
            bunListB = gKitrDB.ReadTeibanBun(2, dbLevelB)
            For i = 0 To dbCntMaxB - 1
                ' Category 2 sentence rows are appended after the category 1 rows, continuing from
                ' the current dbi.
                db4str(dbi, 0) = bunListB.Item(i).word.ToString
                db4str(dbi, 1) = CInt(bunListB.Item(i).wrong.Length) + 1
                db4str(dbi, 2) = bunListB.Item(i).wrong(0).ToString
                If db4str(dbi, 1) = 3 Then
                    db4str(dbi, 3) = bunListB.Item(i).wrong(1).ToString
                End If
                db4str(dbi, 4) = bunListB.Item(i).sentence.ToString
                db4str(dbi, 5) = bunListB.Item(i).translation.ToString
                db4str(dbi, 6) = 2
                db4str(dbi, 7) = dbLevelB
                db4str(dbi, 8) = i + 1
                db4str(dbi, 9) = 2
                dbi = dbi + 1
            Next i
        Next

        '問題の総数を取得
        Tra33syutudaiMax = dbi

        '清音化の前処理
        For i = 0 To Tra33syutudaiMax - 1
            TraSeiHiBox(i) = ""
        Next

        For i = 0 To Tra33syutudaiMax - 1
            TraDB2str(i, 4, 0) = db4str(i, 0)
            TraDB2str(i, 4, 1) = db4str(i, 2)
            TraDB2str(i, 4, 2) = db4str(i, 3)
            TraDB2str(i, 1, 0) = db4str(i, 1)
            TraDB2str(i, 0, 0) = db4str(i, 4)
            TraDB2str(i, 9, 0) = db4str(i, 5)
            TraDB2str(i, 13, 0) = db4str(i, 6)
            TraDB2str(i, 13, 1) = db4str(i, 7)
            TraDB2str(i, 13, 2) = db4str(i, 8)
            TraDB2str(i, 13, 3) = db4str(i, 9)
        Next

        'bun
        For i = 0 To Tra33syutudaiMax - 1
            ' The test here is for 3 rather than 2, but the result matches the word loader: three
            ' choices use 3taku and anything else uses 2taku.
            If TraDB2str(i, 1, 0) = 3 Then
                arrayList = gKitrDB.GetTeibanBunForNo(TraDB2str(i, 13, 0), TraDB2str(i, 13, 1), TraDB2str(i, 13, 2))
                TraDB2str(i, 6, 0) = arrayList.Item(0).translation.ToString

                ' Sentence audio goes to slots 10 and 11, not to the 2 and 3 used by words, and
                ' both get the same path.
                TraDB2str(i, 10, 0) = ".\kiTR\2teiban\bun\3taku\" + arrayList.Item(0).file.ToString + ".wma"
                TraDB2str(i, 11, 0) = ".\kiTR\2teiban\bun\3taku\" + arrayList.Item(0).file.ToString + ".wma"
            Else
                arrayList = gKitrDB.GetTeibanBunForNo(TraDB2str(i, 13, 0), TraDB2str(i, 13, 1), TraDB2str(i, 13, 2))
                TraDB2str(i, 6, 0) = arrayList.Item(0).translation.ToString

                TraDB2str(i, 10, 0) = ".\kiTR\2teiban\bun\2taku\" + arrayList.Item(0).file.ToString + ".wma"
                TraDB2str(i, 11, 0) = ".\kiTR\2teiban\bun\2taku\" + arrayList.Item(0).file.ToString + ".wma"
            End If
        Next i
    End Sub

End Class
