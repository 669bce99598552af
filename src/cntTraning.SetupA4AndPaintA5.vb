' Renders two screens of the training control and prepares the state for one of them. ModeSetA4
' loads the bitmaps and fixes the layout rectangles. It rebuilds the correct and incorrect tallies
' from the user database, calls Invalidate and starts Timer1. imagdspA4 and imagDspA5 then read
' those shared fields on each paint. Both paint methods draw the background and every overlay into
' a full-size off-screen bitmap, copy it onto e.Graphics in one call, and let
' scrContentsBase.PaintMenu draw last so the menu sits on top. Many rectangles and bitmaps that
' imagdspA4 reads are assigned in ModeSetA4, so that method has to run first.
Option Explicit On

Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    ''//////////////////////////////////////////////
    ''共通メニューボタン用
    ''//////////////////////////////////////////////

    ''//////////////////////////////////////////////
    ''3-1選択画面
    ''/////////////////////////////////////////////

    ''//////////////////////////////////////////////
    ''3-3出題
    ''/////////////////////////////////////////////

    ''/////////////////////////////////////////////
    ''3-5(二重マル/×)
    ''/////////////////////////////////////////////
    ''/////////////////////////////////////////////////
    ''3-5(2重マル/× 一分終了)
    '///////////////////////////////////////////////// 

    ''////////////////////////////////////////////////
    ''3-3(正解、不正解カウント用)
    ''///////////////////////////////////////////////

    ''//////////////////////////////////////////////////////////////////////////////
    ''全設問終了
    ''/////////////////////////////////////////////////////////////////////////////

    ''/////////////////////////////////////////////////////////////////////////////
    ''4-1メニュー画面
    ''//////////////////////////////////////////////////////////////////////////////

    ''/////////////////////////////////////////////////////////////////////////////
    ''A4:[出題]One Time
    ''//////////////////////////////////////////////////////////////////////////////
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''レイアウトの再定義や問題出題画面への切り替えなど行う
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub imagdspA4(ByVal e As PaintEventArgs)

        ' Paints the answer-check screen from shared fields only and changes no state, except for
        ' uppercasing the first question box. Every font, pen, brush and string format is created
        ' on each paint and disposed at the end of the method.
        Dim g As Graphics = e.Graphics

        ''///////////////////////////////////////////////////////////////////
        ''共通フォント
        ''///////////////////////////////////////////////////////////////////
        Dim LblFont As New Font("Times New Roman", PointToPixel(44.0), FontStyle.Bold, GraphicsUnit.Pixel)
        ' Sizes are given in points and converted by PointToPixel, and the fonts are built with
        ' GraphicsUnit.Pixel, so the text scale follows that conversion rather than the device
        ' DPI.
        Dim Lbl2Font As New Font("MS Pゴシック", PointToPixel(9.0), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim Lbl3Font As New Font("Times New Roman", PointToPixel(16.0), FontStyle.Regular, GraphicsUnit.Pixel)
        ''///////////////////////////////////////////////////////////////////
        ''3-3フォント
        ''///////////////////////////////////////////////////////////////////
        Dim Lbl4Font As New Font("Times New Roman", PointToPixel(16.0), FontStyle.Underline, GraphicsUnit.Pixel)
        Dim Lbl5Font As New Font("MS Pゴシック", PointToPixel(12.0), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim Lbl6Font As New Font("Times New Roman", PointToPixel(10.0), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim Lbl7Font As New Font("Times New Roman", PointToPixel(12.0), FontStyle.Regular, GraphicsUnit.Pixel)

        ''///////////////////////////////////////////////////////////////////
        ''3-3ペン
        ''///////////////////////////////////////////////////////////////////
        Dim Pen1kuro As New Pen(Color.Black) '黒ペン
        Dim PenWhite As New Pen(Color.White)
        Dim PenLightGray As New Pen(Color.LightGray)
        Dim PenSteelBlue As New Pen(Color.SteelBlue)
        Dim Pen5Red As New Pen(Color.Red)
        ''///////////////////////////////////////////////////////////////////
        ''3-3色
        ''///////////////////////////////////////////////////////////////////
        Dim White05White As New SolidBrush(Color.White) '背景用
        Dim Gray64Gray As New SolidBrush(Color.FromArgb(64, 64, 64))
        Dim Gray146Gray As New SolidBrush(Color.Gray) '汎用
        Dim LightGrayGreenBrush As New SolidBrush(Color.LightGreen)
        Dim SteelBlueBrush As New SolidBrush(Color.SteelBlue)
        Dim PinkBrush As New SolidBrush(Color.Pink)
        Dim CyanBrush As New SolidBrush(Color.Cyan)
        Dim OrangeBrush As New SolidBrush(Color.Orange)
        Dim RedBrush As New SolidBrush(Color.Red)

        ' Double buffer. Everything is drawn into buf and copied once at the end, so the control
        ' never shows a half-drawn frame.
        Dim bgbmp As New Bitmap(Me.Width, Me.Height) '同一サイズのビットマップを生成する

        Dim buf As Graphics = Graphics.FromImage(bgbmp)

        ' The background is stretched to the whole control and drawn first, so every later image
        ' and string lies above it.
        buf.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height) '背景画像書き出し

        ''中央寄せ
        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center

        Dim sfR As New StringFormat                                     ''右寄せ
        sfR.Alignment = StringAlignment.Far

        '文字のアンチエイリアスをON
        buf.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias


        buf.DrawImage(TraMenuBmp, TraMenuRect)

        ' Tra33qcnt is zero-based, so the display adds one. For example, qcnt 2 with a maximum of
        ' 5 shows "3/5". With sf centering, the X of each counter rectangle is the text's center,
        ' not its left edge.
        buf.DrawString(CStr(Tra33qcnt + 1) & "/" & CStr(Tra33syutudaiMax), Lbl5Font, Gray64Gray, TraQcntRect(0).X, TraQcntRect(0).Y, sf) '設問カウントCNT_SS
        ' The correct and incorrect tallies are recounted in ModeSetA4 from the marks stored in
        ' the database.
        buf.DrawString(CStr(TraSeikaiInt), Lbl5Font, Gray64Gray, TraQcntRect(1).X, TraQcntRect(1).Y, sf) '設問カウント（正解）
        buf.DrawString(CStr(TraMatigaiInt), Lbl5Font, Gray64Gray, TraQcntRect(2).X, TraQcntRect(2).Y, sf) '設問カウント（間違い）

        Dim strGetTime As String
        Dim sEx2sec As String
        Dim sEx1sec As String
        ' The time value is divided by 10 and formatted with two digits on each side of the point.
        ' Mid then takes characters 1-2 and 4-5. For example, 345 gives "34.50", which is shown as
        ' "34:50".
        strGetTime = String.Format("{0:00.00}", TraRimtTimeInt / 10)
        sEx2sec = Mid(strGetTime, 1, 2)
        sEx1sec = Mid(strGetTime, 4, 2)
        ' Values below 100 (under 10.00 after the division) switch the readout to the red brush.
        If TraRimtTimeInt < 100 Then '' 残り時間が少なければ赤くする
            buf.DrawString(sEx2sec & ":" & sEx1sec, Lbl5Font, RedBrush, TraQcntRect(3).X, TraQcntRect(3).Y, sf) '残り時間()sx1x:sx1y
        Else
            buf.DrawString(sEx2sec & ":" & sEx1sec, Lbl5Font, Gray64Gray, TraQcntRect(3).X, TraQcntRect(3).Y, sf) '残り時間()sx1x:sx1y
        End If
        ' The label text is built in ModeSetA4, for example "【解答3】" for the third question.
        buf.DrawString(Tra33QLBLstr, Lbl5Font, Gray64Gray, 32, 90)

        '与えられた情報をUCASE
        Dim moji As String 'Ansor貼付け用
        ' Only box 0 is uppercased, and it is written back into the shared array. UCase gives the
        ' same result when run again, so repeating this on every paint changes nothing further.
        moji = TraQBoxStr(0)
        TraQBoxStr(0) = UCase(moji)

        Dim MojiSizeSF As SizeF
        Dim strBox As Integer
        ' TraQBoxStr, TraABoxStr and Tra93BoxRect are parallel arrays indexed by box. Each box is
        ' shifted right by Tra93ZeroRect.X. The measurement taken here is repeated inside each
        ' branch that draws text.
        For strBox = 0 To TraiKeyMax - 1
            MojiSizeSF = buf.MeasureString(TraQBoxStr(strBox), Lbl3Font) 'フォント変更時に変更

            ' A "_" in the answer array marks a box that is shown plainly. It gets no frame and no
            ' correctness check, and its text stays dark gray.
            Select Case TraABoxStr(strBox)
                Case "_"
                    Select Case (TraQBoxStr(strBox))
                        Case " " '空白
                        Case ".", "!", "?" '。、！。？
                            MojiSizeSF = buf.MeasureString(TraQBoxStr(strBox), Lbl3Font)
                            ' Centers the text in the box: X = zero.X + box.X + (box.Width/2 −
                            ' textWidth/2). For example, zero.X 10, box.X 100, width 20 and text
                            ' width 8 give 10 + 100 + 6 = 116. Y is the top of the box.
                            buf.DrawString(TraQBoxStr(strBox), Lbl3Font, Gray64Gray, CInt(Tra93ZeroRect.X + Tra93BoxRect(strBox).X + CInt(Tra93BoxRect(strBox).Width / 2 - MojiSizeSF.Width / 2)), CInt(Tra93BoxRect(strBox).Y))
                        Case Else
                            MojiSizeSF = buf.MeasureString(TraQBoxStr(strBox), Lbl3Font)
                            buf.DrawString(TraQBoxStr(strBox), Lbl3Font, Gray64Gray, CInt(Tra93ZeroRect.X + Tra93BoxRect(strBox).X + CInt(Tra93BoxRect(strBox).Width / 2 - MojiSizeSF.Width / 2)), CInt(Tra93BoxRect(strBox).Y))
                    End Select

                ''//////////////////////////////////////////////////
                ''Q表記に解答をせいごう
                ''///////////////////////////////////////////////////////
                Case Else
                    Select Case (TraQBoxStr(strBox))
                        ' A "■" question cell is a filled gray block with a white outline and no
                        ' text.
                        Case "■"
                            buf.FillRectangle(Gray146Gray, CInt(Tra93ZeroRect.X + Tra93BoxRect(strBox).X), Tra93BoxRect(strBox).Y, Tra93BoxRect(strBox).Width, Tra93BoxRect(strBox).Height)
                            buf.DrawRectangle(PenWhite, CInt(Tra93ZeroRect.X + Tra93BoxRect(strBox).X), Tra93BoxRect(strBox).Y, Tra93BoxRect(strBox).Width, Tra93BoxRect(strBox).Height)
                        ' A space occupies its box position but draws nothing, not even a frame.
                        Case " " '空白
                        ' In the checked branch, punctuation is always drawn in red, whatever the
                        ' answer holds.
                        Case ".", "!", "?" '。、！。？
                            MojiSizeSF = buf.MeasureString(TraQBoxStr(strBox), Lbl3Font)
                            buf.DrawString(TraQBoxStr(strBox), Lbl3Font, RedBrush, CInt(Tra93ZeroRect.X + Tra93BoxRect(strBox).X + CInt(Tra93BoxRect(strBox).Width / 2 - MojiSizeSF.Width / 2)), CInt(Tra93BoxRect(strBox).Y))
                        Case Else

                            MojiSizeSF = buf.MeasureString(TraQBoxStr(strBox), Lbl3Font)

                            ' Each ordinary checked box gets a light gray frame before its letter
                            ' is drawn.
                            buf.DrawRectangle(PenLightGray, CInt(Tra93ZeroRect.X + Tra93BoxRect(strBox).X), Tra93BoxRect(strBox).Y, Tra93BoxRect(strBox).Width, Tra93BoxRect(strBox).Height)

                            ' A box counts as correct only on an exact string match. A mismatch
                            ' draws the letter in red and adds a red line along the box's bottom
                            ' edge (Y + Height).
                            If TraABoxStr(strBox) = TraQBoxStr(strBox) Then '正解なら
                                buf.DrawString(TraQBoxStr(strBox), Lbl3Font, Gray64Gray, CInt(Tra93ZeroRect.X + Tra93BoxRect(strBox).X + CInt(Tra93BoxRect(strBox).Width / 2 - MojiSizeSF.Width / 2)), CInt(Tra93BoxRect(strBox).Y))
                            Else '不正解なら
                                buf.DrawString(TraQBoxStr(strBox), Lbl3Font, RedBrush, CInt(Tra93ZeroRect.X + Tra93BoxRect(strBox).X + CInt(Tra93BoxRect(strBox).Width / 2 - MojiSizeSF.Width / 2)), CInt(Tra93BoxRect(strBox).Y))
                                buf.DrawLine(Pen5Red, CInt(Tra93ZeroRect.X + Tra93BoxRect(strBox).X), CInt(Tra93BoxRect(strBox).Y + Tra93BoxRect(strBox).Height), CInt(Tra93ZeroRect.X + Tra93BoxRect(strBox).X + Tra93BoxRect(strBox).Width), CInt(Tra93BoxRect(strBox).Y + Tra93BoxRect(strBox).Height))

                            End If
                    End Select
            End Select
        Next strBox


        ' These two bitmaps come from the retry and folder resources that ModeSetA4 assigns to
        ' indices 1 and 2.
        buf.DrawImage(Tra33QBMP(1), Tra33QRect(1))
        buf.DrawImage(Tra33QBMP(2), Tra33QRect(2))

        ' Drawing into a rectangle wraps the text inside it. The string and rectangle indices
        ' differ: Tra33Hstr(1) goes to rectangle 2 and Tra33Hstr(2) goes to rectangle 0, which
        ' stacks them at Y 274, 300 and 326.
        buf.DrawString(TraAnswerStr, Lbl7Font, Gray64Gray, Tra33HRect(1))
        buf.DrawString(Tra33Hstr(1), Lbl6Font, Gray64Gray, Tra33HRect(2))
        buf.DrawString(Tra33Hstr(2), Lbl6Font, Gray64Gray, Tra33HRect(0))

        buf.DrawImage(Tra33ReplayBMP, Tra33ReplayRect) 'リプレイBmp

        ' The retry button is drawn only while Debug2SW is True.
        If Debug2SW = True Then
            buf.DrawImage(Tra35ReTryBmp, Tra35ReTryRect)
        End If

        buf.DrawImage(Tra341ReverBMP, Tra341ReverRect) '逆再生Bmp

        buf.DrawImage(Tra93ReIdeomBmp, Tra93ReIdeomRect)
        buf.DrawImage(Tra93seisekiBmp, Tra93seisekiRect)


        ' On the last question (for example, qcnt 4 when the maximum is 5), the next-question
        ' button appears unless TraA4endSW is set. The small results bitmap then takes the place
        ' of the next button.
        If Tra33syutudaiMax - 1 <= Tra33qcnt Then
            If TraA4endSW = False Then
                buf.DrawImage(Tra93NextQBmp, Tra93NextQRect)
            End If
            buf.DrawImage(Tra94seiseki_miniBmp, Tra35NextTryRect)
        Else
            buf.DrawImage(Tra35NextTryBmp, Tra35NextTryRect)
        End If

        '作成した表示用イメージをフォームへ描き出し
        g.DrawImage(bgbmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)

        ' This hint is set after the buffer copy, so it affects the menu text that PaintMenu draws
        ' directly onto e.Graphics.
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        '' ''メニュー追加
        scrContentsBase.PaintMenu(e, TraIndexStr)

        ' The drawing objects are released here because this method creates new ones on every
        ' paint.
        Lbl3Font.Dispose()
        sf.Dispose()
        sfR.Dispose()
        LblFont.Dispose()
        Lbl2Font.Dispose()
        Lbl4Font.Dispose()
        Lbl5Font.Dispose()
        Lbl6Font.Dispose()
        Lbl7Font.Dispose()
        PenWhite.Dispose()
        PenLightGray.Dispose()
        PenSteelBlue.Dispose()
        Pen5Red.Dispose()
        Gray146Gray.Dispose()
        LightGrayGreenBrush.Dispose()
        SteelBlueBrush.Dispose()
        PinkBrush.Dispose()
        CyanBrush.Dispose()
        OrangeBrush.Dispose()
        RedBrush.Dispose()

        Pen1kuro.Dispose()
        White05White.Dispose()

        Gray64Gray.Dispose()

        bgbmp.Dispose()
        buf.Dispose()
    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''設定値を受け取る　判断はしない
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub ModeSetA4()
        ' Fills the shared layout, bitmap and tally fields for screen A4. It then requests a
        ' repaint and starts the timer, in that order.
        Dim i As Integer
        Dim u As Integer

        Call TraIndexSet()
        '3-3 Q表示用ラベル
        Tra33QLBLstr = "【解答" & CStr(Tra33qcnt + 1) & "】"
        ''//////////////////////////////////////////////////////////////////////////////
        ''画像リソース
        ''/////////////////////////////////////////////////////////////////////////////
        BakpicBmp = My.Resources.A_4_bak ' 背景
        ''共通
        Tra33ReplayBMP = My.Resources._3_3_1_Replay_def ''リプレイボタン
        ' Slots 1 and 2 are used, and imagdspA4 draws exactly these two indices.
        Tra33QBMP(1) = My.Resources._9_4_retry_def
        Tra33QBMP(2) = My.Resources._9_4_myforder_def
        ' The results bitmap or the next bitmap is chosen with the same last-question test that
        ' imagdspA4 uses.
        If Tra33qcnt >= Tra33syutudaiMax - 1 Then
            Tra94seiseki_miniBmp = My.Resources._9_4_toSeiseki2_def
        Else
            Tra35NextTryBmp = My.Resources._9_3_next_def
        End If
        ' On the first question (qcnt 0) the gray variant of the retry image is used.
        If Tra33qcnt < 1 Then
            Tra35ReTryBmp = My.Resources._9_3_retren_gry
        Else
            Tra35ReTryBmp = My.Resources._9_3_retren_def
        End If
        Tra93NextQBmp = My.Resources._9_4_nextQ_def
        Tra93seisekiBmp = My.Resources._9_4_toSeiseki_def
        Tra93ReIdeomBmp = My.Resources.A_3_otono_def
        Tra94seiseki_miniBmp = My.Resources._9_4_toSeiseki2_def

        ''3-1選択画面
        Tra33qcntBMP = My.Resources._3_3_qcnt
        TraNaviBMP = My.Resources._9_3_enterHint
        Tra341ReverBMP = My.Resources._3_4_1_PichRever
        Tra33qcntBMP = My.Resources._3_3_qcnt

        ''レイアウト定義:CNT
        TraQcntBaseRect.X = 635
        ' Every counter rectangle is sized from Tra33qcntBMP. imagdspA4 uses only their X and Y as
        ' text anchors, while imagDspA5 draws the bitmap itself at this base rectangle.
        TraQcntBaseRect.Y = 26
        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height

        ''レイアウト定義:CNT_SS
        TraQcntRect(0).X = 606
        TraQcntRect(0).Y = 32
        TraQcntRect(0).Width = Tra33qcntBMP.Width
        TraQcntRect(0).Height = Tra33qcntBMP.Height

        ''レイアウト定義:CNT_SS(正解)
        TraQcntRect(1).X = 685
        TraQcntRect(1).Y = 31
        TraQcntRect(1).Width = Tra33qcntBMP.Width
        TraQcntRect(1).Height = Tra33qcntBMP.Height

        ''レイアウト定義:CNT_SS(不正解)
        TraQcntRect(2).X = 763
        TraQcntRect(2).Y = 31
        TraQcntRect(2).Width = Tra33qcntBMP.Width
        TraQcntRect(2).Height = Tra33qcntBMP.Height

        ''レイアウト定義:CNT_SS(時間)
        TraQcntRect(3).X = 720
        ' This is the anchor for the remaining-time readout, drawn centered at X 720.
        TraQcntRect(3).Y = 88
        TraQcntRect(3).Width = Tra33qcntBMP.Width
        TraQcntRect(3).Height = Tra33qcntBMP.Height

        '2-2次のレイアウトリセット
        ''レイアウト定義:参照
        Tra33QRect(1).X = 635
        ' Button rectangles take their size from their bitmaps, so each image is drawn at its
        ' native size.
        Tra33QRect(1).Y = 289
        Tra33QRect(1).Width = Tra33QBMP(1).Width
        Tra33QRect(1).Height = Tra33QBMP(1).Height

        ''レイアウト定義:参照
        Tra33QRect(2).X = 635
        Tra33QRect(2).Y = 315
        Tra33QRect(2).Width = Tra33QBMP(2).Width
        Tra33QRect(2).Height = Tra33QBMP(2).Height

        Tra33ReplayRect.X = 334
        Tra33ReplayRect.Y = 383
        Tra33ReplayRect.Width = Tra33ReplayBMP.Width
        Tra33ReplayRect.Height = Tra33ReplayBMP.Height
        ''やり直しボタン //////////////////////////////////////////////////////
        Tra35ReTryRect.X = 642
        Tra35ReTryRect.Y = 460
        Tra35ReTryRect.Width = Tra35ReTryBmp.Width
        Tra35ReTryRect.Height = Tra35ReTryBmp.Height

        ''次へボタン//////////////////////////////////////////////////////////////////////////
        Tra35NextTryRect.X = 713
        Tra35NextTryRect.Y = 460
        Tra35NextTryRect.Width = Tra35NextTryBmp.Width
        Tra35NextTryRect.Height = Tra35NextTryBmp.Height

        Tra93ReIdeomRect.X = 642
        Tra93ReIdeomRect.Y = 429
        Tra93ReIdeomRect.Width = Tra93ReIdeomBmp.Width
        Tra93ReIdeomRect.Height = Tra93ReIdeomBmp.Height

        Tra93seisekiRect.X = 642
        Tra93seisekiRect.Y = 398
        Tra93seisekiRect.Width = Tra93seisekiBmp.Width
        Tra93seisekiRect.Height = Tra93seisekiBmp.Height

        ''次の出題へ//////////////////////////////////////////////////////////////////////
        Tra93NextQRect.X = 642
        Tra93NextQRect.Y = 369
        Tra93NextQRect.Width = Tra93NextQBmp.Width
        Tra93NextQRect.Height = Tra93NextQBmp.Height


        ''逆再生ボタン
        Tra341ReverRect.X = CInt(400 - Tra341ReverBMP.Width / 2)
        ' Centers the reverse button on the point (400, 472). For example, a width of 60 gives X =
        ' 370; CInt rounds half-pixel results.
        Tra341ReverRect.Y = CInt(472 - Tra341ReverBMP.Height / 2)
        Tra341ReverRect.Width = Tra341ReverBMP.Width
        Tra341ReverRect.Height = Tra341ReverBMP.Height
        ''Q用ラベル1設定
        Tra33MusikuiRect.X = CInt(Me.Width / 2)
        ' Covers the right half of the control. For example, a width of 800 gives X 400 and Width
        ' 400.
        Tra33MusikuiRect.Y = 138
        Tra33MusikuiRect.Width = CInt(Me.Width / 2)
        Tra33MusikuiRect.Height = 40

        '正答率表示（○×追加）
        Tra33HRect(1).Width = 480 '480 : 55 – 18
        ' The three text rectangles are stacked 26 px apart at X 148. Their heights of 80 and 120
        ' are larger than that spacing, so their areas overlap.
        Tra33HRect(1).Height = 80 ' 2行につき12 – 18
        Tra33HRect(1).X = 148
        Tra33HRect(1).Y = 274

        '日本語訳消去  TraHRect(2)
        Tra33HRect(2).Width = 480 '480 : 55 – 18
        Tra33HRect(2).Height = 120 ' 2行につき12 – 18
        Tra33HRect(2).X = 148
        Tra33HRect(2).Y = 300

        ''解説ラベル
        Tra33HRect(0).Width = 480 '480 : 55 – 18
        Tra33HRect(0).Height = 120 ' 2行につき12 – 18
        Tra33HRect(0).X = 148
        Tra33HRect(0).Y = 326

        ''正誤表示ボックス
        For u = 0 To Tra33syutudaiMax - 1
            TraSeiHiBox(u) = ""
            ' Reads the stored result for each question. The key uses fixed arguments plus fields
            ' 1 and 4 of column 13 of TraDB2str, each passed through CInt. A result of 2 becomes
            ' ○, 1 becomes ×, and anything else leaves the box blank.
            Select Case CInt(gUserDB.GetAnswered(4, 0, -1, -1, CInt(TraDB2str(u, 13, 1)), CInt(TraDB2str(u, 13, 4))))
                Case 2
                    TraSeiHiBox(u) = "○"

                Case 1
                    TraSeiHiBox(u) = "×"

                Case Else
                    TraSeiHiBox(u) = ""

            End Select
        Next u

        ''正誤表示ボックス回答
        TraSeikaiInt = 0
        ' The tallies are recounted from scratch over the marks. For example, ○, ×, ○ and blank
        ' give 2 correct and 1 incorrect; blanks count as neither.
        TraMatigaiInt = 0
        For i = 0 To Tra33syutudaiMax - 1
            If TraSeiHiBox(i) = "○" Then
                TraSeikaiInt = TraSeikaiInt + 1
            End If
            If TraSeiHiBox(i) = "×" Then
                TraMatigaiInt = TraMatigaiInt + 1
            End If

        Next


        ''''/////////////////////////////////////////////////////////////////////////////////////
        ''Pichカウンタクリア
        ''''//////////////////////////////////////////////////////////////////////////////////
        TraTrackValue = 0
        Call TraPichcont()
        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume) ''メニュー選択画面から戻った時のため

        ' Invalidate only queues a paint. The repaint runs later, after the timer fields below
        ' have also been set.
        Me.Invalidate()

        ' The counter is reset and the pause flag is set before Timer1 is enabled, so the first
        ' tick starts from a known state.
        TraTime2cnt = 0
        TraiKeyPouseSW = True
        Timer1.Enabled = True
    End Sub

    '' #\#@#\$#@\%#@\%#@\&#@\$#@\$#@\%#@\%#@\$#@\%#@\$#@\$#@\$#@\%@
    ''
    ''3-5セットフェイズ①ステート(別クラスで起動)
    '2重マル/バツフェイズ②ステート
    '
    '' #\#@#\$#@\%#@\%#@\&#@\$#@\$#@\%#@\%#@\$#@\%#@\$#@\$#@\$#@\%
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''・使用するレイアウトのサイズを定義
    ''・画像を出力
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub imagDspA5(ByVal e As PaintEventArgs)

        ' Paints the selection screen as a grid of up to eight tiles with a completion mark on
        ' each, plus the navigation buttons, meter and counts. It uses the same buffer-then-copy
        ' sequence as imagdspA4.
        Dim buf As Graphics
        Dim g As Graphics = e.Graphics

        Dim bgbmp As Bitmap

        ''///////////////////////////////////////////////////////////////////
        ''2-4共通
        ''///////////////////////////////////////////////////////////////////
        Dim Lbl1Font As New Font("MS Pゴシック", PointToPixel(9.0), FontStyle.Bold, GraphicsUnit.Pixel)
        '選択モジュール:メニュー番号(タイ)
        Dim TeiFont As New Font("MS Pゴシック", PointToPixel(11.0), FontStyle.Bold, GraphicsUnit.Pixel)
        ' This font is used for the two numbers at the bottom counters.
        Dim SeikaiNum As New Font("MS Pゴシック", PointToPixel(12.0), FontStyle.Bold, GraphicsUnit.Pixel)

        ''///////////////////////////////////////////////////////////////////
        ''2-4フォント
        ''///////////////////////////////////////////////////////////////////
        Dim LblMenu As New Font("MS Pゴシック", PointToPixel(20.0), FontStyle.Bold, GraphicsUnit.Pixel)

        ''///////////////////////////////////////////////////////////////////
        ''色関係
        ''///////////////////////////////////////////////////////////////////
        Dim TeiNormal As New SolidBrush(Color.FromArgb(64, 64, 64))

        '' ''///////////////////////////////////////////////////////////////////
        ''メニュー表示
        '' ''///////////////////////////////////////////////////////////////////
        bgbmp = New Bitmap(Me.Width, Me.Height) '同一サイズのビットマップを生成する
        ' Anti-aliasing is set on the buffer so every string drawn into it is smoothed.
        buf = Graphics.FromImage(bgbmp)
        buf.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center

        ''バックイメージ用
        buf.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)

        ''メニュー用
        buf.DrawImage(TraMenuBmp, TraMenuRect)
        ''タイトル
        buf.DrawImage(TramenuClassBMP, CInt(Me.Width / 2 - TramenuClassBMP.Width / 2), 91, TramenuClassBMP.Width, TramenuClassBMP.Height)

        '' ''回答
        Dim u As Integer, r As Integer
        Dim j As Integer
        Dim chiCor As Integer
        ' u caps the tiles at indices 0 to 7. In the 3-column by 5-row grid, row 0 gets tiles 0-2,
        ' row 1 gets 3-5 and row 2 gets 6-7. Both loops then exit when j reaches 8.
        u = 7
        j = 0

        For r = 0 To 4
            For chiCor = 0 To 2

                ' Tra95subRect is indexed as (column, row).
                buf.DrawImage(Tra31subBMP(j), Tra95subRect(chiCor, r))


                ' The completion flags start at index 1, so tile j reads flag j + 1, and the eight
                ' tiles use flags 1 to 8.
                If TraNijyumaruCompleteSW_BOX(j + 1) = True Then
                    ' MakeTransparent changes the shared bitmap in place. Its yellow pixels become
                    ' clear so the tile underneath shows through, and repeating the call on every
                    ' paint has no further effect.
                    redNijyumaruBMP.MakeTransparent(Color.Yellow)
                    buf.DrawImage(redNijyumaruBMP, Tra95subRect(chiCor, r))
                Else
                    whNijyumaruBMP.MakeTransparent(Color.Yellow)
                    buf.DrawImage(whNijyumaruBMP, Tra95subRect(chiCor, r))
                End If

                ''文字位置指定
                buf.DrawString(Tra31subStr(j), TeiFont, TeiNormal, CSng(Tra95subRect(chiCor, r).X + Tra95subRect(chiCor, r).Width / 2), CSng(Tra95subRect(chiCor, r).Y + Tra95subRect(chiCor, r).Height / 2), sf)
                ' The main text is centered horizontally on the tile and starts at its vertical
                ' middle. The second text is centered at three-fifths of the width and 8 px below
                ' the top. For example, X 100 and width 150 give 190.
                buf.DrawString(Tra31sub2Str(j), TeiFont, TeiNormal, CSng(Tra95subRect(chiCor, r).X + Tra95subRect(chiCor, r).Width / 5 * 3), CSng(Tra95subRect(chiCor, r).Y + 8), sf)
                j = j + 1
                ' When the tile cap is reached, the inner loop is left, and the check after it
                ' ends the outer loop as well.
                If j > u Then
                    Exit For
                End If
            Next
            If j > u Then
                Exit For
            End If
        Next


        '' ''次の出題へ
        If TraA5playSW = True Then
            ' The next-question button appears only while TraA5playSW is True.
            buf.DrawImage(Tra93NextQBmp, Tra93NextQRect)
        End If

        '' ''マスターキー用
        buf.DrawImage(Tra95ToMenuBmp, Tra95ToMenuRect)
        buf.DrawImage(Tra95ToSelectBmp, Tra95ToSelectRect)
        buf.DrawImage(Tra95MeterBmp(0), Tra95MeterRect(0))

        ' Blue pixels of the meter overlay are cleared, so the base meter image drawn just before
        ' it stays visible.
        Tra95MeterBmp(1).MakeTransparent(Color.Blue)
        buf.DrawImage(Tra95MeterBmp(1), Tra95MeterRect(1))
        ''正誤表示ボックス
        buf.DrawImage(Tra33qcntBMP, TraQcntBaseRect)
        ' These reuse the A4 anchors but show the correct count and the total answered. For
        ' example, 3 correct and 2 incorrect display 3 and 5.
        buf.DrawString(CStr(TraSeikaiInt), SeikaiNum, TeiNormal, TraQcntRect(1).X, TraQcntRect(1).Y, sf) '設問カウント（正解）
        buf.DrawString(CStr(TraSeikaiInt + TraMatigaiInt), SeikaiNum, TeiNormal, TraQcntRect(2).X, TraQcntRect(2).Y, sf) '設問カウント（回答数）


        '作成した表示用イメージをフォームへ描き出し
        g.DrawImage(bgbmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        ' This hint affects the menu text that PaintMenu draws directly onto e.Graphics after the
        ' copy.
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        '' ''メニュー追加
        scrContentsBase.PaintMenu(e, TraIndexStr)

        ' The fonts, brush and format are created on every paint, so they are released here.
        Lbl1Font.Dispose()
        TeiFont.Dispose()
        SeikaiNum.Dispose()
        LblMenu.Dispose()
        TeiNormal.Dispose()
        sf.Dispose()

        bgbmp.Dispose()
        buf.Dispose()
    End Sub

End Class
