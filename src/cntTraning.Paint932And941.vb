' Paints two screens of a fill-in-the-letters training control: a play screen and a results
' screen. Each method composes one frame in an off-screen bitmap and copies it onto the paint
' surface in a single call. Both read the control's shared state: question counters, remaining
' time, per-slot letter arrays, hint switches, and bitmaps with their rectangles. The only state
' they change is the case of the first slot string and the transparency of the mark bitmaps. Each
' creates its fonts, pens, brushes and string formats per call and disposes them before returning.
' Each then lets scrContentsBase.PaintMenu draw over the copied frame.
Imports System.Drawing.Text

Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    ' 再生モード
    '----------------------------------------------------------------------------------------
    Private Sub imagDsp932(ByVal e As PaintEventArgs)
        ' Play screen: draws the progress counters, the timer, the row of letter slots with the
        ' cursor slot highlighted, the hint texts, the buttons and, once an answer is judged, a
        ' centred mark.
        Dim g As Graphics = e.Graphics

        ' Sizes go through PointToPixel because every font here is built with GraphicsUnit.Pixel.
        Dim Q1stmyfont As Font = New Font("Times New Roman", PointToPixel(44), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Dim Q2stmyfont As Font = New Font("Times New Roman", PointToPixel(40), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Dim ksmallmyfont As Font = New Font("MS Pゴシック", PointToPixel(9), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Dim sss As Font = New Font("Times New Roman", PointToPixel(16), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Dim Key1stmyfont As Font = New Font("Times New Roman", PointToPixel(16), System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Pixel)
        Dim Ans1stmyfont As Font = New Font("MS Pゴシック", PointToPixel(12), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Dim smallmyfont As Font = New Font("Times New Roman", PointToPixel(11), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)

        Dim myPen As Pen = New Pen(Color.Black)
        Dim whitePen As Pen = New Pen(Color.White)
        Dim lgrayPen As Pen = New Pen(Color.LightGray)
        Dim steelbluePen As Pen = New Pen(Color.SteelBlue)
        ' 色調整
        Dim whiteBrush As SolidBrush = New SolidBrush(Color.White)
        Dim blackBrush As SolidBrush = New SolidBrush(System.Drawing.Color.FromArgb(64, 64, 64))
        Dim graBrush As SolidBrush = New SolidBrush(Color.Gray)
        Dim greenBrush As SolidBrush = New SolidBrush(Color.LightGreen)
        Dim steelblueBrush As SolidBrush = New SolidBrush(Color.SteelBlue)
        Dim pinkBrush As SolidBrush = New SolidBrush(Color.Pink)
        Dim skyblue2Brush As SolidBrush = New SolidBrush(Color.Cyan)
        Dim orangeBrush As SolidBrush = New SolidBrush(Color.Orange)
        Dim redBrush As SolidBrush = New SolidBrush(Color.Red)

        ' The frame is built in a bitmap the size of the control and only copied to the screen at
        ' the end, so partial drawing is never shown.
        Dim bmp As Bitmap = New Bitmap(Width, Height) 'サイズを指定
        Dim g2 As Graphics = Graphics.FromImage(bmp)
        g2.DrawImage(BakpicBmp, 0, 0, Width, Height)
        Dim sf As StringFormat = New StringFormat()
        sf.Alignment = StringAlignment.Center
        Dim sf2 As StringFormat = New StringFormat()
        sf2.Alignment = StringAlignment.Far
        g2.TextRenderingHint = TextRenderingHint.AntiAlias
        g2.DrawImage(TraMenuBmp, TraMenuRect)
        ' The numbered marker image sits directly right of the menu image, at the menu's right
        ' edge and the same top.
        g2.DrawImage(TramenuMaruNoBMP, TraMenuRect.X + TraMenuRect.Width, TraMenuRect.Y, TramenuMaruNoBMP.Width, TramenuMaruNoBMP.Height)
        '回答進捗：正解、間違いカウンタ
        g2.DrawString((Tra33qcnt + 1) & "/" & Tra33syutudaiMax, Ans1stmyfont, blackBrush, TraQcntRect(0).X, TraQcntRect(0).Y, sf)
        ' All counter texts use sf, so the X of each TraQcntRect entry is the horizontal centre of
        ' the text, not its left edge.
        g2.DrawString(TraSeikaiInt, Ans1stmyfont, blackBrush, TraQcntRect(1).X, TraQcntRect(1).Y, sf)
        g2.DrawString(TraMatigaiInt, Ans1stmyfont, blackBrush, TraQcntRect(2).X, TraQcntRect(2).Y, sf)
        ' TraRimtTimeInt is divided by 10 and formatted with at least two integer digits and two
        ' decimals; characters 1-2 and 4-5 are then taken around the separator, e.g. 345 gives
        ' 34.5, "34.50", shown as "34:50".
        Dim strhyouji As String = String.Format("{0:00.00}", TraRimtTimeInt / 10)
        Dim mm As String = Mid(strhyouji, 1, 2)
        Dim ss As String = Mid(strhyouji, 4, 2)

        ' Below 100 (under 10.0 after the division) the timer turns red; e.g. 99 gives "09.90" and
        ' shows "09:90" in red.
        If TraRimtTimeInt < 100 Then
            g2.DrawString(mm & ":" & ss, Ans1stmyfont, redBrush, TraQcntRect(3).X, TraQcntRect(3).Y, sf)
        Else
            g2.DrawString(mm & ":" & ss, Ans1stmyfont, blackBrush, TraQcntRect(3).X, TraQcntRect(3).Y, sf)
        End If
        ' The question label is drawn at a fixed position rather than at a stored rectangle.
        g2.DrawString(Tra33QLBLstr, Ans1stmyfont, blackBrush, 32, 90)

        'キーボードのテキストの大文字変換(処理遅い）
        TraQBoxStr(0) = UCase(TraQBoxStr(0))
        'キーボードの描写
        Dim Qpointer As Integer
        ' msize centres text in a slot: X = Tra93ZeroRect.X + slot X + (slot width − text width) /
        ' 2, e.g. a slot 30 px wide and text 10 px wide puts the text 10 px in.
        Dim msize As SizeF
        msize = New SizeF()
        ' Slots 0 to TraiKeyMax − 1 are drawn from TraQBoxStr, with TraABoxStr holding the
        ' expected letter. A "_" in TraABoxStr makes the slot plain text with no box, frame or
        ' cursor highlight, and a space in TraQBoxStr draws nothing.
        For Qpointer = 0 To TraiKeyMax - 1
            msize = g2.MeasureString(TraQBoxStr(Qpointer), sss)
            If TraABoxStr(Qpointer) = "_" Then '語尾にスペースがある場合の下線
                Select Case TraQBoxStr(Qpointer)
                    Case " "
                    Case Else
                        msize = g2.MeasureString(TraQBoxStr(Qpointer), sss)
                        g2.DrawString(TraQBoxStr(Qpointer), sss, blackBrush, Tra93ZeroRect.X + Tra93BoxRect(Qpointer).X + CInt(Tra93BoxRect(Qpointer).Width / 2 - msize.Width / 2), Tra93BoxRect(Qpointer).Y)
                End Select
            Else
                Select Case TraQBoxStr(Qpointer)
                    Case "■" 'スペースの場合、空のボックスを表示
                        '枠の中を塗りつぶし
                        If TraiKeyPos = Qpointer Then
                            ' A "■" slot is painted as a solid box, steel blue when TraiKeyPos
                            ' points at it and gray otherwise, then outlined in white.
                            g2.FillRectangle(steelblueBrush, Tra93ZeroRect.X + Tra93BoxRect(Qpointer).X, Tra93BoxRect(Qpointer).Y, Tra93BoxRect(Qpointer).Width, Tra93BoxRect(Qpointer).Height)
                        Else
                            g2.FillRectangle(graBrush, Tra93ZeroRect.X + Tra93BoxRect(Qpointer).X, Tra93BoxRect(Qpointer).Y, Tra93BoxRect(Qpointer).Width, Tra93BoxRect(Qpointer).Height)
                        End If
                        '枠を白でなぞる
                        g2.DrawRectangle(whitePen, Tra93ZeroRect.X + Tra93BoxRect(Qpointer).X, Tra93BoxRect(Qpointer).Y, Tra93BoxRect(Qpointer).Width, Tra93BoxRect(Qpointer).Height)
                        'デバッグ時は解答文字を描写する
                        If DebugSW = True Then
                            ' With DebugSW on, the expected letter appears in blue inside the box;
                            ' it is centred with msize, which here was measured from "■", not from
                            ' the letter.
                            g2.DrawString(TraABoxStr(Qpointer), sss, Brushes.Blue, Tra93ZeroRect.X + Tra93BoxRect(Qpointer).X + CInt(Tra93BoxRect(Qpointer).Width / 2 - msize.Width / 2), Tra93BoxRect(Qpointer).Y)
                        End If
                    Case " " '何もしない
                    Case Else
                        'フォントから文字の長さを取得
                        msize = g2.MeasureString(TraQBoxStr(Qpointer), sss)
                        ' A slot holding a letter draws it in red. The cursor slot uses the
                        ' underlined font and a steel-blue frame; the others use the plain font
                        ' and a light-gray frame. Both are centred with the width measured in sss.
                        If TraiKeyPos = Qpointer Then '下線
                            g2.DrawString(TraQBoxStr(Qpointer), Key1stmyfont, redBrush, Tra93ZeroRect.X + Tra93BoxRect(Qpointer).X + CInt(Tra93BoxRect(Qpointer).Width / 2 - msize.Width / 2), Tra93BoxRect(Qpointer).Y)
                            g2.DrawRectangle(steelbluePen, Tra93ZeroRect.X + Tra93BoxRect(Qpointer).X, Tra93BoxRect(Qpointer).Y, Tra93BoxRect(Qpointer).Width, Tra93BoxRect(Qpointer).Height)
                        Else
                            g2.DrawString(TraQBoxStr(Qpointer), sss, redBrush, Tra93ZeroRect.X + Tra93BoxRect(Qpointer).X + CInt(Tra93BoxRect(Qpointer).Width / 2 - msize.Width / 2), Tra93BoxRect(Qpointer).Y)
                            g2.DrawRectangle(lgrayPen, Tra93ZeroRect.X + Tra93BoxRect(Qpointer).X, Tra93BoxRect(Qpointer).Y, Tra93BoxRect(Qpointer).Width, Tra93BoxRect(Qpointer).Height)
                        End If
                End Select
            End If
        Next Qpointer


        '問題
        g2.DrawImage(Tra33QBMP(0), Tra33QRect(0))
        'ここは日本語訳と解説になる
        g2.DrawImage(Tra33QBMP(1), Tra33QRect(1))
        ' Each hint text appears only while its Tra93HintSW flag is set and is drawn 4 px below
        ' the top of its hint rectangle.
        If Tra93HintSW(1) = True Then g2.DrawString(Tra33Hstr(1), smallmyfont, blackBrush, Tra33HRect(1).X, Tra33HRect(1).Y + 4)
        g2.DrawImage(Tra33QBMP(2), Tra33QRect(2))
        If Tra93HintSW(2) = True Then '語数を表示
            msize = g2.MeasureString(Tra33Hstr(2), smallmyfont)
            ' A hint wider than 480 px is drawn in a coordinate system moved to the hint's corner
            ' and squeezed to 0.8 horizontally, so a 600 px line comes out 480 px wide.
            If msize.Width > 480 Then
                g2.TranslateTransform(Tra33HRect(2).X, Tra33HRect(2).Y + 4)
                g2.ScaleTransform(0.8, 1)    '文字を横方向へ 0.8倍に縮小
                g2.DrawString(Tra33Hstr(2), smallmyfont, blackBrush, 0, 0)
                ' ResetTransform must follow, or every later drawing in this frame would also be
                ' shifted and squeezed.
                g2.ResetTransform()
            Else
                g2.DrawString(Tra33Hstr(2), smallmyfont, blackBrush, Tra33HRect(2).X, Tra33HRect(2).Y + 4)
            End If
        End If
        '再生ボタン描写
        g2.DrawImage(Tra33ReplayBMP, Tra33ReplayRect)
        '問い戻しボタン
        If Debug2SW Then
            g2.DrawImage(Tra35ReTryBmp, Tra35ReTryRect)
        End If
        '次の問題へ、または成績表へ
        If Tra94endSW = False Then g2.DrawImage(Tra35NextTryBmp, Tra35NextTryRect)
        '解説（再生）ボタン
        g2.DrawImage(Tra341ReverBMP, Tra341ReverRect)
        '各ページにナビゲーションボタン
        g2.DrawImage(TraNaviBMP, TraNaviRect)

        ' Once TraQaSW(0) is set, TraQaBox(0) selects the judgement mark: "○" or "×" draws its
        ' bitmap centred on the control, and any other value draws nothing.
        If TraQaSW(0) = True Then
            Select Case TraQaBox(0)
                Case "○"
                    'マル画像の透過処理
                    MaruBmp.MakeTransparent(Color.Yellow)
                    ' The MakeTransparent call above changes MaruBmp itself on each such paint,
                    ' turning its yellow pixels transparent. Centring uses half sizes, e.g. an 800
                    ' px wide control and a 200 px wide image put the image at X 300.
                    g2.DrawImage(MaruBmp, CInt(Me.Width / 2 - MaruBmp.Width / 2), CInt(Me.Height / 2 - MaruBmp.Height / 2), MaruBmp.Width, MaruBmp.Height)
                Case "×"
                    'バツ画像の透過処理
                    BatuBmp.MakeTransparent(Color.Yellow)
                    g2.DrawImage(BatuBmp, CInt(Me.Width / 2 - BatuBmp.Width / 2), CInt(Me.Height / 2 - BatuBmp.Height / 2), BatuBmp.Width, BatuBmp.Height)
            End Select
        End If

        ' The source rectangle is the client area, so only that part of the frame is copied, to
        ' the control's top-left corner.
        g.DrawImage(bmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        g.TextRenderingHint = TextRenderingHint.AntiAlias
        ' The menu is painted straight onto the paint surface after the frame is copied, so it
        ' lies above everything in the frame.
        scrContentsBase.PaintMenu(e, TraIndexStr)
        ' Every font, pen, brush, format and the frame bitmap created in this call are released
        ' here; the shared bitmaps drawn into the frame are left alone.
        sss.Dispose()
        Q1stmyfont.Dispose()
        Q2stmyfont.Dispose()
        ksmallmyfont.Dispose()
        Key1stmyfont.Dispose()
        Ans1stmyfont.Dispose()
        smallmyfont.Dispose()
        whitePen.Dispose()
        lgrayPen.Dispose()
        steelbluePen.Dispose()
        graBrush.Dispose()
        greenBrush.Dispose()
        steelblueBrush.Dispose()
        pinkBrush.Dispose()
        skyblue2Brush.Dispose()
        orangeBrush.Dispose()
        redBrush.Dispose()
        sf2.Dispose()
        sf.Dispose()
        myPen.Dispose()
        whiteBrush.Dispose()
        blackBrush.Dispose()
        bmp.Dispose()
        g2.Dispose()
    End Sub


    ' 成績表モード
    ' ----------------------------------------------------------------------------------------
    Private Sub imagDsp941(ByVal e As PaintEventArgs)
        ' Results screen: shows the same header as the play screen, then the answered sentence
        ' with each slot judged against the correct answer. It also draws the translation and
        ' word-count texts, plus buttons that depend on whether this is the last question.
        Dim g As Graphics = e.Graphics

        Dim Q1stmyfont As Font = New Font("Times New Roman", PointToPixel(44), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Dim Q2stmyfont As Font = New Font("Times New Roman", PointToPixel(40), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Dim ksmallmyfont As Font = New Font("MS Pゴシック", PointToPixel(9), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Dim sss As Font = New Font("Times New Roman", PointToPixel(16), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Dim Key1stmyfont As Font = New Font("Times New Roman", PointToPixel(16), System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Pixel)
        Dim Ans1stmyfont As Font = New Font("MS Pゴシック", PointToPixel(12), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Dim smallmyfont As Font = New Font("Times New Roman", PointToPixel(11), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Dim j As Integer

        Dim myPen As Pen = New Pen(Color.Black)
        Dim whitePen As Pen = New Pen(Color.White)
        Dim redPen As Pen = New Pen(Color.Red, 2)
        Dim grayPen As Pen = New Pen(Color.LightGray)
        ' 色調整
        Dim whiteBrush As SolidBrush = New SolidBrush(Color.White)
        Dim blackBrush As SolidBrush = New SolidBrush(System.Drawing.Color.FromArgb(64, 64, 64))
        Dim lgrayBrush As SolidBrush = New SolidBrush(Color.LightGray)
        Dim greenBrush As SolidBrush = New SolidBrush(Color.LightGreen)
        Dim pinkBrush As SolidBrush = New SolidBrush(Color.Pink)
        Dim skyblue2Brush As SolidBrush = New SolidBrush(Color.Cyan)
        Dim orangeBrush As SolidBrush = New SolidBrush(Color.Orange)
        Dim redBrush As SolidBrush = New SolidBrush(Color.Red)


        Dim bmp As Bitmap = New Bitmap(Width, Height) 'サイズを指定
        Dim g2 As Graphics = Graphics.FromImage(bmp)
        g2.DrawImage(BakpicBmp, 0, 0, Width, Height)
        Dim sf As StringFormat = New StringFormat()
        sf.Alignment = StringAlignment.Center
        Dim sf2 As StringFormat = New StringFormat()
        sf2.Alignment = StringAlignment.Far
        g2.TextRenderingHint = TextRenderingHint.AntiAlias
        g2.DrawImage(TraMenuBmp, TraMenuRect)
        g2.DrawImage(TramenuMaruNoBMP, TraMenuRect.X + TraMenuRect.Width, TraMenuRect.Y, TramenuMaruNoBMP.Width, TramenuMaruNoBMP.Height)
        '回答進捗：正解、間違いカウンタ
        g2.DrawString((Tra33qcnt + 1) & "/" & Tra33syutudaiMax, Ans1stmyfont, blackBrush, TraQcntRect(0).X, TraQcntRect(0).Y, sf)
        g2.DrawString(TraSeikaiInt, Ans1stmyfont, blackBrush, TraQcntRect(1).X, TraQcntRect(1).Y, sf)
        g2.DrawString(TraMatigaiInt, Ans1stmyfont, blackBrush, TraQcntRect(2).X, TraQcntRect(2).Y, sf)
        Dim strhyouji As String = String.Format("{0:00.00}", TraRimtTimeInt / 10)
        Dim mm As String = Mid(strhyouji, 1, 2)
        Dim ss As String = Mid(strhyouji, 4, 2)

        If TraRimtTimeInt < 100 Then
            g2.DrawString(mm & ":" & ss, Ans1stmyfont, redBrush, TraQcntRect(3).X, TraQcntRect(3).Y, sf)
        Else
            g2.DrawString(mm & ":" & ss, Ans1stmyfont, blackBrush, TraQcntRect(3).X, TraQcntRect(3).Y, sf)
        End If
        g2.DrawString(Tra33QLBLstr, Ans1stmyfont, blackBrush, 32, 90)


        '現在の問題番号
        g2.DrawString(Tra33Qstr(0), sss, blackBrush, Tra93ZeroRect.X, Tra33MusikuiRect.Y)
        ' The first slot is uppercased only when Tra33Qstr(0), the text drawn before the slots, is
        ' empty, i.e. when the slots begin the line.
        If Tra33Qstr(0) = "" Then Tra93BoxStr(0) = UCase(Tra93BoxStr(0))
        Dim nokolength As Integer
        Dim msize As SizeF = New SizeF()
        ' Unlike the play screen, slot X here also adds Tra93ZeroRect.Width, so the slots start
        ' after that area. Letters are drawn at Tra33MusikuiRect.Y, while the frames use each
        ' slot's own Y.
        For j = 0 To TraiKeyMax - 1
            msize = g2.MeasureString(Tra93BoxStr(j), sss)
            ' A "■" slot is shown as an empty light-gray box with a white outline, a " " slot
            ' leaves a gap, and any other slot gets a gray frame and is judged.
            Select Case Tra93BoxStr(j)
                Case "■"  '№j番目が半角スペースの場合のタッチ解答ボックスの表示
                    '枠の中を塗りつぶし(調整済）
                    g2.FillRectangle(lgrayBrush, Tra93ZeroRect.X + Tra93ZeroRect.Width + Tra93BoxRect(j).X, Tra93BoxRect(j).Y, Tra93BoxRect(j).Width, Tra93BoxRect(j).Height)
                    '枠を白でなぞる(調整済）
                    g2.DrawRectangle(whitePen, Tra93ZeroRect.X + Tra93ZeroRect.Width + Tra93BoxRect(j).X, Tra93BoxRect(j).Y, Tra93BoxRect(j).Width, Tra93BoxRect(j).Height)
                Case " " '何もしない
                Case Else
                    '回答ボックーの枠を描写する(調整済）
                    g2.DrawRectangle(grayPen, Tra93ZeroRect.X + Tra93ZeroRect.Width + Tra93BoxRect(j).X, Tra93BoxRect(j).Y, Tra93BoxRect(j).Width, Tra93BoxRect(j).Height)
                    ' Mid is 1-based, so slot j is compared with character j + 1 of Tra93Astr; if
                    ' Tra93Astr is shorter, Mid returns "" and the slot is drawn as wrong.
                    Dim His As String = Mid(Tra93Astr, j + 1, 1)
                    If His = Tra93BoxStr(j) Then
                        '正解
                        g2.DrawString(Tra93BoxStr(j), sss, blackBrush, Tra93ZeroRect.X + Tra93ZeroRect.Width + Tra93BoxRect(j).X + CInt(Tra93BoxRect(j).Width / 2 - msize.Width / 2), Tra33MusikuiRect.Y)
                    Else
                        '不正解
                        g2.DrawString(Tra93BoxStr(j), sss, redBrush, Tra93ZeroRect.X + Tra93ZeroRect.Width + Tra93BoxRect(j).X + CInt(Tra93BoxRect(j).Width / 2 - msize.Width / 2), Tra33MusikuiRect.Y)
                        ' A wrong letter is drawn in red and underlined by a 2 px red line across
                        ' the slot's width, at Tra33MusikuiRect.Y plus the slot height.
                        g2.DrawLine(redPen, Tra93ZeroRect.X + Tra93ZeroRect.Width + Tra93BoxRect(j).X, Tra33MusikuiRect.Y + Tra93BoxRect(j).Height, Tra93ZeroRect.X + Tra93ZeroRect.Width + Tra93BoxRect(j).X + Tra93BoxRect(j).Width, Tra33MusikuiRect.Y + Tra93BoxRect(j).Height)
                    End If
            End Select

        Next j
        '問題文の最後の部分(Tra93ZeroRect.Xからの位置）
        nokolength = Tra93ZeroRect.X + (Tra93ZeroRect.Width + Tra93BoxRect(TraiKeyMax).X)
        ' nokolength is the X of slot TraiKeyMax, right after the last drawn slot, so Tra93BoxRect
        ' needs at least TraiKeyMax + 1 entries. Tra93kaigyoSW moves the trailing text to the
        ' start of the next line, one Tra33MusikuiRect height lower.
        If Tra93kaigyoSW = False Then
            g2.DrawString(Tra33Qstr(2), sss, blackBrush, nokolength, Tra33MusikuiRect.Y)
        Else
            g2.DrawString(Tra33Qstr(2), sss, blackBrush, Tra93ZeroRect.X, Tra33MusikuiRect.Y + Tra33MusikuiRect.Height)
        End If

        '問題
        g2.DrawImage(Tra33QBMP(0), Tra33QRect(0))
        'ここは日本語訳と解説になる(調整済）
        g2.DrawImage(Tra33QBMP(1), Tra33QRect(1))
        ' The hint line is TraDB2str(Tra33qcnt, 6, 0), four spaces, then Tra33Hstr(1). Above 480
        ' px it is squeezed to 0.8 width from the rectangle's corner; otherwise it is drawn inside
        ' Tra33HRect(1), where it can wrap.
        msize = g2.MeasureString(TraDB2str(Tra33qcnt, 6, 0) & "    " & Tra33Hstr(1), smallmyfont)
        If msize.Width > 480 Then
            g2.TranslateTransform(Tra33HRect(1).X, Tra33HRect(1).Y)
            g2.ScaleTransform(0.8, 1)    '文字を横方向へ 0.8倍に縮小
            g2.DrawString(TraDB2str(Tra33qcnt, 6, 0) & "    " & Tra33Hstr(1), smallmyfont, blackBrush, 0, 0)
            g2.ResetTransform()
        Else
            g2.DrawString(TraDB2str(Tra33qcnt, 6, 0) & "    " & Tra33Hstr(1), smallmyfont, blackBrush, Tra33HRect(1))
        End If
        '語数
        g2.DrawImage(Tra33QBMP(2), Tra33QRect(2))
        ' The two texts are measured as two lines, so the test uses the wider one. The squeezed
        ' branch draws without a layout rectangle, so there the text is neither wrapped nor
        ' clipped.
        msize = g2.MeasureString(Tra33Hstr(0) & vbCrLf & Tra33Hstr(2), smallmyfont)
        If msize.Width > 480 Then
            g2.TranslateTransform(Tra33HRect(2).X, Tra33HRect(2).Y)
            g2.ScaleTransform(0.8, 1)    '文字を横方向へ 0.8倍に縮小
            g2.DrawString(Tra33Hstr(0) & vbCrLf & Tra33Hstr(2), smallmyfont, blackBrush, 0, 0)
            g2.ResetTransform()
        Else
            g2.DrawString(Tra33Hstr(0) & vbCrLf & Tra33Hstr(2), smallmyfont, blackBrush, Tra33HRect(2))
        End If
        '再生ボタン
        g2.DrawImage(Tra33ReplayBMP, Tra33ReplayRect)
        '問い戻しボタン
        If Debug2SW Then
            g2.DrawImage(Tra35ReTryBmp, Tra35ReTryRect)
        End If
        '解説（再生）ボタン
        g2.DrawImage(Tra341ReverBMP, Tra341ReverRect)
        'リストから作り直すボタン
        g2.DrawImage(Tra93ReIdeomBmp, Tra93ReIdeomRect)
        '正解数画像
        g2.DrawImage(Tra93seisekiBmp, Tra93seisekiRect)
        '次の問題に進む、または終了
        If Tra33syutudaiMax - 1 <= Tra33qcnt Then
            ' Tra33qcnt is zero-based, so the last question is reached when it equals
            ' Tra33syutudaiMax − 1 (e.g. 9 of 10). Then the next-question button is shown unless
            ' Tra94endSW is set, and the small score image takes the next-try button's rectangle.
            If Tra94endSW = False Then g2.DrawImage(Tra93NextQBmp, Tra93NextQRect)
            g2.DrawImage(Tra94seiseki_miniBmp, Tra35NextTryRect)
        Else
            g2.DrawImage(Tra35NextTryBmp, Tra35NextTryRect)
        End If

        ' Copied and then overlaid with the menu in the same order as on the play screen.
        g.DrawImage(bmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)

        g.TextRenderingHint = TextRenderingHint.AntiAlias
        scrContentsBase.PaintMenu(e, TraIndexStr)

        sss.Dispose()
        Q1stmyfont.Dispose()
        Q2stmyfont.Dispose()
        ksmallmyfont.Dispose()
        Key1stmyfont.Dispose()
        Ans1stmyfont.Dispose()
        smallmyfont.Dispose()
        whitePen.Dispose()
        redPen.Dispose()
        grayPen.Dispose()
        lgrayBrush.Dispose()
        greenBrush.Dispose()
        pinkBrush.Dispose()
        skyblue2Brush.Dispose()
        orangeBrush.Dispose()
        redBrush.Dispose()
        sf2.Dispose()
        sf.Dispose()
        myPen.Dispose()
        whiteBrush.Dispose()
        blackBrush.Dispose()
        bmp.Dispose()
        g2.Dispose()
    End Sub
End Class
