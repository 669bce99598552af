' Handles pointer-down hit-testing and paints three training screens: a topic-selection grid (91),
' a start screen (92) and a fill-in-the-blank question screen (931). The mouse handler reads the
' shared `pos` and mode fields and only raises the `TraReverOn` or `TraSclBarOn` flags. Each paint
' routine builds the whole frame in an off-screen bitmap the size of the control, layering images
' and text over `BakpicBmp`. It then copies the client area onto the paint surface and finally
' calls `scrContentsBase.PaintMenu`, so the menu is drawn over the composed frame. All layout
' rectangles, bitmaps, strings and switches are class fields set outside these routines.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl
    '-----------------------------------------------------------------
    'タイマー同期用

    '-----------------------------------------------------------------
    'TraQa共通パラメータ

    '-----------------------------------------------------------------

    '-----------------------------------------------------------------
    '317 画面遷移仕様

    '-----------------------------------------------------------------
    'Tra33紙芝居系パラメータ

    '-----------------------------------------------------------------
    'Tra93テキスト穴埋め用パラメータ

    '-----------------------------------------------------------------

    '-----------------------------------------------------------------

    Private Sub inSwichTra90_MouseDown()
        ' Only the mode codes listed here respond to a press; for any other `TraMode` the press
        ' changes nothing.
        Select Case TraMode
            Case "93", "931", "932", "94"
                ' Hit test with inclusive edges on both axes: a rectangle with X=10 and Width=40
                ' accepts pos.X from 10 through 50. `pos` must be in the same coordinates as the
                ' rectangle.
                If pos.Y >= Tra341ReverRect.Y AndAlso pos.Y <= (Tra341ReverRect.Y + Tra341ReverRect.Height) Then
                    If pos.X >= Tra341ReverRect.X AndAlso pos.X <= (Tra341ReverRect.X + Tra341ReverRect.Width) Then
                        ' Only raises the flag; nothing in this handler ever lowers it.
                        If TraReverOn = False Then
                            TraReverOn = True
                        End If
                    End If
                End If
            ' Mode 96 checks the same reverse button and also lets the press grab the scroll bar.
            Case "96"
                If pos.Y >= Tra341ReverRect.Y AndAlso pos.Y <= (Tra341ReverRect.Y + Tra341ReverRect.Height) Then
                    If pos.X >= Tra341ReverRect.X AndAlso pos.X <= (Tra341ReverRect.X + Tra341ReverRect.Width) Then
                        If TraReverOn = False Then
                            TraReverOn = True
                        End If
                    End If
                End If
                ' The scroll-bar test runs only while no grab is in progress, so a press that is
                ' already dragging is not re-evaluated.
                If TraSclBarOn = False Then
                    If pos.Y >= TraSclBarRect.Y AndAlso pos.Y <= (TraSclBarRect.Y + TraSclBarRect.Height) Then
                        If pos.X >= TraSclBarRect.X AndAlso pos.X <= (TraSclBarRect.X + TraSclBarRect.Width) Then
                            TraSclBarOn = True
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Draws the topic-selection screen: a grid of sub-topic tiles, each with a completion marker
    ''' and a label, plus list images, two category marks and the navigation image.
    ''' </summary>
    Private Sub imagDsp91(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As System.Drawing.Graphics = e.Graphics
        Dim GBoxg As System.Drawing.Graphics
        Dim SmallFont As Font = New System.Drawing.Font("MS Pゴシック", PointToPixel(9), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim bigFont As Font = New System.Drawing.Font("MS Pゴシック", PointToPixel(11), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim bidbigFont As Font = New System.Drawing.Font("MS Pゴシック", PointToPixel(20), FontStyle.Bold, GraphicsUnit.Pixel)

        Dim Pen01 As New System.Drawing.Pen(Color.Black)

        Dim fBrush As System.Drawing.Brush = New System.Drawing.SolidBrush(Color.White)
        Dim bBrush As System.Drawing.Brush = New System.Drawing.SolidBrush(Color.FromArgb(64, 64, 64)) 'グレー
        Dim nbBrush As System.Drawing.Brush = New System.Drawing.SolidBrush(Color.LightGray)
        Dim nrBrush As System.Drawing.Brush = New System.Drawing.SolidBrush(Color.LightGreen)

        ' The bitmap covers the whole control, borders included; only the client-area part is
        ' copied out at the end.
        Dim bit As Bitmap = New Bitmap(Me.Width, Me.Height)

        GBoxg = System.Drawing.Graphics.FromImage(bit)
        GBoxg.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        GBoxg.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)

        '文字列の表示される矩形の向きに関するもの
        Dim CsFmt As New StringFormat
        CsFmt.Alignment = StringAlignment.Center
        Dim LcFmt As New StringFormat
        LcFmt.Alignment = StringAlignment.Far

        Dim i As Integer
        Dim stp As Integer
        ' The tile count depends on the category: category 1 gives stp 13, which draws tiles 0
        ' through 13 (14 tiles); any other category draws tiles 0 through 7 (8 tiles).
        ' `Tra31subBMP`, `Tra31subRect` and `Tra31subStr` must hold at least that many entries.
        If TraCategoryInt = 1 Then
            stp = 13
        Else
            stp = 7
        End If
        For i = 0 To stp
            GBoxg.DrawImage(Tra31subBMP(i), Tra31subRect(i))
            ' The completion array is one-based, so tile 0 reads entry 1 and tile 13 reads entry
            ' 14.
            If TraNijyumaruCompleteSW_BOX(i + 1) Then
                ' `MakeTransparent` changes the shared bitmap in place, turning its yellow pixels
                ' clear. It repeats on every tile, so the overlay lets the tile image show
                ' through.
                redNijyumaruBMP.MakeTransparent(Color.Yellow) ' 透明色に指定する色
                GBoxg.DrawImage(redNijyumaruBMP, Tra31subRect(i))
            Else
                whNijyumaruBMP.MakeTransparent(Color.Yellow) ' 透明色に指定する色
                GBoxg.DrawImage(whNijyumaruBMP, Tra31subRect(i))

            End If


            ' With `CsFmt`, the point is the horizontal center of the text. For a tile at X=100
            ' with Width=80, the label centers on x=140. The Y value is the top of the text,
            ' placed at the tile's vertical midpoint.
            GBoxg.DrawString(Tra31subStr(i), bigFont, bBrush, Tra31subRect(i).X + Tra31subRect(i).Width / 2, Tra31subRect(i).Y + Tra31subRect(i).Height / 2, CsFmt)
        Next

        For i = 0 To 4
            GBoxg.DrawImage(Tra31ListBmp(i), Tra31ListRect(i))
        Next
        ' Only entries 1 and 2 get a mark; each shows the "on" image when that category is
        ' complete and the "off" image when it is not.
        For i = 1 To 2
            If TraCategoryCompleteSW_BOX(i) Then
                Dim MarkBMP As Bitmap = My.Resources._3_1_sakura_on
                MarkBMP.MakeTransparent(Color.Yellow) ' 透明色に指定する色
                GBoxg.DrawImage(MarkBMP, Tra31ListMarkRect(i))
                ' The resource bitmap is used once for this draw and released at once.
                MarkBMP.Dispose()
            Else
                Dim MarkBMP As Bitmap = My.Resources._3_1_sakura_off
                MarkBMP.MakeTransparent(Color.Yellow) ' 透明色に指定する色
                GBoxg.DrawImage(MarkBMP, Tra31ListMarkRect(i))
                MarkBMP.Dispose()
            End If
        Next

        GBoxg.DrawImage(TraNaviBMP, TraNaviRect)

        ' Copies the `ClientRectangle` region of the off-screen bitmap to the top-left of the
        ' paint surface in one step, so partial layers never reach the screen.
        g.DrawImage(bit, 0, 0, ClientRectangle, GraphicsUnit.Pixel)
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        ' Runs after the copy so the menu is painted directly on top of the finished frame.
        scrContentsBase.PaintMenu(e, TraIndexStr)
        SmallFont.Dispose()
        bigFont.Dispose()
        bidbigFont.Dispose()
        CsFmt.Dispose()
        LcFmt.Dispose()
        Pen01.Dispose()
        fBrush.Dispose()
        bBrush.Dispose()
        nbBrush.Dispose()
        nrBrush.Dispose()
        bit.Dispose()
        GBoxg.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the start screen: background, start images, navigation, and the menu image followed by
    ''' its number badge.
    ''' </summary>
    Private Sub imagDsp92(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As System.Drawing.Graphics
        Dim GBoxg As System.Drawing.Graphics
        Dim bigFont As Font = New System.Drawing.Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim fBrush As System.Drawing.Brush = New System.Drawing.SolidBrush(Color.Black)

        g = e.Graphics
        Dim bit As Bitmap = New Bitmap(Me.Width, Me.Height)

        GBoxg = System.Drawing.Graphics.FromImage(bit)
        GBoxg.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        GBoxg.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)
        GBoxg.DrawImage(Tra322StartBMP, Tra322StartRect)

        GBoxg.DrawImage(Tra32StartMBMP, Tra32StartMRect)
        GBoxg.DrawImage(Tra32StartFBMP, Tra32StartFRect)
        GBoxg.DrawImage(TraNaviBMP, TraNaviRect)

        GBoxg.DrawImage(TraMenuBmp, TraMenuRect)
        ' The badge sits immediately right of the menu image and one pixel above its top edge; the
        ' 931 screen places the same badge level with the top.
        GBoxg.DrawImage(TramenuMaruNoBMP, TraMenuRect.X + TraMenuRect.Width, TraMenuRect.Y - 1, TramenuMaruNoBMP.Width, TramenuMaruNoBMP.Height)

        g.DrawImage(bit, 0, 0, ClientRectangle, GraphicsUnit.Pixel)
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        scrContentsBase.PaintMenu(e, TraIndexStr)
        bigFont.Dispose()
        fBrush.Dispose()
        bit.Dispose()
        GBoxg.Dispose()
    End Sub

    ''' <summary>
    ''' Draws one fill-in-the-blank question: header counters and time, leading text, one box per
    ''' key, trailing text, hint lines, buttons, and a centered result mark once an answer is
    ''' judged.
    ''' </summary>
    Private Sub imagDsp931(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As System.Drawing.Graphics = e.Graphics
        Dim GBoxg As System.Drawing.Graphics

        Dim bigFont As Font = New System.Drawing.Font("Times New Roman", PointToPixel(44), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim MarubigFont As Font = New System.Drawing.Font("Times New Roman", PointToPixel(40), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim LitFont As Font = New System.Drawing.Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim NormFont As Font = New System.Drawing.Font("Times New Roman", PointToPixel(16), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim UnderLineNormFont As Font = New System.Drawing.Font("Times New Roman", PointToPixel(16), FontStyle.Underline, GraphicsUnit.Pixel)

        Dim qFont As Font = New System.Drawing.Font("MS Pゴシック", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim qsmlFont As Font = New System.Drawing.Font("Times New Roman", PointToPixel(11), FontStyle.Regular, GraphicsUnit.Pixel)

        Dim Pen01 As New System.Drawing.Pen(Color.Black)
        Dim PenWH As New System.Drawing.Pen(Color.White)
        Dim PenGray As New System.Drawing.Pen(Color.LightGray)
        Dim PenRect As New System.Drawing.Pen(Color.SteelBlue)


        Dim fBrush As System.Drawing.Brush = New System.Drawing.SolidBrush(Color.White)
        Dim bBrush As System.Drawing.Brush = New System.Drawing.SolidBrush(Color.FromArgb(64, 64, 64)) 'グレー
        Dim nbBrush As System.Drawing.Brush = New System.Drawing.SolidBrush(Color.Gray)
        Dim nrBrush As System.Drawing.Brush = New System.Drawing.SolidBrush(Color.LightGreen)

        Dim rbBrush As System.Drawing.Brush = New System.Drawing.SolidBrush(Color.SteelBlue)
        Dim pinkBrush As System.Drawing.Brush = New System.Drawing.SolidBrush(Color.Pink)
        Dim aquaBrush As System.Drawing.Brush = New System.Drawing.SolidBrush(Color.Cyan)

        Dim ROrangeBrush As System.Drawing.Brush = New System.Drawing.SolidBrush(Color.Orange)
        Dim rgBrush As System.Drawing.Brush = New System.Drawing.SolidBrush(Color.Red)

        Dim bit As Bitmap = New Bitmap(Me.Width, Me.Height)

        GBoxg = System.Drawing.Graphics.FromImage(bit)
        GBoxg.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)

        '文字列の表示される矩形の向きに関するもの
        Dim CsFmt As New StringFormat
        CsFmt.Alignment = StringAlignment.Center
        Dim LcFmt As New StringFormat
        LcFmt.Alignment = StringAlignment.Far

        GBoxg.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        GBoxg.DrawImage(TraMenuBmp, TraMenuRect)
        GBoxg.DrawImage(TramenuMaruNoBMP, TraMenuRect.X + TraMenuRect.Width, TraMenuRect.Y, TramenuMaruNoBMP.Width, TramenuMaruNoBMP.Height)

        ' `Tra33qcnt` is zero-based, so the first question shows as "1/" followed by the total.
        GBoxg.DrawString((Tra33qcnt + 1) & "/" & Tra33syutudaiMax, qFont, bBrush, TraQcntRect(0).X, TraQcntRect(0).Y, CsFmt)

        GBoxg.DrawString(TraSeikaiInt, qFont, bBrush, TraQcntRect(1).X, TraQcntRect(1).Y, CsFmt)
        GBoxg.DrawString(TraMatigaiInt, qFont, bBrush, TraQcntRect(2).X, TraQcntRect(2).Y, CsFmt)

        Dim Timestr As String
        Dim mstr As String
        Dim sstr As String

        ' `TraRimtTimeInt` counts tenths. For 253, dividing by 10 gives 25.3, formatted as
        ' "25.30"; characters 1–2 give "25" and characters 4–5 give "30", so the display reads
        ' "25:30". The split assumes a two-digit whole part, which holds for values 0 through 999.
        Timestr = String.Format("{0:00.00}", (TraRimtTimeInt / 10))
        mstr = Mid(Timestr, 1, 2)
        sstr = Mid(Timestr, 4, 2)

        ' Below 100 tenths, that is under 10.0, the time is drawn in red instead of dark gray.
        If TraRimtTimeInt < 100 Then
            GBoxg.DrawString(mstr & ":" & sstr, qFont, rgBrush, TraQcntRect(3).X, TraQcntRect(3).Y, CsFmt)
        Else
            GBoxg.DrawString(mstr & ":" & sstr, qFont, bBrush, TraQcntRect(3).X, TraQcntRect(3).Y, CsFmt)
        End If

        GBoxg.DrawString(Tra33QLBLstr, qFont, bBrush, 32, 90)

        GBoxg.DrawString(Tra33Qstr(0), NormFont, bBrush, Tra93ZeroRect.X, Tra33MusikuiRect.Y)


        Dim SBox As System.Drawing.SizeF
        SBox = New SizeF

        ' With no leading text the first box starts the sentence, so its letter is shown in upper
        ' case.
        If Tra33Qstr(0) = "" Then Tra93BoxStr(0) = UCase(Tra93BoxStr(0))

        ' Each box's X is an offset from the right edge of `Tra93ZeroRect`. The active box
        ' (`TraiKeyPos`) uses blue fill or underlined text with a blue frame; other boxes use gray
        ' fill or plain text with a light-gray frame.
        For i As Integer = 0 To TraiKeyMax - 1
            If TraiKeyPos = i Then
                Select Case Tra93BoxStr(i)
                    ' "■" marks a box still to be filled: a solid block with a white outline.
                    Case "■"
                        GBoxg.FillRectangle(rbBrush, Tra93ZeroRect.X + Tra93ZeroRect.Width + Tra93BoxRect(i).X, Tra93BoxRect(i).Y, Tra93BoxRect(i).Width, Tra93BoxRect(i).Height)
                        GBoxg.DrawRectangle(PenWH, Tra93ZeroRect.X + Tra93ZeroRect.Width + Tra93BoxRect(i).X, Tra93BoxRect(i).Y, Tra93BoxRect(i).Width, Tra93BoxRect(i).Height)
                    ' A space draws nothing, neither frame nor fill.
                    Case " "

                    Case Else
                        ' The letter's width is measured with the regular font and centered in the
                        ' box. For a 20-pixel box and a 9-pixel letter, the offset is CInt(10 −
                        ' 4.5); 5.5 rounds to the even integer 6.
                        SBox = GBoxg.MeasureString(Tra93BoxStr(i), NormFont)
                        GBoxg.DrawString(Tra93BoxStr(i), UnderLineNormFont, rgBrush, Tra93ZeroRect.X + Tra93ZeroRect.Width + Tra93BoxRect(i).X + CInt(((Tra93BoxRect(i).Width / 2) - (SBox.Width / 2))), Tra33MusikuiRect.Y)

                        GBoxg.DrawRectangle(PenRect, Tra93ZeroRect.X + Tra93ZeroRect.Width + Tra93BoxRect(i).X, Tra93BoxRect(i).Y, Tra93BoxRect(i).Width, Tra93BoxRect(i).Height)
                End Select
            Else
                Select Case Tra93BoxStr(i)
                    Case "■"
                        GBoxg.FillRectangle(nbBrush, Tra93ZeroRect.X + Tra93ZeroRect.Width + Tra93BoxRect(i).X, Tra93BoxRect(i).Y, Tra93BoxRect(i).Width, Tra93BoxRect(i).Height)
                        GBoxg.DrawRectangle(PenWH, Tra93ZeroRect.X + Tra93ZeroRect.Width + Tra93BoxRect(i).X, Tra93BoxRect(i).Y, Tra93BoxRect(i).Width, Tra93BoxRect(i).Height)
                    Case " "

                    Case Else
                        SBox = GBoxg.MeasureString(Tra93BoxStr(i), NormFont)
                        GBoxg.DrawString(Tra93BoxStr(i), NormFont, rgBrush, Tra93ZeroRect.X + Tra93ZeroRect.Width + Tra93BoxRect(i).X + CInt(((Tra93BoxRect(i).Width / 2) - (SBox.Width / 2))), Tra33MusikuiRect.Y)

                        GBoxg.DrawRectangle(PenGray, Tra93ZeroRect.X + Tra93ZeroRect.Width + Tra93BoxRect(i).X, Tra93BoxRect(i).Y, Tra93BoxRect(i).Width, Tra93BoxRect(i).Height)
                End Select
            End If
        Next

        Dim TewOwariStartX As Integer
        ' The trailing text begins at entry `TraiKeyMax` of `Tra93BoxRect`, one past the last
        ' drawn box, so the array needs `TraiKeyMax` + 1 entries.
        TewOwariStartX = Tra93ZeroRect.X + (Tra93ZeroRect.Width + Tra93BoxRect(TraiKeyMax).X)
        ' When the line-break switch is on, the trailing text moves to the next line at the left
        ' margin, one row height below.
        If Tra93kaigyoSW = False Then
            GBoxg.DrawString(Tra33Qstr(2), NormFont, bBrush, TewOwariStartX, Tra33MusikuiRect.Y)
        Else
            GBoxg.DrawString(Tra33Qstr(2), NormFont, bBrush, Tra93ZeroRect.X, Tra33MusikuiRect.Y + Tra33MusikuiRect.Height)
        End If

        GBoxg.DrawImage(Tra33QBMP(0), Tra33QRect(0))
        GBoxg.DrawImage(Tra33QBMP(1), Tra33QRect(1))
        ' The first hint appears only when enabled; otherwise the debug switch shows the expected
        ' answer in blue at the same place.
        If Tra93HintSW(1) Then
            GBoxg.DrawString(Tra33Hstr(1), qsmlFont, bBrush, Tra33HRect(1).X, Tra33HRect(1).Y + 4)
        ElseIf DebugSW = True Then
            GBoxg.DrawString(Tra93Astr, qsmlFont, Brushes.Blue, Tra33HRect(1).X, Tra33HRect(1).Y + 4)
        End If
        GBoxg.DrawImage(Tra33QBMP(2), Tra33QRect(2))

        If Tra93HintSW(2) Then

            SBox = GBoxg.MeasureString(Tra33Hstr(2), qsmlFont)
            ' Hints wider than 480 pixels are squeezed horizontally to 80%, so a 560-pixel line is
            ' drawn 448 pixels wide. The transform is moved to the hint's position so drawing at
            ' 0,0 lands there.
            If SBox.Width > 480 Then
                GBoxg.TranslateTransform(Tra33HRect(2).X, Tra33HRect(2).Y + 4)
                GBoxg.ScaleTransform(0.8, 1)
                GBoxg.DrawString(Tra33Hstr(2), qsmlFont, bBrush, 0, 0)
                ' Clears the translate and scale so every later draw uses normal coordinates
                ' again.
                GBoxg.ResetTransform()
            Else
                GBoxg.DrawString(Tra33Hstr(2), qsmlFont, bBrush, Tra33HRect(2).X, Tra33HRect(2).Y + 4)
            End If
        End If

        GBoxg.DrawImage(Tra33ReplayBMP, Tra33ReplayRect)
        If Debug2SW Then
            GBoxg.DrawImage(Tra35ReTryBmp, Tra35ReTryRect)
        End If
        ' The next-question button is hidden once the end switch is set.
        If Tra94endSW = False Then
            GBoxg.DrawImage(Tra35NextTryBmp, Tra35NextTryRect)
        End If

        GBoxg.DrawImage(Tra341ReverBMP, Tra341ReverRect)
        GBoxg.DrawImage(TraNaviBMP, TraNaviRect)

        ' After judging, a circle or cross bitmap is centered on the control: for a width of 800
        ' and a 200-pixel image, x = CInt(400 − 100) = 300. Any other value in `TraQaBox(0)` draws
        ' no mark.
        If TraQaSW(0) Then
            Select Case TraQaBox(0)
                Case "○"


                    MaruBmp.MakeTransparent(Color.Yellow)
                    GBoxg.DrawImage(MaruBmp, CInt(Me.Width / 2 - MaruBmp.Width / 2), CInt(Me.Height / 2 - MaruBmp.Height / 2), MaruBmp.Width, MaruBmp.Height)

                Case "×"


                    BatuBmp.MakeTransparent(Color.Yellow)
                    GBoxg.DrawImage(BatuBmp, CInt(Me.Width / 2 - BatuBmp.Width / 2), CInt(Me.Height / 2 - BatuBmp.Height / 2), BatuBmp.Width, BatuBmp.Height)
            End Select
        End If

        ' Same finish as the other screens: copy the client area, then paint the menu over it.
        g.DrawImage(bit, 0, 0, ClientRectangle, GraphicsUnit.Pixel)
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        scrContentsBase.PaintMenu(e, TraIndexStr)

        bigFont.Dispose()
        MarubigFont.Dispose()
        LitFont.Dispose()
        NormFont.Dispose()
        UnderLineNormFont.Dispose()
        qFont.Dispose()
        qsmlFont.Dispose()
        CsFmt.Dispose()
        LcFmt.Dispose()
        Pen01.Dispose()
        PenWH.Dispose()
        PenGray.Dispose()
        PenRect.Dispose()
        fBrush.Dispose()
        bBrush.Dispose()
        nbBrush.Dispose()
        nrBrush.Dispose()
        rbBrush.Dispose()
        pinkBrush.Dispose()
        aquaBrush.Dispose()
        ROrangeBrush.Dispose()
        rgBrush.Dispose()
        bit.Dispose()
        GBoxg.Dispose()
    End Sub

End Class
