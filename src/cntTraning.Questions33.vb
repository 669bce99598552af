' Builds the question set for this training exercise in the shared TraDB2str table, in one of two
' ways. DB33Kset loads every sentence item for the current TraCategoryInt and TraMaruNoInt and
' shuffles them. DB33_5set pools items from all four categories and three numbers, as words or
' sentences depending on TraClassInt, and draws ten at random. Each method first fills a local row
' array, then copies it into TraDB2str, then looks up every answer word and wrong choice to add
' its pronunciation, translation and media paths. That last pass reads slots (ctr,4,*) and
' (ctr,1,0), so the copy step must run before it.
Partial Class cntTraning
    Inherits System.Windows.Forms.UserControl


    Private Sub DB33Kset()
        Dim TraHairetuStr(8) As String
        Dim st, Gi As Integer
        Dim TraRan As New Random

        Dim ctr, GG As Integer
        Dim str As System.Collections.ArrayList


        ' Only the first five result slots are cleared here, whatever the question count turns out
        ' to be.
        For ctr = 0 To 4
            TraSeiHiBox(ctr) = ""
        Next


        ' Tra33syutudaiMax is set from the database count and bounds every later loop, so it must
        ' agree with the number of items ReadKisoBun returns.
        Tra33syutudaiMax = gKitrDB.GetKisoBunQuestionNum(1, TraCategoryInt, TraMaruNoInt)
        str = gKitrDB.ReadKisoBun(1, TraCategoryInt, TraMaruNoInt)


        ' Each row holds: 0 word, 1 choice count, 2 and 3 wrong choices, 4 sentence, 5
        ' translation, 6 category, 7 number, 8 the item's 1-based position. Only 100 rows fit.
        Dim ar(99, 8) As String
        For ctr = 0 To Tra33syutudaiMax - 1
            ar(GG, 0) = str(ctr).word.ToString
            ' The choice count is the wrong choices plus the correct word, so two wrong choices
            ' give 3, and that value decides whether slot 3 is filled.
            ar(GG, 1) = (CInt(str(ctr).wrong.Length) + 1)
            ar(GG, 2) = str(ctr).wrong(0).ToString
            If ar(GG, 1) = 3 Then
                ar(GG, 3) = str(ctr).wrong(1).ToString
            End If
            ' The sentence slot is filled only for class 2 and stays Nothing otherwise.
            If TraClassInt = 2 Then
                ar(GG, 4) = str(ctr).sentence.ToString
            End If
            ar(GG, 5) = str(ctr).translation.ToString
            ar(GG, 6) = TraCategoryInt
            ar(GG, 7) = TraMaruNoInt
            ar(GG, 8) = (ctr + 1)

            GG = GG + 1
        Next

        ' Makes 51 swaps of two randomly chosen rows. A pair can be the same row, and then the
        ' swap changes nothing.
        For st = 0 To 50
            Gi = TraRan.Next(Tra33syutudaiMax) : Threading.Thread.Sleep(1)
            GG = TraRan.Next(Tra33syutudaiMax)
            For ctr = 0 To 8
                TraHairetuStr(ctr) = ar(Gi, ctr)
                ar(Gi, ctr) = ar(GG, ctr)
                ar(GG, ctr) = TraHairetuStr(ctr)
            Next
        Next

        ' Spreads each row over TraDB2str: 4,0 to 4,2 hold the three choices, 1,0 the count, 0,0
        ' the sentence, 9,0 the translation and 13,0 to 13,2 the source keys.
        For ctr = 0 To Tra33syutudaiMax - 1
            TraDB2str(ctr, 4, 0) = ar(ctr, 0)
            TraDB2str(ctr, 4, 1) = ar(ctr, 2)
            TraDB2str(ctr, 4, 2) = ar(ctr, 3)
            TraDB2str(ctr, 1, 0) = ar(ctr, 1)
            TraDB2str(ctr, 0, 0) = ar(ctr, 4)
            TraDB2str(ctr, 9, 0) = ar(ctr, 5)
            TraDB2str(ctr, 13, 0) = ar(ctr, 6)
            TraDB2str(ctr, 13, 1) = ar(ctr, 7)
            TraDB2str(ctr, 13, 2) = ar(ctr, 8)
        Next


        For ctr = 0 To Tra33syutudaiMax - 1

            ' Only the first match is used. An empty result makes str(0) fail.
            str = gKitrDB.GetKisoTangoForWord(LCase(TraDB2str(ctr, 4, 0)))

            '問題 
            TraDB2str(ctr, 5, 0) = "【" + str(0).ipa.ToString + "】"
            TraDB2str(ctr, 6, 0) = (str(0).translation.ToString)
            ' All five media paths share the word's file stem. They differ only by folder and
            ' extension: male and female word audio, male and female sentence audio, and video.
            TraDB2str(ctr, 2, 0) = ".\kiTR\1juyo\tangoM\" + str(0).file.ToString + ".wma"
            TraDB2str(ctr, 3, 0) = ".\kiTR\1juyo\tangoF\" + str(0).file.ToString + ".wma"
            TraDB2str(ctr, 10, 0) = ".\kiTR\1juyo\bunM\" + str(0).file.ToString + ".wma"
            TraDB2str(ctr, 11, 0) = ".\kiTR\1juyo\bunF\" + str(0).file.ToString + ".wma"
            TraDB2str(ctr, 7, 0) = ".\kiTR\3visual\" + str(0).file.ToString + ".wmv"


            str = gKitrDB.GetKisoTangoForWord(LCase(TraDB2str(ctr, 4, 1)))

            TraDB2str(ctr, 5, 1) = "【" + str(0).ipa.ToString + "】"
            TraDB2str(ctr, 6, 1) = (str(0).translation.ToString)
            TraDB2str(ctr, 2, 1) = ".\kiTR\1juyo\tangoM\" + str(0).file.ToString + ".wma"
            TraDB2str(ctr, 3, 1) = ".\kiTR\1juyo\tangoF\" + str(0).file.ToString + ".wma"
            TraDB2str(ctr, 10, 1) = ".\kiTR\1juyo\bunM\" + str(0).file.ToString + ".wma"
            TraDB2str(ctr, 11, 1) = ".\kiTR\1juyo\bunF\" + str(0).file.ToString + ".wma"
            TraDB2str(ctr, 7, 1) = ".\kiTR\3visual\" + str(0).file.ToString + ".wmv"

            ' A third choice is looked up only when the count is 3, so for two-choice rows the
            ' third-column entries stay unset.
            If TraDB2str(ctr, 1, 0) = 3 Then

                str = gKitrDB.GetKisoTangoForWord(LCase(TraDB2str(ctr, 4, 2)))

                TraDB2str(ctr, 5, 2) = "【" + str(0).ipa.ToString + "】"
                TraDB2str(ctr, 6, 2) = (str(0).translation.ToString)
                TraDB2str(ctr, 2, 2) = ".\kiTR\1juyo\tangoM\" + str(0).file.ToString + ".wma"
                TraDB2str(ctr, 3, 2) = ".\kiTR\1juyo\tangoF\" + str(0).file.ToString + ".wma"
                TraDB2str(ctr, 10, 2) = ".\kiTR\1juyo\bunM\" + str(0).file.ToString + ".wma"
                TraDB2str(ctr, 11, 2) = ".\kiTR\1juyo\bunF\" + str(0).file.ToString + ".wma"
                TraDB2str(ctr, 7, 2) = ".\kiTR\3visual\" + str(0).file.ToString + ".wmv"

            End If


        Next
        Exit Sub
        Resume Next
    End Sub
    Private Sub DB33_5set()
        Dim TraHairetuStr(10) As String
        Dim st, Gi As Integer
        Dim TraRan As New Random

        Dim ctr, GG, nn As Integer
        Dim str As System.Collections.ArrayList


        Dim cnt As Integer
        Dim cnt1, cnt2, cnt3 As Integer

        ' This mode always asks exactly ten questions, regardless of how many items are pooled.
        Tra33syutudaiMax = 10

        For ctr = 0 To Tra33syutudaiMax - 1
            TraSeiHiBox(ctr) = ""
        Next


        ' Column 9 and column 10 add the source category and number to the layout used by
        ' DB33Kset.
        Dim ar(99, 10) As String  'QuestionString


        ' From here ctr counts every pooled row across all twelve category and number pairs, and
        ' the shuffle below uses it as the pool size.
        ctr = 0
        For cnt1 = 1 To 4
            For cnt2 = 1 To 3
                ' Class 1 pools word items. Any other class pools sentence items.
                If TraClassInt = 1 Then
                    cnt = gKitrDB.GetKisoTangoQuestionNum(1, cnt1, cnt2)
                    str = gKitrDB.ReadKisoTango(1, cnt1, cnt2)
                Else
                    cnt = gKitrDB.GetKisoBunQuestionNum(1, cnt1, cnt2)
                    str = gKitrDB.ReadKisoBun(1, cnt1, cnt2)
                End If

                For cnt3 = 0 To cnt - 1
                    ar(ctr, 0) = str(cnt3).word.ToString
                    ar(ctr, 1) = (CInt(str(cnt3).wrong.Length) + 1)
                    ar(ctr, 2) = str(cnt3).wrong(0).ToString
                    If ar(ctr, 1) = 3 Then
                        ar(ctr, 3) = str(cnt3).wrong(1).ToString
                    End If
                    If TraClassInt = 2 Then
                        ar(ctr, 4) = str(cnt3).sentence.ToString
                    End If
                    ar(ctr, 5) = str(cnt3).translation.ToString
                    ' The category is stored as the fixed 5 and the number as 1, so the real
                    ' origin of each item survives only in columns 9 and 10.
                    ar(ctr, 6) = 5
                    ar(ctr, 7) = 1
                    ar(ctr, 8) = (cnt3 + 1)
                    ar(ctr, 9) = cnt1
                    ar(ctr, 10) = cnt2
                    ctr = ctr + 1
                Next
            Next

        Next

        ' Each of the first ten positions is swapped with a random row from st to ctr-1. For
        ' example, with 40 pooled rows, st=0 picks from 0 to 39 and st=9 from 9 to 39. This yields
        ' ten distinct pooled items and needs at least ten rows in the pool.
        For st = 0 To Tra33syutudaiMax - 1
            Gi = st : Threading.Thread.Sleep(1)
            GG = st + TraRan.Next(ctr - st)
            For nn = 0 To 10
                TraHairetuStr(nn) = ar(Gi, nn)
                ar(Gi, nn) = ar(GG, nn)
                ar(GG, nn) = TraHairetuStr(nn)

            Next
        Next

        For ctr = 0 To Tra33syutudaiMax - 1
            TraDB2str(ctr, 4, 0) = ar(ctr, 0)
            TraDB2str(ctr, 4, 1) = ar(ctr, 2)
            TraDB2str(ctr, 4, 2) = ar(ctr, 3)
            TraDB2str(ctr, 1, 0) = ar(ctr, 1)
            TraDB2str(ctr, 0, 0) = ar(ctr, 4)
            TraDB2str(ctr, 9, 0) = ar(ctr, 5)

            ' 13,3 and 13,4 carry the source category and number that DB33Kset does not set.
            TraDB2str(ctr, 13, 0) = ar(ctr, 6)
            TraDB2str(ctr, 13, 1) = ar(ctr, 7)
            TraDB2str(ctr, 13, 2) = ar(ctr, 8)
            TraDB2str(ctr, 13, 3) = ar(ctr, 9)
            TraDB2str(ctr, 13, 4) = ar(ctr, 10)
        Next


        For ctr = 0 To Tra33syutudaiMax - 1

            str = gKitrDB.GetKisoTangoForWord(LCase(TraDB2str(ctr, 4, 0)))

            '問題 
            TraDB2str(ctr, 5, 0) = "【" + str(0).ipa.ToString + "】"
            TraDB2str(ctr, 6, 0) = (str(0).translation.ToString)
            TraDB2str(ctr, 2, 0) = ".\kiTR\1juyo\tangoM\" + str(0).file.ToString + ".wma"
            TraDB2str(ctr, 3, 0) = ".\kiTR\1juyo\tangoF\" + str(0).file.ToString + ".wma"
            TraDB2str(ctr, 10, 0) = ".\kiTR\1juyo\bunM\" + str(0).file.ToString + ".wma"
            TraDB2str(ctr, 11, 0) = ".\kiTR\1juyo\bunF\" + str(0).file.ToString + ".wma"
            ' Video paths in this mode go through the wmv subfolder of 3visual.
            TraDB2str(ctr, 7, 0) = ".\kiTR\3visual\wmv\" + str(0).file.ToString + ".wmv"

            str = gKitrDB.GetKisoTangoForWord(LCase(TraDB2str(ctr, 4, 1)))

            TraDB2str(ctr, 5, 1) = "【" + str(0).ipa.ToString + "】"
            TraDB2str(ctr, 6, 1) = (str(0).translation.ToString)
            TraDB2str(ctr, 2, 1) = ".\kiTR\1juyo\tangoM\" + str(0).file.ToString + ".wma"
            TraDB2str(ctr, 3, 1) = ".\kiTR\1juyo\tangoF\" + str(0).file.ToString + ".wma"
            TraDB2str(ctr, 10, 1) = ".\kiTR\1juyo\bunM\" + str(0).file.ToString + ".wma"
            TraDB2str(ctr, 11, 1) = ".\kiTR\1juyo\bunF\" + str(0).file.ToString + ".wma"
            TraDB2str(ctr, 7, 1) = ".\kiTR\3visual\wmv\" + str(0).file.ToString + ".wmv"

            ' As in DB33Kset, the third choice's details exist only for three-choice rows.
            If TraDB2str(ctr, 1, 0) = 3 Then

                str = gKitrDB.GetKisoTangoForWord(LCase(TraDB2str(ctr, 4, 2)))

                TraDB2str(ctr, 5, 2) = "【" + str(0).ipa.ToString + "】"
                TraDB2str(ctr, 6, 2) = (str(0).translation.ToString)
                TraDB2str(ctr, 2, 2) = ".\kiTR\1juyo\tangoM\" + str(0).file.ToString + ".wma"
                TraDB2str(ctr, 3, 2) = ".\kiTR\1juyo\tangoF\" + str(0).file.ToString + ".wma"
                TraDB2str(ctr, 10, 2) = ".\kiTR\1juyo\bunM\" + str(0).file.ToString + ".wma"
                TraDB2str(ctr, 11, 2) = ".\kiTR\1juyo\bunF\" + str(0).file.ToString + ".wma"
                TraDB2str(ctr, 7, 2) = ".\kiTR\3visual\wmv\" + str(0).file.ToString + ".wmv"

            End If


        Next

    End Sub

End Class
