' Paints two screens of this training control and prepares the state for one of them. imagdspB4
' and imagDspB5 both draw everything onto an off-screen bitmap sized to the control and copy it to
' the paint surface in a single DrawImage call. After that copy, scrContentsBase.PaintMenu draws
' its menu on top. ModeSetB4 loads the bitmaps into shared fields and sets the fixed pixel
' rectangles that imagdspB4 reads, recounts the correct and wrong totals from gUserDB, then
' invalidates and starts Timer1. ModeSetB4 must therefore run before imagdspB4 paints, or the
' rectangles and bitmaps it uses are not set. imagDspB5 reads shared fields in the same way,
' including the counter rectangles and button bitmaps.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    '負け画像と負け枠


    Private Sub imagdspB4(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' p is the real paint surface and receives only the finished buffer. All composing goes
        ' through g on bufB, so the control never shows a half-drawn frame.
        Dim p As Graphics = e.Graphics
        Dim g As Graphics

        Dim bufB As Bitmap

        ' Every font is built per paint with PointToPixel and GraphicsUnit.Pixel and released at
        ' the end of the method; some of them are not drawn with here.
        Dim font34ttl As New Font("Times New Roman", PointToPixel(44), _
        FontStyle.Bold, GraphicsUnit.Pixel)
        Dim font31QB As New Font("MS Pゴシック", PointToPixel(9), _
        FontStyle.Bold, GraphicsUnit.Pixel)
        Dim font31KB As New Font("Times New Roman", PointToPixel(16), _
        FontStyle.Regular, GraphicsUnit.Pixel)
        Dim i As Integer
        Dim LSpenB As Pen
        Dim spaceSPenB As Pen
        Dim spaceSPen As Pen
        Dim tyosenSPenB As Pen
        Dim tyosenBPen As Pen

        Dim fontAnsCK As New Font("Times New Roman", PointToPixel(16), _
                        FontStyle.Underline, GraphicsUnit.Pixel)


        Dim fontQcntKB As New Font("MS Pゴシック", PointToPixel(12), _
                        FontStyle.Bold, GraphicsUnit.Pixel)
        Dim fontLsub1Str As New Font("Times New Roman", PointToPixel(10), _
                       FontStyle.Regular, GraphicsUnit.Pixel)
        Dim fontLstr As New Font("Times New Roman", PointToPixel(12), _
                      FontStyle.Regular, GraphicsUnit.Pixel)

        LSpenB = New Pen(Color.Black)
        spaceSPen = New Pen(Color.White)
        spaceSPenB = New Pen(Color.LightGray)
        tyosenBPen = New Pen(Color.SteelBlue)
        tyosenSPenB = New Pen(Color.Red)

        Dim brshBWhite As New SolidBrush(Color.White)

        Dim brshBlack As New SolidBrush(Color.FromArgb(64, 64, 64))
        Dim brshGray As New SolidBrush(Color.Gray)
        Dim brshGreen As New SolidBrush(Color.LightGreen)
        Dim brshBlue As New SolidBrush(Color.SteelBlue)
        Dim brshPink As New SolidBrush(Color.Pink)
        Dim brshBlue2 As New SolidBrush(Color.Cyan)
        Dim brshOrange As New SolidBrush(Color.Orange)

        Dim brshRed As New SolidBrush(Color.Red)

        Dim sngReplayWidth As Single
        Dim sngReplayHeight As Single

        ' バッファビットマップ作成
        bufB = New Bitmap(Me.Width, Me.Height)
        ' The buffer uses the control's full Width and Height, while the final copy takes
        ' ClientRectangle as its source area.
        g = Graphics.FromImage(bufB)

        ' 背景表示
        g.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)

        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center

        Dim sf2 As New StringFormat
        sf2.Alignment = StringAlignment.Far

        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        ' メニュー、問題を表示
        g.DrawImage(TraMenuBmp, TraMenuRect)

        ' Tra33qcnt is zero-based, so it is shown plus one; for example qcnt 0 with a maximum of
        ' 10 draws "1/10". The StringFormat sf centres the text horizontally on the X of each
        ' TraQcntRect entry.
        g.DrawString("" & Tra33qcnt + 1 & "/" & Tra33syutudaiMax, fontQcntKB, _
               brshBlack, TraQcntRect(0).X, TraQcntRect(0).Y, sf)

        g.DrawString("" & TraSeikaiInt, fontQcntKB, _
               brshBlack, TraQcntRect(1).X, TraQcntRect(1).Y, sf)

        g.DrawString("" & TraMatigaiInt, fontQcntKB, _
               brshBlack, TraQcntRect(2).X, TraQcntRect(2).Y, sf)

        Dim ttmS As String
        Dim ttmjk As String
        Dim ttmfk As String


        ' The value is divided by 10 and formatted with two digits on each side of the point; for
        ' example 95 gives "09.50", then Mid takes "09" and "50" to draw "09:50". The fixed Mid
        ' positions expect exactly two digits before the point.
        ttmS = "" & String.Format("{0:00.00}", (TraRimtTimeInt / 10.0))
        ttmjk = Mid(ttmS, 1, 2)
        ttmfk = Mid(ttmS, 4, 2)


        ' Values under 100, which is under 10.0 after the division, switch the time text from dark
        ' gray to red.
        If TraRimtTimeInt < 100 Then
            g.DrawString(ttmjk + ":" + ttmfk, fontQcntKB, _
                 brshRed, TraQcntRect(3).X, TraQcntRect(3).Y, sf)

        Else
            g.DrawString(ttmjk + ":" + ttmfk, fontQcntKB, _
                      brshBlack, TraQcntRect(3).X, TraQcntRect(3).Y, sf)
        End If
        ' Tra33QLBLstr is built by ModeSetB4 from the current question number and is drawn at a
        ' fixed point.
        g.DrawString(Tra33QLBLstr, fontQcntKB, _
                         brshBlack, 32, 90)

        '-----------問題表示
        TraQBoxStr(0) = UCase(TraQBoxStr(0))

        Dim subix As Integer

        Dim sizef As New SizeF

        ' TraQBoxStr, TraABoxStr and Tra93BoxRect are indexed in parallel for boxes 0 to
        ' TraiKeyMax-1, and every box is shifted right by Tra93ZeroRect.X.
        For i = 0 To TraiKeyMax - 1 Step 1
            sizef = g.MeasureString(TraQBoxStr(i), font31KB)
            ' A "_" in the answer box draws the question character in dark gray with no frame. A
            ' space skips the box entirely.
            If TraABoxStr(i) = "_" Then
                ' ************************ 下線▽
                Select Case TraQBoxStr(i)
                Case " "  ' 空白
                    Continue For
                Case "."
                    sizef = g.MeasureString(TraQBoxStr(i), font31KB)
                    ' Centring example: with zero offset 0, box X 100, box width 20 and a text
                    ' width of 10, the text starts at 0 + 100 + CInt(10 - 5) = 105.
                    g.DrawString(TraQBoxStr(i), font31KB, _
                                    brshBlack, Tra93ZeroRect.X + Tra93BoxRect(i).X + CInt(Tra93BoxRect(i).Width / 2 - sizef.Width / 2), Tra93BoxRect(i).Y)
                    Continue For
                Case "?"
                    sizef = g.MeasureString(TraQBoxStr(i), font31KB)
                    g.DrawString(TraQBoxStr(i), font31KB, _
                                    brshBlack, Tra93ZeroRect.X + Tra93BoxRect(i).X + CInt(Tra93BoxRect(i).Width / 2 - sizef.Width / 2), Tra93BoxRect(i).Y)
                    Continue For
                Case "!"
                    sizef = g.MeasureString(TraQBoxStr(i), font31KB)
                    g.DrawString(TraQBoxStr(i), font31KB, _
                                    brshBlack, Tra93ZeroRect.X + Tra93BoxRect(i).X + CInt(Tra93BoxRect(i).Width / 2 - sizef.Width / 2), Tra93BoxRect(i).Y)
                    Continue For
                Case Else  ' 通常
                    sizef = g.MeasureString(TraQBoxStr(i), font31KB)
                    g.DrawString(TraQBoxStr(i), font31KB, _
                                    brshBlack, Tra93ZeroRect.X + Tra93BoxRect(i).X + CInt(Tra93BoxRect(i).Width / 2 - sizef.Width / 2), Tra93BoxRect(i).Y)

                End Select

            Else
                ' Otherwise "■" becomes a gray block with a white outline, and the punctuation
                ' characters are drawn red with no frame. Any other character gets a light gray
                ' frame and is checked against the answer box.
                Select Case TraQBoxStr(i)
                Case "■"
                    g.FillRectangle(brshGray, Tra93ZeroRect.X + Tra93BoxRect(i).X, Tra93BoxRect(i).Y, _
                                                    Tra93BoxRect(i).Width, Tra93BoxRect(i).Height)
                    g.DrawRectangle(spaceSPen, Tra93ZeroRect.X + Tra93BoxRect(i).X, Tra93BoxRect(i).Y, _
                                                    Tra93BoxRect(i).Width, Tra93BoxRect(i).Height)

                Case " "
                    Continue For
                Case "."
                    sizef = g.MeasureString(TraQBoxStr(i), font31KB)
                    g.DrawString(TraQBoxStr(i), font31KB, _
                                                 brshRed, Tra93ZeroRect.X + Tra93BoxRect(i).X + CInt(Tra93BoxRect(i).Width / 2 - sizef.Width / 2), Tra93BoxRect(i).Y)
                    Continue For
                Case "?"
                    sizef = g.MeasureString(TraQBoxStr(i), font31KB)
                    g.DrawString(TraQBoxStr(i), font31KB, _
                                               brshRed, Tra93ZeroRect.X + Tra93BoxRect(i).X + CInt(Tra93BoxRect(i).Width / 2 - sizef.Width / 2), Tra93BoxRect(i).Y)
                    Continue For
                Case "!"
                    sizef = g.MeasureString(TraQBoxStr(i), font31KB)
                    g.DrawString(TraQBoxStr(i), font31KB, _
                                                 brshRed, Tra93ZeroRect.X + Tra93BoxRect(i).X + CInt(Tra93BoxRect(i).Width / 2 - sizef.Width / 2), Tra93BoxRect(i).Y)
                    Continue For
                Case Else  ' 通常
                    sizef = g.MeasureString(TraQBoxStr(i), font31KB)
                    g.DrawRectangle(spaceSPenB, Tra93ZeroRect.X + Tra93BoxRect(i).X, Tra93BoxRect(i).Y, _
                      Tra93BoxRect(i).Width, Tra93BoxRect(i).Height)

                    ' A matching answer draws the character in dark gray. A mismatch draws it red
                    ' and underlines the box.
                    If TraABoxStr(i) = TraQBoxStr(i) Then  ' ●が合っている場
                        g.DrawString(TraQBoxStr(i), font31KB, _
                                                    brshBlack, Tra93ZeroRect.X + Tra93BoxRect(i).X + CInt(Tra93BoxRect(i).Width / 2 - sizef.Width / 2), Tra93BoxRect(i).Y)


                    Else
                        g.DrawString(TraQBoxStr(i), font31KB, _
                                 brshRed, Tra93ZeroRect.X + Tra93BoxRect(i).X + CInt(Tra93BoxRect(i).Width / 2 - sizef.Width / 2), Tra93BoxRect(i).Y)
                        ' The red line runs along the bottom edge of the box, from its left corner
                        ' to its right corner.
                        g.DrawLine(tyosenSPenB, _
                                Tra93ZeroRect.X + Tra93BoxRect(i).X, Tra93BoxRect(i).Y + Tra93BoxRect(i).Height, _
                               Tra93ZeroRect.X + Tra93BoxRect(i).X + Tra93BoxRect(i).Width, Tra93BoxRect(i).Y + Tra93BoxRect(i).Height)
                    End If
                End Select

            End If

        Next i

        ' 正解の描画
        g.DrawImage(Tra33QBMP(1), Tra33QRect(1))
        ' Only indexes 1 and 2 of Tra33QBMP and Tra33QRect are drawn; ModeSetB4 places them 26
        ' pixels apart.
        g.DrawImage(Tra33QBMP(2), Tra33QRect(2))

        ' The answer text is measured first so the code can choose between the squeezed layout and
        ' the wrapped layout.
        sizef = g.MeasureString(TraAnswerStr, fontLstr)

        ' If the answer is wider than Tra33HRect(1) (480 pixels as set in ModeSetB4), both it and
        ' Tra33Hstr(1) are drawn from their rectangle origins at 60% width with no clipping. For
        ' example, text measured at 600 pixels is drawn about 360 pixels wide.
        If sizef.Width > Tra33HRect(1).Width Then
#Disable Warning BC42016 ' 暗黙的な変換 'Single' から 'Integer' 
            g.TranslateTransform(Tra33HRect(1).X, Tra33HRect(1).Y)
            g.ScaleTransform(0.6, 1)
            g.DrawString(TraAnswerStr, fontLstr, brshBlack, 0, 0)
            ' The transform is reset after each squeezed string so that the next translation
            ' starts from the origin and later images are not scaled.
            g.ResetTransform()

            g.TranslateTransform(Tra33HRect(2).X, Tra33HRect(2).Y)
            g.ScaleTransform(0.6, 1)
            g.DrawString(Tra33Hstr(1), fontLstr, brshBlack, 0, 0)
            g.ResetTransform()
#Enable Warning BC42016 ' 暗黙的な変換 'Single' から 'Integer' 
        Else
            ' In this branch the text wraps inside its rectangle, and Tra33Hstr(1) uses the
            ' smaller 10-point font instead of the 12-point one.
            g.DrawString(TraAnswerStr, fontLstr, brshBlack, Tra33HRect(1))
            g.DrawString(Tra33Hstr(1), fontLsub1Str, brshBlack, Tra33HRect(2))
        End If

        ' Tra33Hstr(2) always goes in Tra33HRect(0), which ModeSetB4 sets as the lowest of the
        ' three text rows.
        g.DrawString(Tra33Hstr(2), fontLsub1Str, brshBlack, Tra33HRect(0))
        g.DrawImage(Tra33ReplayBMP, Tra33ReplayRect)

        ' The retry image is drawn only when Debug2SW is on, even though ModeSetB4 always loads
        ' and positions it.
        If Debug2SW Then
            g.DrawImage(Tra35ReTryBmp, Tra35ReTryRect)
        End If

        g.DrawImage(Tra341ReverBMP, Tra341ReverRect)
        g.DrawImage(Tra93ReIdeomBmp, Tra93ReIdeomRect)
        g.DrawImage(Tra93seisekiBmp, Tra93seisekiRect)

        ' The last-question test matches ModeSetB4: with a maximum of 10, qcnt 9 counts as last.
        ' The mini bitmap is then drawn in the rectangle the next button uses otherwise.
        If Tra33syutudaiMax - 1 <= Tra33qcnt Then
            If Not TraB4endSW Then
                g.DrawImage(Tra93NextQBmp, Tra93NextQRect)
            End If
            g.DrawImage(Tra94seiseki_miniBmp, Tra35NextTryRect)
        Else
            g.DrawImage(Tra35NextTryBmp, Tra35NextTryRect)
        End If


        ' The buffer is copied at the origin, taking ClientRectangle as the source area in pixels.
        p.DrawImage(bufB, _
            0, _
            0, _
            Me.ClientRectangle, _
            GraphicsUnit.Pixel)

        ' This hint is set on the real surface after the copy, so it affects only what PaintMenu
        ' draws next.
        p.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        ' PaintMenu draws straight onto e after the buffer copy, so its output lies above
        ' everything composed in bufB.
        scrContentsBase.PaintMenu(e, TraIndexStr)

        ' Only the GDI objects created in this method are released here. Bitmaps held in fields
        ' stay alive because later paints draw them again.
        font31KB.Dispose()
        font34ttl.Dispose()
        font31QB.Dispose()
        fontAnsCK.Dispose()
        fontQcntKB.Dispose()
        fontLsub1Str.Dispose()
        fontLstr.Dispose()
        sf.Dispose()
        sf2.Dispose()
        spaceSPen.Dispose()
        spaceSPenB.Dispose()
        tyosenBPen.Dispose()
        tyosenSPenB.Dispose()
        brshGray.Dispose()
        brshGreen.Dispose()
        brshBlue.Dispose()
        brshPink.Dispose()
        brshBlue2.Dispose()
        brshOrange.Dispose()
        brshRed.Dispose()

        LSpenB.Dispose()

        brshBWhite.Dispose()

        brshBlack.Dispose()

        bufB.Dispose()
        g.Dispose()

    End Sub

#Region "ModeSetB4"
    ''' <summary>
    ''' Order matters here: the bitmaps must be loaded before the rectangles, because each rectangle
    ''' copies its Width and Height from the bitmap it frames.
    ''' </summary>
    Private Sub ModeSetB4()
        Dim i As Integer
        Dim ix As Integer

        Call TraIndexSet()

        ' The label uses the one-based question number; for example qcnt 2 gives "【解答3】".
        Tra33QLBLstr = "【解答" & Tra33qcnt + 1 & "】"

        BakpicBmp = My.Resources.A_4_bak

        Tra33ReplayBMP = My.Resources._3_3_1_Replay_def

        Tra33QBMP(1) = My.Resources._9_4_retry_def
        Tra33QBMP(2) = My.Resources._9_4_myforder_def

        ' This test uses the same last-question condition that imagdspB4 uses to choose which
        ' button image to draw.
        If Tra33qcnt >= Tra33syutudaiMax - 1 Then
            Tra94seiseki_miniBmp = My.Resources._9_4_toSeiseki2_def
        Else
            Tra35NextTryBmp = My.Resources._9_3_next_def
        End If

        ' The first question, qcnt 0, gets the gray variant of the retry image; every later
        ' question gets the normal one.
        If Tra33qcnt < 1 Then
            Tra35ReTryBmp = My.Resources._9_3_retren_gry
        Else
            Tra35ReTryBmp = My.Resources._9_3_retren_def
        End If

        Tra93NextQBmp = My.Resources._9_4_nextQ_def
        Tra93seisekiBmp = My.Resources._9_4_toSeiseki_def

        Tra93ReIdeomBmp = My.Resources.B_4_toKaiwa_def
        Tra94seiseki_miniBmp = My.Resources._9_4_toSeiseki2_def
        Tra33qcntBMP = My.Resources._3_3_qcnt
        TraNaviBMP = My.Resources._9_3_enterHint

        Tra341ReverBMP = My.Resources._3_4_1_PichRever

        Tra33qcntBMP = My.Resources._3_3_qcnt


        ' All positions below are fixed pixel values. Only Tra33MusikuiRect is derived from the
        ' control's size.
        TraQcntBaseRect.X = 635
        TraQcntBaseRect.Y = 26
        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height

        i = 0
        ' All four counter rectangles take the size of Tra33qcntBMP. The painters use only their X
        ' and Y, as centre points for the text: in imagdspB4 they hold the question count, correct
        ' count, wrong count and time, and in imagDspB5 index 1 holds the correct count and index
        ' 2 the total.
        With TraQcntRect(i)
            .X = 606
            .Y = 32
            .Width = Tra33qcntBMP.Width
            .Height = Tra33qcntBMP.Height
        End With

        i = 1
        With TraQcntRect(i)
            .X = 685
            .Y = 31
            .Width = Tra33qcntBMP.Width
            .Height = Tra33qcntBMP.Height
        End With

        i = 2

        With TraQcntRect(i)
            .X = 763
            .Y = 31
            .Width = Tra33qcntBMP.Width
            .Height = Tra33qcntBMP.Height
        End With

        i = 3
        With TraQcntRect(i)
            .X = 720
            .Y = 88
            .Width = Tra33qcntBMP.Width
            .Height = Tra33qcntBMP.Height
        End With

        ' Index 0 of Tra33QRect is not set here; imagdspB4 draws only indexes 1 and 2.
        i = 1
        With Tra33QRect(i)
            .X = 635
            .Y = 289
            .Width = Tra33QBMP(1).Width
            .Height = Tra33QBMP(1).Height
        End With

        i = 2
        With Tra33QRect(i)
            .X = 635
            .Y = 315
            .Width = Tra33QBMP(2).Width
            .Height = Tra33QBMP(2).Height
        End With


        ' 必須

        Tra33ReplayRect.X = 334
        Tra33ReplayRect.Y = 383
        Tra33ReplayRect.Width = Tra33ReplayBMP.Width
        Tra33ReplayRect.Height = Tra33ReplayBMP.Height


        Tra35ReTryRect.X = 642
        Tra35ReTryRect.Y = 460
        Tra35ReTryRect.Width = Tra35ReTryBmp.Width
        Tra35ReTryRect.Height = Tra35ReTryBmp.Height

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

        Tra93NextQRect.X = 642
        Tra93NextQRect.Y = 369
        Tra93NextQRect.Width = Tra93NextQBmp.Width
        Tra93NextQRect.Height = Tra93NextQBmp.Height


        ' The image is centred on the point (400, 472). The "/" result is a Double that is
        ' converted on assignment, rounding to nearest with ties to even; for example a width of
        ' 101 gives 400 - 50.5 = 349.5, which becomes 350.
        Tra341ReverRect.X = 400 - (Tra341ReverBMP.Width / 2)
        Tra341ReverRect.Y = 472 - (Tra341ReverBMP.Height / 2)
        Tra341ReverRect.Width = Tra341ReverBMP.Width
        Tra341ReverRect.Height = Tra341ReverBMP.Height

        ' This rectangle covers the right half of the control, starting at the horizontal
        ' midpoint.
        Tra33MusikuiRect.X = Me.Width / 2
        Tra33MusikuiRect.Y = 138
        Tra33MusikuiRect.Width = Me.Width / 2
        Tra33MusikuiRect.Height = 40

        '---------------------------------
        ' Tra33syutudaiMax回 ' 出題文字数

        '-------------------- Start

        i = 1
        ' The three text rows sit 26 pixels apart at Y 274, 300 and 326. imagdspB4 draws the
        ' answer in index 1, Tra33Hstr(1) in index 2 and Tra33Hstr(2) in index 0.
        With Tra33HRect(i)
            .Width = 480
            .Height = 80
            .X = 148
            .Y = 274
        End With

        i = 2
        With Tra33HRect(i)
            .Width = 480
            .Height = 120
            .X = 148
            .Y = 300
        End With

        i = 0
        With Tra33HRect(i)
            .Width = 480
            .Height = 120
            .X = 148
            .Y = 326
        End With

        ' Each question's stored result comes from gUserDB.GetAnswered, called with two fields of
        ' TraDB2str converted by CInt. A non-numeric field would throw during that conversion. A
        ' result of 2 maps to ○, 1 maps to ×, and anything else leaves the box blank.
        For b = 0 To Tra33syutudaiMax - 1 Step 1

            TraSeiHiBox(b) = ""

            Select Case CInt(gUserDB.GetAnswered(4, _
                                                          1, _
                                                          -1, -1, _
                                                          CInt(TraDB2str(b, 13, 1)), _
                                                          CInt(TraDB2str(b, 13, 4))))
                Case 2
                    TraSeiHiBox(b) = "○"
                Case 1
                    TraSeiHiBox(b) = "×"
                Case Else
                    TraSeiHiBox(b) = ""
            End Select
        Next b

        ' Both counters are rebuilt from scratch on every call, so they follow the stored results
        ' instead of adding to earlier totals. For example, results 2, 1, 0 give 1 correct and 1
        ' wrong.
        TraSeikaiInt = 0
        TraMatigaiInt = 0

        For ix = 0 To Tra33syutudaiMax - 1 Step 1
            If TraSeiHiBox(ix) = "○" Then
                TraSeikaiInt = TraSeikaiInt + 1
            End If
            If TraSeiHiBox(ix) = "×" Then
                TraMatigaiInt = TraMatigaiInt + 1
            End If
        Next

        '-------------------- END
        '---------------------------------

        TraTrackValue = 0

        Call TraPichcont()
        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

        ' Invalidate only queues a repaint. The timer fields below are set before that paint
        ' actually runs.
        Me.Invalidate()


        ' The counter is cleared before Timer1 starts, so its first tick begins from zero.
        TraTime2cnt = 0
        TraiKeyPouseSW = True
        Timer1.Enabled = True

    End Sub
#End Region


#Region "imagDsp4"
    ''' <summary>
    ''' This method uses the same off-screen buffer approach as imagdspB4. It draws a grid of up to
    ''' 15 cells taken from Tra31subBMP and Tra95subRect, followed by the buttons, the meter and the
    ''' counts.
    ''' </summary>
    Private Sub imagDspB5(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim sf As StringFormat
        Dim bufB As Bitmap
        Dim g As Graphics

        Dim g2 As Graphics

        Dim w As Integer
        Dim h As Integer
        Dim q As Integer
        Dim CategorySUU As Integer

        Dim TraCagori As Integer


        Dim font9b As New Font("MS Pゴシック", PointToPixel(9), _
                              FontStyle.Bold, GraphicsUnit.Pixel)
        Dim font11b As New Font("MS Pゴシック", PointToPixel(11), _
                                FontStyle.Bold, GraphicsUnit.Pixel)
        Dim font12b As New Font("MS Pゴシック", PointToPixel(12), _
                                FontStyle.Bold, GraphicsUnit.Pixel)
        Dim fontQ3_3muix As New Font("MS Pゴシック", PointToPixel(20), _
               FontStyle.Bold, GraphicsUnit.Pixel)
        Dim brshBlack As SolidBrush

        brshBlack = New SolidBrush(Color.FromArgb(64, 64, 64))

        g2 = e.Graphics

        bufB = New Bitmap(Me.Width, Me.Height)
        g = Graphics.FromImage(bufB)
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        sf = New StringFormat
        sf.Alignment = StringAlignment.Center


        ' 背景表示
        g.DrawImage(BakpicBmp, _
                    0, _
                    0, _
                   Me.Width, Me.Height)


        ' メニュー、問題を表示
        g.DrawImage(TraMenuBmp, TraMenuRect)
        ' The class image is centred horizontally on the control at a fixed Y of 91.
        g.DrawImage(TramenuClassBMP, CInt(Me.Width / 2 - (TramenuClassBMP.Width / 2)), 91, TramenuClassBMP.Width, TramenuClassBMP.Height)


        ' CategorySUU limits the grid: 13 for categories 1 to 4 and 3 for category 5. Any other
        ' category leaves it at 0.
        Select Case TraCategoryInt

            Case 1, 2, 3, 4
                CategorySUU = 13
            Case 5
                CategorySUU = 3
            Case Else
        End Select

        ' The cells are filled with h changing fastest, and w numbers them in that order. The
        ' loops stop once w passes CategorySUU, so 14 cells are drawn for categories 1 to 4, 4
        ' cells for category 5, and 1 cell for any other value.
        w = 0
        For q = 0 To 4 Step 1
            For h = 0 To 2 Step 1

                g.DrawImage(Tra31subBMP(w), Tra95subRect(h, q)) ' オリジナル桃色枠

                ' The completion flags are offset by one: cell w reads
                ' TraNijyumaruCompleteSW_BOX(w + 1).
                If TraNijyumaruCompleteSW_BOX(w + 1) Then
                    ' Yellow pixels in the shared overlay bitmap are made transparent before
                    ' drawing, so the cell's frame shows through.
                    redNijyumaruBMP.MakeTransparent(Color.Yellow)
                    g.DrawImage(redNijyumaruBMP, Tra95subRect(h, q))
                Else
                    whNijyumaruBMP.MakeTransparent(Color.Yellow)
                    g.DrawImage(whNijyumaruBMP, Tra95subRect(h, q))
                End If


                ' The first label is centred on the cell's horizontal middle, with its top edge at
                ' the cell's vertical middle. The second label is centred at three fifths of the
                ' width, 8 pixels below the top.
                g.DrawString(Tra31subStr(w), font11b, brshBlack, Tra95subRect(h, q).X + Tra95subRect(h, q).Width / 2, Tra95subRect(h, q).Y + Tra95subRect(h, q).Height / 2, sf)

                g.DrawString(Tra31sub2Str(w), font11b, brshBlack, Tra95subRect(h, q).X + Tra95subRect(h, q).Width / 5 * 3, Tra95subRect(h, q).Y + 8, sf)

                w = w + 1
                If CategorySUU < w Then
                    Exit For
                End If
            Next
            If CategorySUU < w Then
                Exit For
            End If
        Next

        ' The next-question button appears only while TraB5playSW is on.
        If TraB5playSW Then
            g.DrawImage(Tra93NextQBmp, Tra93NextQRect)
        End If

        ' The buttons depend on the category: 1 and 2 show next only, 3 and 4 show next and retry,
        ' 5 shows retry only, and any other value shows neither.
        Select Case TraCategoryInt
        Case 1, 2
            g.DrawImage(Tra35NextTryBmp, Tra35NextTryRect)

        Case 3, 4
            g.DrawImage(Tra35NextTryBmp, Tra35NextTryRect)
            g.DrawImage(Tra35ReTryBmp, Tra35ReTryRect)

        Case 5
            g.DrawImage(Tra35ReTryBmp, Tra35ReTryRect)
        Case Else
        End Select


        g.DrawImage(Tra95ToMenuBmp, Tra95ToMenuRect)

        g.DrawImage(Tra95ToSelectBmp, Tra95ToSelectRect)

        g.DrawImage(Tra95MeterBmp(0), Tra95MeterRect(0))
        ' Blue pixels in the second meter image become transparent so it overlays the first.
        Tra95MeterBmp(1).MakeTransparent(Color.Blue)
        g.DrawImage(Tra95MeterBmp(1), Tra95MeterRect(1))

        g.DrawImage(Tra33qcntBMP, TraQcntBaseRect)

        ' This screen shows the correct count in rectangle 1 and the total answered in rectangle
        ' 2; for example 7 correct and 3 wrong show "7" and "10".
        g.DrawString("" & TraSeikaiInt, font12b, _
             brshBlack, TraQcntRect(1).X, TraQcntRect(1).Y, sf)

        g.DrawString("" & TraSeikaiInt + TraMatigaiInt, font12b, _
             brshBlack, TraQcntRect(2).X, TraQcntRect(2).Y, sf)


        ' The buffer is copied to the paint surface in one call, with ClientRectangle as the
        ' source area.
        g2.DrawImage(bufB, _
        0, _
        0, _
        Me.ClientRectangle, _
        GraphicsUnit.Pixel)


        g2.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias


        ' The menu is drawn directly on e after the copy, so it appears above the buffer contents.
        scrContentsBase.PaintMenu(e, TraIndexStr)


        ' Only the buffer, its Graphics and the per-paint fonts, brush and format are released
        ' here. Field bitmaps are kept for later paints.
        bufB.Dispose()
        g.Dispose()
        font9b.Dispose()
        font11b.Dispose()
        font12b.Dispose()
        fontQ3_3muix.Dispose()
        brshBlack.Dispose()
        sf.Dispose()
    End Sub
#End Region

End Class
