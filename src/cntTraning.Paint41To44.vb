' Draws four screens of the control, and each one is built off-screen. A bitmap the size of the
' control gets the background image first, then the screen's images, text and marks on top. The
' finished bitmap is copied to the paint event's Graphics in one call. imagDsp41 draws a menu
' whose layout switches on TraCategoryInt being 3. imagDsp42 draws start images, imagDsp43 a
' question screen with choices, a time gauge and mark overlays, and imagDsp44 a row of target
' icons. All four read class fields (bitmaps, rectangles, strings, flags) that must be filled
' before painting, and each ends by calling scrContentsBase.PaintMenu with TraIndexStr after the
' copy, so that drawing lands on top of the composed frame.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl


    '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
    '　練習参照：練習　トップメニュー（小分類）
    '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■


#Region "　■■　描画処理：メニュー（項目：4列）"
    '****************************************************************************************
    '　目標テスト　トップメニュー画面表示処理　'2014/03/20
    '****************************************************************************************
    Private Sub imagDsp41(ByVal e As System.Windows.Forms.PaintEventArgs)

        'ローカル変数宣言
        Dim g As System.Drawing.Graphics = e.Graphics                       '描画オブジェクト
        ' myGrph draws into the off-screen bitmap, so the screen receives only the finished frame
        ' in a single DrawImage at the end.
        Dim myGrph As System.Drawing.Graphics                          '描画オブジェクト
        Dim MyPen As System.Drawing.Pen
        Dim myBmp As System.Drawing.Bitmap          'ビットイメージ
        Dim MyFont36 As System.Drawing.Font
        Dim MyFont18 As System.Drawing.Font
        Dim MyFont18_bu As System.Drawing.Font
        Dim MyFont12 As System.Drawing.Font
        Dim MyFont12_b As System.Drawing.Font
        Dim MyFont9 As System.Drawing.Font
        Dim MyFont9_r As System.Drawing.Font
        Dim MyFont9_b As System.Drawing.Font

        Dim MyBrush1 As System.Drawing.SolidBrush           '太文字　白
        Dim MyBrush3 As System.Drawing.SolidBrush           '太文字　灰
        Dim MyBrush2 As System.Drawing.SolidBrush           '太文字　黒
        Dim MyBrush4 As System.Drawing.SolidBrush           '太文字　青
        Dim MyBrush5 As System.Drawing.SolidBrush           '太文字　緑

        Dim i As Integer
        Dim strFormat As New StringFormat()
        Dim strFormat2 As New StringFormat()


        '色指定
        MyFont36 = New System.Drawing.Font("MS Pゴシック", PointToPixel(20), System.Drawing.FontStyle.Bold, GraphicsUnit.Pixel)

        ' Fonts are built with GraphicsUnit.Pixel, so each point size is first converted by
        ' PointToPixel to keep text scaled the same way as the pixel rectangles.
        MyFont12 = New System.Drawing.Font("MS Pゴシック", PointToPixel(10), System.Drawing.FontStyle.Regular, GraphicsUnit.Pixel)
        MyFont9 = New System.Drawing.Font("MS Pゴシック", PointToPixel(9), System.Drawing.FontStyle.Regular, GraphicsUnit.Pixel)

        MyPen = New System.Drawing.Pen(Color.Black)
        MyBrush1 = New System.Drawing.SolidBrush(Color.White)
        ' This dark grey (64,64,64) brush is the one used for every text string drawn by this
        ' routine.
        MyBrush2 = New System.Drawing.SolidBrush(Color.FromArgb(64, 64, 64))
        MyBrush3 = New System.Drawing.SolidBrush(Color.LightGray)
        MyBrush4 = New System.Drawing.SolidBrush(Color.LightGreen)


        ' The bitmap matches Me.Width and Me.Height, so the background below is stretched over the
        ' whole control, and the final copy takes the ClientRectangle part of it.
        myBmp = New System.Drawing.Bitmap(Me.Width, Me.Height)
        myGrph = System.Drawing.Graphics.FromImage(myBmp)
        ' Text drawn into the bitmap takes its smoothing from this setting; the later setting on g
        ' only affects what PaintMenu draws directly.
        myGrph.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias            'フォントのスムージング設定

        ' Center alignment makes the x passed to DrawString the horizontal middle of the text,
        ' which is why labels are drawn at X + Width / 2.
        strFormat.Alignment = StringAlignment.Center
        strFormat2.Alignment = StringAlignment.Far

        ' The background goes first because every later DrawImage and DrawString paints over what
        ' is already in the bitmap.
        myGrph.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)

        ' Category 3 shows a label and only the sub-items in slots 1 and 4; any other category
        ' shows the target label, eight target icons and all six slots 1 to 6.
        If TraCategoryInt = 3 Then
            myGrph.DrawString("説明", MyFont12, MyBrush2, 360, 87)
            '内容
            myGrph.DrawImage(Tra31subBMP(0), Tra31subRect(1))

            ' The per-slot flag chooses a red or a white overlay; either way it is drawn over the
            ' item image in the same rectangle.
            If TraNijyumaruCompleteSW_BOX(1) = True Then            '２重丸が表示されている場合
                ' MakeTransparent changes the shared bitmap itself, turning its yellow pixels
                ' transparent so only the overlay shape covers the item image; it is repeated on
                ' every paint.
                redNijyumaruBMP.MakeTransparent(System.Drawing.Color.Yellow)
                myGrph.DrawImage(redNijyumaruBMP, Tra31subRect(1))
            Else
                whNijyumaruBMP.MakeTransparent(System.Drawing.Color.Yellow)
                myGrph.DrawImage(whNijyumaruBMP, Tra31subRect(1))
            End If

            ' Only the horizontal alignment is set, so the text is centred on x while its top edge
            ' sits at the vertical midpoint; for a rectangle (100,200,80,40) the text centres on x
            ' = 140 with its top at y = 220.
            myGrph.DrawString(Tra31subStr(1), MyFont12, MyBrush2, Tra31subRect(1).X + Tra31subRect(1).Width / 2, Tra31subRect(1).Y + Tra31subRect(1).Height / 2, strFormat)

            myGrph.DrawImage(Tra31subBMP(3), Tra31subRect(4))

            If TraNijyumaruCompleteSW_BOX(4) = True Then            '２重丸が表示されている場合
                redNijyumaruBMP.MakeTransparent(System.Drawing.Color.Yellow)
                myGrph.DrawImage(redNijyumaruBMP, Tra31subRect(4))
            Else
                whNijyumaruBMP.MakeTransparent(System.Drawing.Color.Yellow)
                myGrph.DrawImage(whNijyumaruBMP, Tra31subRect(4))
            End If


            myGrph.DrawString(Tra31subStr(4), MyFont12, MyBrush2, Tra31subRect(4).X + Tra31subRect(4).Width / 2, Tra31subRect(4).Y + Tra31subRect(4).Height / 2, strFormat)
        Else
            'メッセージの描画
            myGrph.DrawString("ターゲット:", MyFont12, MyBrush2, 360, 87)
            'ターゲットアイコン
            For i = 0 To 7                                       'ターゲットアイコン
                ' The count is fixed at eight here, so TraTargetIconBMP and TraTargetIconRect need
                ' entries 0 to 7.
                myGrph.DrawImage(TraTargetIconBMP(i), TraTargetIconRect(i))
            Next
            ' i runs 1 to 6, so Tra31subRect, Tra31subStr and TraNijyumaruCompleteSW_BOX are read
            ' at 1 to 6 while Tra31subBMP is read at 0 to 5.
            For i = 1 To 6
                myGrph.DrawImage(Tra31subBMP(i - 1), Tra31subRect(i))


                If TraNijyumaruCompleteSW_BOX(i) = True Then            '２重丸が表示されている場合
                    redNijyumaruBMP.MakeTransparent(System.Drawing.Color.Yellow)
                    myGrph.DrawImage(redNijyumaruBMP, Tra31subRect(i))
                Else
                    whNijyumaruBMP.MakeTransparent(System.Drawing.Color.Yellow)
                    myGrph.DrawImage(whNijyumaruBMP, Tra31subRect(i))
                End If


                myGrph.DrawString(Tra31subStr(i), MyFont12, MyBrush2, Tra31subRect(i).X + Tra31subRect(i).Width / 2, Tra31subRect(i).Y + Tra31subRect(i).Height / 2, strFormat)
            Next
        End If


        'メニュータイトルメニュー
        myGrph.DrawImage(TraMenuBmp, TraMenuRect)

        '列エリア　リスト
        For i = 0 To 3
            ' The list images fill slots 0 to 3 of Tra31ListBmp and Tra31ListRect.
            myGrph.DrawImage(Tra31ListBmp(i), Tra31ListRect(i))
        Next
        ' Only list entries 0 to 2 get a mark, chosen by TraCategoryCompleteSW_BOX, even though
        ' four list images are drawn.
        For i = 0 To 2
            '完了マーク
            If TraCategoryCompleteSW_BOX(i) = True Then
                ' Each read of a My.Resources image property yields a new Bitmap, so this copy can
                ' be made transparent and disposed without touching later paints.
                Dim iconmark As System.Drawing.Bitmap = My.Resources._3_1_sakura_on
                iconmark.MakeTransparent(Color.Yellow)
                myGrph.DrawImage(iconmark, Tra31ListMarkRect(i))
                iconmark.Dispose()
            Else
                Dim iconmark As System.Drawing.Bitmap = My.Resources._3_1_sakura_off
                iconmark.MakeTransparent(Color.Yellow)
                myGrph.DrawImage(iconmark, Tra31ListMarkRect(i))
                iconmark.Dispose()
            End If
        Next

        ' The rectangle overload wraps Tra31subStr(0) inside Tra31subRect(0); slot 0 is text only,
        ' with no image or mark.
        myGrph.DrawString(Tra31subStr(0), MyFont12, MyBrush2, Tra31subRect(0))

        'INDEX
        myGrph.DrawImage(TraNaviBMP, TraNaviRect)

        ' The frame is copied at the origin using the ClientRectangle region of the bitmap in
        ' pixels.
        g.DrawImage(myBmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)

        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias            'フォントのスムージング設定

        ' PaintMenu draws on e's Graphics after the copy, so whatever it paints sits above the
        ' composed frame.
        Call scrContentsBase.PaintMenu(e, TraIndexStr)

        ' Only objects created in this call are disposed; shared bitmaps such as BakpicBmp stay
        ' alive for the next paint.
        MyFont36.Dispose()
        MyFont12.Dispose()
        MyFont9.Dispose()
        MyBrush3.Dispose()
        MyBrush4.Dispose()
        strFormat2.Dispose()
        strFormat.Dispose()
        MyPen.Dispose()
        MyBrush1.Dispose()
        MyBrush2.Dispose()
        myBmp.Dispose()
        myGrph.Dispose()


    End Sub


    '****************************************************************************************
    '　目標テスト　初めに画面表示処理　'2014/03/20
    '****************************************************************************************
    Private Sub imagDsp42(ByVal e As System.Windows.Forms.PaintEventArgs)

        'ローカル変数宣言
        Dim g As System.Drawing.Graphics                       '描画オブジェクト
        Dim myGrph As System.Drawing.Graphics                          '描画オブジェクト
        Dim myBmp As System.Drawing.Bitmap          'ビットイメージ
        Dim MyFont36 As System.Drawing.Font
        Dim MyFont9_b As System.Drawing.Font
        Dim MyBrush2 As System.Drawing.SolidBrush           '太文字　黒


        ' g is the event's Graphics and receives only the finished bitmap and PaintMenu's drawing.
        g = e.Graphics

        myBmp = New System.Drawing.Bitmap(Me.Width, Me.Height)                              'ビットマップイメージの宣言
        myGrph = System.Drawing.Graphics.FromImage(myBmp)
        myGrph.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias            'フォントのスムージング設定

        MyFont36 = New System.Drawing.Font("MS Pゴシック", PointToPixel(20), System.Drawing.FontStyle.Bold, GraphicsUnit.Pixel)
        MyFont9_b = New System.Drawing.Font("MS Pゴシック", PointToPixel(9), System.Drawing.FontStyle.Bold, GraphicsUnit.Pixel)

        MyBrush2 = New System.Drawing.SolidBrush(Color.FromArgb(64, 64, 64))


        myGrph.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)

        ' Category 3 shows the single Tra322StartBMP; other categories show the two images
        ' Tra32StartMBMP and Tra32StartFBMP at their own rectangles.
        If TraCategoryInt = 3 Then
            myGrph.DrawImage(Tra322StartBMP, Tra322StartRect)
        Else
            myGrph.DrawImage(Tra32StartMBMP, Tra32StartMRect)
            myGrph.DrawImage(Tra32StartFBMP, Tra32StartFRect)
        End If


        ' Both branches draw the title bar. Other categories also place the class image and then
        ' the count image in a row to its right, one pixel higher; with TraMenuRect (10,5,200,30)
        ' and a class image 60 wide, the class image lands at (210,4) and the count image at
        ' (270,4).
        If TraCategoryInt = 3 Then
            myGrph.DrawImage(TraMenuBmp, TraMenuRect)
        Else
            'メニュータイトル【目標】
            myGrph.DrawImage(TraMenuBmp, TraMenuRect)
            '分類
            myGrph.DrawImage(TramenuClassBMP, CInt(TraMenuRect.X + TraMenuRect.Width), CInt(TraMenuRect.Y - 1), CInt(TramenuClassBMP.Width), CInt(TramenuClassBMP.Height))
            '問題数
            myGrph.DrawImage(TramenuMaruNoBMP, CInt(TraMenuRect.X + TraMenuRect.Width + TramenuClassBMP.Width), CInt(TraMenuRect.Y - 1), CInt(TramenuMaruNoBMP.Width), CInt(TramenuMaruNoBMP.Height))
        End If

        ' The composed frame reaches the screen here in one copy.
        g.DrawImage(myBmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias            'フォントのスムージング設定

        ' PaintMenu is called after the copy so its drawing is not covered by the bitmap.
        Call scrContentsBase.PaintMenu(e, TraIndexStr)

        MyFont36.Dispose()
        MyFont9_b.Dispose()
        MyBrush2.Dispose()
        myBmp.Dispose()
        myGrph.Dispose()


    End Sub


    '****************************************************************************************
    '　目標テスト　通常問題　テスト画面表示処理　'2014/03/20
    '****************************************************************************************
    Private Sub imagDsp43(ByVal e As System.Windows.Forms.PaintEventArgs)

        'ローカル変数宣言
        Dim g As System.Drawing.Graphics = e.Graphics                       '描画オブジェクト
        Dim myGrph As System.Drawing.Graphics                          '描画オブジェクト
        Dim MyPen As System.Drawing.Pen
        Dim myBmp As System.Drawing.Bitmap          'ビットイメージ
        Dim MyFont42 As System.Drawing.Font
        Dim MyFont30 As System.Drawing.Font
        Dim MyFont30_bu As System.Drawing.Font
        Dim MyFont18bu As System.Drawing.Font
        Dim MyFont18_b As System.Drawing.Font
        Dim MyFont18 As System.Drawing.Font
        Dim MyFont18_bu As System.Drawing.Font
        Dim MyFont12 As System.Drawing.Font
        Dim MyFont12_b As System.Drawing.Font
        Dim MyFont9 As System.Drawing.Font
        Dim MyFont9_r As System.Drawing.Font
        Dim MyFont9_b As System.Drawing.Font

        Dim MyBrush1 As System.Drawing.SolidBrush           '太文字　白
        Dim MyBrush3 As System.Drawing.SolidBrush           '太文字　灰
        Dim MyBrush2 As System.Drawing.SolidBrush           '太文字　黒
        Dim MyBrush4 As System.Drawing.SolidBrush           '太文字　青
        Dim MyBrush5 As System.Drawing.SolidBrush           '太文字　緑
        Dim MyBrush6 As System.Drawing.SolidBrush           '太文字　橙
        Dim MyBrush7 As System.Drawing.SolidBrush           '太文字　赤
        Dim MyBrush8 As System.Drawing.SolidBrush           '太文字　赤

        Dim i As Integer
        Dim strFormat As New StringFormat()
        Dim strFormat2 As New StringFormat()
        Dim moji As String
        Dim Maxidx As Integer

        Dim MusikuiMaxIdx As String
        Dim Pos1 As Integer
        Dim Pos2 As Integer
        Dim Pos3 As Integer

        '色指定
        MyFont42 = New System.Drawing.Font("Times New Roman", PointToPixel(44), System.Drawing.FontStyle.Bold, GraphicsUnit.Pixel)   'ボタン文字
        ' The same MyFont30 is used to measure and to draw the sentence parts, so the measured
        ' widths match the drawn text and the parts line up.
        MyFont30 = New System.Drawing.Font("Times New Roman", PointToPixel(20), System.Drawing.FontStyle.Bold, GraphicsUnit.Pixel)
        MyFont30_bu = New System.Drawing.Font("MS Pゴシック", PointToPixel(12), System.Drawing.FontStyle.Bold, GraphicsUnit.Pixel)  'ボタン文字
        MyFont18bu = New System.Drawing.Font("Lucida Sans Unicode", PointToPixel(12), System.Drawing.FontStyle.Regular, GraphicsUnit.Pixel)  'ボタン文字

        MyFont9_b = New System.Drawing.Font("MS Pゴシック", PointToPixel(9), System.Drawing.FontStyle.Bold, GraphicsUnit.Pixel)

        MyPen = New System.Drawing.Pen(Color.Black)
        MyBrush1 = New System.Drawing.SolidBrush(Color.White)
        MyBrush2 = New System.Drawing.SolidBrush(Color.FromArgb(64, 64, 64))
        MyBrush3 = New System.Drawing.SolidBrush(Color.LightGray)
        MyBrush4 = New System.Drawing.SolidBrush(Color.LightGreen)
        MyBrush5 = New System.Drawing.SolidBrush(Color.Pink)
        MyBrush6 = New System.Drawing.SolidBrush(Color.Cyan)
        MyBrush7 = New System.Drawing.SolidBrush(Color.Orange)
        MyBrush8 = New System.Drawing.SolidBrush(Color.Red)

        ' Off-screen bitmap and Graphics sized to the control, as in the other routines.
        myBmp = New System.Drawing.Bitmap(Me.Width, Me.Height)
        myGrph = System.Drawing.Graphics.FromImage(myBmp)

        myGrph.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias            'フォントのスムージング設定


        myGrph.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)
        strFormat.Alignment = StringAlignment.Center
        strFormat2.Alignment = StringAlignment.Far

        ' The title bar layout matches imagDsp42: the extra class and count images appear only
        ' outside category 3.
        If TraCategoryInt = 3 Then
            myGrph.DrawImage(TraMenuBmp, TraMenuRect)
        Else
            'メニュータイトル【目標】
            myGrph.DrawImage(TraMenuBmp, TraMenuRect)
            '分類
            myGrph.DrawImage(TramenuClassBMP, CInt(TraMenuRect.X + TraMenuRect.Width), CInt(TraMenuRect.Y - 1), CInt(TramenuClassBMP.Width), CInt(TramenuClassBMP.Height))
            '問題数
            myGrph.DrawImage(TramenuMaruNoBMP, CInt(TraMenuRect.X + TraMenuRect.Width + TramenuClassBMP.Width), CInt(TraMenuRect.Y - 1), CInt(TramenuMaruNoBMP.Width), CInt(TramenuMaruNoBMP.Height))
        End If

        '問題文
        myGrph.DrawString(Tra33qcnt + 1 & "/" & Tra33syutudaiMax, MyFont30_bu, MyBrush2, TraQcntRect(0).X, TraQcntRect(0).Y, strFormat)
        ' The counter just above shows Tra33qcnt + 1, so a zero-based count of 0 with
        ' Tra33syutudaiMax of 10 reads "1/10"; the question label is then drawn at a fixed point.
        myGrph.DrawString(Tra33QLBLstr, MyFont30_bu, MyBrush2, 32, 90)

        ' For class 2 the sentence in Tra33Musikuistr is split at its parentheses, and the middle
        ' part is shown as a grey blank of the same size.
        If TraClassInt = 2 Then
            Dim parts(2) As String
            '「」の位置
            Pos1 = Len(Tra33Musikuistr)
            Dim sizkakko1 As SizeF
            Dim sizkakko2 As SizeF
            Dim sizkakko3 As SizeF
            Dim startPos As Integer

            ' The scan keeps the position of the last "(" and the last ")"; the string must
            ' contain a "(" before a ")" for the Mid calls below to get valid lengths.
            For i = 1 To Pos1
                moji = Mid(Tra33Musikuistr, i, 1)
                Select Case moji
                    Case "("
                        Pos2 = i
                    Case ")"
                        Pos3 = i
                End Select
            Next

            ' The parentheses themselves are dropped: for "AB(CD)EF", Pos1 = 8, Pos2 = 3 and Pos3
            ' = 6, giving "AB", "CD" and "EF".
            parts(0) = Mid(Tra33Musikuistr, 1, Pos2 - 1)
            parts(1) = Mid(Tra33Musikuistr, Pos2 + 1, Pos3 - Pos2 - 1)
            parts(2) = Mid(Tra33Musikuistr, Pos3 + 1, Pos1 - Pos3)

            sizkakko1 = New SizeF
            sizkakko2 = New SizeF
            sizkakko3 = New SizeF

            ' Each part is measured so the three can be laid end to end and the whole line
            ' centred.
            sizkakko1 = myGrph.MeasureString(parts(0), MyFont30)
            sizkakko2 = myGrph.MeasureString(parts(1), MyFont30)
            sizkakko3 = myGrph.MeasureString(parts(2), MyFont30)


            ' Tra33MusikuiRect.X acts as the centre of the line; with X = 400 and widths 60, 40
            ' and 50, the total is 150 and startPos is 325.
            startPos = CInt(Tra33MusikuiRect.X - (sizkakko1.Width + sizkakko2.Width + sizkakko3.Width) / 2)

            myGrph.DrawString(parts(0), MyFont30, MyBrush2, startPos, Tra33MusikuiRect.Y)
            ' The middle text is never drawn; a LightGray box of its measured size covers its
            ' place, so parts(2) starts after that gap.
            myGrph.FillRectangle(MyBrush3, startPos + sizkakko1.Width, Tra33MusikuiRect.Y, sizkakko2.Width, sizkakko2.Height)
            myGrph.DrawString(parts(2), MyFont30, MyBrush2, startPos + sizkakko1.Width + sizkakko2.Width, Tra33MusikuiRect.Y)

        End If


        ' Size holds the choice text's measure and Size2 the second line's; together they centre
        ' the two-line block vertically.
        Dim Size As SizeF
        Dim Size2 As SizeF
        Size = New SizeF
        Size2 = New SizeF

        ' Tra33qTaku sets how many choices are drawn, so every Tra33 choice array needs at least
        ' that many entries.
        For i = 0 To Tra33qTaku - 1
            ' The block's top is midY - (Size.Height + Size2.Height) / 2, so both lines together
            ' are centred in the choice rectangle.
            Size = myGrph.MeasureString((Tra33Qstr(i)), MyFont42)
            Size2 = myGrph.MeasureString((Tra33Hstr(i)), MyFont18bu)

            myGrph.DrawImage(Tra33QBMP(i), Tra33QRect(i))
            ' With Debug3SW on, a choice whose TraQaBox entry is "○" is drawn in blue instead of
            ' dark grey; the layout is the same either way.
            If (Debug3SW = True) Then
                If TraQaBox(i) = "○" Then
                    Maxidx = Len(Tra33Qstr(i))
                    ' For six or more characters the origin moves to the text's anchor point and x
                    ' is scaled by 0.8, so centred text narrows to 80% around the same centre;
                    ' ResetTransform must follow or later drawing would be shifted and squeezed.
                    If Maxidx >= 6 Then
                        myGrph.TranslateTransform(Tra33QRect(i).X + Tra33QRect(i).Width / 2, Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - (Size.Height + Size2.Height) / 2)
                        myGrph.ScaleTransform(0.8, 1)
                        myGrph.DrawString(Tra33Qstr(i), MyFont42, Brushes.Blue, 0, 0, strFormat)
                        myGrph.ResetTransform()
                    Else
                        myGrph.DrawString(Tra33Qstr(i), MyFont42, Brushes.Blue, Tra33QRect(i).X + Tra33QRect(i).Width / 2, Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - (Size.Height + Size2.Height) / 2, strFormat)
                    End If

                Else
                    Maxidx = Len(Tra33Qstr(i))
                    If Maxidx >= 6 Then
                        myGrph.TranslateTransform(Tra33QRect(i).X + Tra33QRect(i).Width / 2, Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - (Size.Height + Size2.Height) / 2)
                        myGrph.ScaleTransform(0.8, 1)
                        myGrph.DrawString(Tra33Qstr(i), MyFont42, MyBrush2, 0, 0, strFormat)
                        myGrph.ResetTransform()
                    Else
                        myGrph.DrawString(Tra33Qstr(i), MyFont42, MyBrush2, Tra33QRect(i).X + Tra33QRect(i).Width / 2, Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - (Size.Height + Size2.Height) / 2, strFormat)
                    End If

                End If
                ' The second line is drawn Size.Height below the top of the choice text, so it
                ' sits directly under the first line.
                myGrph.DrawString(Tra33Hstr(i), MyFont18bu, MyBrush2, Tra33HRect(i).X + Tra33QRect(i).Width / 2, Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - (Size.Height + Size2.Height) / 2 + Size.Height, strFormat)
            Else
                Maxidx = Len(Tra33Qstr(i))
                If Maxidx >= 6 Then
                    myGrph.TranslateTransform(Tra33QRect(i).X + Tra33QRect(i).Width / 2, Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - (Size.Height + Size2.Height) / 2)
                    myGrph.ScaleTransform(0.8, 1)
                    myGrph.DrawString(Tra33Qstr(i), MyFont42, MyBrush2, 0, 0, strFormat)
                    myGrph.ResetTransform()
                Else
                    myGrph.DrawString(Tra33Qstr(i), MyFont42, MyBrush2, Tra33QRect(i).X + Tra33QRect(i).Width / 2, Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - (Size.Height + Size2.Height) / 2, strFormat)
                End If
                myGrph.DrawString(Tra33Hstr(i), MyFont18bu, MyBrush2, Tra33HRect(i).X + Tra33QRect(i).Width / 2, Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - (Size.Height + Size2.Height) / 2 + Size.Height, strFormat)
            End If


        Next

        '問題リプレイ
        myGrph.DrawImage(Tra33ReplayBMP, Tra33ReplayRect)


        '制限時間+制限時間ゲージ
        myGrph.DrawImage(Tra33RimitTimeBMP(0), Tra33RimitTimeRect)

        '制限時間ビット（日付秒からゲージサイズを算出）
        myGrph.DrawImage(Tra33RimitTimeBMP(1), Tra33RimitTimeRect.X, Tra33RimitTimeRect.Y, TraRimtTimeInt, Tra33RimitTimeRect.Height)


        ' Choices with TraQaSW set get a mark: "○" draws MaruBmp, "×" draws BatuBmp, and any other
        ' value draws nothing. The mark is centred on the rectangle, so a 60x60 image in
        ' (100,300,120,80) lands at (130,310).
        For i = 0 To Tra33qTaku - 1
            If TraQaSW(i) = True Then
                Select Case TraQaBox(i)
                    Case "○"
                        ' Yellow is made transparent on the shared bitmap before each draw, so
                        ' only the mark shape covers the choice.
                        MaruBmp.MakeTransparent(System.Drawing.Color.Yellow)
                        myGrph.DrawImage(MaruBmp, CInt(Tra33QRect(i).X + Tra33QRect(i).Width / 2 - MaruBmp.Width / 2), CInt(Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - MaruBmp.Height / 2), MaruBmp.Width, MaruBmp.Height)
                    Case "×"
                        BatuBmp.MakeTransparent(System.Drawing.Color.Yellow)
                        myGrph.DrawImage(BatuBmp, CInt(Tra33QRect(i).X + Tra33QRect(i).Width / 2 - BatuBmp.Width / 2), CInt(Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - BatuBmp.Height / 2), BatuBmp.Width, BatuBmp.Height)
                End Select
            End If
        Next


        ' The finished question screen, with the gauge whose width is TraRimtTimeInt in pixels, is
        ' copied to the screen in one call.
        g.DrawImage(myBmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)

        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias            'フォントのスムージング設定

        Call scrContentsBase.PaintMenu(e, TraIndexStr)

        ' Only fonts, brushes, formats, the pen and the bitmap made in this call are disposed.
        MyFont30.Dispose()
        MyFont42.Dispose()
        MyFont30_bu.Dispose()
        MyFont18bu.Dispose()
        MyFont9_b.Dispose()
        MyBrush3.Dispose()
        MyBrush4.Dispose()
        MyBrush5.Dispose()
        MyBrush6.Dispose()
        MyBrush7.Dispose()
        MyBrush8.Dispose()
        strFormat2.Dispose()
        strFormat.Dispose()
        MyPen.Dispose()
        MyBrush1.Dispose()
        MyBrush2.Dispose()
        myBmp.Dispose()
        myGrph.Dispose()
    End Sub

    '****************************************************************************************
    '　目標テスト　通常問題　テスト画面表示処理　'2014/03/20
    '****************************************************************************************
    Private Sub imagDsp44(ByVal e As System.Windows.Forms.PaintEventArgs)


        'ローカル変数宣言
        Dim MyFont12_b As System.Drawing.Font = New System.Drawing.Font("MS Pゴシック", PointToPixel(12), System.Drawing.FontStyle.Bold, GraphicsUnit.Pixel)  'ボタン文字
        ' Drawing again goes through an off-screen bitmap and its Graphics, as in the other
        ' routines.
        Dim g As System.Drawing.Graphics                       '描画オブジェクト
        Dim myGrph As System.Drawing.Graphics                          '描画オブジェクト
        Dim myBmp As System.Drawing.Bitmap          'ビットイメージ
        Dim MyFont36 As System.Drawing.Font
        Dim MyFont9_b As System.Drawing.Font
        Dim MyBrush2 As System.Drawing.SolidBrush           '太文字　黒
        Dim i As Integer
        Dim strFormat As New StringFormat()
        ' The centred format is used only for the question counter.
        strFormat.Alignment = StringAlignment.Center


        '色指定
        MyFont36 = New System.Drawing.Font("MS Pゴシック", PointToPixel(20), System.Drawing.FontStyle.Bold, GraphicsUnit.Pixel)
        MyFont9_b = New System.Drawing.Font("MS Pゴシック", PointToPixel(9), System.Drawing.FontStyle.Bold, GraphicsUnit.Pixel)

        ' g receives the finished frame and PaintMenu's drawing.
        g = e.Graphics

        MyBrush2 = New System.Drawing.SolidBrush(Color.FromArgb(64, 64, 64))


        myBmp = New System.Drawing.Bitmap(Me.Width, Me.Height)
        myGrph = System.Drawing.Graphics.FromImage(myBmp)
        myGrph.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias            'フォントのスムージング設定

        ' The background, title bar, class image and count image are drawn here without any
        ' category check, positioned as in imagDsp42.
        myGrph.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)
        '　　　メニュータイトル
        myGrph.DrawImage(TraMenuBmp, TraMenuRect)
        '分類
        myGrph.DrawImage(TramenuClassBMP, CInt(TraMenuRect.X + TraMenuRect.Width), CInt(TraMenuRect.Y - 1), CInt(TramenuClassBMP.Width), CInt(TramenuClassBMP.Height))
        '問題数
        myGrph.DrawImage(TramenuMaruNoBMP, CInt(TraMenuRect.X + TraMenuRect.Width + TramenuClassBMP.Width), CInt(TraMenuRect.Y - 1), CInt(TramenuMaruNoBMP.Width), CInt(TramenuMaruNoBMP.Height))


        ' The counter shows Tra33qcnt + 1 over Tra33syutudaiMax in the bold 12-point font, centred
        ' on TraQcntRect(0).X.
        myGrph.DrawString(Tra33qcnt + 1 & "/" & Tra33syutudaiMax, MyFont12_b, MyBrush2, TraQcntRect(0).X, TraQcntRect(0).Y, strFormat)

        ' target_baseA is placed so its right edge meets the left edge of TraTargetIconBaseRect.
        Dim targetbaseA As System.Drawing.Bitmap = My.Resources.target_baseA
        myGrph.DrawImage(targetbaseA, TraTargetIconBaseRect.X - targetbaseA.Width, TraTargetIconBaseRect.Y, targetbaseA.Width, targetbaseA.Height)

        ' target_baseB starts at the right edge of TraTargetIconBaseRect, so the two base images
        ' sit on either side of it.
        Dim targetbaseV As System.Drawing.Bitmap = My.Resources.target_baseB
        myGrph.DrawImage(targetbaseV, TraTargetIconBaseRect.X + TraTargetIconBaseRect.Width, TraTargetIconBaseRect.Y, targetbaseV.Width, targetbaseV.Height)


        ' TraTargetIconCnt sets how many icons are drawn, unlike the fixed eight in imagDsp41; a
        ' count of zero draws none.
        For i = 0 To TraTargetIconCnt - 1
            myGrph.DrawImage(TraTargetIconBMP(i), TraTargetIconRect(i))

        Next

        '音声コーチ
        myGrph.DrawImage(Tra34VoiceCochBMP, Tra34VoiceCochRect)


        ' The frame is copied to the screen before PaintMenu so the menu stays on top.
        g.DrawImage(myBmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)

        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias            'フォントのスムージング設定


        ' PaintMenu receives the event itself, not the bitmap, and so draws straight on screen.
        Call scrContentsBase.PaintMenu(e, TraIndexStr)

        MyFont12_b.Dispose()
        MyFont36.Dispose()
        MyFont9_b.Dispose()
        MyBrush2.Dispose()
        strFormat.Dispose()
        ' The two resource bitmaps were fresh copies from My.Resources, so disposing them here
        ' does not affect later paints.
        targetbaseA.Dispose()
        targetbaseV.Dispose()
        myBmp.Dispose()
        myGrph.Dispose()

    End Sub


#End Region

End Class
