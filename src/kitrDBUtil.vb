''' <summary>
''' Counts the questions available for a menu group or a study selection by adding up counts queried
''' from gKitrDB, and neither function keeps state between calls. The first overload maps each
''' userDB.MenuItemGroup to a fixed set of part-level queries. The second branches on
''' studyItemGroup, then on studyItemDetail (or itemNo for idioms), and passes partNo, subPartNo and
''' itemNo on to the queries. A partNo of -1 is expanded here into separate queries for parts 1 and
''' 2. Groups or details that no branch matches leave the result at 0.
''' </summary>
Public Class kitrDBUtil
    Public Function GetQuestionNum(ByVal menuItemGroup As userDB.MenuItemGroup) As Integer
        ' Starting at 0 means any MenuItemGroup without a Case below returns 0 questions.
        Dim ret As Integer = 0

        Select Case menuItemGroup
            Case userDB.MenuItemGroup.First
                ' レベル1
                ret += gKitrDB.GetKisoTangoQuestionNum(1, -1, -1)
                ret += gKitrDB.GetKisoBunQuestionNum(1, -1, -1)
            Case userDB.MenuItemGroup.KisoConsonant
                ret += gKitrDB.GetKisoTangoQuestionNum(2, -1, -1)
                ret += gKitrDB.GetKisoBunQuestionNum(2, -1, -1)
            Case userDB.MenuItemGroup.KisoReviewTest
                ' 定期テスト
                ret += gKitrDB.GetTeibanTangoQuestionNum(1, -1)
                ret += gKitrDB.GetTeibanBunQuestionNum(1, -1)
                ret += gKitrDB.GetTeibanTangoQuestionNum(2, -1)
                ret += gKitrDB.GetTeibanBunQuestionNum(2, -1)
            Case userDB.MenuItemGroup.Visual
                ' 視覚訓練
                ret += gKitrDB.GetKisoTangoQuestionNum(1, -1, -1)
                ' Subtracting part 1 subpart 5 and, below, part 2 subpart 3 keeps this total in
                ' line with the eye-visual branch of the second overload, which skips those same
                ' two subparts.
                ret -= gKitrDB.GetKisoTangoQuestionNum(1, 5, -1)
                ret += gKitrDB.GetKisoTangoQuestionNum(2, -1, -1)
                ret -= gKitrDB.GetKisoTangoQuestionNum(2, 3, -1)
            Case userDB.MenuItemGroup.Idiom
                ' 英語の慣用句
                ret += gKitrDB.GetIdiomQuestionNum(-1)
            Case userDB.MenuItemGroup.CasualKisoku
                ' 日常規則表現
                ret += gKitrDB.GetCasualKisokuQuestionNum(-1)
            Case userDB.MenuItemGroup.CasualKaiwa
                ' 日常会話
                ret += gKitrDB.GetCasualKaiwaQuestionNum(-1)
        End Select

        Return ret
    End Function

    ''' <summary>
    ''' With partNo -1, the count is the sum over parts 1 and 2. Any studyItemGroup outside 0 to 4
    ''' returns 0.
    ''' </summary>
    Public Function GetQuestionNum(ByVal studyItemGroup As Integer, ByVal studyItemDetail As Integer, ByVal partNo As Integer, ByVal subPartNo As Integer, ByVal itemNo As Integer) As Integer
        Dim ret As Integer = 0

        Select Case studyItemGroup
            Case 0 ' 基礎トレーニング
                Select Case studyItemDetail
                    Case 0 ' 英単語
                        ' When partNo is -1, only parts 1 and 2 are queried, so any other part is
                        ' counted only when it is named explicitly.
                        If partNo <> -1 Then
                            ret += gKitrDB.GetKisoTangoQuestionNum(partNo, subPartNo, itemNo)
                        Else
                            ret += gKitrDB.GetKisoTangoQuestionNum(1, subPartNo, itemNo)
                            ret += gKitrDB.GetKisoTangoQuestionNum(2, subPartNo, itemNo)
                        End If
                    Case 1 ' 英文法
                        If partNo <> -1 Then
                            ret += gKitrDB.GetKisoBunQuestionNum(partNo, subPartNo, itemNo)
                        Else
                            ret += gKitrDB.GetKisoBunQuestionNum(1, subPartNo, itemNo)
                            ret += gKitrDB.GetKisoBunQuestionNum(2, subPartNo, itemNo)
                        End If
                    ' Any detail other than 0 or 1 counts words and sentences together with the
                    ' same part filter.
                    Case Else
                        If partNo <> -1 Then
                            ret += gKitrDB.GetKisoTangoQuestionNum(partNo, subPartNo, itemNo)
                            ret += gKitrDB.GetKisoBunQuestionNum(partNo, subPartNo, itemNo)
                        Else
                            ret += gKitrDB.GetKisoTangoQuestionNum(1, subPartNo, itemNo)
                            ret += gKitrDB.GetKisoTangoQuestionNum(2, subPartNo, itemNo)
                            ret += gKitrDB.GetKisoBunQuestionNum(1, subPartNo, itemNo)
                            ret += gKitrDB.GetKisoBunQuestionNum(2, subPartNo, itemNo)
                        End If
                End Select
            Case 1 ' 定期テスト
                Select Case studyItemDetail
                    ' These are fixed constants that ignore partNo, subPartNo and itemNo, so no
                    ' database query is made for the review test.
                    Case 0, 1, 2, 3, 4
                        ret = 10
                    Case Else
                        ret = 50
                End Select
            Case 2 ' 眼筋視覚
                ' Only detail 0 is handled, so any other detail in this group leaves ret at 0.
                Select Case studyItemDetail
                    Case 0 ' 英単語
                        If partNo <> -1 Then
                            ' Part 1 subpart 5 and part 2 subpart 3 are never counted. For
                            ' example, partNo 1 with subPartNo 5 returns 0, while partNo 1 with
                            ' subPartNo 4 is queried normally.
                            If Not ((partNo = 1 AndAlso subPartNo = 5) OrElse (partNo = 2 AndAlso subPartNo = 3)) Then
                                ret += gKitrDB.GetKisoTangoQuestionNum(partNo, subPartNo, itemNo)
                            End If
                        Else
                            ' With partNo -1, a subPartNo of 5 skips part 1 and counts only part
                            ' 2, and a subPartNo of 3 skips part 2. A negative subPartNo queries
                            ' both parts whole and then subtracts the two excluded subparts.
                            If subPartNo <> 5 Then ret += gKitrDB.GetKisoTangoQuestionNum(1, subPartNo, itemNo)
                            If subPartNo < 0 Then ret -= gKitrDB.GetKisoTangoQuestionNum(1, 5, itemNo)
                            If subPartNo <> 3 Then ret += gKitrDB.GetKisoTangoQuestionNum(2, subPartNo, itemNo)
                            If subPartNo < 0 Then ret -= gKitrDB.GetKisoTangoQuestionNum(2, 3, itemNo)
                        End If
                End Select
            Case 3 ' 英熟語
                ' itemNo selects one of two letter tables, and each studyItemDetail passes one
                ' initial or a pair of initials along with itemNo. For example, itemNo 1 with
                ' detail 4 passes E and F, and itemNo 2 with detail 2 passes C and F.
                Select Case itemNo
                    Case 1
                        Select Case studyItemDetail
                            Case 0
                                ret = gKitrDB.GetIdiomNumForInitial(itemNo, "A", "")
                            Case 1
                                ret = gKitrDB.GetIdiomNumForInitial(itemNo, "B", "")
                            Case 2
                                ret = gKitrDB.GetIdiomNumForInitial(itemNo, "C", "")
                            Case 3
                                ret = gKitrDB.GetIdiomNumForInitial(itemNo, "D", "")
                            Case 4
                                ret = gKitrDB.GetIdiomNumForInitial(itemNo, "E", "F")
                            Case 5
                                ret = gKitrDB.GetIdiomNumForInitial(itemNo, "G", "")
                            Case 7
                                ret = gKitrDB.GetIdiomNumForInitial(itemNo, "I", "L")
                            Case 6
                                ret = gKitrDB.GetIdiomNumForInitial(itemNo, "H", "")
                            Case 8
                                ret = gKitrDB.GetIdiomNumForInitial(itemNo, "M", "")
                            Case 9
                                ret = gKitrDB.GetIdiomNumForInitial(itemNo, "O", "P")
                            Case 10
                                ret = gKitrDB.GetIdiomNumForInitial(itemNo, "R", "")
                            Case 11
                                ret = gKitrDB.GetIdiomNumForInitial(itemNo, "S", "")
                            Case 12
                                ret = gKitrDB.GetIdiomNumForInitial(itemNo, "T", "")
                            Case 13
                                ret = gKitrDB.GetIdiomNumForInitial(itemNo, "U", "W")
                            ' Details outside the table fall back to the whole idiom count for
                            ' this itemNo.
                            Case Else
                                ret = gKitrDB.GetIdiomQuestionNum(itemNo)
                        End Select
                    Case 2
                        Select Case studyItemDetail
                            Case 0
                                ret = gKitrDB.GetIdiomNumForInitial(itemNo, "A", "")
                            Case 1
                                ret = gKitrDB.GetIdiomNumForInitial(itemNo, "B", "")
                            Case 2
                                ret = gKitrDB.GetIdiomNumForInitial(itemNo, "C", "F")
                            Case 3
                                ret = gKitrDB.GetIdiomNumForInitial(itemNo, "H", "I")
                            Case 4
                                ret = gKitrDB.GetIdiomNumForInitial(itemNo, "N", "")
                            Case 5
                                ret = gKitrDB.GetIdiomNumForInitial(itemNo, "O", "")
                            Case 6
                                ret = gKitrDB.GetIdiomNumForInitial(itemNo, "R", "U")
                            Case 7
                                ret = gKitrDB.GetIdiomNumForInitial(itemNo, "W", "")
                            Case Else
                                ret = gKitrDB.GetIdiomQuestionNum(itemNo)
                        End Select
                    ' Any itemNo other than 1 or 2 skips the letter tables entirely.
                    Case Else
                        ret = gKitrDB.GetIdiomQuestionNum(itemNo)
                End Select
            Case 4 ' 日常会話
                Select Case studyItemDetail
                    Case 0 ' 日常会話規則表現
                        ret = gKitrDB.GetCasualKisokuQuestionNum(itemNo)
                    Case 1 ' 日常会話応答
                        ret = gKitrDB.GetCasualKaiwaQuestionNum(itemNo)
                    ' Details other than 0 and 1 add both kinds of conversation question for the
                    ' same itemNo.
                    Case Else
                        ret = gKitrDB.GetCasualKisokuQuestionNum(itemNo)
                        ret += gKitrDB.GetCasualKaiwaQuestionNum(itemNo)
                End Select
        End Select

        Return ret
    End Function

End Class
