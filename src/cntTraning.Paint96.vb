' Paints the training result screen by composing everything into an off-screen bitmap and then
' copying that bitmap onto the control. Each question row gets a cell background chosen by its
' mark in TraSeiHiBox, a padded "Q" label, two icons and, for answered rows, its text from
' TraDB2str. Every row's Y is shifted by TraSclBarPos.Y, so changing that one offset scrolls all
' rows together. After the rows come the scrollbar, mask, menu, title, buttons, counts and meter,
' and finally scrContentsBase.PaintMenu draws straight onto the control.
Partial Class cntTraning
    Inherits System.Windows.Forms.UserControl

    '作業領域

    '入念アイテム

    '*********************************************


    Private Sub imagDsp96(ByVal e As System.Windows.Forms.PaintEventArgs)

        ' Each font is sized through Module1.PointToPixel and created with GraphicsUnit.Pixel, so
        ' the sizes are in pixels rather than points.
        Dim ln48 As Font = New Font("Times New Roman", Module1.PointToPixel(16), FontStyle.Bold, GraphicsUnit.Pixel)

        Dim mypictureBmp As Bitmap
        Dim myfont12 As Font = New Font("Lucida Sans Unicode", Module1.PointToPixel(12), FontStyle.Regular, GraphicsUnit.Pixel)

        Dim myBrush As New SolidBrush(Color.FromArgb(64, 64, 64))
        Dim myRedBrush As New SolidBrush(Color.Red)
        Dim myfont10 As Font = New Font("MS Pゴシック", Module1.PointToPixel(10), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim myfont10Bold As Font
        Dim myfont12Bold As Font
        Dim g As Graphics = e.Graphics
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center


        Dim myKenteiBase As Font = New Font("MS ゴシック", Module1.PointToPixel(12), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim myKentei As Font
        Dim myBig As Font
        myKentei = New Font("MS Pゴシック", Module1.PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)
        myfont10Bold = New Font("MS Pゴシック", Module1.PointToPixel(10), FontStyle.Regular, GraphicsUnit.Pixel)
        myfont12Bold = New Font("MS Pゴシック", Module1.PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)
        myBig = New Font("MS Pゴシック", Module1.PointToPixel(20), FontStyle.Bold, GraphicsUnit.Pixel)

        'bmp でオフスクリーン生成
        mypictureBmp = New Bitmap(Me.Width, Me.Height)

        ' Everything is drawn through ogh into mypictureBmp first, and the finished image is
        ' copied to e.Graphics once.
        Dim ogh As Graphics = Graphics.FromImage(mypictureBmp)

        ogh.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        ' The background goes in first, so every later DrawImage on ogh sits on top of it.
        ogh.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)
        ogh.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        Dim sizeString As SizeF
        sizeString = New SizeF

        ' Rows 0 through Tra33syutudaiMax - 1 are painted. The row arrays are indexed by the same
        ' i.
        For i As Integer = 0 To Tra33syutudaiMax - 1
            ' A "○" or "×" row gets the cell bitmap plus the matching mark image. Any other value
            ' gets only the null cell resource and no mark.
            Select Case TraSeiHiBox(i)
                Case "○"
                    ogh.DrawImage(TraSclCellBMP, TraSclCellRect(i).X, TraSclCellRect(i).Y + TraSclBarPos.Y, TraSclCellRect(i).Width, TraSclCellRect(i).Height)
                    ogh.DrawImage(Tra35maruBmp, Tra35maruBatuRect(i).X, Tra35maruBatuRect(i).Y + TraSclBarPos.Y, Tra35maruBatuRect(i).Width, Tra35maruBatuRect(i).Height)
                Case "×"
                    ogh.DrawImage(TraSclCellBMP, TraSclCellRect(i).X, TraSclCellRect(i).Y + TraSclBarPos.Y, TraSclCellRect(i).Width, TraSclCellRect(i).Height)
                    ogh.DrawImage(Tra35batuBmp, Tra35maruBatuRect(i).X, Tra35maruBatuRect(i).Y + TraSclBarPos.Y, Tra35maruBatuRect(i).Width, Tra35maruBatuRect(i).Height)
                Case Else
                    ogh.DrawImage(My.Resources._9_5_Cellbak_null, TraSclCellRect(i).X, TraSclCellRect(i).Y + TraSclBarPos.Y, TraSclCellRect(i).Width, TraSclCellRect(i).Height)
            End Select



            Dim sizeQcnt As SizeF
            sizeQcnt = New SizeF
            Dim tmpStr As String
            Dim tmpCnt As Integer
            ' Single-digit numbers get a space after "Q", so i = 0 gives "Q 1" while i = 9 gives
            ' "Q10".
            tmpCnt = Len(CStr(i + 1))
            If tmpCnt = 1 Then
                tmpStr = "Q " & i + 1
            Else
                tmpStr = "Q" & i + 1
            End If
            sizeQcnt = ogh.MeasureString(tmpStr, myKenteiBase)
            ' The label is centred on x = 22 inside the cell and on the cell's vertical midline.
            ' For a label 30 wide, it starts at X + 7.
            ogh.DrawString(tmpStr, myKenteiBase, myBrush, TraSclCellRect(i).X + (22 - (sizeQcnt.Width / 2)), CSng((TraSclCellRect(i).Y + (TraSclCellRect(i).Height / 2)) - (sizeQcnt.Height / 2) + TraSclBarPos.Y))

            ogh.DrawImage(Tra35VoiceIconBmp(i), Tra35VoiceIconRect(i).X, Tra35VoiceIconRect(i).Y + TraSclBarPos.Y, Tra35VoiceIconRect(i).Width, Tra35VoiceIconRect(i).Height)
            ogh.DrawImage(Tra35MyFolderIconBmp(i), Tra35MyFolderIconRect(i).X, Tra35MyFolderIconRect(i).Y + TraSclBarPos.Y, Tra35MyFolderIconRect(i).Width, Tra35MyFolderIconRect(i).Height)

            ' Only answered rows ("○" or "×") draw question text. Other rows keep just the label
            ' and icons.
            Select Case TraSeiHiBox(i)
                Case "○", "×"

                    sizeString = ogh.MeasureString(TraDB2str(i, 1, 0), myfont10Bold)
                    ' Text measuring over 500 wide is handled differently. Its rectangle is raised
                    ' by 14 and the second string is placed lower, at sizeString.Height + 18 below
                    ' the rectangle top.
                    If sizeString.Width > 500 Then
                        Dim myRectF As Rectangle = New Rectangle(Tra35TxetRect(i, 0).X, Tra35TxetRect(i, 0).Y + (Tra35TxetRect(i, 0).Height / 2) - (sizeString.Height * 0.8) + TraSclBarPos.Y - 14, 490, 64)

                        Module1.gCmnText.DrawTextKakkoRed(ogh, TraDB2str(i, 1, 0), myfont10Bold, myBrush, myRectF)

                        '上下にTranslateTransFormかけて横にScaleTransForm
                        ogh.TranslateTransform(myRectF.X, myRectF.Y + sizeString.Height + 18)
                        ' A horizontal scale of 0.6 squeezes the second string to 60% width while
                        ' keeping its height. It is drawn at 0,0 because the translation already
                        ' places it.
                        ogh.ScaleTransform(0.6, 1)
                        ogh.DrawString(TraDB2str(i, 5, 0), myfont10Bold, myBrush, 0, 0)

                        ' Without this reset, the translate and scale would carry over to every
                        ' later row and overlay drawn on ogh.
                        ogh.ResetTransform()
                    Else

                        Dim myRectF As Rectangle = New Rectangle(Tra35TxetRect(i, 0).X, Tra35TxetRect(i, 0).Y + (Tra35TxetRect(i, 0).Height / 2) - (sizeString.Height * 0.8) + TraSclBarPos.Y, 490, 64)


                        Module1.gCmnText.DrawTextKakkoRed(ogh, TraDB2str(i, 1, 0), myfont10Bold, myBrush, myRectF)


                        ' The second string starts one measured line height below the first
                        ' string's rectangle top.
                        ogh.DrawString(TraDB2str(i, 5, 0), myfont10Bold, myBrush, myRectF.X, myRectF.Y + sizeString.Height)

                    End If


            End Select


        Next


        '正解数




        Dim tmpint As Integer = 0
        For i As Integer = 0 To 9
            If TraSeiHiBox(i) = "○" Then
                tmpint += 1
            End If
        Next

        ogh.DrawImage(TraSclBarBaseBMP(0), TraSclBarBaseRect(0))


        ' The extra bar base pieces and the scroll thumb are drawn only when there are more than
        ' five questions.
        If Tra33syutudaiMax > 5 Then
            ogh.DrawImage(TraSclBarBaseBMP(1), TraSclBarBaseRect(1))
            ogh.DrawImage(TraSclBarBaseBMP(2), TraSclBarBaseRect(2))
            ogh.DrawImage(TraSclBarBMP, TraSclBarRect)

        End If
        ' Yellow pixels of the mask become transparent, so only its non-yellow parts cover the
        ' rows drawn beneath.
        MaskpicBmp.MakeTransparent(Color.Yellow)
        ogh.DrawImage(MaskpicBmp, 0, 0, Me.Width, Me.Height)
        ogh.DrawImage(TraMenuBmp, TraMenuRect)

        ' The class image is centred horizontally. The number image and then the title image are
        ' chained to its right, each offset by the widths before it.
        ogh.DrawImage(TramenuClassBMP, CInt(Me.Width / 2 - (TramenuClassBMP.Width / 2)), 88, TramenuClassBMP.Width, TramenuClassBMP.Height)
        ogh.DrawImage(TramenuMaruNoBMP, CInt(Me.Width / 2 - (TramenuClassBMP.Width / 2)) + TramenuClassBMP.Width, 86, TramenuMaruNoBMP.Width, TramenuMaruNoBMP.Height)

        Dim titleBmp As Bitmap = My.Resources._9_5_title_ideomC

        ogh.DrawImage(titleBmp, CInt(Me.Width / 2 - (TramenuClassBMP.Width / 2)) + TramenuClassBMP.Width + TramenuMaruNoBMP.Width, 88, titleBmp.Width, titleBmp.Height)
        titleBmp.Dispose()

        ogh.DrawImage(Tra95ToMenuBmp, Tra95ToMenuRect)
        ogh.DrawImage(Tra95ToSelectBmp, Tra95ToSelectRect)
        ogh.DrawImage(Tra35NextTryBmp, Tra35NextTryRect)
        ogh.DrawImage(Tra33qcntBMP, TraQcntBaseRect)
        ' sf centres each count horizontally on its TraQcntRect point.
        ogh.DrawString(TraSeikaiInt, myfont12Bold, myBrush, TraQcntRect(1).X, TraQcntRect(1).Y, sf)
        ogh.DrawString(TraMatigaiInt, myfont12Bold, myBrush, TraQcntRect(2).X, TraQcntRect(2).Y, sf)
        ogh.DrawImage(Tra95MeterBmp(0), Tra95MeterRect(0))
        ' Blue pixels of the second meter image become transparent so the first meter image shows
        ' through.
        Tra95MeterBmp(1).MakeTransparent(Color.Blue)
        ogh.DrawImage(Tra95MeterBmp(1), Tra95MeterRect(1))
        ogh.DrawImage(Tra341ReverBMP, Tra341ReverRect)
        '-----------------------------
        g.DrawImage(mypictureBmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        ' This runs after the bitmap copy, so the menu is painted on top of the composed screen.
        scrContentsBase.PaintMenu(e, TraIndexStr)

        ' Fonts, brushes, the bitmap and its Graphics are all created on each paint, so they are
        ' all disposed here.
        ln48.Dispose()
        myfont12.Dispose()
        myfont10.Dispose()
        myfont10Bold.Dispose()
        myfont12Bold.Dispose()
        mypictureBmp.Dispose()
        ogh.Dispose()
        myKenteiBase.Dispose()
        myKentei.Dispose()
        myBig.Dispose()
        myBrush.Dispose()
        myRedBrush.Dispose()
        sf.Dispose()

    End Sub

End Class
