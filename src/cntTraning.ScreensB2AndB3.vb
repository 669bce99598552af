' Builds and paints two screens of the training control: a B2 start screen with three start
' buttons and a numbered menu image, and a B3 typing-quiz screen with counters, a timer, answer
' boxes, hints, buttons and a result mark. ModeSetB2 and ModeSetB3 load resource bitmaps into
' shared fields, size each rectangle from its bitmap, reset counters and flags, and call
' Invalidate. imagDspB2 and imagDspB3 then read those same fields, so the matching ModeSet routine
' must run before its paint routine. Each paint routine draws everything onto an offscreen bitmap,
' copies it to the paint surface in one call, and then lets scrContentsBase.PaintMenu draw on top.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl
#Region "●B2モード-トレーニング"
    ''' <summary>
    ''' Draws the background first, then the three start buttons and the menu image over it, all
    ''' onto a bitmap the size of the control. Every bitmap and rectangle it reads comes from
    ''' ModeSetB2, and DrawImage throws if one of those images is still Nothing.
    ''' </summary>
    Private Sub imagDspB2(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim PaintBMP As Bitmap '描画用Bitmap
        Dim GraMen As Graphics '描画先とするImageオブジェクトのGraphicsオブジェクト

        Dim myFont As New System.Drawing.Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim myBrush As New System.Drawing.SolidBrush( _
                Color.FromArgb(64, 64, 64))

        Dim PaintGra As Graphics '描画
        PaintGra = e.Graphics
        ' A new bitmap the size of the control is made on every paint and disposed at the end, so
        ' a resized control is always fully covered.
        PaintBMP = New Bitmap(Me.Width, Me.Height)  '新しいImageオブジェクトを作成する
        GraMen = Graphics.FromImage(PaintBMP) 'ImageオブジェクトのGraphicsオブジェクトを作成する
        GraMen.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias '文字をアンチエイリアスにする

        ' The background is stretched to the whole control, so anything drawn before it would be
        ' hidden.
        GraMen.DrawImage(Me.BakpicBmp, 0, 0, Me.Width, Me.Height)
        GraMen.DrawImage(Me.Tra322StartBMP, Tra322StartRect)
        GraMen.DrawImage(Me.Tra32StartMBMP, Tra32StartMRect)
        GraMen.DrawImage(Me.Tra32StartFBMP, Tra32StartFRect)
        GraMen.DrawImage(Me.TramenuMaruNoBMP, TraMenuRect)

        ' The composite goes to the screen in a single call, taking the source area from
        ' ClientRectangle at the origin.
        PaintGra.DrawImage(PaintBMP, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        PaintGra.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        ' PaintMenu draws straight onto e after the composite has been copied, so its output lies
        ' above every image drawn here.
        scrContentsBase.PaintMenu(e, TraIndexStr)

        ' Only the offscreen bitmap and its Graphics are released here; the Graphics from e
        ' belongs to the paint event.
        PaintBMP.Dispose()
        GraMen.Dispose()
    End Sub

    ''' <summary>
    ''' Sets up the B2 screen. TraMaruNoInt values 1 to 32 pick the menu image of the same number,
    ''' so 7 gives B_3_menu7, and any other value, including 0 or a negative, falls back to
    ''' B_3_menu1. The result goes into TramenuMaruNoBMP, while ModeSetB3 puts the same images into
    ''' TraMenuBmp.
    ''' </summary>
    Private Sub ModeSetB2()
        '-------------------------------------------
        TraIndexSet()

        Me.BakpicBmp = My.Resources.B_2_bak

        '------------------------------
        Select Case TraMaruNoInt
            Case 1
                TramenuMaruNoBMP = My.Resources.B_3_menu1
            Case 2
                TramenuMaruNoBMP = My.Resources.B_3_menu2
            Case 3
                TramenuMaruNoBMP = My.Resources.B_3_menu3
            Case 4
                TramenuMaruNoBMP = My.Resources.B_3_menu4
            Case 5
                TramenuMaruNoBMP = My.Resources.B_3_menu5
            Case 6
                TramenuMaruNoBMP = My.Resources.B_3_menu6
            Case 7
                TramenuMaruNoBMP = My.Resources.B_3_menu7
            Case 8
                TramenuMaruNoBMP = My.Resources.B_3_menu8
            Case 9
                TramenuMaruNoBMP = My.Resources.B_3_menu9
            Case 10
                TramenuMaruNoBMP = My.Resources.B_3_menu10
            Case 11
                TramenuMaruNoBMP = My.Resources.B_3_menu11
            Case 12
                TramenuMaruNoBMP = My.Resources.B_3_menu12
            Case 13
                TramenuMaruNoBMP = My.Resources.B_3_menu13
            Case 14
                TramenuMaruNoBMP = My.Resources.B_3_menu14
            Case 15
                TramenuMaruNoBMP = My.Resources.B_3_menu15
            Case 16
                TramenuMaruNoBMP = My.Resources.B_3_menu16
            Case 17
                TramenuMaruNoBMP = My.Resources.B_3_menu17
            Case 18
                TramenuMaruNoBMP = My.Resources.B_3_menu18
            Case 19
                TramenuMaruNoBMP = My.Resources.B_3_menu19
            Case 20
                TramenuMaruNoBMP = My.Resources.B_3_menu20
            Case 21
                TramenuMaruNoBMP = My.Resources.B_3_menu21
            Case 22
                TramenuMaruNoBMP = My.Resources.B_3_menu22
            Case 23
                TramenuMaruNoBMP = My.Resources.B_3_menu23
            Case 24
                TramenuMaruNoBMP = My.Resources.B_3_menu24
            Case 25
                TramenuMaruNoBMP = My.Resources.B_3_menu25
            Case 26
                TramenuMaruNoBMP = My.Resources.B_3_menu26
            Case 27
                TramenuMaruNoBMP = My.Resources.B_3_menu27
            Case 28
                TramenuMaruNoBMP = My.Resources.B_3_menu28
            Case 29
                TramenuMaruNoBMP = My.Resources.B_3_menu29
            Case 30
                TramenuMaruNoBMP = My.Resources.B_3_menu30
            Case 31
                TramenuMaruNoBMP = My.Resources.B_3_menu31
            Case 32
                TramenuMaruNoBMP = My.Resources.B_3_menu32
            Case Else '---エラー防止
                TramenuMaruNoBMP = My.Resources.B_3_menu1
        End Select
        ' The rectangle takes the bitmap's own size, so DrawImage with this rectangle draws the
        ' image unscaled. The top-left corner (8, 26) matches the one used on the B3 screen.
        TraMenuRect.Width = TramenuMaruNoBMP.Width
        TraMenuRect.Height = TramenuMaruNoBMP.Height
        TraMenuRect.X = 8
        TraMenuRect.Y = 26
        '-----------------------------------------
        Me.Tra32StartMBMP = My.Resources._9_2_bubun_def
        Me.Tra32StartFBMP = My.Resources._9_2_zenbun_def
        Me.Tra322StartBMP = My.Resources._9_2_gaid_def

        ' The first two buttons share the row Y = 214, at X = 156 and X = 406.
        Me.Tra32StartMRect.X = 156
        Me.Tra32StartMRect.Y = 214
        Me.Tra32StartMRect.Width = Me.Tra32StartMBMP.Width
        Me.Tra32StartMRect.Height = Me.Tra32StartMBMP.Height

        Me.Tra32StartFRect.X = 406
        Me.Tra32StartFRect.Y = 214
        Me.Tra32StartFRect.Width = Me.Tra32StartFBMP.Width
        Me.Tra32StartFRect.Height = Me.Tra32StartFBMP.Height

        Me.Tra322StartRect.X = 653 '492 + 161
        Me.Tra322StartRect.Y = 461
        Me.Tra322StartRect.Width = Me.Tra322StartBMP.Width
        Me.Tra322StartRect.Height = Me.Tra322StartBMP.Height
        '-----------------------------------------
        Dim structLearn As userDB.structLearn = gUserDB.GetLearn

        TraGuidChkSWInstance = structLearn.popupGuide(1)

        ' TraB4endSW is cleared here and worked out again in ModeSetB3. While it is False,
        ' imagDspB3 draws the next button.
        TraB5playSW = True '0330
        TraB4endSW = False

        '-----------------------------------
        Tra33qcnt = 0
        ' The loop clears indices 0 through 300, which is 301 entries, so TraSeiHiBox needs an
        ' upper bound of at least 300.
        For ic7 As Integer = 0 To 300
            TraSeiHiBox(ic7) = ""
        Next ic7

        ' Invalidate only queues a repaint, so imagDspB2 runs later and sees all the fields set
        ' above.
        Invalidate()
        ' The loop music is started on buffer Bgm1, and ModeSetB3 stops that same buffer.
        PlaySound(BGMWavFolderStr & "4menu3Dr.wav", SoundBuffer.Bgm1, True, -1)
    End Sub
#End Region

#Region "●B3モード-トレーニング"
    ''' <summary>
    ''' Paints the quiz screen in layers: the background and menu, then the counters and timer, the
    ''' question label, one box per answer character, the hint images and boxes, the hint texts, the
    ''' buttons, and last the centred ○ or × mark. Every position comes from the rectangles set in
    ''' ModeSetB3, and the box contents come from TraQBoxStr and TraABoxStr.
    ''' </summary>
    Private Sub imagDspB3(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim PaintBMP As Bitmap
        Dim GraMen As Graphics '描画先とするImageオブジェクトのGraphicsオブジェクト

        '描画
        Dim PaintGra As Graphics '描画
        PaintGra = e.Graphics
        '----------------------------------
        Dim myFont44 As New System.Drawing.Font _
    ("Times New Roman", PointToPixel(44), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim myFont40 As New System.Drawing.Font _
                ("Times New Roman", PointToPixel(40), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim myFont9 As New System.Drawing.Font _
                 ("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim myFont16 As New System.Drawing.Font _
        ("Times New Roman", PointToPixel(16), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim myFont16u As New System.Drawing.Font _
 ("Times New Roman", PointToPixel(16), FontStyle.Underline, GraphicsUnit.Pixel)
        Dim myFont12 As New System.Drawing.Font _
("Times New Roman", PointToPixel(12), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim myFont12g As New System.Drawing.Font _
        ("MS Pゴシック", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim myFont10 As New System.Drawing.Font _
       ("Times New Roman", PointToPixel(10), FontStyle.Regular, GraphicsUnit.Pixel)

        Dim myPen As New System.Drawing.Pen( _
 Color.Black)
        Dim myPenW As New System.Drawing.Pen( _
Color.White)
        Dim myPenG As New System.Drawing.Pen( _
Color.LightGray)
        Dim myPenS As New System.Drawing.Pen( _
Color.SteelBlue)
        Dim myBrushw As New System.Drawing.SolidBrush( _
Color.White)
        Dim myBrushB As New System.Drawing.SolidBrush( _
Color.FromArgb(64, 64, 64))

        Dim myBrushGray As New System.Drawing.SolidBrush( _
                    Color.Gray)
        Dim myBrushLG As New System.Drawing.SolidBrush( _
           Color.LightGreen)
        Dim myBrushS As New System.Drawing.SolidBrush( _
       Color.SteelBlue)
        Dim myBrushP As New System.Drawing.SolidBrush( _
       Color.Pink)
        Dim myBrushC As New System.Drawing.SolidBrush( _
       Color.Cyan)
        Dim myBrushO As New System.Drawing.SolidBrush( _
       Color.Orange)
        Dim myBrushR As New System.Drawing.SolidBrush( _
      Color.Red)

        '--------------------------------------------------


        PaintBMP = New Bitmap(Me.Width, Me.Height)  '新しいImageオブジェクトを作成する
        GraMen = Graphics.FromImage(PaintBMP) 'ImageオブジェクトのGraphicsオブジェクトを作成する

        GraMen.DrawImage(Me.BakpicBmp, 0, 0, Me.Width, Me.Height)

        '------------------------------------------
        Dim sf1 As StringFormat
        sf1 = New StringFormat()
        sf1.Alignment = StringAlignment.Center
        '--------------------------------------------------
        Dim sf2 As StringFormat
        sf2 = New StringFormat()
        sf2.Alignment = StringAlignment.Far

        GraMen.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias '文字をアンチエイリアスにする
        GraMen.DrawImage(Me.TraMenuBmp, TraMenuRect)
        '--

        '-----------------------------------
        GraMen.DrawString((Tra33qcnt + 1).ToString & "/" & _
        Tra33syutudaiMax.ToString, myFont12g, _
        myBrushB, TraQcntRect(0).X, TraQcntRect(0).Y, sf1)

        ' The correct and wrong counts use the same font and centring, at TraQcntRect(1) and
        ' TraQcntRect(2).
        GraMen.DrawString(TraSeikaiInt.ToString, myFont12g, _
         myBrushB, TraQcntRect(1).X, TraQcntRect(1).Y, sf1)

        GraMen.DrawString(TraMatigaiInt.ToString, myFont12g, _
                   myBrushB, TraQcntRect(2).X, TraQcntRect(2).Y, sf1)
        ' The value is divided by 10 and formatted with two digits on each side of the point.
        ' Taking characters 1–2 and 4–5 then gives "mm:ss"-style text, so 125 gives "12.50" and
        ' then "12:50". The fixed character positions only hold while TraRimtTimeInt stays between
        ' 0 and 999.
        Dim CurrentTime As String = String.Format("{0:00.00}", (TraRimtTimeInt / 10))
        Dim ShwStr1 As String = Mid(CurrentTime, 1, 2)
        Dim Shwstr2 As String = Mid(CurrentTime, 4, 2)

        ' A value below 100, which shows as less than "10:00", is drawn in red; any other value is
        ' drawn in dark grey.
        If TraRimtTimeInt < 100 Then
            GraMen.DrawString(ShwStr1 & ":" & Shwstr2, myFont12g, _
                                    myBrushR, TraQcntRect(3).X, TraQcntRect(3).Y, sf1)
        Else
            GraMen.DrawString(ShwStr1 & ":" & Shwstr2, myFont12g, _
                                      myBrushB, TraQcntRect(3).X, TraQcntRect(3).Y, sf1)
        End If

        '------------------------------------------------
        GraMen.DrawString(Tra33QLBLstr, myFont12g, myBrushB, _
           32, 90)

        '----------------------------------------
        TraQBoxStr(0) = UCase(TraQBoxStr(0))

        Dim sz7 As SizeF
        sz7 = New SizeF '（0, 0）  
        ' Draws one box per key, with TraiKeyMax boxes in all. If the answer character is "_", the
        ' question character is drawn as fixed dark text. Otherwise "■" draws a filled box, a
        ' blank is skipped, and any other character is drawn in red inside a border. In every case
        ' TraiKeyPos marks the box under the cursor.
        For ic7 As Integer = 0 To TraiKeyMax - 1
            ' Text is centred as Tra93ZeroRect.X + box X + CInt(box width / 2 − text width / 2).
            ' For example, 10 + 100 + CInt(10 − 4.5) gives 116, because CInt rounds 5.5 to the
            ' even number 6.
            sz7 = GraMen.MeasureString(TraQBoxStr(ic7), myFont16)

            Select Case TraABoxStr(ic7)
                Case "_"
                    ' A blank question character draws nothing at all, so even its box outline is
                    ' left out.
                    Select Case TraQBoxStr(ic7)
                        Case " "
                            Continue For '------空白はパススルー
                    End Select
                    sz7 = GraMen.MeasureString(TraQBoxStr(ic7), myFont16)

                    GraMen.DrawString(TraQBoxStr(ic7), myFont16, myBrushB, _
                             Tra93ZeroRect.X + Tra93BoxRect(ic7).X + _
                               CInt(Tra93BoxRect(ic7).Width / 2 - sz7.Width / 2), _
                                Tra93BoxRect(ic7).Y)
                    '---問題語が設定された。
                Case Else
                    Select Case TraQBoxStr(ic7)
                        ' The box under the cursor is filled steel blue and every other "■" box is
                        ' filled grey. A white outline is then drawn over the fill.
                        Case "■"
                            If TraiKeyPos = ic7 Then
                                GraMen.FillRectangle(myBrushS, Tra93ZeroRect.X + Tra93BoxRect(ic7).X, _
                                Tra93BoxRect(ic7).Y, Tra93BoxRect(ic7).Width, Tra93BoxRect(ic7).Height)
                            Else
                                GraMen.FillRectangle(myBrushGray, Tra93ZeroRect.X + Tra93BoxRect(ic7).X, _
             Tra93BoxRect(ic7).Y, Tra93BoxRect(ic7).Width, Tra93BoxRect(ic7).Height)
                            End If

                            GraMen.DrawRectangle(myPenW, Tra93ZeroRect.X + Tra93BoxRect(ic7).X, _
                            Tra93BoxRect(ic7).Y, Tra93BoxRect(ic7).Width, Tra93BoxRect(ic7).Height)

                            ' With DebugSW on, the expected answer character is drawn in blue over
                            ' the box. It is centred with the width measured for the "■" string at
                            ' the top of the loop.
                            If DebugSW Then
                                GraMen.DrawString(TraABoxStr(ic7), myFont16, Brushes.Blue, Tra93ZeroRect.X + _
                                    Tra93BoxRect(ic7).X + CInt(Tra93BoxRect(ic7).Width / 2 - _
                                    sz7.Width / 2), Tra93BoxRect(ic7).Y)
                            End If

                            '-------------------------------------------

                        Case " "
                            Continue For  '------空白はパススルー
                        Case Else
                            sz7 = GraMen.MeasureString(TraQBoxStr(ic7), myFont16)
                            ' The character under the cursor is drawn underlined with a steel-blue
                            ' border. Every other character gets a light-grey border, and both
                            ' cases use red text.
                            If TraiKeyPos = ic7 Then

                                GraMen.DrawString(TraQBoxStr(ic7), myFont16u, myBrushR, Tra93ZeroRect.X + _
                                  Tra93BoxRect(ic7).X + CInt(Tra93BoxRect(ic7).Width / 2 - sz7.Width / 2), _
                                   Tra93BoxRect(ic7).Y)
                                GraMen.DrawRectangle(myPenS, Tra93ZeroRect.X + Tra93BoxRect(ic7).X, _
                                       Tra93BoxRect(ic7).Y, Tra93BoxRect(ic7).Width, Tra93BoxRect(ic7).Height)
                            Else
                                GraMen.DrawString(TraQBoxStr(ic7), myFont16, myBrushR, Tra93ZeroRect.X + _
        Tra93BoxRect(ic7).X + CInt(Tra93BoxRect(ic7).Width / 2 - sz7.Width / 2), Tra93BoxRect(ic7).Y)
                                GraMen.DrawRectangle(myPenG, Tra93ZeroRect.X + Tra93BoxRect(ic7).X, _
                                 Tra93BoxRect(ic7).Y, Tra93BoxRect(ic7).Width, Tra93BoxRect(ic7).Height)
                            End If
                    End Select

            End Select
        Next ic7

        ' The base image and the hint image are drawn before the hint boxes, so the boxes lie on
        ' top of them.
        GraMen.DrawImage(Me.Tra33QBMP(0), Tra33QRect(0))
        GraMen.DrawImage(Me.Tra33QBMP(1), Tra33QRect(1))
        '----------
        For ic7 As Integer = 0 To TraQuestCnt - 1


            ' A revealed hint gets a light-grey outline with its text centred near the top. A
            ' hidden hint is covered by a solid grey rectangle.
            If TraHintSW(ic7) Then
                GraMen.DrawRectangle(myPenG, TraHintRect(ic7))
                sz7 = GraMen.MeasureString(TraHintStr(ic7), myFont10)
                GraMen.DrawString(TraHintStr(ic7), myFont12, myBrushB, _
         TraHintRect(ic7).X + (TraHintRect(ic7).Width / 2 - sz7.Width / 2), TraHintRect(ic7).Y + 4)
            Else
                GraMen.FillRectangle(myBrushGray, TraHintRect(ic7))
            End If
        Next ic7
        '----------------------------------------------------------------
        GraMen.DrawImage(Me.Tra33QBMP(2), Tra33QRect(2))

        ' Hint text 1 starts at the right edge of Tra33QRect(2). If it measures wider than 480 px
        ' in myFont12, it is squeezed to 70 % of its width, so text 600 px wide takes about 420
        ' px. Otherwise it is drawn in the smaller myFont10.
        If Tra93HintSW(1) Then
            sz7 = GraMen.MeasureString(Tra33Hstr(1), myFont12)
            If sz7.Width > 480 Then
                ' The translation moves the drawing origin to the text position, so that the scale
                ' squeezes the text in place. ResetTransform afterwards stops the scale from
                ' reaching later drawing.
                GraMen.TranslateTransform(Tra33QRect(2).X + Tra33QRect(2).Width, _
                                       Tra33QRect(2).Y + 4)
                GraMen.ScaleTransform(0.7, 1)
                GraMen.DrawString(Tra33Hstr(1), myFont12, myBrushB, 0, 0)
                GraMen.ResetTransform()
            Else
                GraMen.DrawString(Tra33Hstr(1), myFont10, myBrushB, _
                               Tra33QRect(2).X + Tra33QRect(2).Width, Tra33QRect(2).Y + 4)
            End If
        End If
        '-----------------------------------------
        GraMen.DrawImage(Me.TraA3kaisetuBmp, TraA3kaisetuRect)

        ' Hint text 2 sits to the right of the explanation image and 4 px below its top.
        If Tra93HintSW(2) Then
            GraMen.DrawString(Tra33Hstr(2), myFont10, myBrushB, _
                           TraA3kaisetuRect.X + TraA3kaisetuRect.Width, TraA3kaisetuRect.Y + 4)
        End If

        ' The replay button is always drawn. The retry button appears only with Debug2SW on, and
        ' the next button only while TraB4endSW is False.
        GraMen.DrawImage(Me.Tra33ReplayBMP, Tra33ReplayRect)
        If Debug2SW Then
            GraMen.DrawImage(Me.Tra35ReTryBmp, Tra35ReTryRect)
        End If
        If TraB4endSW = False Then
            GraMen.DrawImage(Me.Tra35NextTryBmp, Tra35NextTryRect)
        End If
        '----------------------------------------------

        GraMen.DrawImage(Me.Tra341ReverBMP, Tra341ReverRect)
        GraMen.DrawImage(Me.TraNaviBMP, TraNaviRect)
        '------------------------------------------
        If TraQaSW(0) Then
            ' Only "○" and "×" draw a mark, and any other value draws nothing. MakeTransparent
            ' changes the bitmap itself so its yellow pixels become clear. The mark is then
            ' centred, so a control 800 px wide and a mark 200 px wide give X = 300.
            Select Case TraQaBox(0)
                Case "○"
                    MaruBmp.MakeTransparent(Color.Yellow)
                    GraMen.DrawImage(MaruBmp, CInt(Me.Width / 2 - MaruBmp.Width / 2), _
                                 CInt(Me.Height / 2 - MaruBmp.Height / 2), _
                                 MaruBmp.Width, MaruBmp.Height)
                Case "×"
                    BatuBmp.MakeTransparent(Color.Yellow)
                    GraMen.DrawImage(BatuBmp, CInt(Me.Width / 2 - BatuBmp.Width / 2), _
                            CInt(Me.Height / 2 - BatuBmp.Height / 2), _
                            BatuBmp.Width, BatuBmp.Height)

            End Select
        End If

        '描画
        PaintGra.DrawImage(PaintBMP, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        PaintGra.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias '文字をアンチエイリアスにする

        ' As on the B2 screen, the menu is painted directly on e, above the copied composite.
        scrContentsBase.PaintMenu(e, TraIndexStr)

        ' The offscreen bitmap and its Graphics are disposed after the copy, so they must not be
        ' used past this point.
        myFont16.Dispose()
        sf1.Dispose()
        myPen.Dispose()
        myBrushw.Dispose()
        myBrushB.Dispose()

        PaintBMP.Dispose()
        GraMen.Dispose()
    End Sub


    ''' <summary>
    ''' Sets up the B3 quiz screen. It maps TraMaruNoInt to a menu image the same way ModeSetB2
    ''' does, loads the screen's bitmaps, and sizes and places every rectangle from them. It then
    ''' resets the cursor, works out the end flag, queues a repaint, runs TypeingGameSetB3 and stops
    ''' the B2 music.
    ''' </summary>
    Private Sub ModeSetB3()
        '-------------------------------------------
        TraIndexSet()

        '------------------------------
        Select Case TraMaruNoInt
            Case 1
                TraMenuBmp = My.Resources.B_3_menu1
            Case 2
                TraMenuBmp = My.Resources.B_3_menu2
            Case 3
                TraMenuBmp = My.Resources.B_3_menu3
            Case 4
                TraMenuBmp = My.Resources.B_3_menu4
            Case 5
                TraMenuBmp = My.Resources.B_3_menu5
            Case 6
                TraMenuBmp = My.Resources.B_3_menu6
            Case 7
                TraMenuBmp = My.Resources.B_3_menu7
            Case 8
                TraMenuBmp = My.Resources.B_3_menu8
            Case 9
                TraMenuBmp = My.Resources.B_3_menu9
            Case 10
                TraMenuBmp = My.Resources.B_3_menu10
            Case 11
                TraMenuBmp = My.Resources.B_3_menu11
            Case 12
                TraMenuBmp = My.Resources.B_3_menu12
            Case 13
                TraMenuBmp = My.Resources.B_3_menu13
            Case 14
                TraMenuBmp = My.Resources.B_3_menu14
            Case 15
                TraMenuBmp = My.Resources.B_3_menu15
            Case 16
                TraMenuBmp = My.Resources.B_3_menu16
            Case 17
                TraMenuBmp = My.Resources.B_3_menu17
            Case 18
                TraMenuBmp = My.Resources.B_3_menu18
            Case 19
                TraMenuBmp = My.Resources.B_3_menu19
            Case 20
                TraMenuBmp = My.Resources.B_3_menu20
            Case 21
                TraMenuBmp = My.Resources.B_3_menu21
            Case 22
                TraMenuBmp = My.Resources.B_3_menu22
            Case 23
                TraMenuBmp = My.Resources.B_3_menu23
            Case 24
                TraMenuBmp = My.Resources.B_3_menu24
            Case 25
                TraMenuBmp = My.Resources.B_3_menu25
            Case 26
                TraMenuBmp = My.Resources.B_3_menu26
            Case 27
                TraMenuBmp = My.Resources.B_3_menu27
            Case 28
                TraMenuBmp = My.Resources.B_3_menu28
            Case 29
                TraMenuBmp = My.Resources.B_3_menu29
            Case 30
                TraMenuBmp = My.Resources.B_3_menu30
            Case 31
                TraMenuBmp = My.Resources.B_3_menu31
            Case 32
                TraMenuBmp = My.Resources.B_3_menu32
            Case Else '---エラー防止
                TraMenuBmp = My.Resources.B_3_menu1
        End Select
        TraMenuRect.Width = TraMenuBmp.Width
        TraMenuRect.Height = TraMenuBmp.Height
        TraMenuRect.X = 8
        TraMenuRect.Y = 26
        '--------------------------------------------------
        Me.BakpicBmp = My.Resources._9_3_bak


        Me.Tra33ReplayBMP = My.Resources._3_3_1_Replay_def

        Me.Tra33QBMP(0) = My.Resources.A_3_HitAndWayakuBase
        Me.Tra33QBMP(1) = My.Resources._9_3_hint_def
        Me.Tra33QBMP(2) = My.Resources._9_3_wayaku_def
        Me.TraA3kaisetuBmp = My.Resources.A_3_kaisetu_def
        Me.Tra94seiseki_miniBmp = My.Resources._9_4_toSeiseki2_def
        Me.Tra35NextTryBmp = My.Resources._9_3_next_def


        ' On the first question (Tra33qcnt = 0), the grey retry image is loaded instead of the
        ' normal one.
        If Tra33qcnt < 1 Then
            Me.Tra35ReTryBmp = My.Resources._9_3_retren_gry
        Else
            Me.Tra35ReTryBmp = My.Resources._9_3_retren_def
        End If

        Me.TraNaviBMP = My.Resources._9_3_enterHint

        Me.Tra341ReverBMP = My.Resources._3_4_1_PichRever
        ' These are the ○ and × images for the result overlay, and imagDspB3 makes their yellow
        ' pixels transparent when it draws them.
        MaruBmp = My.Resources.TraQmaru
        BatuBmp = My.Resources.TraQbatu


        Me.Tra33qcntBMP = My.Resources._3_3_qcnt

        ' Each counter rectangle takes the size of the counter bitmap, but imagDspB3 reads only
        ' its X and Y, as the centre point for the text.
        TraQcntBaseRect.X = 635
        TraQcntBaseRect.Y = 26
        TraQcntBaseRect.Width = Me.Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Me.Tra33qcntBMP.Height

        TraQcntRect(0).X = 606
        TraQcntRect(0).Y = 32
        TraQcntRect(0).Width = Me.Tra33qcntBMP.Width
        TraQcntRect(0).Height = Me.Tra33qcntBMP.Height

        TraQcntRect(1).X = 685
        TraQcntRect(1).Y = 31
        TraQcntRect(1).Width = Me.Tra33qcntBMP.Width
        TraQcntRect(1).Height = Me.Tra33qcntBMP.Height

        TraQcntRect(2).X = 763
        TraQcntRect(2).Y = 31
        TraQcntRect(2).Width = Me.Tra33qcntBMP.Width
        TraQcntRect(2).Height = Me.Tra33qcntBMP.Height

        TraQcntRect(3).X = 720
        TraQcntRect(3).Y = 88
        TraQcntRect(3).Width = Me.Tra33qcntBMP.Width
        TraQcntRect(3).Height = Me.Tra33qcntBMP.Height
        '------------------------------
        '-----------


        Tra33QRect(0).X = 73
        Tra33QRect(0).Y = 286
        Tra33QRect(0).Width = Me.Tra33QBMP(0).Width
        Tra33QRect(0).Height = Me.Tra33QBMP(0).Height

        Tra33QRect(1).X = 84
        Tra33QRect(1).Y = 290
        Tra33QRect(1).Width = Me.Tra33QBMP(1).Width
        Tra33QRect(1).Height = Me.Tra33QBMP(1).Height
        '--------------------------------------------------

        '--------------------------------
        '問題音声ボタン
        Tra33QRect(2).X = 84
        Tra33QRect(2).Y = 324
        Tra33QRect(2).Width = Me.Tra33QBMP(2).Width
        Tra33QRect(2).Height = Me.Tra33QBMP(2).Height
        '-----------------------------------------
        '解説
        '-----------------------------------------
        TraA3kaisetuRect.X = 84
        ' The explanation image sits 3 px below Tra33QRect(2), so that rectangle must already be
        ' set; for example, a height of 30 puts it at Y = 357.
        TraA3kaisetuRect.Y = 324 + Tra33QRect(2).Height + 3
        TraA3kaisetuRect.Width = Me.TraA3kaisetuBmp.Width
        TraA3kaisetuRect.Height = Me.TraA3kaisetuBmp.Height
        '----------------------------------------------
        Tra33ReplayRect.X = 334
        Tra33ReplayRect.Y = 383
        Tra33ReplayRect.Width = Me.Tra33ReplayBMP.Width
        Tra33ReplayRect.Height = Me.Tra33ReplayBMP.Height
        '----ARretry
        Tra35ReTryRect.X = 642
        Tra35ReTryRect.Y = 460
        Tra35ReTryRect.Width = Me.Tra35ReTryBmp.Width
        Tra35ReTryRect.Height = Me.Tra35ReTryBmp.Height

        Tra35NextTryRect.X = 713
        Tra35NextTryRect.Y = 460
        Tra35NextTryRect.Width = Me.Tra35NextTryBmp.Width
        Tra35NextTryRect.Height = Me.Tra35NextTryBmp.Height
        '-------------------------------------------
        Tra341ReverRect.X = 400 - (Me.Tra341ReverBMP.Width / 2)
        Tra341ReverRect.Y = 472 - (Me.Tra341ReverBMP.Height / 2)
        Tra341ReverRect.Width = Me.Tra341ReverBMP.Width
        Tra341ReverRect.Height = Me.Tra341ReverBMP.Height

        TraNaviRect.X = 30
        TraNaviRect.Y = 431
        TraNaviRect.Width = Me.TraNaviBMP.Width
        TraNaviRect.Height = Me.TraNaviBMP.Height
        ' This rectangle covers the right half of the control, in a band 40 px high starting at Y
        ' = 138.
        Tra33MusikuiRect.X = Me.Width / 2
        Tra33MusikuiRect.Y = 138
        Tra33MusikuiRect.Width = Me.Width / 2
        Tra33MusikuiRect.Height = 40

        ' Both text areas are as wide as the whole control, and they start at the same Y values as
        ' Tra33QRect(1) and Tra33QRect(2).
        Tra33HRect(1).Width = Me.Width
        Tra33HRect(1).Height = 40
        Tra33HRect(1).X = 156
        Tra33HRect(1).Y = 290

        Tra33HRect(2).Width = Me.Width
        Tra33HRect(2).Height = 80

        Tra33HRect(2).X = 156
        Tra33HRect(2).Y = 324
        '--------------------------------------------

        TraiKeyPos = 0
        TraTrackValue = 0

        TraPichcont()
        '--------------------------------
        TraB4endSW = False
        ' On the last question of menu 32, TraB4endSW is set, so imagDspB3 hides the next button.
        ' For example, with a maximum of 10 this happens when Tra33qcnt is 9.
        If TraMaruNoInt = 32 AndAlso Tra33qcnt = Tra33syutudaiMax - 1 Then
            TraB4endSW = True
        End If
        ' The repaint is queued before TypeingGameSetB3 runs, but it happens only after this
        ' method returns, so the paint sees what that routine sets.
        Invalidate()
        TypeingGameSetB3()
        ' Stops the Bgm1 buffer that ModeSetB2 started.
        StopSound(SoundBuffer.Bgm1)

    End Sub
#End Region

End Class
