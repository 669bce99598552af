Imports System.Drawing
Imports System.Reflection

''' <summary>
''' Jobs 16, 17 and 18: the Applied course "81" with idioms typing (911 … 97, stamp 4), casual
''' rules (A1 … A7, stamp 5) and casual conversation (B1 … B7, stamp 6), driven by clicks on the
''' rectangles that cntTraning hit-tests and by key presses that cntTraning_KeyDown judges.
''' </summary>
<TestFixture>
Public Class AppliedTest
    Inherits ProgramTest

    <Test>
    Public Sub IdiomBandIsTypedRightAndWrongAndShownOnTheResultsAndTheMenu()
        Dim tra As cntTraning = OpenApplied()
        ClickIn(tra, "Tra21menuRect", 0)                      ' verb idioms
        WaitMode(tra, "911")
        ClickIn(tra, "Tra31subRect", 1)                       ' band B
        WaitMode(tra, "92")
        ClickIn(tra, "Tra32StartMRect")                       ' part typing: the guide comes first
        Dim guide As frmGuide = OpenGuide()
        ClickIn(guide, "TraGuidChkRect")                      ' don't show again
        Assert.That(gUserDB.GetLearn().popupGuide(0), [Is].Not.EqualTo(0))
        ClickIn(guide, "TraStartRect")
        WaitMode(tra, "931")

        TypeAnswer(tra, "broke down")                         ' "I (broke down) in tears." is no 10
        Assert.That(gUserDB.GetAnswered(3, 1, -1, -1, 1, 10), [Is].EqualTo(2))
        WaitMode(tra, "94")
        Assert.That(GetField(tra, "TraSeikaiInt"), [Is].EqualTo(1))
        NextQuestion(tra)
        WaitMode(tra, "931")
        TypeAnswer(tra, "x")
        Assert.That(gUserDB.GetAnswered(3, 1, -1, -1, 1, 11), [Is].EqualTo(1))
        WaitMode(tra, "94")

        ClickIn(tra, "Tra93seisekiRect")
        WaitMode(tra, "95")
        Dim today As String = Date.Today.ToString("yyyy.MM.dd")
        Assert.That(GetField(tra, "Tra31subStr")(1), [Is].EqualTo(today))
        Assert.That(GetField(tra, "Tra31sub2Str")(1), [Is].EqualTo("1/9"))
        ClickIn(tra, "Tra95subRect", 1, 0)                    ' band B's set result
        WaitMode(tra, "96")
        Dim marks As String() = GetField(tra, "TraSeiHiBox")
        Assert.That(marks.Take(3), [Is].EqualTo({"○", "×", ""}))
        Dim toSelect As Rectangle = GetField(tra, "Tra95ToSelectRect")
        ClickAt(tra, GetField(tra, "Tra95ToMenuRect").X + 1, toSelect.Y + toSelect.Height \ 2)
        WaitMode(tra, "911")
        Assert.That(GetField(tra, "Tra31subStr")(1), [Is].EqualTo(today))

        ' With the guide no longer shown, a new training panel takes the keys by itself.
        tra = BackToApplied()
        ClickIn(tra, "Tra21menuRect", 0)
        WaitMode(tra, "911")
        ClickIn(tra, "Tra31subRect", 1)
        WaitMode(tra, "92")
        ClickIn(tra, "Tra32StartMRect")
        WaitMode(tra, "931")
        Assert.That(tra.Focused)
    End Sub

    <Test>
    Public Sub CasualRuleIsTypedThroughA3AndA4AfterTheGuideAndListedInA6()
        Dim tra As cntTraning = OpenApplied()
        ClickIn(tra, "Tra21menuRect", 2)
        WaitMode(tra, "A1")
        ClickIn(tra, "Tra31subRect", 0)                       ' rule 1
        WaitMode(tra, "A2")
        ClickIn(tra, "Tra32StartMRect")
        ClickIn(OpenGuide(), "TraCancelRect")                 ' Cancel stays on A2
        WaitFor(Function() hPopupFrm.IsDisposed)
        Pump(300)
        Assert.That(tra.TraMode, [Is].EqualTo("A2"))
        ClickIn(tra, "Tra32StartMRect")                       ' the guide shows again
        Dim guide As frmGuide = OpenGuide()
        Pump(200)
        Dim menu As Rectangle = guide.RectangleToScreen(GetField(guide, "TraGuidMenuRect"))
        Using shot As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(shot)
            g.CopyFromScreen(menu.X + 4, menu.Y + 4, 0, 0, shot.Size)    ' the guide draws to the screen
            Assert.That(shot.GetPixel(0, 0).ToArgb(), [Is].EqualTo(GetField(guide, "TraGuidMenuBmp").GetPixel(4, 4).ToArgb()), "the guide's menu is drawn")
        End Using
        guide.Select()                                        ' as a click does: the main form's active control is the guide
        ClickIn(guide, "TraStartRect")
        WaitMode(tra, "A3")
        Assert.That(tra.Focused, "the drill takes the keys once the guide has closed")
        Assert.That(hMain.Contains(hMain.ActiveControl), "the main form's active control is not the disposed guide")

        TypeAnswer(tra, "gonna")                              ' "I'm (gonna) call you."
        Assert.That(gUserDB.GetAnswered(4, 0, -1, -1, 1, 1), [Is].EqualTo(2))
        WaitMode(tra, "A4")
        Assert.That(GetField(tra, "TraSeikaiInt"), [Is].EqualTo(1))
        NextQuestion(tra)
        WaitMode(tra, "A3")
        Assert.That(GetField(tra, "Tra33Musikuistr"), [Is].EqualTo("I'm (gonna) help him."))
        TypeAnswer(tra, "gona")
        WaitMode(tra, "A4")
        Assert.That(gUserDB.GetAnswered(4, 0, -1, -1, 1, 2), [Is].EqualTo(1))

        ClickIn(tra, "Tra93seisekiRect")
        WaitMode(tra, "A5")
        Assert.That(GetField(tra, "Tra31subStr")(0), [Is].EqualTo(Date.Today.ToString("yyyy.MM.dd")))
        Assert.That(GetField(tra, "Tra31sub2Str")(0), [Is].EqualTo("1/5"))

        ' In the list A6, the icons of the second answered row play and save that question.
        ClickIn(tra, "Tra95subRect", 0, 0)
        WaitMode(tra, "A6")
        Dim icon As Rectangle = DirectCast(GetField(tra, "Tra35MyFolderIconRect"), Rectangle())(1)
        Dim line As Rectangle = DirectCast(GetField(tra, "Tra35VoiceIconRect"), Rectangle())(1)
        line.Offset(0, GetField(tra, "TraSclBarPos").Y)
        Answer(DialogResult.OK)
        ClickAt(tra, icon.X + icon.Width \ 2, line.Y + line.Height \ 2)
        Dim saved As userDB.structMyFolder = gUserDB.ReadMyFolder()(0)
        Assert.That({saved.studyItemGroup, saved.itemNo, saved.no}, [Is].EqualTo({4, 1, 2}))
        ClickAt(tra, line.X + line.Width \ 2, line.Y + line.Height \ 2)
        Assert.That(tra.AxWindowsMediaPlayer1.URL, [Is].EqualTo(GetField(tra, "TraDB2str")(1, 0, 0)))

        WaitFor(Function() CInt(GetField(tra, "TraDspWait")) = 0)   ' clicks count again once this wait has run out
        ClickIn(tra, "Tra35NextTryRect")                      ' back to A5, whose cells run row by row
        WaitMode(tra, "A5")
        ClickIn(tra, "Tra95subRect", 1, 2)
        WaitMode(tra, "A6")
        Assert.That(GetField(tra, "TraMaruNoInt"), [Is].EqualTo(8))
    End Sub

    <Test>
    Public Sub CasualSceneIsTypedThroughB3AndB4AndShownOnTheResults()
        Dim tra As cntTraning = OpenApplied()
        ClickIn(tra, "Tra21menuRect", 3)
        WaitMode(tra, "B1")
        ClickIn(tra, "Tra31subRect", 0)                       ' scene 1, the airport
        WaitMode(tra, "B2")
        StartThroughGuide(tra, "B3")

        TypeAnswer(tra, "where's")                            ' "Excuse me, (where's) the airport?"
        Assert.That(gUserDB.GetAnswered(4, 1, -1, -1, 1, 1), [Is].EqualTo(2))
        WaitMode(tra, "B4")
        Assert.That(GetField(tra, "TraSeikaiInt"), [Is].EqualTo(1))

        ClickIn(tra, "Tra93seisekiRect")
        WaitMode(tra, "B5")
        Assert.That(GetField(tra, "Tra31subStr")(0), [Is].EqualTo(Date.Today.ToString("yyyy.MM.dd")))
        Assert.That(GetField(tra, "Tra31sub2Str")(0), [Is].EqualTo("1/8"))
    End Sub

    ''' <summary>The keys carry no case: the boxes take the answer's capitals and the judge ignores case.</summary>
    <Test>
    Public Sub FullSentenceWithCapitalsIsJudgedRightFromTheKeys()
        Dim tra As cntTraning = OpenApplied()
        ClickIn(tra, "Tra21menuRect", 0)
        WaitMode(tra, "911")
        ClickIn(tra, "Tra31subRect", 0)                       ' band A
        WaitMode(tra, "92")
        ClickIn(tra, "Tra32StartFRect")                       ' whole-sentence typing
        ClickIn(OpenGuide(), "TraStartRect")
        WaitMode(tra, "932")
        TypeAnswer(tra, "I asked for some help.")
        Assert.That(GetField(tra, "TraQaBox")(0), [Is].EqualTo("○"))
        Assert.That(gUserDB.GetAnswered(3, 0, -1, -1, 1, 1), [Is].EqualTo(2))
    End Sub

    <Test>
    Public Sub TypingTimeOverCountsAsWrongAndIsRecorded()
        Dim tra As cntTraning = StartFirstCasualRule()
        tra.Timer1.Interval = 5                               ' the 20-second countdown, faster
        WaitMode(tra, "A4", 30)
        Assert.That(GetField(tra, "TraRimtTimeInt"), [Is].EqualTo(0))
        Assert.That(gUserDB.GetAnswered(4, 0, -1, -1, 1, 1), [Is].EqualTo(1))
        Assert.That(GetField(tra, "TraMatigaiInt"), [Is].EqualTo(1))
    End Sub

    <Test>
    Public Sub BackTakesTheLastLetterOutOfTheAnswerBeforeItIsJudged()
        Dim tra As cntTraning = StartFirstCasualRule()
        For Each key As Keys In {Keys.G, Keys.O, Keys.N, Keys.N, Keys.A, Keys.Back, Keys.Return}
            PressKey(tra, key)                                ' "gonna", then Back on its last box
        Next
        WaitMode(tra, "A4")
        Assert.That(GetField(tra, "TraQaBox")(0), [Is].EqualTo("×"))
        Assert.That(gUserDB.GetAnswered(4, 0, -1, -1, 1, 1), [Is].EqualTo(1))
    End Sub

    ''' <summary>
    ''' With the shuffle on, the answer screen's "Add to MyFolder" stores the sentence shown, which
    ''' MyFolder then lists with its mark; the set result's icon (A6) finds that same item stored.
    ''' </summary>
    <Test>
    Public Sub AddToMyFolderFromAShuffledRuleStoresTheSentenceShown()
        Dim tra As cntTraning = OpenApplied()
        ClickIn(tra, "Tra21menuRect", 2)
        WaitMode(tra, "A1")
        ClickIn(tra, "Tra31subRect", 0)
        WaitMode(tra, "A2")
        ClickIn(tra, "TraNaviRect")                           ' shuffle
        Assert.That(GetField(tra, "Tra92RndChakSW"), [Is].True)
        StartThroughGuide(tra, "A3")
        TypeAnswer(tra, "x")
        WaitMode(tra, "A4")
        Dim shown As String = GetField(tra, "Tra33Musikuistr")
        Answer(DialogResult.OK)
        ClickIn(tra, "Tra33QRect", 2)                         ' Add to MyFolder
        ClickIn(tra, "Tra93seisekiRect")
        WaitMode(tra, "A5")
        ClickIn(tra, "Tra95subRect", 0, 0)                    ' rule 1's set result, shuffled again
        WaitMode(tra, "A6")
        Dim row As Integer = Array.FindIndex(DirectCast(GetField(tra, "TraSeiHiBox"), String()), Function(m) m <> "")
        Dim icon As Rectangle = DirectCast(GetField(tra, "Tra35MyFolderIconRect"), Rectangle())(row)
        Dim line As Rectangle = DirectCast(GetField(tra, "Tra35VoiceIconRect"), Rectangle())(row)
        Answer(DialogResult.OK)
        ClickAt(tra, icon.X + icon.Width \ 2, line.Y + line.Height \ 2 + GetField(tra, "TraSclBarPos").Y)

        Click(DirectCast(hCurScreen, scrContentsBase).btnMyFolder)
        WaitFor(Function() TypeOf Contents Is cntMyFolder)
        Dim folder As cntMyFolder = DirectCast(Contents, cntMyFolder)
        Dim items As ArrayList = GetField(folder, "aryList")
        Assert.That(items.Count, [Is].EqualTo(1))
        Dim item As userDB.structMyFolder = items(0)
        Dim text As Object = GetType(cntMyFolder).GetMethod("GetTextList", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(folder, {item.studyItemGroup, item.studyItemDetail, item.partNo, item.subPartNo, item.itemNo, item.no})
        Assert.That(GetField(text, "strEnglish"), [Is].EqualTo(shown))
        Assert.That(gUserDB.GetAnswered(item.studyItemGroup, item.studyItemDetail, item.partNo, item.subPartNo, item.itemNo, item.no), [Is].EqualTo(1))
    End Sub

    ''' <summary>
    ''' Each course finishes only at its full total: all but one answer are recorded through the
    ''' program's own userDBUtil, the last one is typed, and the results button gives the stamp.
    ''' </summary>
    <Test>
    Public Sub CoursesGiveTheirStampsWhenEveryQuestionIsAnswered()
        Dim tra As cntTraning = OpenApplied()
        For rule As Integer = 1 To 8
            Record(4, 0, rule, gKitrDB.ReadCasualKisoku(rule), If(rule = 1, 1, 0))
        Next
        For scene As Integer = 1 To 32
            Record(4, 1, scene, gKitrDB.ReadCasualKaiwa(scene), If(scene = 1, 1, 0))
        Next
        Dim bands As String()() = {New String() {"A", "B", "C", "D", "EF", "G", "H", "IL", "M", "OP", "R", "S", "T", "UW"},
                                   New String() {"A", "B", "CF", "HI", "N", "O", "RU", "W"}}
        For item As Integer = 1 To 2
            For band As Integer = 0 To bands(item - 1).Length - 1
                Dim b As String = bands(item - 1)(band)
                Record(3, band, item, gKitrDB.ReadIdiomForInitial(item, b.Substring(0, 1), b.Substring(1)), If(item = 1 AndAlso band = 0, 1, 0))
            Next
        Next

        ClickIn(tra, "Tra21menuRect", 2)
        WaitMode(tra, "A1")
        ClickIn(tra, "Tra31subRect", 0)
        WaitMode(tra, "A2")
        StartThroughGuide(tra, "A3")
        TypeAnswer(tra, "gonna")
        WaitMode(tra, "A4")
        Assert.That(gUserDB.GetStamp(userDB.MenuItemGroup.CasualKisoku), [Is].EqualTo(Date.MinValue))
        ClickIn(tra, "Tra93seisekiRect")
        WaitMode(tra, "A7")
        Assert.That(gUserDB.GetStamp(userDB.MenuItemGroup.CasualKisoku), [Is].EqualTo(Date.Today))

        tra = BackToApplied()
        ClickIn(tra, "Tra21menuRect", 3)
        WaitMode(tra, "B1")
        ClickIn(tra, "Tra31subRect", 0)
        WaitMode(tra, "B2")
        StartThroughGuide(tra, "B3")
        TypeAnswer(tra, "where's")
        WaitMode(tra, "B4")
        ClickIn(tra, "Tra93seisekiRect")
        WaitMode(tra, "B7")
        Assert.That(gUserDB.GetStamp(userDB.MenuItemGroup.CasualKaiwa), [Is].EqualTo(Date.Today))

        tra = BackToApplied()
        ClickIn(tra, "Tra21menuRect", 0)
        WaitMode(tra, "911")
        ClickIn(tra, "Tra31subRect", 0)
        WaitMode(tra, "92")
        StartThroughGuide(tra, "931")
        TypeAnswer(tra, "asked for")
        WaitMode(tra, "94")
        Assert.That(gUserDB.GetStamp(userDB.MenuItemGroup.Idiom), [Is].EqualTo(Date.MinValue))
        ClickIn(tra, "Tra93seisekiRect")
        WaitMode(tra, "97")
        Assert.That(gUserDB.GetStamp(userDB.MenuItemGroup.Idiom), [Is].EqualTo(Date.Today))
    End Sub

    ''' <summary>Records every row as answered right, except the first `skip` rows.</summary>
    Private Shared Sub Record(ByVal group As Integer, ByVal detail As Integer, ByVal item As Integer, ByVal rows As ArrayList, ByVal skip As Integer)
        Dim sc As New userDBUtil.StudyContents With {.today = DateTime.Now, .studyItemGroup = group, .studyItemDetail = detail, .partNo = -1, .subPartNo = -1, .itemNo = item, .infoList = New ArrayList}
        For Each row As Object In rows.Cast(Of Object)().Skip(skip)
            sc.infoList.Add(New userDBUtil.StudyConttensInfo With {.no = CInt(row.no), .bAnswerd = True})
        Next
        gUserDBUtil.RegisterOfStudyContents(sc)
    End Sub

    ''' <summary>Logs a new learner in and presses the menu's Applied button.</summary>
    Private Function OpenApplied() As cntTraning
        CreateLearnerAndLogin("Aki")
        Return PressApplied()
    End Function

    Private Function BackToApplied() As cntTraning
        Click(DirectCast(hCurScreen, scrContentsBase).btnHome)
        WaitFor(Function() TypeOf Contents Is cntMenu)
        Return PressApplied()
    End Function

    Private Function PressApplied() As cntTraning
        WaitFor(Function() TypeOf Contents Is cntMenu AndAlso DirectCast(GetField(Contents, "TraMenuBtnRect"), Rectangle())(2).Width > 0)
        ClickIn(Contents, "TraMenuBtnRect", 2)
        WaitFor(Function() TypeOf Contents Is cntTraning AndAlso DirectCast(Contents, cntTraning).TraMode = "81")
        Return DirectCast(Contents, cntTraning)
    End Function

    ''' <summary>Logs a new learner in and starts the part typing of the first casual rule (A3).</summary>
    Private Function StartFirstCasualRule() As cntTraning
        Dim tra As cntTraning = OpenApplied()
        ClickIn(tra, "Tra21menuRect", 2)
        WaitMode(tra, "A1")
        ClickIn(tra, "Tra31subRect", 0)
        WaitMode(tra, "A2")
        StartThroughGuide(tra, "A3")
        Return tra
    End Function

    ''' <summary>Presses the part-typing start button, going through the guide popup when it opens.</summary>
    Private Sub StartThroughGuide(ByVal tra As cntTraning, ByVal mode As String)
        ClickIn(tra, "Tra32StartMRect")
        If tra.TraMode <> mode Then ClickIn(OpenGuide(), "TraStartRect")
        WaitMode(tra, mode)
    End Sub

    Private Function OpenGuide() As frmGuide
        WaitFor(Function() TypeOf hPopupFrm Is frmGuide AndAlso Not hPopupFrm.IsDisposed AndAlso hPopupFrm.Visible)
        Return DirectCast(hPopupFrm, frmGuide)
    End Function

    ''' <summary>Types the letters and apostrophes of the answer (the cursor skips the rest), then Return.</summary>
    Private Sub TypeAnswer(ByVal tra As cntTraning, ByVal text As String)
        For Each c As Char In text.ToUpperInvariant()
            If c >= "A"c AndAlso c <= "Z"c Then PressKey(tra, CType(Keys.A + (AscW(c) - AscW("A"c)), Keys))
            If c = "'"c Then PressKey(tra, Keys.D7)
        Next
        PressKey(tra, Keys.Return)
    End Sub

    ''' <summary>Return on an answer screen, once its one-second key pause is over.</summary>
    Private Sub NextQuestion(ByVal tra As cntTraning)
        WaitFor(Function() Not CBool(GetField(tra, "TraiKeyPouseSW")))
        PressKey(tra, Keys.Return)
    End Sub

    Private Overloads Sub WaitMode(ByVal tra As cntTraning, ByVal mode As String, Optional ByVal seconds As Double = 10)
        Dim limit As DateTime = DateTime.Now.AddSeconds(seconds)
        Do Until tra.TraMode = mode
            If DateTime.Now > limit Then Assert.Fail("still in mode " & tra.TraMode & ", waiting for " & mode)
            Pump(10)
        Loop
        Pump(50)
    End Sub

    ''' <summary>Clicks the middle of a rectangle that the control hit-tests.</summary>
    Private Sub ClickIn(ByVal ctrl As Control, ByVal name As String, ParamArray ByVal index As Integer())
        Dim value As Object = GetField(ctrl, name)
        Dim r As Rectangle = If(index.Length = 0, value, DirectCast(value, Array).GetValue(index))
        ClickAt(ctrl, r.X + r.Width \ 2, r.Y + r.Height \ 2)
    End Sub
End Class
