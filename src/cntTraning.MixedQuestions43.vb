' Builds a ten-question drill for the きほん短文 set from the database. Items from every combination of
' jj 1–2 and j1 1–3 are packed as rows of BunAll, with TraClassInt choosing which reader is
' called. The rows are shuffled, the first ten are copied into TraDB2str, and each choice word is
' then looked up again for its IPA, translation and media paths. Any runtime error jumps to
' ErrorHandler, which shows a message and exits, leaving TraDB2str only partly filled.
Option Strict Off
Option Explicit On
Partial Public Class cntTraning
	Inherits System.Windows.Forms.UserControl

	'********************************************************************************
    '*　処理名   　: DB43_5set　済　　　　　　　　　　　　　　    　　　                          *
    '*　機能     　: 　DB43_5_きほん短文
	'********************************************************************************
    Private Sub DB43_5set()

        On Error GoTo ErrorHandler

        Dim arr As String()
        Dim VocAllArray As ArrayList

        Dim j, k, iMxNum, MAX, Max2 As Integer
        Dim rR As New Random()
        Dim cnt As Integer

        ' The clearing loop and both copy loops use this count, so BunAll must hold at least ten
        ' filled rows.
        Tra33syutudaiMax = 10
        For i As Integer = 0 To Tra33syutudaiMax - 1
            TraSeiHiBox(i) = ""
        Next i

        Dim BunAll(,) As String
        ' Up to 100 rows of 11 columns. If the six reads total more than 100 items, the index
        ' error goes to ErrorHandler.
        ReDim BunAll(99, 10)

        Dim iMxBun As Integer
        iMxBun = 0

        For jj = 1 To 2 'jyubun

            For j1 = 1 To 3 'Syou

                ' A TraClassInt of 1 reads words; any other value reads sentences.
                Select Case TraClassInt
                    Case 1
                        iMxNum = gKitrDB.GetKisoTangoQuestionNum(2, jj, j1)
                        VocAllArray = gKitrDB.ReadKisoTango(2, jj, j1)
                    Case Else
                        iMxNum = gKitrDB.GetKisoBunQuestionNum(2, jj, j1)
                        VocAllArray = gKitrDB.ReadKisoBun(2, jj, j1)
                End Select

                For i1 = 0 To iMxNum - 1

                    BunAll(iMxBun, 0) = VocAllArray(i1).word.ToString
                    ' Column 1 is the choice count, the wrong-answer count plus one. One wrong
                    ' answer gives 2 and two give 3. With Option Strict Off the value is stored as
                    ' text and compared as a number.
                    BunAll(iMxBun, 1) = CInt(VocAllArray(i1).wrong.Length) + 1
                    BunAll(iMxBun, 2) = VocAllArray(i1).wrong(0).ToString
                    If BunAll(iMxBun, 1) = 3 Then
                        BunAll(iMxBun, 3) = VocAllArray(i1).wrong(1).ToString
                    End If

                    ' Column 4 is set only when TraClassInt is 2, so other classes leave it
                    ' Nothing.
                    If TraClassInt = 2 Then
                        BunAll(iMxBun, 4) = VocAllArray(i1).sentence.ToString
                    End If

                    BunAll(iMxBun, 5) = VocAllArray(i1).translation.ToString
                    ' Columns 6 to 10 hold fixed metadata. For example, the second item of jj 1,
                    ' j1 3 gets 3, 1, 2, 5, 3.
                    BunAll(iMxBun, 6) = 3
                    BunAll(iMxBun, 7) = 1
                    BunAll(iMxBun, 8) = i1 + 1
                    BunAll(iMxBun, 9) = jj + 4
                    BunAll(iMxBun, 10) = j1
                    iMxBun += 1

                Next i1
            Next j1

        Next jj


        arr = New String(10) {}


        ' Makes 51 swaps of two random rows, using arr as the temporary. When MAX equals Max2 the
        ' row stays put. Only rows 0 to iMxBun-1 take part.
        For j = 0 To 50
            MAX = rR.Next(iMxBun)
            Threading.Thread.Sleep(1)
            Max2 = rR.Next(iMxBun)
            For k = 0 To 10
                arr(k) = BunAll(MAX, k)
                BunAll(MAX, k) = BunAll(Max2, k)
                BunAll(Max2, k) = arr(k)
            Next
        Next


        ' Slot 4 holds the answer and then the wrong choices, slot 1 the choice count, slot 0 the
        ' sentence, slot 9 the translation and slot 13 the metadata.
        For cnt = 0 To Tra33syutudaiMax - 1

            TraDB2str(cnt, 4, 0) = BunAll(cnt, 0)
            TraDB2str(cnt, 4, 1) = BunAll(cnt, 2)
            TraDB2str(cnt, 4, 2) = BunAll(cnt, 3)
            TraDB2str(cnt, 1, 0) = BunAll(cnt, 1)

            TraDB2str(cnt, 0, 0) = BunAll(cnt, 4)
            TraDB2str(cnt, 9, 0) = BunAll(cnt, 5)

            TraDB2str(cnt, 13, 0) = BunAll(cnt, 6) 'カナが有るのはα
            TraDB2str(cnt, 13, 1) = BunAll(cnt, 7) '正解の回数
            TraDB2str(cnt, 13, 2) = BunAll(cnt, 8) '何問目か
            TraDB2str(cnt, 13, 3) = BunAll(cnt, 9)
            TraDB2str(cnt, 13, 4) = BunAll(cnt, 10)

        Next

        '3っのデータベースを読み込む
        For cnt = 0 To Tra33syutudaiMax - 1

            ' The lowercased word is looked up, and only the first match is used. An empty result
            ' makes Item(0) fail and routes to ErrorHandler.
            VocAllArray = gKitrDB.GetKisoTangoForWord(LCase(TraDB2str(cnt, 4, 0)))
            TraDB2str(cnt, 5, 0) = "【" & VocAllArray.Item(0).ipa.ToString & "】"
            TraDB2str(cnt, 6, 0) = VocAllArray.Item(0).translation.ToString

            ' The match's file name builds five relative paths. Slot 2 and slot 3 are the word
            ' audio, slot 10 and slot 11 are the sentence audio, and slot 7 is the video.
            TraDB2str(cnt, 2, 0) = ".\kiTR\1juyo\tangoM\" & VocAllArray.Item(0).file.ToString & ".wma"
            TraDB2str(cnt, 3, 0) = ".\kiTR\1juyo\tangoF\" & VocAllArray.Item(0).file.ToString & ".wma"
            TraDB2str(cnt, 10, 0) = ".\kiTR\1juyo\bunM\" & VocAllArray.Item(0).file.ToString & ".wma"
            TraDB2str(cnt, 11, 0) = ".\kiTR\1juyo\bunF\" & VocAllArray.Item(0).file.ToString & ".wma"
            TraDB2str(cnt, 7, 0) = ".\kiTR\3visual\wmv\" & VocAllArray.Item(0).file.ToString & ".wmv"

            VocAllArray = gKitrDB.GetKisoTangoForWord(LCase(TraDB2str(cnt, 4, 1)))
            TraDB2str(cnt, 5, 1) = "【" & VocAllArray.Item(0).ipa.ToString & "】"
            TraDB2str(cnt, 6, 1) = VocAllArray.Item(0).translation.ToString

            TraDB2str(cnt, 2, 1) = ".\kiTR\1juyo\tangoM\" & VocAllArray.Item(0).file.ToString & ".wma"
            TraDB2str(cnt, 3, 1) = ".\kiTR\1juyo\tangoF\" & VocAllArray.Item(0).file.ToString & ".wma"
            TraDB2str(cnt, 10, 1) = ".\kiTR\1juyo\bunM\" & VocAllArray.Item(0).file.ToString & ".wma"
            TraDB2str(cnt, 11, 1) = ".\kiTR\1juyo\bunF\" & VocAllArray.Item(0).file.ToString & ".wma"
            TraDB2str(cnt, 7, 1) = ".\kiTR\3visual\wmv\" & VocAllArray.Item(0).file.ToString & ".wmv"

            ' A third choice exists only when the count is 3.
            If TraDB2str(cnt, 1, 0) = 3 Then
                VocAllArray = gKitrDB.GetKisoTangoForWord(LCase(TraDB2str(cnt, 4, 2)))
                TraDB2str(cnt, 5, 2) = "【" & VocAllArray.Item(0).ipa.ToString & "】"
                TraDB2str(cnt, 6, 2) = VocAllArray.Item(0).translation.ToString

                TraDB2str(cnt, 2, 2) = ".\kiTR\1juyo\tangoM\" & VocAllArray.Item(0).file.ToString & ".wma"
                TraDB2str(cnt, 3, 2) = ".\kiTR\1juyo\tangoF\" & VocAllArray.Item(0).file.ToString & ".wma"
                TraDB2str(cnt, 10, 2) = ".\kiTR\1juyo\bunM\" & VocAllArray.Item(0).file.ToString & ".wma"
                TraDB2str(cnt, 11, 2) = ".\kiTR\1juyo\bunF\" & VocAllArray.Item(0).file.ToString & ".wma"
                TraDB2str(cnt, 7, 2) = ".\kiTR\3visual\wmv\" & VocAllArray.Item(0).file.ToString & ".wmv"
            End If

        Next

        Exit Sub

        Resume Next

ErrorHandler:

        ' The same message is shown whatever error occurred.
        MsgBox("アラビア数字で半角数値を入力してください", MsgBoxStyle.OkOnly, "入力エラー")
        Exit Sub

    End Sub

End Class
