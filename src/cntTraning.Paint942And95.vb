''' <summary>
''' こどもタブレットの訓練コントロール（REV2，REV3で使用）
''' </summary>
''' <remarks></remarks>
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl


    'tra33

#Region "REV3関連"

    '解答結果（REV3)
    Private Sub imagDsp942(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Builds the answer-result screen for one question in an off-screen bitmap the size of the
        ' control, then copies it to the paint surface in one call. All fonts, pens, brushes and
        ' string formats are created on each call and disposed at the end of the method.
        Dim g As Graphics = e.Graphics
        Dim soko As Bitmap
        Dim fontm As New Font("Times New Roman", PointToPixel(44), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim fontS As New Font("Times New Roman", PointToPixel(40), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim fontL As New Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim fontn2W As New Font("Times New Roman", PointToPixel(16), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim fontHS As New Font("Times New Roman", PointToPixel(16), FontStyle.Underline, GraphicsUnit.Pixel)
        Dim fontMS As New Font("MS Pゴシック", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim fontSmN2 As New Font("Times New Roman", PointToPixel(11), FontStyle.Regular, GraphicsUnit.Pixel)

        Dim NomalPath As New Pen(Color.Black)
        Dim WhiteLin As New Pen(Color.White)
        Dim RedLin As New Pen(Color.Red, 2)
        Dim GrayPen As New Pen(Color.LightGray)
        Dim whiteBrush As New SolidBrush(Color.White)
        Dim blackBrush As New SolidBrush(Color.FromArgb(64, 64, 64))
        Dim grayBrush As New SolidBrush(Color.LightGray)
        Dim greenBrush As New SolidBrush(Color.LightGreen)
        Dim pinkBrush As New SolidBrush(Color.Pink)
        Dim CyanBrush As New SolidBrush(Color.Cyan)
        Dim OrangeBrush As New SolidBrush(Color.Orange)
        Dim RedBrush As New SolidBrush(Color.Red)

        Dim str As String
        Dim i As Integer
        Dim SoSize As SizeF
        ' The work bitmap follows the control's current size, and BakpicBmp is stretched over all
        ' of it so every later drawing lands on the background.
        soko = New Bitmap(Me.Width, Me.Height)
        Dim memBmpG As Graphics = Graphics.FromImage(soko)

        memBmpG.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)

        Dim freeSC As New StringFormat
        freeSC.Alignment = StringAlignment.Center
        Dim FarSc As New StringFormat
        FarSc.Alignment = StringAlignment.Far
        memBmpG.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        memBmpG.DrawImage(TraMenuBmp, TraMenuRect)
        memBmpG.DrawImage(TramenuMaruNoBMP, TraMenuRect.X + TraMenuRect.Width, TraMenuRect.Y, _
                          TramenuMaruNoBMP.Width, TramenuMaruNoBMP.Height)
        ' The counter shows the current question as a 1-based number. For example, Tra33qcnt = 0
        ' and Tra33syutudaiMax = 10 draw "1/10". freeSC centres each string on the X coordinate,
        ' not to the right of it.
        memBmpG.DrawString(CStr(Tra33qcnt + 1) + "/" + CStr(Tra33syutudaiMax), fontMS, blackBrush, _
        TraQcntRect(0).X, TraQcntRect(0).Y, freeSC)
        '正解だい
        memBmpG.DrawString(CStr(TraSeikaiInt), fontMS, blackBrush, _
         TraQcntRect(1).X, TraQcntRect(1).Y, freeSC)
        '間違いだい
        memBmpG.DrawString(CStr(TraMatigaiInt), fontMS, blackBrush, _
        TraQcntRect(2).X, TraQcntRect(2).Y, freeSC)
        '現在タイム
        Dim Tempstr As String
        ' The value is divided by 10 and formatted with two integer and two decimal digits, then
        ' split into "MM:SS" form. For example, TraRimtTimeInt = 123 gives 12.3, then "12.30"; Mid
        ' from position 1 gives "12" and Mid from position 4 gives "30", so the screen shows
        ' "12:30".
        Tempstr = String.Format("{0:00.00}", TraRimtTimeInt / 10)
        Dim str1 As String
        str1 = Mid(Tempstr, 1, 2)
        Dim str2 As String
        str2 = Mid(Tempstr, 4, 2)
        ' A value under 100, which is under 10.0 after the division, is drawn in red as a warning;
        ' otherwise it is drawn in dark gray.
        If TraRimtTimeInt < 100 Then
            memBmpG.DrawString(str1 + ":" + str2, fontMS, RedBrush, _
            TraQcntRect(3).X, TraQcntRect(3).Y, freeSC)
        Else
            memBmpG.DrawString(str1 + ":" + str2, fontMS, blackBrush, _
            TraQcntRect(3).X, TraQcntRect(3).Y, freeSC)

        End If
        memBmpG.DrawString(Tra33QLBLstr, fontMS, blackBrush, 32, 90)

        ' Only the first question box is upper-cased. The comparison further down is made against
        ' this upper-case form, so the answer in box 0 must match it.
        TraQBoxStr(0) = UCase(TraQBoxStr(0))

        Dim QbSize As New SizeF
        ' The loop runs over boxes 0 to TraiKeyMax-1. A box's X position is Tra93ZeroRect.X plus
        ' Tra93BoxRect(i).X. Each character is centred horizontally at box width/2 minus text
        ' width/2. For example, a 30 px box holding a 10 px glyph draws it 10 px in from the box
        ' edge.
        For i = 0 To TraiKeyMax - 1
            QbSize = memBmpG.MeasureString(TraQBoxStr(i), fontn2W)
            ' When the answer slot holds "_", the question character is drawn plainly in black,
            ' with no frame and no mark. Spaces are skipped entirely.
            If TraABoxStr(i) = "_" Then
                Select Case TraQBoxStr(i)
                    Case " "
                        Continue For
                    Case ".", "!", "?"
                        QbSize = memBmpG.MeasureString(TraQBoxStr(i), fontn2W)
                        memBmpG.DrawString(TraQBoxStr(i), fontn2W, blackBrush, _
                        Tra93ZeroRect.X + Tra93BoxRect(i).X + CInt(Tra93BoxRect(i).Width / 2 - QbSize.Width / 2), Tra93BoxRect(i).Y)
                        Continue For
                    Case Else
                        QbSize = memBmpG.MeasureString(TraQBoxStr(i), fontn2W)
                        memBmpG.DrawString(TraQBoxStr(i), fontn2W, blackBrush, _
                        Tra93ZeroRect.X + Tra93BoxRect(i).X + CInt(Tra93BoxRect(i).Width / 2 - QbSize.Width / 2), Tra93BoxRect(i).Y)
                End Select
            Else
                ' In every other case, "■" becomes a gray tile with a white border. Spaces are
                ' skipped, punctuation is drawn in red, and any other character gets a light-gray
                ' frame before its answer is checked.
                Select Case TraQBoxStr(i)
                    Case "■"
                        memBmpG.FillRectangle(grayBrush, Tra93ZeroRect.X + Tra93BoxRect(i).X, _
                        Tra93BoxRect(i).Y, Tra93BoxRect(i).Width, Tra93BoxRect(i).Height)
                        memBmpG.DrawRectangle(WhiteLin, Tra93ZeroRect.X + Tra93BoxRect(i).X, _
                        Tra93BoxRect(i).Y, Tra93BoxRect(i).Width, Tra93BoxRect(i).Height)
                    Case " "
                        Continue For
                    Case ".", "!", "?"
                        QbSize = memBmpG.MeasureString(TraQBoxStr(i), fontn2W)
                        memBmpG.DrawString(TraQBoxStr(i), fontn2W, RedBrush, _
                        Tra93ZeroRect.X + Tra93BoxRect(i).X + CInt(Tra93BoxRect(i).Width / 2 - QbSize.Width / 2), Tra93BoxRect(i).Y)
                        Continue For
                    Case Else
                        QbSize = memBmpG.MeasureString(TraQBoxStr(i), fontn2W)
                        memBmpG.DrawRectangle(GrayPen, Tra93ZeroRect.X + Tra93BoxRect(i).X, _
                        Tra93BoxRect(i).Y, Tra93BoxRect(i).Width, Tra93BoxRect(i).Height)
                        ' A match draws the character in black. A mismatch draws it in red and
                        ' adds a red 2 px line along the bottom edge of the box.
                        If TraABoxStr(i) = TraQBoxStr(i) Then
                            memBmpG.DrawString(TraQBoxStr(i), fontn2W, blackBrush, _
                            Tra93ZeroRect.X + Tra93BoxRect(i).X + CInt(Tra93BoxRect(i).Width / 2 - QbSize.Width / 2), Tra93BoxRect(i).Y)
                        Else
                            memBmpG.DrawString(TraQBoxStr(i), fontn2W, RedBrush, _
                                             Tra93ZeroRect.X + Tra93BoxRect(i).X + CInt(Tra93BoxRect(i).Width / 2 - QbSize.Width / 2), Tra93BoxRect(i).Y)
                            memBmpG.DrawLine(RedLin, Tra93ZeroRect.X + Tra93BoxRect(i).X, Tra93BoxRect(i).Y + Tra93BoxRect(i).Height, _
                            Tra93ZeroRect.X + Tra93BoxRect(i).X + Tra93BoxRect(i).Width, Tra93BoxRect(i).Y + Tra93BoxRect(i).Height)
                        End If
                End Select
            End If
        Next


        memBmpG.DrawImage(Tra33QBMP(0), Tra33QRect(0))
        memBmpG.DrawImage(Tra33QBMP(1), Tra33QRect(1))
        memBmpG.DrawImage(Tra33QBMP(2), Tra33QRect(2))
        ' The first line combines TraDB2str for this question, four spaces and Tra33Hstr(1),
        ' measured in the small font. Wider than 480 px, it is drawn from the rectangle's corner
        ' at 80% horizontal scale; for example, 550 px shrinks to 440 px. Otherwise it is drawn
        ' inside Tra33HRect(1).
        SoSize = memBmpG.MeasureString(TraDB2str(Tra33qcnt, 6, 0) + "    " + Tra33Hstr(1), fontSmN2)
        If SoSize.Width > 480 Then
            memBmpG.TranslateTransform(Tra33HRect(1).X, Tra33HRect(1).Y)
            memBmpG.ScaleTransform(0.8, 1)
            memBmpG.DrawString(TraDB2str(Tra33qcnt, 6, 0) + "    " + Tra33Hstr(1), fontSmN2, blackBrush, 0, 0)
            ' ResetTransform must come before any further drawing, otherwise the next hint and the
            ' buttons would also be shifted and squeezed.
            memBmpG.ResetTransform()
        Else
            memBmpG.DrawString(TraDB2str(Tra33qcnt, 6, 0) + "    " + Tra33Hstr(1), fontSmN2, blackBrush, Tra33HRect(1))
        End If
        ' The wider of the two lines decides the squeeze, as in 941.
        SoSize = memBmpG.MeasureString(Tra33Hstr(0) + vbCrLf + Tra33Hstr(2), fontSmN2)
        If SoSize.Width > 480 Then
            memBmpG.TranslateTransform(Tra33HRect(2).X, Tra33HRect(2).Y)
            memBmpG.ScaleTransform(0.8, 1)
            memBmpG.DrawString(Tra33Hstr(0) + vbCrLf + Tra33Hstr(2), fontSmN2, blackBrush, 0, 0)
            memBmpG.ResetTransform()
        Else
            ' Without the squeeze, the two lines are laid out inside Tra33HRect(2), so long text
            ' can wrap or clip at its edges.
            memBmpG.DrawString(Tra33Hstr(0) + vbCrLf + Tra33Hstr(2), fontSmN2, blackBrush, Tra33HRect(2))
        End If


        memBmpG.DrawImage(Tra33ReplayBMP, Tra33ReplayRect)
        ' The retry button appears only while Debug2SW is set.
        If Debug2SW Then memBmpG.DrawImage(Tra35ReTryBmp, Tra35ReTryRect)
        memBmpG.DrawImage(Tra341ReverBMP, Tra341ReverRect)
        memBmpG.DrawImage(Tra93ReIdeomBmp, Tra93ReIdeomRect)
        memBmpG.DrawImage(Tra93seisekiBmp, Tra93seisekiRect)
        ' This branch is for the last question, where Tra33qcnt ≥ Tra33syutudaiMax-1, for example
        ' 9 with a maximum of 10. The next-try slot then shows the mini results image instead. The
        ' next-question button is added unless Tra94endSW is set.
        If Tra33syutudaiMax - 1 <= Tra33qcnt Then
            If Not Tra94endSW Then
                memBmpG.DrawImage(Tra93NextQBmp, Tra93NextQRect)
            End If
            memBmpG.DrawImage(Tra94seiseki_miniBmp, Tra35NextTryRect)
        Else
            memBmpG.DrawImage(Tra35NextTryBmp, Tra35NextTryRect)
        End If

        ' The finished bitmap is copied first, and PaintMenu then draws straight onto e. This
        ' keeps the menu on top of the copied image.
        g.DrawImage(soko, 0, 0, ClientRectangle, GraphicsUnit.Pixel)
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        scrContentsBase.PaintMenu(e, TraIndexStr)
        fontn2W.Dispose()
        fontm.Dispose()
        fontS.Dispose()
        fontL.Dispose()
        fontHS.Dispose()
        fontMS.Dispose()
        fontSmN2.Dispose()
        freeSC.Dispose()
        FarSc.Dispose()
        WhiteLin.Dispose()
        RedLin.Dispose()
        GrayPen.Dispose()
        grayBrush.Dispose()
        greenBrush.Dispose()
        pinkBrush.Dispose()
        CyanBrush.Dispose()
        OrangeBrush.Dispose()
        RedBrush.Dispose()
        NomalPath.Dispose()
        whiteBrush.Dispose()
        blackBrush.Dispose()
        soko.Dispose()
        memBmpG.Dispose()
    End Sub
    ''' <summary>
    ''' Draws a grid of sub-item buttons, three per row, each with a red or white double-circle
    ''' mark. It also draws the navigation buttons, a two-layer meter and the correct and answered
    ''' counters, using the same off-screen bitmap approach.
    ''' </summary>
    Private Sub imagDsp95(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim graphicsObj As Graphics = e.Graphics
        Dim memBmp As Bitmap

        Dim smallFont As New Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim HiraFontS As New Font("MS Pゴシック", PointToPixel(11), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim hiraFont As New Font("MS Pゴシック", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim blackBrush As New SolidBrush(Color.FromArgb(64, 64, 64))
        Dim Sc As Integer
        Dim SizeXNum As Integer 'x座標の番号
        Dim SizeYMax As Integer
        Dim SizeYInt As Integer 'y座標の数
        Dim SizeXInt As Integer 'x座標の数
        memBmp = New Bitmap(Me.Width, Me.Height)
        Dim MemG As Graphics = graphicsObj
        ' The Graphics from e is replaced here by one bound to memBmp, so all drawing up to the
        ' final copy goes to the bitmap.
        MemG = Graphics.FromImage(memBmp)
        MemG.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        Dim freeSC As New StringFormat
        freeSC.Alignment = StringAlignment.Center
        MemG.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)
        MemG.DrawImage(TraMenuBmp, TraMenuRect)
        MemG.DrawImage(TramenuClassBMP, CInt(Me.Width / 2 - TramenuClassBMP.Width / 2), 91, TramenuClassBMP.Width, TramenuClassBMP.Height)
        ' SizeYMax is the index of the last cell to draw. Category 1 draws cells 0 to 13 (14
        ' cells); every other category draws cells 0 to 7 (8 cells). The nested loops allow at
        ' most 15 cells, five rows of three.
        If TraCategoryInt = 1 Then
            SizeYMax = 13
        Else
            SizeYMax = 7
        End If

        Sc = 0
        For SizeYInt = 0 To 4
            For SizeXNum = 0 To 2
                ' Cells fill row by row, so Sc = row × 3 + column.
                MemG.DrawImage(Tra31subBMP(Sc), Tra95subRect(SizeXNum, SizeYInt))
                ' Completion flags are read at Sc+1, so flag 1 belongs to cell 0.
                If TraNijyumaruCompleteSW_BOX(Sc + 1) Then
                    ' Yellow pixels of the mark are made transparent before drawing, so the cell
                    ' image underneath shows through.
                    redNijyumaruBMP.MakeTransparent(Color.Yellow)
                    MemG.DrawImage(redNijyumaruBMP, Tra95subRect(SizeXNum, SizeYInt))
                Else
                    whNijyumaruBMP.MakeTransparent(Color.Yellow)
                    MemG.DrawImage(whNijyumaruBMP, Tra95subRect(SizeXNum, SizeYInt))
                End If
                'REV3表示
                MemG.DrawString(Tra31subStr(Sc), HiraFontS, blackBrush, Tra95subRect(SizeXNum, SizeYInt).X _
                             + Tra95subRect(SizeXNum, SizeYInt).Width / 2, _
                            Tra95subRect(SizeXNum, SizeYInt).Y + Tra95subRect(SizeXNum, SizeYInt).Height / 2, freeSC)
                ' The second label is centred at three fifths of the cell width and 8 px below the
                ' cell top. The first label sits at the cell's centre point.
                MemG.DrawString(Tra31sub2Str(Sc), HiraFontS, blackBrush, Tra95subRect(SizeXNum, SizeYInt).X _
                + Tra95subRect(SizeXNum, SizeYInt).Width / 5 * 3, _
               Tra95subRect(SizeXNum, SizeYInt).Y + 8, freeSC)
                Sc = Sc + 1
                ' Sc is advanced before this test. With SizeYMax = 7, cell 7 is drawn at row 2,
                ' column 1, then Sc becomes 8, which exits the inner loop. The outer test at the
                ' end of that row then exits the outer loop too, so no cell is drawn past the last
                ' index.
                If Sc > SizeYMax Then Exit For
            Next
            If Sc > SizeYMax Then Exit For
        Next

        MemG.DrawImage(Tra35NextTryBmp, Tra35NextTryRect)
        ' The next-question button is drawn only while Tra95playSW is set.
        If Tra95playSW Then MemG.DrawImage(Tra93NextQBmp, Tra93NextQRect)

        MemG.DrawImage(Tra95ToMenuBmp, Tra95ToMenuRect)
        MemG.DrawImage(Tra95ToSelectBmp, Tra95ToSelectRect)
        MemG.DrawImage(Tra95MeterBmp(0), Tra95MeterRect(0))
        ' Blue pixels of the upper meter layer are made transparent, so the lower layer shows
        ' through where the upper one is blue.
        Tra95MeterBmp(1).MakeTransparent(Color.Blue)
        MemG.DrawImage(Tra95MeterBmp(1), Tra95MeterRect(1))
        MemG.DrawImage(Tra33qcntBMP, TraQcntBaseRect)

        MemG.DrawString(CStr(TraSeikaiInt), hiraFont, blackBrush, _
        TraQcntRect(1).X, TraQcntRect(1).Y, freeSC)
        ' Slot 1 shows correct answers and slot 2 shows all answers given. For example, 7 correct
        ' and 3 wrong display "7" and "10".
        MemG.DrawString(CStr(TraSeikaiInt + TraMatigaiInt), hiraFont, blackBrush, _
        TraQcntRect(2).X, TraQcntRect(2).Y, freeSC)


        ' As on the result screen, the bitmap is copied first and the menu is painted over it on
        ' the real surface.
        graphicsObj.DrawImage(memBmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        graphicsObj.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        scrContentsBase.PaintMenu(e, TraIndexStr)

        memBmp.Dispose()
        MemG.Dispose()
        smallFont.Dispose()
        HiraFontS.Dispose()
        hiraFont.Dispose()
        blackBrush.Dispose()
        freeSC.Dispose()
    End Sub
#End Region


End Class
