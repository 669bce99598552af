''' <summary>
''' Shows the saved study items as a scrollable table, six rows at most, and lets the user play each
''' item's recorded voice or delete it. Rows come from gUserDBUtil.ReadMyFolder through LoadList.
''' Paint draws them into an off-screen bitmap and copies a slice onto the control. The filter
''' (group, order, incorrect-answered flag) and the scroll position live in Shared fields, so they
''' carry over to the next instance until InitData resets them. Paint recomputes listTopIndex from
''' the scroll bar, and the btnVoiceN/btnDeleteN handlers use that value to map a row button to an
''' aryList index. Voice playback builds a .wma path, then starts a 100 ms timer whose tick applies
''' the speed picked on the btnPanel2 slider and plays the file.
''' </summary>
Public Class cntMyFolder

    Private Const wmpRateMax As Integer = 100

    ''' <summary>
    ''' Copied into gCurWMPMaxVolume on load; PlayTimerCB then passes it to
    ''' frmVolume.SetMediaPlayerVolume.
    ''' </summary>
    Private Const wmpVolumeMax As Integer = 100

    ''' <summary>
    ''' The slider thumb's left edge runs from 234 to 433, a span of 199 pixels; GetTsumamiX and the
    ''' MouseMove handler hard-code that 199.
    ''' </summary>
    Private Const cTsumamiMinX As Integer = 234

    Private Const cTsumamiMaxX As Integer = 433

    ''' <summary>
    ''' Top of the slider thumb inside btnPanel2; used both for drawing and for hit-testing.
    ''' </summary>
    Private Const cTsumamiY As Integer = 16

    'スクロールバー
    Private Const cScrollBarX As Integer = 724

    ''' <summary>
    ''' Passed with cScrollBarX to scrollBar.SetBarPos on every LoadList.
    ''' </summary>
    Private Const cScrollBarY As Integer = 114

    'リスト情報
    Private Const cListLine As Integer = 5

    ''' <summary>
    ''' Control coordinates where Paint copies the visible slice of bmpList.
    ''' </summary>
    Private Const cListX As Integer = 61

    Private Const cListY As Integer = 116

    Private Const cListMaxLine As Integer = 6

    ''' <summary>
    ''' Column widths of a row, left to right: icon 46, number 42, answered mark 42, text 451. Paint
    ''' adds one separator pixel after each, so the columns start at x 0, 47, 90 and 133.
    ''' </summary>
    Private Const cListMasuMenuW As Integer = 46

    Private Const cListMasuNoW As Integer = 42

    Private Const cListMasuAnsweredW As Integer = 42

    Private Const cListMasuTextW As Integer = 451

    Private Const cListMasuTextMargin As Integer = 2

    ''' <summary>
    ''' Row height; Paint also uses it to step the button rows down.
    ''' </summary>
    Private Const cListMasuH As Integer = 54

    ''' <summary>
    ''' One scroll position per list row. Paint divides the thumb position by this to get the top
    ''' row and takes Mod for a sub-row pixel offset, which is always 0 with a unit of 1.
    ''' </summary>
    Private Const cScrollUnit As Integer = 1

    ''' <summary>
    ''' Slider value from 0 to 100; set to 50 on load, and turned into a playback rate by
    ''' GetWmpRate.
    ''' </summary>
    Private rateVal As Integer

    ''' <summary>
    ''' Current left x of the slider thumb, always derived from rateVal through GetTsumamiX.
    ''' </summary>
    Private tsumamiX As Integer

    ''' <summary>
    ''' Set to 1 while the thumb is being dragged (press landed on the thumb), otherwise 0.
    ''' </summary>
    Private stTsumami As Integer

    ''' <summary>
    ''' Off-screen bitmap the size of the myfolder_list background; every Paint rebuilds the rows
    ''' here before copying them out.
    ''' </summary>
    Private bmpList As Bitmap


    ''''''マイフォルダ情報
    Private Structure TextList
        Dim strEnglish As String
        Dim strJapanese As String
    End Structure

    ''' <summary>
    ''' Rows returned by ReadMyFolder. Their fields (studyItemGroup, partNo, no, id, type and so on)
    ''' are read late-bound throughout.
    ''' </summary>
    Private aryList As ArrayList

    ''' <summary>
    ''' Shared filter state, kept across instances of this control and cleared only by InitData.
    ''' </summary>
    Private Shared myGroup As userDBUtil.MyFolderGroup

    Private Shared myOrder As userDBUtil.MyFolderOrder

    Private Shared myIncorrectAnswered As Boolean

    ''' <summary>
    ''' Design-time top of btnVoice1, captured on load before Paint starts moving the button rows.
    ''' </summary>
    Private listBtnBaseY As Integer

    ''' <summary>
    ''' aryList index shown in the first row. Paint sets it, and each row button adds its row offset
    ''' to it.
    ''' </summary>
    Private listTopIndex As Integer

    Private scrollBar As New cmnScrollBar

    ''' <summary>
    ''' Saved scroll position. LoadList restores it into the scroll bar, InvalidateScreen updates
    ''' it, and group buttons reset it to 0.
    ''' </summary>
    Private Shared myCurPos As Integer

    ''' <summary>
    ''' Created anew by each PlayVoice and disposed in its own first tick, so it fires once.
    ''' </summary>
    Private playTimer As System.Windows.Forms.Timer

    ''' <summary>
    ''' "" when idle and "play" while a timer is pending; PlayVoice ignores clicks until PlayTimerCB
    ''' clears it.
    ''' </summary>
    Private playURL As String

    ''' <summary>
    ''' Rate captured at click time, so moving the slider during the 100 ms wait does not change it.
    ''' </summary>
    Private playRate As Double

    ''' <summary>
    ''' Restores the default filter: group None, order No, no incorrect-answered filter, scroll at
    ''' the top.
    ''' </summary>
    Public Shared Sub InitData()
        myGroup = userDBUtil.MyFolderGroup.None
        myOrder = userDBUtil.MyFolderOrder.No
        myIncorrectAnswered = False
        myCurPos = 0
    End Sub

    ''' <summary>
    ''' Swaps btnOrderAnswered's images to reflect myIncorrectAnswered; call it after every change
    ''' to the flag.
    ''' </summary>
    Private Sub SetIncorrectAnswered()
        If myIncorrectAnswered Then
            btnOrderAnswered.offImage = My.Resources.myfolder_orderAnswerd2_off
            btnOrderAnswered.mouseOverImage = My.Resources.myfolder_orderAnswerd2_on
        Else
            btnOrderAnswered.offImage = My.Resources.myfolder_orderAnswerd1_off
            btnOrderAnswered.mouseOverImage = My.Resources.myfolder_orderAnswerd1_on
        End If

    End Sub

    ''' <summary>
    ''' Maps the 0–100 slider value linearly onto 0.5–1.5 and rounds to one decimal. For example, 73
    ''' gives 1.23, CInt(12.3) is 12, so 1.2; 25 gives 0.75, CInt(7.5) rounds half to even to 8, so
    ''' 0.8.
    ''' </summary>
    Private Function GetWmpRate(ByVal rate As Integer) As Double
        Dim ret As Double

        If rate < 50 Then
            ret = (0.5 + rate / 100)
        Else
            ret = (0.5 + rate / 100)
        End If

        ' The rate parameter is reused here as scratch space for the rounded tenths.
        rate = CInt((ret * 10))
        ret = rate / 10
        Return ret
    End Function

    ''' <summary>
    ''' Maps a row's study-item group, detail and part to a MyFolderGroup. Paint uses the result as
    ''' the index into its five-element icon array. Kiso and Teiban split on part 1 (Vowel) versus
    ''' any other part (Consonant); Visual and unlisted groups give None.
    ''' </summary>
    Private Function GetMyFolderGroup(ByVal studyItemGroup As Integer, _
                                      ByVal studyItemDetail As Integer, _
                                      ByVal partNo As Integer) As userDBUtil.MyFolderGroup
        Select Case studyItemGroup
            Case userDB.StudyItemGroup.Kiso
                If (partNo = 1) Then
                    Return userDBUtil.MyFolderGroup.Vowel
                Else
                    Return userDBUtil.MyFolderGroup.Consonant
                End If

            Case userDB.StudyItemGroup.Teiban
                If (partNo = 1) Then
                    Return userDBUtil.MyFolderGroup.Vowel
                Else
                    Return userDBUtil.MyFolderGroup.Consonant
                End If

            Case userDB.StudyItemGroup.Visual
                Return userDBUtil.MyFolderGroup.None

            Case userDB.StudyItemGroup.Idiom
                Return userDBUtil.MyFolderGroup.Idiom

            Case userDB.StudyItemGroup.Casual
                If (studyItemDetail = userDB.StudyItemDetail_Casual.Kisoku) Then
                    Return userDBUtil.MyFolderGroup.CasualKisoku
                Else
                    Return userDBUtil.MyFolderGroup.CasualKaiwa
                End If

            Case Else
                Return userDBUtil.MyFolderGroup.None

        End Select
    End Function

    ''' <summary>
    ''' Looks up a row's English and Japanese text in gKitrDB by its composite key. Word-type
    ''' details take the word field and the others take the sentence field. The result stays empty
    ''' when a lookup returns no rows, and for Visual.
    ''' </summary>
    Private Function GetTextList(ByVal studyItemGroup As Integer, _
                                 ByVal studyItemDetail As Integer, _
                                 ByVal partNo As Integer, _
                                 ByVal subPartNo As Integer, _
                                 ByVal itemNo As Integer, _
                                 ByVal no As Integer) As TextList
        Dim aryData As ArrayList
        Dim textList As TextList

        ' Start from empty strings so groups with no lookup return blank text.
        textList.strEnglish = ""
        textList.strJapanese = ""
        Select Case studyItemGroup
            Case userDB.StudyItemGroup.Kiso
                If (studyItemDetail = userDB.StudyItemDetail_Kiso.Tango) Then
                    aryData = gKitrDB.GetKisoTangoForNo(partNo, subPartNo, itemNo, no)
                    If (aryData.Count > 0) Then
                        textList.strEnglish = aryData(0).word
                        textList.strJapanese = aryData(0).translation
                    End If
                Else
                    aryData = gKitrDB.GetKisoBunForNo(partNo, subPartNo, itemNo, no)
                    If (aryData.Count > 0) Then
                        textList.strEnglish = aryData(0).sentence
                        textList.strJapanese = aryData(0).translation
                    End If
                End If

            Case userDB.StudyItemGroup.Teiban
                ' Teiban details up to Level2 are word lists; higher details are sentence lists.
                If (studyItemDetail <= userDB.StudyItemDetail_Teiban.Level2) Then
                    aryData = gKitrDB.GetTeibanTangoForNo(partNo, subPartNo, no)
                    If (aryData.Count > 0) Then
                        textList.strEnglish = aryData(0).word
                        textList.strJapanese = aryData(0).translation
                    End If
                Else
                    aryData = gKitrDB.GetTeibanBunForNo(partNo, subPartNo, no)
                    If (aryData.Count > 0) Then
                        textList.strEnglish = aryData(0).sentence
                        textList.strJapanese = aryData(0).translation
                    End If
                End If

            Case userDB.StudyItemGroup.Visual

            Case userDB.StudyItemGroup.Idiom
                aryData = gKitrDB.GetIdiomForNo(itemNo, no)
                If (aryData.Count > 0) Then
                    textList.strEnglish = aryData(0).sentence
                    textList.strJapanese = aryData(0).translation
                End If

            Case userDB.StudyItemGroup.Casual
                If (studyItemDetail = userDB.StudyItemDetail_Casual.Kisoku) Then
                    aryData = gKitrDB.GetCasualKisokuForNo(itemNo, no)
                    textList.strEnglish = aryData(0).sentence
                    textList.strJapanese = aryData(0).translation
                Else
                    aryData = gKitrDB.GetCasualKaiwaForNo(itemNo, no)
                    textList.strEnglish = aryData(0).sentence
                    textList.strJapanese = aryData(0).translation
                End If


        End Select

        Return textList
    End Function

    ''' <summary>
    ''' Draws the English text (through gCmnText's measuring and drawing pair) above the Japanese
    ''' text, with the pair centered vertically in frameRect. If the two overflow the frame and the
    ''' Japanese runs past one and a half lines, the block instead starts 4 px above the frame, and
    ''' the Japanese moves up 5 px and gains 12 px of height.
    ''' </summary>
    Private Sub DrawTextList(ByVal gOff As Graphics, _
                             ByVal textList As Jalremex.cntMyFolder.TextList, _
                             ByVal frameRect As Rectangle)
        Dim fontEn As New Font("Times New Roman", PointToPixel(11), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim fontJp As New Font("ＭＳ Ｐゴシック", PointToPixel(9), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim brush As New SolidBrush(Color.Black)
        Dim format As New StringFormat

        format.Alignment = StringAlignment.Near

        ' Measured against the frame width, so the height includes wrapping; the extra 2 px
        ' separate the English from the Japanese.
        Dim sizeEng As SizeF = gCmnText.MeasureTextKakkoRed(gOff, textList.strEnglish, fontEn, frameRect.Width)
        sizeEng.Height += 2

        Dim sizeJpn As SizeF = gOff.MeasureString(textList.strJapanese, fontJp, _
                                                  frameRect.Width)


        ' Centers the pair. For a 49 px frame with English 20 px and Japanese 15 px, posY = Y +
        ' (49 − 35) / 2 = Y + 7.
        Dim posY As Integer = frameRect.Y + (frameRect.Height - (sizeEng.Height + sizeJpn.Height)) / 2
        If (sizeEng.Height + sizeJpn.Height) > frameRect.Height And _
            sizeJpn.Height > fontJp.Height + (fontJp.Height / 2) Then
            posY = frameRect.Y - 4
        End If

        Dim rect As New Rectangle(frameRect.X, posY, frameRect.Width, CInt(sizeEng.Height))
        gCmnText.DrawTextKakkoRed(gOff, textList.strEnglish, fontEn, brush, rect)

        ' The Japanese starts directly under the English block's measured height.
        posY += sizeEng.Height
        If (sizeEng.Height + sizeJpn.Height) > frameRect.Height And _
            sizeJpn.Height > fontJp.Height + (fontJp.Height / 2) Then
            posY -= 5
            frameRect.Height += 12
        End If
        ' The Japanese gets whatever frame height remains below the English.
        rect = New Rectangle(frameRect.X, posY, frameRect.Width, frameRect.Height - sizeEng.Height)
        gOff.DrawString(textList.strJapanese, fontJp, brush, rect, format)
        ' Fonts, brush and format are created on every call, so they are released here.
        fontEn.Dispose()
        fontJp.Dispose()
        brush.Dispose()
        format.Dispose()
    End Sub

    ''' <summary>
    ''' Reloads aryList for the given filter. It shows btnVoice and btnDelete for the first
    ''' min(count, 5) rows and hides the rest of rows 1 to 5. It then sizes the scroll bar so each
    ''' position is one row beyond the first five, and restores myCurPos into it.
    ''' </summary>
    Private Sub LoadList(ByVal group As userDBUtil.MyFolderGroup, _
                         ByVal order As userDBUtil.MyFolderOrder, _
                         ByVal bIncorrectAnswered As Boolean)
        Dim i As Integer
        Dim max As Integer

        Me.aryList = gUserDBUtil.ReadMyFolder(group, order, bIncorrectAnswered)

        If (Me.aryList.Count > 0) Then
            Dim enable As Integer = Me.aryList.Count
            If (enable > 5) Then
                enable = 5
            End If

            For i = 1 To enable
                FindControl(Me, "btnVoice" & i).Visible = True
                FindControl(Me, "btnDelete" & i).Visible = True
            Next i
        End If
        If (Me.aryList.Count < 5) Then
            ' Rows past the item count lose their buttons; with 2 items, rows 3 to 5 are hidden.
            For i = (Me.aryList.Count + 1) To 5
                FindControl(Me, "btnVoice" & i).Visible = False
                FindControl(Me, "btnDelete" & i).Visible = False
            Next i
        End If

        ' With 8 items the maximum is 3, giving top rows 0 to 3.
        max = (Me.aryList.Count - 5)
        Me.scrollBar.SetBarPos(cScrollBarX, cScrollBarY)
        Me.scrollBar.SetMaxPos(max * cScrollUnit)
        Me.scrollBar.SetTsumamiPos(Me.myCurPos)
        ' Reads the position back so myCurPos matches what the scroll bar holds after the new
        ' maximum.
        Me.myCurPos = Me.scrollBar.GetTsumamiPos()

    End Sub

    ''' <summary>
    ''' Builds the relative .wma path for row index from its group and detail plus the file field of
    ''' the matching gKitrDB row. Kiso chooses the F or M folders by the row's type; Teiban chooses
    ''' 3taku or 2taku by the length of the row's wrong value; Idiom chooses part1 for Verb items
    ''' and part2 otherwise. Visual returns "", so PlayVoice does nothing.
    ''' </summary>
    Private Function GetPlayFile(ByVal index As Integer) As String
        Dim strFile As String = ""
        With Me.aryList(index)
            Select Case .studyItemGroup

                Case userDB.StudyItemGroup.Kiso
                    Dim aryData As ArrayList
                    If (.studyItemDetail = userDB.StudyItemDetail_Kiso.Tango) Then
                        aryData = gKitrDB.GetKisoTangoForNo(.partNo, .subPartNo, .itemNo, .no)
                        If (.type = userDB.MyFolderType.Female) Then
                            strFile = ".\kiTR\1juyo\tangoF\" & _
                                        aryData(0).file & ".wma"
                        Else
                            strFile = ".\kiTR\1juyo\tangoM\" & _
                                        aryData(0).file & ".wma"
                        End If
                    Else
                        aryData = gKitrDB.GetKisoBunForNo(.partNo, .subPartNo, .itemNo, .no)
                        If (.type = userDB.MyFolderType.Female) Then
                            strFile = ".\kiTR\1juyo\bunF\" & _
                                        aryData(0).file & ".wma"
                        Else
                            strFile = ".\kiTR\1juyo\bunM\" & _
                                        aryData(0).file & ".wma"
                        End If
                    End If

                Case userDB.StudyItemGroup.Teiban
                    Dim aryData As ArrayList
                    If (.studyItemDetail >= userDB.StudyItemDetail_Teiban.Level1 AndAlso _
                        .studyItemDetail <= userDB.StudyItemDetail_Teiban.Level2) Then
                        aryData = gKitrDB.GetTeibanTangoForNo(.partNo, .subPartNo, .no)
                        strFile = ".\kiTR\2teiban\tango\"
                        If (aryData(0).wrong.Length > 1) Then
                            strFile &= "3taku\"
                        Else
                            strFile &= "2taku\"
                        End If
                        strFile &= aryData(0).file & ".wma"
                    Else
                        aryData = gKitrDB.GetTeibanBunForNo(.partNo, .subPartNo, .no)
                        strFile = ".\kiTR\2teiban\bun\"
                        If (aryData(0).wrong.Length > 1) Then
                            strFile &= "3taku\"
                        Else
                            strFile &= "2taku\"
                        End If
                        strFile &= aryData(0).file & ".wma"
                    End If


                Case userDB.StudyItemGroup.Visual

                Case userDB.StudyItemGroup.Idiom
                    Dim aryData As ArrayList
                    aryData = gKitrDB.GetIdiomForNo(.itemNo, .no)
                    strFile = ".\kiTR\4idiom\"
                    If (.itemNo = kitrDB.IdiomItem.Verb) Then
                        strFile &= "part1\"
                    Else
                        strFile &= "part2\"
                    End If
                    strFile &= aryData(0).file & ".wma"

                Case userDB.StudyItemGroup.Casual
                    Dim aryData As ArrayList
                    If (.studyItemDetail = userDB.StudyItemDetail_Casual.Kisoku) Then
                        aryData = gKitrDB.GetCasualKisokuForNo(.itemNo, .no)
                        strFile = ".\kiTR\5casual\kisoku\" & aryData(0).file & ".wma"
                    Else
                        aryData = gKitrDB.GetCasualKaiwaForNo(.itemNo, .no)
                        ' For example, a Kaiwa row whose file is abc maps to
                        ' .\kiTR\5casual\conv\abc.wma.
                        strFile = ".\kiTR\5casual\conv\" & aryData(0).file & ".wma"
                    End If
            End Select
        End With

        Return strFile
    End Function

    ''' <summary>
    ''' Runs once, 100 ms after PlayVoice loaded the URL. It disposes the timer to stop further
    ''' ticks, rewinds, applies the captured rate and volume, plays, and clears playURL so the next
    ''' click is accepted.
    ''' </summary>
    Public Sub PlayTimerCB(ByVal sender As Object, ByVal e As EventArgs)
        playTimer.Dispose()
        gWMP.Ctlcontrols.currentPosition = 0
        gWMP.settings.rate = Me.playRate
        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)
        gWMP.Ctlcontrols.play()
        playURL = ""
    End Sub

    ''' <summary>
    ''' Out-of-range indexes, such as a row button below the last item, return without playing.
    ''' </summary>
    Private Sub PlayVoice(ByVal index As Integer)
        If (index < 0) Then
            Return
        End If
        If (Me.aryList.Count <= index) Then
            Return
        End If

        Dim url As String = GetPlayFile(index)

        If (url <> "" And playURL = "") Then
            ' Loads the new URL and leaves the player stopped; the actual start, from position 0
            ' at the chosen rate, happens in PlayTimerCB.
            gWMP.Ctlcontrols.stop()
            gWMP.URL = url
            gWMP.Ctlcontrols.play()
            gWMP.Ctlcontrols.stop()

            playTimer = New System.Windows.Forms.Timer
            AddHandler playTimer.Tick, New EventHandler(AddressOf PlayTimerCB)
            playTimer.Interval = 100
            playTimer.Enabled = True
            Me.playURL = "play"
            Me.playRate = GetWmpRate(rateVal)
            Trace.WriteLine("rate=" & playRate)


        End If

    End Sub

    ''' <summary>
    ''' Asks for Yes/No confirmation, deletes the row from gUserDB by its full composite key,
    ''' reloads with the current filter, and repaints. Null or out-of-range indexes do nothing.
    ''' </summary>
    Private Sub DeleteItemForMsgBox(ByVal index As Integer)
        If (Me.aryList Is Nothing) Then
            Return
        End If

        If (index < 0) Then
            Return
        End If

        If (Me.aryList.Count <= index) Then
            Return
        End If

        If (MessageBox.Show("選択した項目を削除します。よろしいですか？", _
                            "削除", _
                            MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question) = DialogResult.Yes) Then
            gUserDB.DeleteMyFolder(Me.aryList(index).studyItemGroup, _
                                   Me.aryList(index).studyItemDetail, _
                                   Me.aryList(index).partNo, _
                                   Me.aryList(index).subPartNo, _
                                   Me.aryList(index).itemNo, _
                                   Me.aryList(index).no)

            'リスト更新
            LoadList(Me.myGroup, Me.myOrder, Me.myIncorrectAnswered)

            'リスト描画
            Me.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Sets up double-buffered owner painting, the slider, background sound, the list bitmap, the
    ''' first list load, and the shared player.
    ''' </summary>
    Private Sub cntMyFolder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer, True)

        Me.stTsumami = 0

        Me.rateVal = 50
        ' At 50 this is 234 + 99.5 = 333.5, which rounds half to even to 334 on assignment to
        ' Integer.
        Me.tsumamiX = GetTsumamiX(rateVal)

        PlaySound("./kiTR/7BGM/11myfolder.wav", SoundBuffer.Bgm1, True, -1)

        Me.bmpList = New Bitmap(My.Resources.myfolder_list.Width, _
                                   My.Resources.myfolder_list.Height, _
                                   My.Resources.myfolder_list.PixelFormat)
        'スクロールバー初期化
        Me.listBtnBaseY = btnVoice1.Top

        ' Restores the saved filter and scroll position from the Shared fields.
        LoadList(Me.myGroup, Me.myOrder, Me.myIncorrectAnswered)
        SetIncorrectAnswered()

        gWMP.Visible = True
        Me.Controls.Add(gWMP)
        gWMP.Visible = False
        ' With autoStart off, assigning a URL in PlayVoice does not begin playback on its own.
        gWMP.settings.autoStart = False

        ' Registers this control's player and maximum volume for PlayTimerCB's volume call.
        gCurWMP = gWMP
        gCurWMPMaxVolume = wmpVolumeMax
        Me.Focus()
    End Sub
    ''' <summary>
    ''' Each Paint rebuilds the whole visible list. It redraws the background into bmpList, draws up
    ''' to six rows from listTopIndex, copies a 269 px tall slice to (cListX, cListY), moves the
    ''' button rows to match, and finally paints the scroll bar.
    ''' </summary>
    Private Sub cntMyFolder_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        '現在の表示をバックバッファに描画する
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        scrContentsBase.PaintMenu(e, "メニュー > マイフォルダ")

        If (Me.bmpList IsNot Nothing) Then

            Dim gOff As Graphics = Graphics.FromImage(Me.bmpList)
            gOff.DrawImage(My.Resources.myfolder_list, _
                           0, 0, _
                           My.Resources.myfolder_list.Width, _
                           My.Resources.myfolder_list.Height)
            gOff.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

            Dim aryImage() As Image = New Image() _
            {My.Resources.myfolder_icon1, _
             My.Resources.myfolder_icon2, _
             My.Resources.myfolder_icon3, _
             My.Resources.myfolder_icon4, _
             My.Resources.myfolder_icon5}
            Dim rect As Rectangle

            Dim posY As Integer
            Dim posX As Integer

            Dim font As New Font("ＭＳ Ｐゴシック", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)
            Dim brush As New SolidBrush(Color.Black)
            Dim format As New StringFormat
            Dim i As Integer
            Dim j As Integer
            Dim cnt As Integer
            Dim textList As Jalremex.cntMyFolder.TextList
            Dim result As Integer
            Dim imageResult As Image
            Dim group As userDBUtil.MyFolderGroup
            Dim iconX As Integer
            Dim iconY As Integer

            j = 0
            ' With cScrollUnit 1 the top row equals the thumb position; a negative position is
            ' clamped to 0.
            Me.listTopIndex = Math.Floor(Me.scrollBar.GetTsumamiPos() / cScrollUnit)
            If (Me.listTopIndex < 0) Then
                Me.listTopIndex = 0
            End If
            ' Rows still left from the top index, capped at six; if the top index is at or past
            ' the count, the loop below does not run.
            cnt = (Me.aryList.Count - Me.listTopIndex)
            If (cnt > 6) Then
                cnt = 6
            End If

            posY = 0
            For i = Me.listTopIndex To (Me.listTopIndex + cnt - 1)
                posX = 0
                group = GetMyFolderGroup(Me.aryList(i).studyItemGroup, _
                                          Me.aryList(i).studyItemDetail, _
                                          Me.aryList(i).partNo)


                '1
                gOff.DrawImage(aryImage(group), _
                               posX, posY, _
                               aryImage(group).Width, _
                               aryImage(group).Height)
                ' The extra 1 skips the separator pixel between columns.
                posX += cListMasuMenuW + 1

                '2
                rect = New Rectangle(posX, _
                                     CInt(posY + ((cListMasuH - font.Height) / 2)), _
                                     cListMasuNoW, _
                                     font.Height)
                ' The id is centered horizontally, and the rectangle above centers it vertically:
                ' (54 − font height) / 2 below the row top.
                format.Alignment = StringAlignment.Center
                gOff.DrawString(Me.aryList(i).id, font, brush, rect, format)
                posX += cListMasuNoW + 1


                ' Answered state is queried on every paint. Not answered draws no mark; incorrect
                ' and correct draw their two different images.
                result = gUserDB.GetAnswered(Me.aryList(i).studyItemGroup, _
                                             Me.aryList(i).studyItemDetail, _
                                             Me.aryList(i).partNo, _
                                             Me.aryList(i).subPartNo, _
                                             Me.aryList(i).itemNo, _
                                             Me.aryList(i).no)
                imageResult = Nothing
                Select Case result
                    Case userDB.CorrectAnswer.NotAnswered

                    Case userDB.CorrectAnswer.IncorrectAnswer
                        imageResult = My.Resources._3_5_batu

                    Case userDB.CorrectAnswer.CorrectAnswer
                        imageResult = My.Resources._3_5_maru

                End Select

                If (imageResult IsNot Nothing) Then
                    ' Centers the mark inside the 42 px answered column and the 54 px row.
                    iconX = CInt(posX + (cListMasuAnsweredW - imageResult.Width) / 2)
                    iconY = CInt(posY + (cListMasuH - imageResult.Height) / 2)
                    gOff.DrawImage(imageResult, iconX, iconY, imageResult.Width, imageResult.Height)
                End If
                posX += cListMasuAnsweredW + 1

                '3
                rect = New Rectangle(posX + cListMasuTextMargin, _
                                     posY + cListMasuTextMargin, _
                                     cListMasuTextW - (cListMasuTextMargin * 2), _
                                     cListMasuH - (cListMasuTextMargin * 2) - 1)
                textList = GetTextList(Me.aryList(i).studyItemGroup, _
                                       Me.aryList(i).studyItemDetail, _
                                       Me.aryList(i).partNo, _
                                       Me.aryList(i).subPartNo, _
                                       Me.aryList(i).itemNo, _
                                       Me.aryList(i).no)
                DrawTextList(gOff, textList, rect)

                j += 1

                posY += cListMasuH

            Next i

            ' Sub-row pixel offset into the bitmap; it is 0 with a unit of 1, so the slice starts
            ' at the bitmap's top.
            posY = CInt((Me.scrollBar.GetTsumamiPos() Mod cScrollUnit) * cListMasuH)
            rect = New Rectangle(0, posY, bmpList.Width, _
                                            269)
            e.Graphics.DrawImage(bmpList, cListX, cListY, rect, GraphicsUnit.Pixel)
            gOff.Dispose()
            font.Dispose()
            brush.Dispose()
            format.Dispose()

            ' Buttons shift by the same offset as the slice; with offset 0, row n sits at
            ' listBtnBaseY + (n − 1) × 54.
            posY = Me.listBtnBaseY - posY
            For i = 1 To 6
                FindControl(Me, "btnVoice" & i).Top = posY
                FindControl(Me, "btnDelete" & i).Top = posY
                posY += cListMasuH
            Next i
        End If

        ' Drawn last so the scroll bar sits on top of the list.
        scrollBar.Paint(sender, e)

    End Sub

    ''' <summary>
    ''' Maps 0–100 linearly onto the thumb track: 0 gives 234 and 100 gives 433 (cTsumamiMaxX).
    ''' </summary>
    Private Function GetTsumamiX(ByVal rate As Integer) As Integer
        Dim posX As Integer
        posX = cTsumamiMinX + (199 * rate / 100)
        Return posX
    End Function

    Private Sub btnPanel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles btnPanel2.Paint
        '現在の表示をバックバッファに描画する
        e.Graphics.DrawImage(My.Resources.setting_tsumami, _
                             New RectangleF(tsumamiX, _
                                            cTsumamiY, _
                                            My.Resources.setting_tsumami.Width, _
                                            My.Resources.setting_tsumami.Height))

    End Sub

    ''' <summary>
    ''' A drag starts only when the press lands inside the thumb image's current bounds.
    ''' </summary>
    Private Sub btnPanel2_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btnPanel2.MouseDown
        If (e.X >= Me.tsumamiX AndAlso _
            e.X <= (Me.tsumamiX + My.Resources.setting_tsumami.Width) AndAlso _
            e.Y >= cTsumamiY AndAlso _
            e.Y <= (cTsumamiY + My.Resources.setting_tsumami.Height)) Then

            Me.stTsumami = 1
        End If


    End Sub

    Private Sub btnPanel2_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btnPanel2.MouseUp
        If (Me.stTsumami = 1) Then
            Me.stTsumami = 0
        End If
    End Sub

    ''' <summary>
    ''' While dragging, converts the cursor x to a rate, treating the cursor as the thumb's center.
    ''' The rate is 0 and 100 at the clamped ends. Example: 100 px past the left end gives 100 × 100
    ''' / 199 = 50.25, so rate 50 and thumb x 334.
    ''' </summary>
    Private Sub btnPanel2_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btnPanel2.MouseMove
        If (Me.stTsumami = 1) Then
            Dim tsumamiHalfX As Integer = CInt((My.Resources.setting_tsumami.Width / 2))
            Dim posX As Integer

            If (e.X <= cTsumamiMinX + tsumamiHalfX) Then
                Me.rateVal = 0

            ElseIf (e.X >= cTsumamiMaxX + tsumamiHalfX) Then
                Me.rateVal = 100

            Else
                Me.rateVal = CInt(((e.X - (cTsumamiMinX + tsumamiHalfX)) * 100 / 199))

            End If

            posX = GetTsumamiX(Me.rateVal)
            If (posX <> Me.tsumamiX) Then
                Me.tsumamiX = posX
                ' Repaints only the thumb track strip, and only when the thumb actually moved.
                btnPanel2.Invalidate(New Rectangle(cTsumamiMinX, cTsumamiY, _
                                                   199 + My.Resources.setting_tsumami.Width, _
                                                   My.Resources.setting_tsumami.Height))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Order changes keep myCurPos, so the scroll position carries over into the re-sorted list.
    ''' </summary>
    Private Sub btnOrderMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderMenu.Click
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
        Me.myOrder = userDBUtil.MyFolderOrder.Menu
        LoadList(Me.myGroup, Me.myOrder, Me.myIncorrectAnswered)
        Me.Invalidate()
    End Sub

    Private Sub btnOrderNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderNo.Click
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
        Me.myOrder = userDBUtil.MyFolderOrder.No
        LoadList(Me.myGroup, Me.myOrder, Me.myIncorrectAnswered)
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Toggles the incorrect-answered filter; the images are updated before the list reloads.
    ''' </summary>
    Private Sub btnOrderAnswered_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderAnswered.Click
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
        If (Me.myIncorrectAnswered) Then
            Me.myIncorrectAnswered = False
        Else
            Me.myIncorrectAnswered = True
        End If
        SetIncorrectAnswered()
        LoadList(Me.myGroup, Me.myOrder, Me.myIncorrectAnswered)
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Maps row 1 to aryList through listTopIndex as last set by Paint; the other voice and delete
    ''' buttons add offsets 1 to 5.
    ''' </summary>
    Private Sub btnVoice1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoice1.Click
        'Voice1再生
        PlayVoice(Me.listTopIndex + 0)
    End Sub

    ''' <summary>
    ''' The click sound plays before the confirmation box appears.
    ''' </summary>
    Private Sub btnDelete1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete1.Click
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
        'Delete1抹消
        DeleteItemForMsgBox(Me.listTopIndex + 0)
    End Sub

    Private Sub btnVoice2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoice2.Click
        'Voice2再生
        PlayVoice(Me.listTopIndex + 1)
    End Sub

    Private Sub btnDelete2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete2.Click
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
        'Delete2抹消
        DeleteItemForMsgBox(Me.listTopIndex + 1)

    End Sub

    Private Sub btnVoice3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoice3.Click
        'Voice3再生
        PlayVoice(Me.listTopIndex + 2)

    End Sub

    Private Sub btnDelete3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete3.Click
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
        'Delete3抹消
        DeleteItemForMsgBox(Me.listTopIndex + 2)
    End Sub

    Private Sub btnVoice4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoice4.Click
        'Voice4再生
        PlayVoice(Me.listTopIndex + 3)

    End Sub

    Private Sub btnDelete4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete4.Click
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
        'Delete4抹消
        DeleteItemForMsgBox(Me.listTopIndex + 3)

    End Sub

    Private Sub btnVoice5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoice5.Click
        'Voice5再生
        PlayVoice(Me.listTopIndex + 4)

    End Sub

    Private Sub btnDelete5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete5.Click
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
        'Delete5抹消
        DeleteItemForMsgBox(Me.listTopIndex + 4)

    End Sub

    Private Sub btnVoice6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoice6.Click
        'Voice6再生
        PlayVoice(Me.listTopIndex + 5)

    End Sub

    Private Sub btnDelete6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete6.Click
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
        'Delete6抹消
        DeleteItemForMsgBox(Me.listTopIndex + 5)

    End Sub

    ''' <summary>
    ''' Group buttons reset the scroll to the top before LoadList, which applies myCurPos to the
    ''' scroll bar.
    ''' </summary>
    Private Sub btnMenu1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenu1.Click
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
        Me.myCurPos = 0
        Me.myGroup = userDBUtil.MyFolderGroup.Vowel
        LoadList(Me.myGroup, Me.myOrder, Me.myIncorrectAnswered)
        Me.Invalidate()
    End Sub

    Private Sub btnMenu2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenu2.Click
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
        Me.myCurPos = 0
        Me.myGroup = userDBUtil.MyFolderGroup.Consonant
        LoadList(Me.myGroup, Me.myOrder, Me.myIncorrectAnswered)
        Me.Invalidate()

    End Sub

    Private Sub btnMenu3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenu3.Click
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
        Me.myCurPos = 0
        Me.myGroup = userDBUtil.MyFolderGroup.Idiom
        LoadList(Me.myGroup, Me.myOrder, Me.myIncorrectAnswered)
        Me.Invalidate()

    End Sub

    Private Sub btnMenu4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenu4.Click
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
        Me.myCurPos = 0
        Me.myGroup = userDBUtil.MyFolderGroup.CasualKisoku
        LoadList(Me.myGroup, Me.myOrder, Me.myIncorrectAnswered)
        Me.Invalidate()

    End Sub

    Private Sub btnMenu5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenu5.Click
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
        Me.myCurPos = 0
        Me.myGroup = userDBUtil.MyFolderGroup.CasualKaiwa
        LoadList(Me.myGroup, Me.myOrder, Me.myIncorrectAnswered)
        Me.Invalidate()

    End Sub

    Private Sub btnMenu6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenu6.Click
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
        Me.myCurPos = 0
        Me.myGroup = userDBUtil.MyFolderGroup.None
        LoadList(Me.myGroup, Me.myOrder, Me.myIncorrectAnswered)
        Me.Invalidate()

    End Sub

    ''' <summary>
    ''' Mouse input is forwarded to the scroll bar; a True return means it changed and needs
    ''' repainting.
    ''' </summary>
    Private Sub cntMyFolder_MouseDown(ByVal sender As Object, _
                                      ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If (Me.scrollBar.MouseDown(sender, e)) Then
            InvalidateScreen()
        End If
    End Sub

    Private Sub cntMyFolder_MouseUp(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If (Me.scrollBar.MouseUp(sender, e)) Then
            InvalidateScreen()
        End If
    End Sub

    Private Sub cntMyFolder_MouseMove(ByVal sender As Object, _
                                      ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If (Me.scrollBar.MouseMove(sender, e)) Then
            InvalidateScreen()
        End If
    End Sub

    Private Sub cntMyFolder_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        If (Me.scrollBar.MouseLeave(sender, e)) Then
            InvalidateScreen()
        End If
    End Sub


    Private Sub cntMyFolder_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        If (Me.scrollBar.MouseWheel(sender, e)) Then
            InvalidateScreen()
        End If
    End Sub

    ''' <summary>
    ''' A changed thumb position means the rows shifted, so it saves the new position and repaints
    ''' the whole control; otherwise only the bar area is invalidated.
    ''' </summary>
    Private Sub InvalidateScreen()
        If (Me.myCurPos <> Me.scrollBar.GetTsumamiPos()) Then
            Me.myCurPos = Me.scrollBar.GetTsumamiPos()
            Me.Invalidate()
        Else
            Me.Invalidate(Me.scrollBar.GetBarRect())
        End If

    End Sub
End Class
