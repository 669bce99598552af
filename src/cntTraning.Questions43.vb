' Builds a shuffled multiple-choice question set in two variants: one from the word tables and one
' from the sentence tables, both queried with 2, TraCategoryInt and TraMaruNoInt. Each routine
' copies the records into a local 100-by-9 table and shuffles its rows with 51 random swaps. It
' then maps the columns into the shared three-dimensional TraDB2str array, indexed by question,
' field and choice. Finally it looks up every choice word again to fill in pronunciation,
' translation and media paths. Both routines reset the five TraSeiHiBox slots and set
' Tra33syutudaiMax to the question count, which bounds every loop here.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Word variant: column 4 of the local table is never filled, so field 0 of TraDB2str receives
    ''' Nothing for every question.
    ''' </summary>
    Private Sub DB43Tset()
        Dim tangoIpaArrayList As System.Collections.ArrayList
        Dim i, j As Integer
        Dim rnd As New Random()
        Dim rndType As Integer
        Dim rndType2 As Integer
        Dim DB33() As String
        Dim DB33ALTangoList As System.Collections.ArrayList
        Dim DB33ALnow As Integer

        For j = 0 To 4
            TraSeiHiBox(j) = ""
        Next

        Tra33syutudaiMax = gKitrDB.GetKisoTangoQuestionNum(2, TraCategoryInt, TraMaruNoInt)
        DB33ALTangoList = gKitrDB.ReadKisoTango(2, TraCategoryInt, TraMaruNoInt)
        ' Rows are questions. Columns are 0 correct word, 1 choice count, 2 and 3 wrong words, 4
        ' sentence, 5 translation, 6 category, 7 TraMaruNoInt and 8 original 1-based position.
        ' More than 100 questions would throw IndexOutOfRangeException.
        Dim TraDB33str(99, 8) As String '値付の配列を宣言

        ' DB33ALnow starts at the Integer default of zero and rises with i, so the row and the
        ' list index always match.
        For i = 0 To Tra33syutudaiMax - 1
            '問題登録 英語
            TraDB33str(DB33ALnow, 0) = DB33ALTangoList.Item(i).word.ToString
            ' The choice count is the number of wrong answers plus the correct one, stored as a
            ' string: two wrong words give 3 and one gives 2. Because wrong(0) is read
            ' unconditionally, each record needs at least one wrong answer.
            TraDB33str(DB33ALnow, 1) = CInt(DB33ALTangoList.Item(i).wrong.Length) + 1
            TraDB33str(DB33ALnow, 2) = DB33ALTangoList.Item(i).wrong(0).ToString
            ' The string "3" is converted for the numeric comparison. Only three-choice questions
            ' fill column 3; otherwise it stays Nothing.
            If TraDB33str(DB33ALnow, 1) = 3 Then
                TraDB33str(DB33ALnow, 3) = DB33ALTangoList.Item(i).wrong(1).ToString
            End If
            TraDB33str(DB33ALnow, 5) = DB33ALTangoList.Item(i).translation.ToString
            TraDB33str(DB33ALnow, 6) = TraCategoryInt
            TraDB33str(DB33ALnow, 7) = TraMaruNoInt
            ' Stored before shuffling, so each question's original position survives the
            ' reordering.
            TraDB33str(DB33ALnow, 8) = i + 1
            DB33ALnow = DB33ALnow + 1
        Next

        ReDim DB33(8)
        ' Performs 51 swaps of two randomly chosen rows, moving all nine columns together through
        ' DB33 as a buffer. When both indices coincide, the swap changes nothing. With zero
        ' questions, rnd.Next(0) returns 0 and row 0 is swapped with itself.
        For j = 0 To 50
            rndType = rnd.Next(Tra33syutudaiMax)
            System.Threading.Thread.Sleep(1)
            rndType2 = rnd.Next(Tra33syutudaiMax)

            For i = 0 To 8
                DB33(i) = TraDB33str(rndType, i)
                TraDB33str(rndType, i) = TraDB33str(rndType2, i)
                TraDB33str(rndType2, i) = DB33(i)
            Next
        Next

        ' Maps local columns to TraDB2str(question, field, choice). Field 4 holds the three choice
        ' words, field 1 the choice count, field 0 the sentence and field 9 the translation. Field
        ' 13 holds the category, TraMaruNoInt and the original position in slots 0 to 2.
        For i = 0 To Tra33syutudaiMax - 1
            TraDB2str(i, 4, 0) = TraDB33str(i, 0)
            TraDB2str(i, 4, 1) = TraDB33str(i, 2)
            TraDB2str(i, 4, 2) = TraDB33str(i, 3)
            TraDB2str(i, 1, 0) = TraDB33str(i, 1)
            TraDB2str(i, 0, 0) = TraDB33str(i, 4)
            TraDB2str(i, 9, 0) = TraDB33str(i, 5)
            TraDB2str(i, 13, 0) = TraDB33str(i, 6)
            TraDB2str(i, 13, 1) = TraDB33str(i, 7)
            TraDB2str(i, 13, 2) = TraDB33str(i, 8)
        Next

        For i = 0 To Tra33syutudaiMax - 1
            ' Each choice word is looked up in lower case and only the first match is used, so
            ' every word needs at least one entry or the (0) index fails.
            tangoIpaArrayList = gKitrDB.GetKisoTangoForWord(LCase(TraDB2str(i, 4, 0)))

            ' For each choice slot, field 5 gets the pronunciation in 【】 brackets and field 6 the
            ' translation. Fields 2, 3 and 7 get relative paths built from the same file name; for
            ' example, file abc gives .\kiTR\1juyo\tangoM\abc.wma. These paths resolve against the
            ' current working directory.
            TraDB2str(i, 5, 0) = "【" & tangoIpaArrayList(0).ipa.ToString & "】"
            TraDB2str(i, 6, 0) = tangoIpaArrayList(0).translation.ToString
            TraDB2str(i, 2, 0) = ".\kiTR\1juyo\tangoM\" & tangoIpaArrayList(0).file.ToString & ".wma"
            TraDB2str(i, 3, 0) = ".\kiTR\1juyo\tangoF\" & tangoIpaArrayList(0).file.ToString & ".wma"
            TraDB2str(i, 7, 0) = ".\kiTR\3visual\" & tangoIpaArrayList(0).file.ToString & ".wmv"

            tangoIpaArrayList = gKitrDB.GetKisoTangoForWord(LCase(TraDB2str(i, 4, 1)))
            TraDB2str(i, 5, 1) = "【" & tangoIpaArrayList(0).ipa.ToString & "】"
            TraDB2str(i, 6, 1) = tangoIpaArrayList(0).translation.ToString
            TraDB2str(i, 2, 1) = ".\kiTR\1juyo\tangoM\" & tangoIpaArrayList(0).file.ToString & ".wma"
            TraDB2str(i, 3, 1) = ".\kiTR\1juyo\tangoF\" & tangoIpaArrayList(0).file.ToString & ".wma"
            TraDB2str(i, 7, 1) = ".\kiTR\3visual\" & tangoIpaArrayList(0).file.ToString & ".wmv"

            ' The third choice is looked up only for three-choice questions, matching the guard
            ' that filled column 3.
            If TraDB2str(i, 1, 0) = 3 Then
                tangoIpaArrayList = gKitrDB.GetKisoTangoForWord(LCase(TraDB2str(i, 4, 2)))
                TraDB2str(i, 5, 2) = "【" & tangoIpaArrayList(0).ipa.ToString & "】"
                TraDB2str(i, 6, 2) = tangoIpaArrayList(0).translation.ToString
                TraDB2str(i, 2, 2) = ".\kiTR\1juyo\tangoM\" & tangoIpaArrayList(0).file.ToString & ".wma"
                TraDB2str(i, 3, 2) = ".\kiTR\1juyo\tangoF\" & tangoIpaArrayList(0).file.ToString & ".wma"
                TraDB2str(i, 7, 2) = ".\kiTR\3visual\" & tangoIpaArrayList(0).file.ToString & ".wmv"
            End If

        Next i

    End Sub

    ''' <summary>
    ''' Sentence variant: the same steps as DB43Tset, but it reads the sentence tables, fills column
    ''' 4 with the sentence when TraClassInt is 2, and adds two extra audio paths per choice.
    ''' </summary>
    Private Sub DB43Kset()
        Dim tangoIpaArrayList As System.Collections.ArrayList
        Dim i, j As Integer
        Dim rnd As New Random()
        Dim rndType As Integer
        Dim rndType2 As Integer
        Dim DB33() As String
        Dim DB33ALTangoList As System.Collections.ArrayList
        Dim DB33ALnow As Integer

        For j = 0 To 4
            TraSeiHiBox(j) = ""
        Next

        ' The count and the records come from the sentence-side methods. The count must not exceed
        ' the list length, or Item(i) fails.
        Tra33syutudaiMax = gKitrDB.GetKisoBunQuestionNum(2, TraCategoryInt, TraMaruNoInt)
        DB33ALTangoList = gKitrDB.ReadKisoBun(2, TraCategoryInt, TraMaruNoInt)
        Dim TraDB33str(99, 8) As String '値付の配列を宣言

        For i = 0 To Tra33syutudaiMax - 1
            '問題登録 英語
            TraDB33str(DB33ALnow, 0) = DB33ALTangoList.Item(i).word.ToString
            TraDB33str(DB33ALnow, 1) = CInt(DB33ALTangoList.Item(i).wrong.Length) + 1
            TraDB33str(DB33ALnow, 2) = DB33ALTangoList.Item(i).wrong(0).ToString
            If TraDB33str(DB33ALnow, 1) = 3 Then
                TraDB33str(DB33ALnow, 3) = DB33ALTangoList.Item(i).wrong(1).ToString
            End If
            ' For any other TraClassInt, column 4 stays Nothing and field 0 of TraDB2str becomes
            ' Nothing for every question.
            If TraClassInt = 2 Then
                TraDB33str(DB33ALnow, 4) = DB33ALTangoList.Item(i).sentence.ToString
            End If
            TraDB33str(DB33ALnow, 5) = DB33ALTangoList.Item(i).translation.ToString
            TraDB33str(DB33ALnow, 6) = TraCategoryInt
            TraDB33str(DB33ALnow, 7) = TraMaruNoInt
            TraDB33str(DB33ALnow, 8) = i + 1
            DB33ALnow = DB33ALnow + 1
        Next

        ReDim DB33(8)
        For j = 0 To 50
            rndType = rnd.Next(Tra33syutudaiMax)
            System.Threading.Thread.Sleep(1)
            rndType2 = rnd.Next(Tra33syutudaiMax)

            For i = 0 To 8
                DB33(i) = TraDB33str(rndType, i)
                TraDB33str(rndType, i) = TraDB33str(rndType2, i)
                TraDB33str(rndType2, i) = DB33(i)
            Next
        Next

        For i = 0 To Tra33syutudaiMax - 1
            TraDB2str(i, 4, 0) = TraDB33str(i, 0)
            TraDB2str(i, 4, 1) = TraDB33str(i, 2)
            TraDB2str(i, 4, 2) = TraDB33str(i, 3)
            TraDB2str(i, 1, 0) = TraDB33str(i, 1)
            TraDB2str(i, 0, 0) = TraDB33str(i, 4)
            TraDB2str(i, 9, 0) = TraDB33str(i, 5)
            TraDB2str(i, 13, 0) = TraDB33str(i, 6)
            TraDB2str(i, 13, 1) = TraDB33str(i, 7)
            TraDB2str(i, 13, 2) = TraDB33str(i, 8)
        Next

        For i = 0 To Tra33syutudaiMax - 1
            tangoIpaArrayList = gKitrDB.GetKisoTangoForWord(LCase(TraDB2str(i, 4, 0)))

            TraDB2str(i, 5, 0) = "【" & tangoIpaArrayList(0).ipa.ToString & "】"
            TraDB2str(i, 6, 0) = tangoIpaArrayList(0).translation.ToString
            TraDB2str(i, 2, 0) = ".\kiTR\1juyo\tangoM\" & tangoIpaArrayList(0).file.ToString & ".wma"
            TraDB2str(i, 3, 0) = ".\kiTR\1juyo\tangoF\" & tangoIpaArrayList(0).file.ToString & ".wma"
            ' Fields 10 and 11 build the bunM and bunF paths from the looked-up word's file name,
            ' not from anything in the sentence record.
            TraDB2str(i, 10, 0) = ".\kiTR\1juyo\bunM\" & tangoIpaArrayList(0).file.ToString & ".wma"
            TraDB2str(i, 11, 0) = ".\kiTR\1juyo\bunF\" & tangoIpaArrayList(0).file.ToString & ".wma"
            TraDB2str(i, 7, 0) = ".\kiTR\3visual\" & tangoIpaArrayList(0).file.ToString & ".wmv"

            tangoIpaArrayList = gKitrDB.GetKisoTangoForWord(LCase(TraDB2str(i, 4, 1)))

            TraDB2str(i, 5, 1) = "【" & tangoIpaArrayList(0).ipa.ToString & "】"
            TraDB2str(i, 6, 1) = tangoIpaArrayList(0).translation.ToString
            TraDB2str(i, 2, 1) = ".\kiTR\1juyo\tangoM\" & tangoIpaArrayList(0).file.ToString & ".wma"
            TraDB2str(i, 3, 1) = ".\kiTR\1juyo\tangoF\" & tangoIpaArrayList(0).file.ToString & ".wma"
            TraDB2str(i, 10, 1) = ".\kiTR\1juyo\bunM\" & tangoIpaArrayList(0).file.ToString & ".wma"
            TraDB2str(i, 11, 1) = ".\kiTR\1juyo\bunF\" & tangoIpaArrayList(0).file.ToString & ".wma"
            TraDB2str(i, 7, 1) = ".\kiTR\3visual\" & tangoIpaArrayList(0).file.ToString & ".wmv"

            If TraDB2str(i, 1, 0) = 3 Then
                tangoIpaArrayList = gKitrDB.GetKisoTangoForWord(LCase(TraDB2str(i, 4, 2)))
                TraDB2str(i, 5, 2) = "【" & tangoIpaArrayList(0).ipa.ToString & "】"
                TraDB2str(i, 6, 2) = tangoIpaArrayList(0).translation.ToString
                TraDB2str(i, 2, 2) = ".\kiTR\1juyo\tangoM\" & tangoIpaArrayList(0).file.ToString & ".wma"
                TraDB2str(i, 3, 2) = ".\kiTR\1juyo\tangoF\" & tangoIpaArrayList(0).file.ToString & ".wma"
                TraDB2str(i, 10, 2) = ".\kiTR\1juyo\bunM\" & tangoIpaArrayList(0).file.ToString & ".wma"
                TraDB2str(i, 11, 2) = ".\kiTR\1juyo\bunF\" & tangoIpaArrayList(0).file.ToString & ".wma"
                TraDB2str(i, 7, 2) = ".\kiTR\3visual\" & tangoIpaArrayList(0).file.ToString & ".wmv"

            End If

        Next i

    End Sub

End Class
