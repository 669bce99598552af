''' <summary>
''' Wraps the global gUserDB store with higher-level operations for a study app: recording quiz
''' results, counting answered items per menu entry, clamping the BGM setting, resetting history and
''' reading the saved my-folder list. Results move through answer levels: RegisterOfStudyContents
''' sets a question to Learning on a wrong answer or MaxLevel on a right one, and the counting
''' methods then tally items at MaxLevel or at Learning. ReadMyFolder builds a filter from a
''' MyFolderGroup, renumbers the ids of the rows it reads, and may then reorder them with
''' MyFolderSort, whose two public fields must be set before each Sort call. Every read and write
''' goes through gUserDB, and userDBUtil has no fields of its own.
''' </summary>
Public Class userDBUtil

    ''' <summary>
    ''' One answered question; no is passed to gUserDB as the last key, after the item's five keys.
    ''' </summary>
    Public Structure StudyConttensInfo
        Public no As Integer
        Public bAnswerd As Boolean 'True:正解  False:不正解
    End Structure

    ''' <summary>
    ''' A finished session: studyItemGroup through itemNo locate the item, today is written as the
    ''' study day and calendar entry, and infoList holds one StudyConttensInfo per question.
    ''' </summary>
    Public Structure StudyContents
        Public timeSec As Integer 'No.62
        Public today As DateTime
        Public studyItemGroup As userDB.StudyItemGroup
        Public studyItemDetail As Integer
        Public partNo As Integer
        Public subPartNo As Integer
        Public itemNo As Integer
        Public infoList As ArrayList
    End Structure

    ''' <summary>
    ''' Each question's level changes only when it is not already MaxLevel, so a correct answer is
    ''' kept: a question at Learning answered correctly becomes MaxLevel, while one at MaxLevel
    ''' answered wrongly is left alone and traced as already registered. The study day is then
    ''' stored for every group except Teiban, and the calendar is always stamped with today.
    ''' infoList must not be Nothing and must hold only StudyConttensInfo values, or the loop
    ''' throws. studyContents is passed ByRef but is not changed.
    ''' </summary>
    Public Sub RegisterOfStudyContents(ByRef studyContents As StudyContents) 'No.55

        ' debugFlag is fixed at True, so the registration loop always runs.
        Dim debugFlag As Boolean = True
        If debugFlag Then
            'for Debug
            Dim contentsInfo As StudyConttensInfo
            Dim answerd As Integer
            For Each contentsInfo In studyContents.infoList

                'ここで実際に登録する
                answerd = gUserDB.GetAnswered(studyContents.studyItemGroup, studyContents.studyItemDetail, studyContents.partNo, studyContents.subPartNo, studyContents.itemNo, contentsInfo.no)
                If answerd <> userDB.AnswerLevel.MaxLevel Then
                    If contentsInfo.bAnswerd Then
                        answerd = userDB.AnswerLevel.MaxLevel
                    Else
                        answerd = userDB.AnswerLevel.Learning
                    End If
                    gUserDB.SetAnswered(studyContents.studyItemGroup, studyContents.studyItemDetail, studyContents.partNo, studyContents.subPartNo, studyContents.itemNo, contentsInfo.no, answerd)
                    Trace.WriteLine("登録:" & vbTab & CStr(studyContents.studyItemGroup) & vbTab & CStr(studyContents.studyItemDetail) & vbTab & CStr(studyContents.partNo) & vbTab & CStr(studyContents.subPartNo) & vbTab & CStr(studyContents.itemNo) & vbTab & CStr(contentsInfo.no) & vbTab & CStr(answerd))
                Else
                    Trace.WriteLine("登録済:" & vbTab & CStr(studyContents.studyItemGroup) & vbTab & CStr(studyContents.studyItemDetail) & vbTab & CStr(studyContents.partNo) & vbTab & CStr(studyContents.subPartNo) & vbTab & CStr(studyContents.itemNo) & vbTab & CStr(contentsInfo.no) & vbTab & CStr(answerd))
                End If
            Next
        End If
        ' Teiban sessions skip the study-day write but still reach SetCalendar below.
        If studyContents.studyItemGroup <> userDB.StudyItemGroup.Teiban Then
            gUserDB.SetStudyDay(studyContents.studyItemGroup, studyContents.studyItemDetail, studyContents.partNo, studyContents.subPartNo, studyContents.itemNo, studyContents.today)
            Trace.WriteLine("学習日:" & vbTab & CStr(studyContents.studyItemGroup) & vbTab & CStr(studyContents.studyItemDetail) & vbTab & CStr(studyContents.partNo) & vbTab & CStr(studyContents.subPartNo) & vbTab & CStr(studyContents.itemNo) & vbTab & studyContents.today.ToString)
        Else
            Trace.WriteLine("学習日:復習テストのためセットしません。")
        End If
        gUserDB.SetCalendar(studyContents.today)
    End Sub

    ''' <summary>
    ''' Counts items at MaxLevel for one menu entry by mapping it to a group and, where needed, a
    ''' part number or Casual detail; -1 fills each key the entry does not narrow. Only one case
    ''' adds to the zero start, and a menu group with no case returns 0. First and KisoConsonant
    ''' share StudyItemGroup.First and differ only by partNo 1 versus 2.
    ''' </summary>
    Public Function GetAnsweredNum(ByVal menuItemGroup As userDB.MenuItemGroup) As Integer
        Dim answeredNum As Integer = 0
        Select Case menuItemGroup
            Case userDB.MenuItemGroup.First
                answeredNum = answeredNum + gUserDB.GetAnsweredNum(userDB.StudyItemGroup.First, -1, 1, -1, -1, userDB.AnswerLevel.MaxLevel) '(母音)
            Case userDB.MenuItemGroup.KisoConsonant
                answeredNum = answeredNum + gUserDB.GetAnsweredNum(userDB.StudyItemGroup.First, -1, 2, -1, -1, userDB.AnswerLevel.MaxLevel) '(初歩の基本子音）
            Case userDB.MenuItemGroup.KisoReviewTest
                answeredNum = answeredNum + gUserDB.GetAnsweredNum(userDB.StudyItemGroup.KisoReviewTest, -1, -1, -1, -1, userDB.AnswerLevel.MaxLevel) '(ドリル・復習テスト）
            Case userDB.MenuItemGroup.Visual
                answeredNum = answeredNum + gUserDB.GetAnsweredNum(userDB.StudyItemGroup.Visual, -1, -1, -1, -1, userDB.AnswerLevel.MaxLevel) '(図で見て学ぶ）
            Case userDB.MenuItemGroup.Idiom
                answeredNum = answeredNum + gUserDB.GetAnsweredNum(userDB.StudyItemGroup.Idiom, -1, -1, -1, -1, userDB.AnswerLevel.MaxLevel) '(ことわざ)
            Case userDB.MenuItemGroup.CasualKisoku
                answeredNum = answeredNum + gUserDB.GetAnsweredNum(userDB.StudyItemGroup.Casual, userDB.CasualDetail.CasualKisoku, -1, -1, -1, userDB.AnswerLevel.MaxLevel) '(「あいさつのきそく」を読んでみよう）
            Case userDB.MenuItemGroup.CasualKaiwa
                answeredNum = answeredNum + gUserDB.GetAnsweredNum(userDB.StudyItemGroup.Casual, userDB.CasualDetail.CasualKaiwa, -1, -1, -1, userDB.AnswerLevel.MaxLevel) '(日常であいさつを聞いてみよう）
        End Select
        Return answeredNum
    End Function
    ''' <summary>
    ''' Same MaxLevel count for caller-supplied keys, passed straight through.
    ''' </summary>
    Public Function GetAnsweredNum(ByVal studyItemGroup As Integer, ByVal studyItemDetail As Integer, ByVal partNo As Integer, ByVal subPartNo As Integer, ByVal itemNo As Integer) As Integer
        Return gUserDB.GetAnsweredNum(studyItemGroup, studyItemDetail, partNo, subPartNo, itemNo, userDB.AnswerLevel.MaxLevel)
    End Function

    ''' <summary>
    ''' Mirrors GetAnsweredNum but counts the Learning level, which RegisterOfStudyContents sets for
    ''' questions answered wrongly and not yet answered correctly.
    ''' </summary>
    Public Function GetIncorrectAnsweredNum(ByVal menuItemGroup As userDB.MenuItemGroup) As Integer
        Dim incorrectAnsweredNum As Integer = 0
        Select Case menuItemGroup
            Case userDB.MenuItemGroup.First
                incorrectAnsweredNum = incorrectAnsweredNum + gUserDB.GetAnsweredNum(userDB.StudyItemGroup.First, -1, 1, -1, -1, userDB.AnswerLevel.Learning) '(母音)
            Case userDB.MenuItemGroup.KisoConsonant
                incorrectAnsweredNum = incorrectAnsweredNum + gUserDB.GetAnsweredNum(userDB.StudyItemGroup.First, -1, 2, -1, -1, userDB.AnswerLevel.Learning) '(初歩の基本子音）
            Case userDB.MenuItemGroup.KisoReviewTest
                incorrectAnsweredNum = incorrectAnsweredNum + gUserDB.GetAnsweredNum(userDB.StudyItemGroup.KisoReviewTest, -1, -1, -1, -1, userDB.AnswerLevel.Learning) '(ドリル・復習テスト）
            Case userDB.MenuItemGroup.Visual
                incorrectAnsweredNum = incorrectAnsweredNum + gUserDB.GetAnsweredNum(userDB.StudyItemGroup.Visual, -1, -1, -1, -1, userDB.AnswerLevel.Learning) '(図で見て学ぶ）
            Case userDB.MenuItemGroup.Idiom
                incorrectAnsweredNum = incorrectAnsweredNum + gUserDB.GetAnsweredNum(userDB.StudyItemGroup.Idiom, -1, -1, -1, -1, userDB.AnswerLevel.Learning) '(ことわざ)
            Case userDB.MenuItemGroup.CasualKisoku
                incorrectAnsweredNum = incorrectAnsweredNum + gUserDB.GetAnsweredNum(userDB.StudyItemGroup.Casual, userDB.CasualDetail.CasualKisoku, -1, -1, -1, userDB.AnswerLevel.Learning) '(「あいさつのきそく」を読んでみよう）
            Case userDB.MenuItemGroup.CasualKaiwa
                incorrectAnsweredNum = incorrectAnsweredNum + gUserDB.GetAnsweredNum(userDB.StudyItemGroup.Casual, userDB.CasualDetail.CasualKaiwa, -1, -1, -1, userDB.AnswerLevel.Learning) '(日常であいさつを聞いてみよう）
        End Select
        Return incorrectAnsweredNum
    End Function
    ''' <summary>
    ''' Learning-level count for caller-supplied keys.
    ''' </summary>
    Public Function GetIncorrectAnsweredNum(ByVal studyItemGroup As Integer, ByVal studyItemDetail As Integer, ByVal partNo As Integer, ByVal subPartNo As Integer, ByVal itemNo As Integer) As Integer
        Return gUserDB.GetAnsweredNum(studyItemGroup, studyItemDetail, partNo, subPartNo, itemNo, userDB.AnswerLevel.Learning)
    End Function

    Public Function GetBgm() As Integer
        Dim user As userDB.structUser = gUserDB.GetUser
        Return user.bgm
    End Function
    ''' <summary>
    ''' Read-modify-write of the user record with the value clamped to 0..100: 150 is stored as 100,
    ''' and -5 as 0.
    ''' </summary>
    Public Sub SetBgm(ByVal bgm As Integer)
        Dim user As userDB.structUser = gUserDB.GetUser
        If bgm < 0 Then bgm = 0
        If bgm > 100 Then bgm = 100
        user.bgm = bgm
        gUserDB.SetUser(user)
    End Sub

    ''' <summary>
    ''' True whenever graduation differs from the default value of its type, that is, once any
    ''' non-default graduation value has been stored.
    ''' </summary>
    Public Function IsGraduation() As Boolean
        Dim learn As userDB.structLearn = gUserDB.GetLearn
        If learn.graduation <> Nothing Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' The learn record is reset to its initial values with popupGuide copied across first. Then
    ''' every answer level, study day, stamp and calendar entry is deleted, with -1 or Nothing given
    ''' for each key.
    ''' </summary>
    Public Sub InitLearnHistory() '学習歴をすべて消す
        Dim learnNow As userDB.structLearn = gUserDB.GetLearn
        Dim learnInit As userDB.structLearn = gUserDB.GetInitLearn
        'ガイドのポップアップ表示だけは残しておく
        learnInit.popupGuide = learnNow.popupGuide
        gUserDB.SetLearn(learnInit)

        gUserDB.DeleteAnswered(-1, -1, -1, -1, -1, -1)
        gUserDB.DeleteStudyDay(-1, -1, -1, -1, -1)
        gUserDB.DeleteStamp(-1)
        gUserDB.DeleteCalendar(Nothing)
    End Sub

    ''' <summary>
    ''' Selects which my-folder rows ReadMyFolder reads; None and MaxNum fall to its empty filter.
    ''' </summary>
    Public Enum MyFolderGroup
        None = -1
        Vowel
        Consonant
        Idiom
        CasualKisoku
        CasualKaiwa
        MaxNum
    End Enum
    ''' <summary>
    ''' No orders rows by id; Menu orders them by menu block through MyFolderSort.GetSortID.
    ''' </summary>
    Public Enum MyFolderOrder
        None = -1
        No
        Menu
    End Enum

    Public Sub InitMyFolder() 'すべて消す
        gUserDB.DeleteMyFolder(-1, -1, -1, -1, -1, -1)
    End Sub
    ''' <summary>
    ''' Returns the my-folder rows as structMyFolder values. Vowel and Consonant rows come from both
    ''' the First and KisoReviewTest groups. Only No asks the store to sort, on id; Menu passes an
    ''' empty sort string and is ordered in memory below.
    ''' </summary>
    Public Function ReadMyFolder(ByVal group As MyFolderGroup, ByVal order As MyFolderOrder, ByVal bIncorrectAnswered As Boolean) As ArrayList
        'No.29
        'グループ：選択したもの
        'ソートキー：
        '  不正解分を優先表示する場合は、不正解の数の降順
        '  メニューに沿った並びの場合は、メニューの順番
        '     メニューの順番：普段のメニューの１行目から右の順
        '     　　母音、子音、ことわざ、「あいさつのきそく」を読んでみよう、日常であいさつを聞いてみよう
        '  登録した順番の場合は、no順
        Dim where As String
        Select Case group
            Case MyFolderGroup.Vowel '調音部位１行目
                where = "(studyItemGroup=" & CStr(userDB.StudyItemGroup.First) & " OR studyItemGroup=" & CStr(userDB.StudyItemGroup.KisoReviewTest) & ")"
                where = where & " AND partNo=" & CStr(userDB.VowelBlock.BasicVowel) '基本母音
            Case MyFolderGroup.Consonant '調音部位2行目
                where = "(studyItemGroup=" & CStr(userDB.StudyItemGroup.First) & " OR studyItemGroup=" & CStr(userDB.StudyItemGroup.KisoReviewTest) & ")"
                where = where & " AND partNo=" & CStr(userDB.ConsonantBlock.BasicConsonant) '初歩の基本子音
            Case MyFolderGroup.Idiom
                where = "studyItemGroup=" & CStr(userDB.StudyItemGroup.Idiom) 'ことわざ
            Case MyFolderGroup.CasualKisoku
                where = "studyItemGroup=" & CStr(userDB.StudyItemGroup.Casual) & " AND studyItemDetail=" & CStr(userDB.CasualDetail.CasualKisoku) '「あいさつのきそく」を読んでみよう
            Case MyFolderGroup.CasualKaiwa
                where = "studyItemGroup=" & CStr(userDB.StudyItemGroup.Casual) & " AND studyItemDetail=" & CStr(userDB.CasualDetail.CasualKaiwa) '日常であいさつを聞いてみよう
            Case Else
                where = ""
        End Select

        Dim sort As String
        Select Case order
            Case MyFolderOrder.No
                sort = "id"
            Case MyFolderOrder.Menu
                sort = ""
            Case Else
                sort = ""
        End Select

        Dim mySort As New MyFolderSort
        Dim myFolderList As ArrayList = gUserDB.ReadMyFolder(where, sort)
        ' The clone's no is set to each row's position in the read list, the clone is sorted by
        ' id, and each original row then gets id = its rank. Example: ids 7, 3, 12 read in that
        ' order become 2, 1, 3, so ids run from 1 with no gaps while the row order is kept. The
        ' original rows keep their own no, which Compare later uses for GetAnswered.
        Dim myFolderList_No As ArrayList = CType(myFolderList.Clone, ArrayList)
        Dim i As Integer
        Dim myFolder As userDB.structMyFolder
        For i = 0 To myFolderList_No.Count - 1
            myFolder = CType(myFolderList_No.Item(i), userDB.structMyFolder)
            myFolder.no = i
            ' Insert then RemoveAt replaces the element at i, because changing the unboxed struct
            ' copy does not change the list.
            myFolderList_No.Insert(i + 1, myFolder)
            myFolderList_No.RemoveAt(i)
        Next
        ' The answer check is off and ids are compared, so the clone lists original positions in
        ' ascending id order.
        mySort.bIncorrectAnswered = False
        mySort.order = MyFolderOrder.No
        myFolderList_No.Sort(mySort) 'id-o

        Dim no As Integer
        For i = 0 To myFolderList.Count - 1
            no = myFolderList_No(i).no
            myFolder = CType(myFolderList.Item(no), userDB.structMyFolder)
            myFolder.id = i + 1
            ' Same in-place replacement, at the row's original position no.
            myFolderList.Insert(no + 1, myFolder)
            myFolderList.RemoveAt(no)
        Next
        myFolderList_No = Nothing

        ' With bIncorrectAnswered, rows with the smaller answer level come first and ties fall
        ' back to order; with Menu alone, rows go by menu block, then id. When neither applies,
        ' the list keeps the order it was read in. ArrayList.Sort is not stable, so rows that
        ' compare equal, as with order None, may be reordered.
        If bIncorrectAnswered Or order = MyFolderOrder.Menu Then '正解していないものを優先表示
            mySort.bIncorrectAnswered = bIncorrectAnswered
            mySort.order = order
            myFolderList.Sort(mySort)
        End If
        Return myFolderList
    End Function

End Class

''' <summary>
''' Compares two structMyFolder values for ArrayList.Sort according to its two public fields, which
''' the caller sets before each Sort.
''' </summary>
Public Class MyFolderSort
    Implements IComparer

    Public bIncorrectAnswered As Boolean
    Public order As userDBUtil.MyFolderOrder
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare

        Dim myFolder1 As userDB.structMyFolder = CType(x, userDB.structMyFolder)
        Dim myFolder2 As userDB.structMyFolder = CType(y, userDB.structMyFolder)

        ' Answer levels are fetched from gUserDB on every comparison, so a sort with this flag
        ' makes two lookups per comparison. The row with the smaller level value comes first;
        ' equal levels fall through to order.
        If bIncorrectAnswered Then
            Dim answered1 As Integer = CType(gUserDB.GetAnswered(myFolder1.studyItemGroup, myFolder1.studyItemDetail, myFolder1.partNo, myFolder1.subPartNo, myFolder1.itemNo, myFolder1.no), Integer)
            Dim answered2 As Integer = CType(gUserDB.GetAnswered(myFolder2.studyItemGroup, myFolder2.studyItemDetail, myFolder2.partNo, myFolder2.subPartNo, myFolder2.itemNo, myFolder2.no), Integer)
            If answered1 < answered2 Then
                Return -1
            ElseIf answered1 > answered2 Then
                Return 1
            End If
        End If

        Select Case order
            Case userDBUtil.MyFolderOrder.No
                Return CompareNo(myFolder1, myFolder2)
            Case userDBUtil.MyFolderOrder.Menu
                Return CompareMenu(myFolder1, myFolder2)
            ' Any other order, including None, treats the pair as equal.
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Ascending by id.
    ''' </summary>
    Private Function CompareNo(ByVal myFolder1 As userDB.structMyFolder, ByVal myFolder2 As userDB.structMyFolder) As Integer
        If myFolder1.id < myFolder2.id Then
            Return -1
        ElseIf myFolder1.id > myFolder2.id Then
            Return 1
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Ascending by menu block, then by id within a block, so rows with different ids never tie.
    ''' </summary>
    Private Function CompareMenu(ByVal myFolder1 As userDB.structMyFolder, ByVal myFolder2 As userDB.structMyFolder) As Integer
        Dim sortID1 As SortID = GetSortID(myFolder1)
        Dim sortID2 As SortID = GetSortID(myFolder2)
        If sortID1 < sortID2 Then
            Return -1
        ElseIf sortID1 > sortID2 Then
            Return 1
        ElseIf myFolder1.id < myFolder2.id Then
            Return -1
        ElseIf myFolder1.id > myFolder2.id Then
            Return 1
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Menu rank for CompareMenu; None is 0, so rows from groups without a block sort ahead of
    ''' Vowel.
    ''' </summary>
    Public Enum SortID
        None = 0
        Vowel
        Consonant
        Idiom
        CasualKisoku
        CasualKaiwa
    End Enum
    ''' <summary>
    ''' First and KisoReviewTest rows map to Vowel only for the BasicVowel part and to Consonant for
    ''' any other partNo. Casual rows map to CasualKisoku only for that detail and otherwise to
    ''' CasualKaiwa.
    ''' </summary>
    Public Function GetSortID(ByVal myfolder1 As userDB.structMyFolder) As SortID
        Select Case myfolder1.studyItemGroup
            Case userDB.StudyItemGroup.First, userDB.StudyItemGroup.KisoReviewTest
                If myfolder1.partNo = userDB.VowelBlock.BasicVowel Then
                    Return SortID.Vowel
                Else
                    Return SortID.Consonant
                End If
            Case userDB.StudyItemGroup.Idiom
                Return SortID.Idiom
            Case userDB.StudyItemGroup.Casual
                If myfolder1.studyItemDetail = userDB.CasualDetail.CasualKisoku Then
                    Return SortID.CasualKisoku
                Else
                    Return SortID.CasualKaiwa
                End If
            Case Else
                Return SortID.None
        End Select
    End Function
End Class
