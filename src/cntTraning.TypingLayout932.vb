' Prepares one listening-and-typing question and draws a certificate screen, sharing state through
' fields of cntTraning. TypeingGameSet932 reads the current question's row from TraDB2str and
' builds the masked question text, the per-character question and answer arrays and the hint
' strings. It then lays out one rectangle per character on one or two lines, places the typing
' cursor, tallies earlier results through gUserDB, and starts the voice file. ModeSet97 fills the
' background, results image, rectangle and user name that imagDsp97 later draws, so it must run
' before the certificate is painted.
Imports System.Drawing
Imports System.Drawing.SystemIcons
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Media
Imports System.Web
Imports System.Text.Encoding

Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

#Region "前編共通"

#End Region

#Region "3-3"

#End Region

#Region "3-5"

#End Region

#Region "3-7"



#End Region

#Region "3-10 箱入れリスニング"


#End Region

#Region "3-4 ミニ成績文字"

#End Region


    ''' <summary>
    ''' ３－３ タイピングゲームの初期設定！
    ''' </summary>
    Private Sub TypeingGameSet932()
        Dim biFlg As Boolean
        Dim i, ii, txtLeng, itmp, mLen, iMaxTmp, iRightTmp, iAnsTmp As Integer
        Dim stTmp, hTmp As String
        Dim b As SizeF
        Dim tFont, AFont As Font
        Dim g As Graphics

        ' With Resume Next at ERR_, any runtime error skips only the failing statement, so the
        ' method always runs to its end with whatever state was set so far.
        On Error GoTo ERR_

        TraiKey1hitSW = False
        StopSound(SoundBuffer.Se1) '音ストップ

        '問題ナンバーのセット
        Tra33QLBLstr = "【問題" & Tra33qcnt + 1 & "】音声を聞いて、発音された単語をタイピングしてください。"

        '音声ファイルのURLを設定
        TraVoiceTmp = TraDB2str(Tra33qcnt, 0, 0)

        '問題文をセット
        Tra33Musikuistr = TraDB2str(Tra33qcnt, 1, 0)

        '解答文字列のセット
        Tra93Astr = TraDB2str(Tra33qcnt, 2, 0)

        ' Column 3 of the row is copied into Tra33Hstr(0) with every "(" and ")" dropped, so "a
        ' (big) dog" becomes "a big dog"; columns 4 and 5 are copied unchanged.
        iMaxTmp = Len(TraDB2str(Tra33qcnt, 3, 0))
        Tra33Hstr(0) = ""
        For ii = 1 To iMaxTmp
            hTmp = Mid(TraDB2str(Tra33qcnt, 3, 0), ii, 1)
            Select Case hTmp
                Case "("
                    '何もしない
                Case ")"
                    '何もしない
                Case Else
                    Tra33Hstr(0) = Tra33Hstr(0) & hTmp
            End Select
        Next ii

        Tra33Hstr(1) = TraDB2str(Tra33qcnt, 4, 0)
        Tra33Hstr(2) = TraDB2str(Tra33qcnt, 5, 0)

        '文字の大きさ(3):0大　1中　2小
        TxtLageChk()

        For i = 0 To 2
            Tra33Qstr(i) = ""
        Next i

        txtLeng = Len(Tra33Musikuistr)
        TraQuestStr = ""
        stTmp = ""
        TraAnswerStr = ""
        If Tra93ZenbunSW = False Then
            TraRimtTimeInt = 200
            For i = 1 To txtLeng
                '() ヒント　それ以外を「■」に変換するんだよ
                hTmp = Mid(Tra33Musikuistr, i, 1)
                Select Case hTmp
                    Case "("
                        biFlg = True
                        TraHintStr(itmp) = ""
                        i = i + 1
                    Case ")"
                        biFlg = False
                        i = i + 1
                        ' itmp counts closed groups, so each group's hint goes to the next
                        ' TraHintStr slot and itmp ends as the number of groups.
                        itmp = itmp + 1
                End Select
                hTmp = Mid(Tra33Musikuistr, i, 1)
                If biFlg = True Then
                    If hTmp = " " Then
                        TraHintStr(itmp) = TraHintStr(itmp)
                    Else
                        TraHintStr(itmp) = TraHintStr(itmp) & LCase(hTmp)
                    End If
                    TraQuestStr = TraQuestStr & "■"
                    stTmp = stTmp & hTmp
                    TraAnswerStr = TraAnswerStr & hTmp
                Else
                    TraQuestStr = TraQuestStr & hTmp
                    stTmp = stTmp & "_"
                    TraAnswerStr = TraAnswerStr & hTmp
                End If
            Next i
        Else
            ' In whole-sentence mode every character except space and the marks . ! ? , - " is
            ' hidden as "■", and every non-space character, inside parentheses or not, is
            ' lowercased into the current hint slot.
            TraRimtTimeInt = 500
            For i = 1 To txtLeng
                '() ヒント　それ以外を「■」に変換するんだよ
                hTmp = Mid(Tra33Musikuistr, i, 1)
                Select Case hTmp
                    Case "("
                        biFlg = True
                        TraHintStr(itmp) = ""
                        i = i + 1
                    Case ")"
                        biFlg = False
                        i = i + 1
                        itmp = itmp + 1
                End Select

                hTmp = Mid(Tra33Musikuistr, i, 1)
                If hTmp = " " Then
                    TraHintStr(itmp) = TraHintStr(itmp)
                Else
                    TraHintStr(itmp) = TraHintStr(itmp) & LCase(hTmp)
                End If
                Select Case hTmp
                    Case " "
                        TraQuestStr = TraQuestStr & hTmp
                        stTmp = stTmp & "_"
                        TraAnswerStr = TraAnswerStr & hTmp
                        '//v.135
                    Case ".", "!", "?", ","
                        TraQuestStr = TraQuestStr & hTmp
                        stTmp = stTmp & "_"
                        TraAnswerStr = TraAnswerStr & hTmp
                        '\\v.135
                    Case "-", """"
                        TraQuestStr = TraQuestStr & hTmp
                        stTmp = stTmp & "_"
                        TraAnswerStr = TraAnswerStr & hTmp
                    Case Else
                        TraQuestStr = TraQuestStr & "■"
                        stTmp = stTmp & hTmp
                        TraAnswerStr = TraAnswerStr & hTmp
                End Select
            Next i
        End If
        ' TraQuestCnt ends as the number of ")" seen; with no parentheses it is zero.
        TraQuestCnt = itmp

        ' Each loop pass adds exactly one character to TraQuestStr and to stTmp, so both have the
        ' same length, and index k of one matches index k of the other.
        TraiKeyMax = Len(TraQuestStr)

        'クエストBOXのセット
        For i = 0 To 300
            ' Both box arrays are cleared over the fixed range 0 to 300 before filling, so entries
            ' from a longer previous sentence do not remain.
            TraQBoxStr(i) = ""
        Next i
        For ii = 0 To TraiKeyMax - 1
            TraQBoxStr(ii) = Mid(TraQuestStr, ii + 1, 1)
        Next ii

        '答案BOXのセット
        TraiKeyMax = Len(stTmp)
        For i = 0 To 300
            TraABoxStr(i) = ""
        Next i
        For ii = 0 To TraiKeyMax - 1
            ' TraABoxStr holds the expected character for each typed slot and "_" for each slot
            ' shown as-is.
            TraABoxStr(ii) = Mid(stTmp, ii + 1, 1)
        Next ii

        'クエスト、答案、ヒントを改行するまで繰り返し
        TraiKeyMax = Len(TraQuestStr)
        tFont = New Font("Times New Roman", PointToPixel(16), FontStyle.Regular, GraphicsUnit.Pixel)
        AFont = New Font("Times New Roman", PointToPixel(10), FontStyle.Regular, GraphicsUnit.Pixel)
        g = Me.CreateGraphics()
        b = New SizeF()

        ' The total width is the sum of each character measured alone in 16-point Times New Roman,
        ' scaled by 0.8 in mode 1 and 0.7 in mode 2, with each running sum stored as an Integer.
        itmp = 0
        '１文事目と改行するときの最後の文字（半角スペース）
        For ii = 0 To TraiKeyMax - 1
            b = g.MeasureString(TraQBoxStr(ii), tFont)

            Select Case TraTxtLageMode
                Case 1
                    '中
                    b.Width = b.Width * 0.8
                Case 2
                    '小
                    b.Width = b.Width * 0.7
            End Select
            itmp = itmp + b.Width
        Next ii
        '８０％を超えるときはどこかで改行する
        mLen = Me.Width * 0.8
        ' With a control width of 800, mLen is 640, so a sentence whose measured width is 700 is
        ' split over two lines.
        If itmp > mLen Then
            '改行するSW
            Tra93kaigyoSW = True

            '左詰めの箱の範囲を計算
            i = TraiKeyMax
            ' Scans back from the end for a space whose preceding text fits in Me.Width - 64, so
            ' the first line holds as many words as fit. On exit, i is the index of that space. A
            ' sentence with no such space stops the scan with i at zero.
            Do
                i = i - 1
                If TraQBoxStr(i) = " " Then
                    itmp = 0
                    For ii = 0 To i - 1
                        b = g.MeasureString(TraQBoxStr(ii), tFont)

                        Select Case TraTxtLageMode
                            Case 1
                                '中
                                b.Width = b.Width * 0.8
                            Case 2
                                '小
                                b.Width = b.Width * 0.7
                        End Select
                        itmp = itmp + b.Width
                    Next ii
                    '最大の長さから６４引いた長さに収まったらループを抜ける
                    If itmp < Me.Width - 64 Then
                        Exit Do
                    End If
                End If
            Loop Until i <= 0

            '右詰めの箱の範囲を計算
            For ii = i To TraiKeyMax
                b = g.MeasureString(TraQBoxStr(ii), tFont)

                Select Case TraTxtLageMode
                    Case 1
                        '中
                        b.Width = b.Width * 0.8
                    Case 2
                        '小
                        b.Width = b.Width * 0.7
                End Select
                iRightTmp = iRightTmp + b.Width
            Next

            '回答パートの箱の大きさセット
            If itmp < iRightTmp Then
                '２列目が長いとき
                Tra93ZeroRect.X = (Me.Width / 2) - (iRightTmp / 2)
                Tra93ZeroRect.Y = Tra33MusikuiRect.Y
                Tra93ZeroRect.Width = b.Width
                Tra93ZeroRect.Height = Tra33MusikuiRect.Height * 2
            Else
                Tra93ZeroRect.X = (Me.Width / 2) - (itmp / 2)
                Tra93ZeroRect.Y = Tra33MusikuiRect.Y
                Tra93ZeroRect.Width = b.Width
                Tra93ZeroRect.Height = Tra33MusikuiRect.Height * 2
            End If

            '左詰めの箱の幅
            b = g.MeasureString(TraQBoxStr(0), tFont)

            Select Case TraTxtLageMode
                Case 1
                    '中
                    b.Width = b.Width * 0.8
                Case 2
                    '小
                    b.Width = b.Width * 0.7
            End Select

            ' First-line boxes start at X 12 and are chained left to right, each X being the
            ' previous X plus the previous width; the break space at index i stays on the first
            ' line.
            Tra93BoxRect(0).Width = b.Width
            Tra93BoxRect(0).Height = b.Height
            Tra93BoxRect(0).Y = Tra33MusikuiRect.Y
            Tra93BoxRect(0).X = 12

            '最初に出てくる[" "]まで箱の大きさを設定
            For ii = 1 To i
                b = g.MeasureString(TraQBoxStr(ii), tFont)

                Select Case TraTxtLageMode
                    Case 1
                        '中
                        b.Width = b.Width * 0.8
                    Case 2
                        '小
                        b.Width = b.Width * 0.7
                End Select

                Tra93BoxRect(ii).Width = b.Width
                Tra93BoxRect(ii).Height = b.Height
                Tra93BoxRect(ii).Y = Tra33MusikuiRect.Y
                Tra93BoxRect(ii).X = Tra93BoxRect(ii - 1).X + Tra93BoxRect(ii - 1).Width
            Next ii
            '改行後の[" "]の前まで箱の大きさを設定
            b = g.MeasureString(TraQBoxStr(i + 1), tFont)

            Select Case TraTxtLageMode
                Case 1
                    '中
                    b.Width = b.Width * 0.8
                Case 2
                    '小
                    b.Width = b.Width * 0.7
            End Select
            ' The second line starts at index i + 1, back at X 12, one box height plus 2 pixels
            ' below the first line.
            Tra93BoxRect(i + 1).Width = b.Width
            Tra93BoxRect(i + 1).Height = b.Height
            Tra93BoxRect(i + 1).Y = Tra33MusikuiRect.Y + Tra93BoxRect(i + 1).Height + 2
            Tra93BoxRect(i + 1).X = 12

            '改行後の[" "]の前まで箱の大きさを設定
            For ii = i + 2 To TraiKeyMax - 1

                b = g.MeasureString(TraQBoxStr(ii), tFont)

                Select Case TraTxtLageMode
                    Case 1
                        '中
                        b.Width = b.Width * 0.8
                    Case 2
                        '小
                        b.Width = b.Width * 0.7
                End Select

                Tra93BoxRect(ii).Width = b.Width
                Tra93BoxRect(ii).Height = b.Height
                Tra93BoxRect(ii).Y = Tra33MusikuiRect.Y + Tra93BoxRect(ii).Height + 2
                Tra93BoxRect(ii).X = Tra93BoxRect(ii - 1).X + Tra93BoxRect(ii - 1).Width
            Next ii

            b = g.MeasureString(" ", tFont)

            Select Case TraTxtLageMode
                Case 1
                    '中
                    b.Width = b.Width * 0.8
                Case 2
                    '小
                    b.Width = b.Width * 0.7
            End Select
            ' One extra box the width of a space is placed at index TraiKeyMax, right after the
            ' final character.
            Tra93BoxRect(TraiKeyMax).Width = b.Width
            Tra93BoxRect(TraiKeyMax).Height = b.Height
            Tra93BoxRect(TraiKeyMax).Y = Tra33MusikuiRect.Y + Tra93BoxRect(TraiKeyMax).Height + 2
            Tra93BoxRect(TraiKeyMax).X = Tra93BoxRect(TraiKeyMax - 1).X + Tra93BoxRect(TraiKeyMax - 1).Width
        Else
            ' In the single-line case boxes start at X 0, and neither the box widths nor the
            ' centering width use the 0.8 or 0.7 size factor.
            Tra93kaigyoSW = False

            'アットホーム用
            b = g.MeasureString(TraQBoxStr(0), tFont)
            Tra93BoxRect(0).Width = b.Width
            Tra93BoxRect(0).Height = b.Height
            Tra93BoxRect(0).Y = Tra33MusikuiRect.Y
            Tra93BoxRect(0).X = 0
            '改行後の[" "]の前まで箱の大きさを設定
            For ii = 1 To TraiKeyMax - 1

                b = g.MeasureString(TraQBoxStr(ii), tFont)
                Tra93BoxRect(ii).Width = b.Width
                Tra93BoxRect(ii).Height = b.Height
                Tra93BoxRect(ii).Y = Tra33MusikuiRect.Y
                Tra93BoxRect(ii).X = Tra93BoxRect(ii - 1).X + Tra93BoxRect(ii - 1).Width
            Next ii
            b = g.MeasureString(" ", tFont)
            Tra93BoxRect(TraiKeyMax).Width = b.Width
            Tra93BoxRect(TraiKeyMax).Height = b.Height
            Tra93BoxRect(TraiKeyMax).Y = Tra33MusikuiRect.Y
            Tra93BoxRect(TraiKeyMax).X = Tra93BoxRect(TraiKeyMax - 1).X + Tra93BoxRect(TraiKeyMax - 1).Width

            itmp = 0
            For ii = 0 To TraiKeyMax - 1
                b = g.MeasureString(TraQBoxStr(ii), tFont)
                itmp = itmp + b.Width
            Next ii

            Tra93ZeroRect.X = (Me.Width / 2) - (itmp / 2)
            Tra93ZeroRect.Y = Tra33MusikuiRect.Y
            Tra93ZeroRect.Width = b.Width
            Tra93ZeroRect.Height = Tra33MusikuiRect.Height * 2

        End If
        ' The fonts and the Graphics are created on every call, so they are released here, before
        ' the cursor and result steps that need no drawing.
        tFont.Dispose()
        AFont.Dispose()
        g.Dispose()

        'キーボードの位置を第一空欄に設定する
        TraiKeyPos = 0
        ' The cursor moves forward past "_" slots to the first typed slot; with stTmp "__go____"
        ' it stops at 2. When it reaches TraiKeyMax - 1, it instead scans back to the last typed
        ' slot, and a sentence with no typed slot ends at 0.
        Do While TraABoxStr(TraiKeyPos) = "_"
            TraiKeyPos = TraiKeyPos + 1
            If TraiKeyPos >= TraiKeyMax - 1 Then
                'ストロークのプレスが最後は、カーソル位置を最後にする
                TraiKeyPos = TraiKeyMax - 1
                Do While TraABoxStr(TraiKeyPos) = "_"
                    TraiKeyPos = TraiKeyPos - 1
                    If TraiKeyPos <= 0 Then
                        TraiKeyPos = 0
                        Exit Do
                    End If
                Loop
                Exit Do
            End If
        Loop

        ' The last question of the set gets the results button image, and every other question
        ' gets the next button; only the first question gets the grey retry image.
        If Tra33qcnt >= Tra33syutudaiMax - 1 Then
            Tra94seiseki_miniBmp = My.Resources._9_4_toSeiseki2_def
        Else
            Tra35NextTryBmp = My.Resources._9_3_next_def
        End If

        If Tra33qcnt < 1 Then
            Tra35ReTryBmp = My.Resources._9_3_retren_gry
        Else
            Tra35ReTryBmp = My.Resources._9_3_retren_def
        End If

        For ii = 0 To 2
            Tra93HintSW(ii) = False
        Next ii


        If DebugSW = False Then
            Timer1.Enabled = True
        End If

        ' For each question in the set, GetAnswered is passed TraMaruNoInt minus 1 and
        ' TraCategoryInt, plus column 13 of that question's row. A return of 2 marks "○", 1 marks
        ' "×", and anything else leaves the mark blank.
        For ii = 0 To Tra33syutudaiMax - 1
            TraSeiHiBox(ii) = ""

            ' Category 1 handles TraMaruNoInt 1 to 14 and category 2 handles 1 to 8; for other
            ' values no call is made, and iAnsTmp keeps the previous question's value, zero on the
            ' first.
            Select Case TraCategoryInt
                Case 1
                    Select Case TraMaruNoInt
                        Case 1
                            iAnsTmp = gUserDB.GetAnswered(3, 0, -1, -1, 1, TraDB2str(ii, 13, 4))
                        Case 2
                            iAnsTmp = gUserDB.GetAnswered(3, 1, -1, -1, 1, TraDB2str(ii, 13, 4))
                        Case 3
                            iAnsTmp = gUserDB.GetAnswered(3, 2, -1, -1, 1, TraDB2str(ii, 13, 4))
                        Case 4
                            iAnsTmp = gUserDB.GetAnswered(3, 3, -1, -1, 1, TraDB2str(ii, 13, 4))
                        Case 5
                            iAnsTmp = gUserDB.GetAnswered(3, 4, -1, -1, 1, TraDB2str(ii, 13, 4))
                        Case 6
                            iAnsTmp = gUserDB.GetAnswered(3, 5, -1, -1, 1, TraDB2str(ii, 13, 4))
                        Case 7
                            iAnsTmp = gUserDB.GetAnswered(3, 6, -1, -1, 1, TraDB2str(ii, 13, 4))
                        Case 8
                            iAnsTmp = gUserDB.GetAnswered(3, 7, -1, -1, 1, TraDB2str(ii, 13, 4))
                        Case 9
                            iAnsTmp = gUserDB.GetAnswered(3, 8, -1, -1, 1, TraDB2str(ii, 13, 4))
                        Case 10
                            iAnsTmp = gUserDB.GetAnswered(3, 9, -1, -1, 1, TraDB2str(ii, 13, 4))
                        Case 11
                            iAnsTmp = gUserDB.GetAnswered(3, 10, -1, -1, 1, TraDB2str(ii, 13, 4))
                        Case 12
                            iAnsTmp = gUserDB.GetAnswered(3, 11, -1, -1, 1, TraDB2str(ii, 13, 4))
                        Case 13
                            iAnsTmp = gUserDB.GetAnswered(3, 12, -1, -1, 1, TraDB2str(ii, 13, 4))
                        Case 14
                            iAnsTmp = gUserDB.GetAnswered(3, 13, -1, -1, 1, TraDB2str(ii, 13, 4))
                    End Select
                Case 2
                    Select Case TraMaruNoInt
                        Case 1
                            iAnsTmp = gUserDB.GetAnswered(3, 0, -1, -1, 2, TraDB2str(ii, 13, 4))
                        Case 2
                            iAnsTmp = gUserDB.GetAnswered(3, 1, -1, -1, 2, TraDB2str(ii, 13, 4))
                        Case 3
                            iAnsTmp = gUserDB.GetAnswered(3, 2, -1, -1, 2, TraDB2str(ii, 13, 4))
                        Case 4
                            iAnsTmp = gUserDB.GetAnswered(3, 3, -1, -1, 2, TraDB2str(ii, 13, 4))
                        Case 5
                            iAnsTmp = gUserDB.GetAnswered(3, 4, -1, -1, 2, TraDB2str(ii, 13, 4))
                        Case 6
                            iAnsTmp = gUserDB.GetAnswered(3, 5, -1, -1, 2, TraDB2str(ii, 13, 4))
                        Case 7
                            iAnsTmp = gUserDB.GetAnswered(3, 6, -1, -1, 2, TraDB2str(ii, 13, 4))
                        Case 8
                            iAnsTmp = gUserDB.GetAnswered(3, 7, -1, -1, 2, TraDB2str(ii, 13, 4))
                    End Select
            End Select
            Select Case iAnsTmp
                Case 2
                    TraSeiHiBox(ii) = "○"
                Case 1
                    TraSeiHiBox(ii) = "×"
                Case Else
                    TraSeiHiBox(ii) = ""
            End Select

        Next ii

        TraSeikaiInt = 0
        TraMatigaiInt = 0
        ' Blank marks count as neither correct nor wrong; marks "○", "×", "", "○" give
        ' TraSeikaiInt 2 and TraMatigaiInt 1.
        For ii = 0 To Tra33syutudaiMax - 1
            If TraSeiHiBox(ii) = "○" Then
                TraSeikaiInt = TraSeikaiInt + 1
            End If
            If TraSeiHiBox(ii) = "×" Then
                TraMatigaiInt = TraMatigaiInt + 1
            End If
        Next ii

        ' stDate holds the moment the question was set up.
        stDate = Date.Now
        Timer1.Enabled = False
        PlaySound(SEWavFolderStr & "4que.wav", SoundBuffer.Se1, False, -1)

        'MP3のファイル名に「http://～」のURLの文字が含まれていれば、ネット上のファイルを再生する
        AxWindowsMediaPlayer1.URL = TraVoiceTmp

        ' The file is started and stopped at once; then the track value and position are set to
        ' zero and the volume to 100 before the final play call.
        AxWindowsMediaPlayer1.Ctlcontrols.play()
        AxWindowsMediaPlayer1.Ctlcontrols.stop()


        TraTrackValue = 0
        TraPichcont()  'v.132

        'コントロールから再生位置を設定する
        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0

        'ボリュームは前の設定
        gCurWMPMaxVolume = 100
        ' gCurWMPMaxVolume is overwritten with 100 for each question before it is handed to
        ' frmVolume.
        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

        '処理中の形に変える
        Cursor.Current = Cursors.WaitCursor

        AxWindowsMediaPlayer1.Ctlcontrols.play()

        ' Invalidate requests a repaint so the new text, boxes and button images appear.
        Me.Invalidate()
        Exit Sub
ERR_:
        Resume Next
    End Sub

    ''' <summary>
    ''' ３－７成績一覧
    ''' </summary>
    ''' <param name="e"></param>
    Private Sub imagDsp97(ByVal e As PaintEventArgs)
        Dim g, tg As Graphics
        Dim b As Bitmap
        Dim font1 As Font
        Dim format1 As StringFormat

        ' The certificate is composed in an off-screen bitmap the size of the control and then
        ' copied to the screen in one DrawImage call. It relies on BakpicBmp, Tra37seisekiBmp,
        ' Tra37seisekiRect and TraUserNameStr, which ModeSet97 sets.
        g = e.Graphics

        b = New Bitmap(Me.Width, Me.Height)
        tg = System.Drawing.Graphics.FromImage(b)

        '修了書の背景を書く
        tg.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)

        '成績
        tg.DrawImage(Tra37seisekiBmp, Tra37seisekiRect)
        '名前を入れる
        tg.TextRenderingHint = TextRenderingHint.AntiAlias
        font1 = New Font("MS Pゴシック", PointToPixel(18), FontStyle.Bold, GraphicsUnit.Pixel)
        format1 = New StringFormat()
        ' With Far alignment, the point 520,178 is the right end of the name, so a longer name
        ' grows to the left.
        format1.Alignment = StringAlignment.Far
        tg.DrawString(TraUserNameStr, font1, Brushes.Black, 520, 178, format1)

        ' The part of the bitmap given by ClientRectangle is drawn at 0,0, which here is the whole
        ' bitmap because it has the control's size.
        g.DrawImage(b, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)

        '共通
        g.TextRenderingHint = TextRenderingHint.AntiAlias
        ' The menu is drawn straight onto the paint Graphics after the copy, so it sits on top of
        ' the certificate.
        scrContentsBase.PaintMenu(e, TraIndexStr)

        ' The bitmap, its Graphics, the font and the format are created on every paint, so each
        ' one is disposed before returning.
        b.Dispose()
        tg.Dispose()
        font1.Dispose()
        format1.Dispose()
    End Sub


    ''' <summary>
    ''' ３－７成績一覧
    ''' </summary>
    Private Sub ModeSet97()

        Dim stuser As userDB.structUser


        'インデックス名をセット
        TraIndexStr = "メニュー > 活用編 > 重要イディオム301 > 修了証書"

        '2-3の背景をセット
        BakpicBmp = My.Resources._9_7_syousyo

        ' TraCompretSW picks which of two results images the certificate shows.
        If TraCompretSW = True Then
            Tra37seisekiBmp = My.Resources._3_7_seiseki_def
        Else
            Tra37seisekiBmp = My.Resources._3_7_retrnRireki_def
        End If

        '成績のRect
        Tra37seisekiRect.X = 524
        Tra37seisekiRect.Y = 365
        Tra37seisekiRect.Width = Tra37seisekiBmp.Width
        Tra37seisekiRect.Height = Tra37seisekiBmp.Height

        ' The name shown on the certificate comes from the current user record in gUserDB.
        stuser = gUserDB.GetUser()
        TraUserNameStr = stuser.name

        ' The repaint is requested only after the background, image, rectangle and name are all
        ' set, so the first paint sees a full set of values.
        Me.Invalidate()

        '音を鳴らす
        PlaySound(SEWavFolderStr & "harp-up.wav", SoundBuffer.Se2, False, -1)
    End Sub

End Class
