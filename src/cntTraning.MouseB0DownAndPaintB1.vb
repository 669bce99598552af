' Handles the mouse-down hit tests and the double-buffered painting for a training screen of this
' user control. The mouse handler reads the shared pos and rectangle fields and only sets the
' TraReverOn and TraSclBarOn flags, depending on TraMode; it draws nothing. imagDspB1 composes the
' background, per-item images with double-circle marks and labels, the list images, the completion
' marks and the navi image on an off-screen bitmap. It copies that bitmap to the screen, then
' hands menu drawing to scrContentsBase.PaintMenu.
Option Strict Off
Option Explicit On
Imports System.Data.SQLite
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Data.Common

Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    ' 3-1
    ''' <summary>
    ''' mouse down
    ''' </summary>
    Private Sub inSwichTraB0_MouseDown()

        ' Modes other than B3, B4 and B6 fall through without setting any flag.
        Select Case TraMode
            Case "B3", "B4"
                ' 反転用のseq drag And drop
                If TraReverOn = False Then
                    ' The hit test is inclusive on all four edges, so a point on the border counts
                    ' as inside; e.g. with Y=100 and Height=20, any pos.Y from 100 to 120 hits.
                    If pos.Y >= Tra341ReverRect.Y And pos.Y <= Tra341ReverRect.Y + Tra341ReverRect.Height Then
                        If pos.X >= Tra341ReverRect.X And pos.X <= Tra341ReverRect.X + Tra341ReverRect.Width Then
                            TraReverOn = True
                        End If
                    End If
                End If
            Case "B6"
                ' 反転用のseq drag And drop
                If pos.Y >= Tra341ReverRect.Y And pos.Y <= Tra341ReverRect.Y + Tra341ReverRect.Height Then
                    If pos.X >= Tra341ReverRect.X And pos.X <= Tra341ReverRect.X + Tra341ReverRect.Width Then
                        If TraReverOn = False Then
                            TraReverOn = True
                        End If
                    End If
                End If

                ' スクロールバーdrag And drop
                If TraSclBarOn = False Then
                    ' In B6 both tests run independently, so a click inside an overlap of the two
                    ' rectangles would set both flags.
                    If pos.Y >= TraSclBarRect.Y And pos.Y <= TraSclBarRect.Y + TraSclBarRect.Height Then
                        If pos.X >= TraSclBarRect.X And pos.X <= TraSclBarRect.X + TraSclBarRect.Width Then
                            TraSclBarOn = True
                        End If
                    End If
                End If

        End Select

    End Sub

    ' 画面表示
    Private Sub imagDspB1(e As PaintEventArgs)

        ''''''''''''''共通処理
        Dim g As Graphics = e.Graphics

        '' ダブルバッファリング使用
        Dim bf As Bitmap
        Dim bfG As Graphics

        Dim fnt7 = New Font("MS Pゴシック", PointToPixel(9), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim fnt9 = New Font("MS Pゴシック", PointToPixel(11), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim fnt16 = New Font("MS Pゴシック", PointToPixel(20), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim i As Integer
        Dim pn As Pen
        Dim bwhitebrush As SolidBrush
        Dim bblackbrush As SolidBrush
        Dim bgrayBrush As SolidBrush
        Dim bgreenBrush As SolidBrush

        pn = New Pen(Color.Black)
        bwhitebrush = New SolidBrush(Color.White)
        bblackbrush = New SolidBrush(Color.FromArgb(64, 64, 64))
        bgrayBrush = New SolidBrush(Color.LightGray)
        bgreenBrush = New SolidBrush(Color.LightGreen)

        ' The buffer covers the whole control and is created anew on every paint, then disposed at
        ' the end.
        bf = New Bitmap(Me.Width, Me.Height)
        bfG = Graphics.FromImage(bf)
        bfG.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        ' 背景クリア
        bfG.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)

        Dim stf5 As New StringFormat()
        Dim stf6 As New StringFormat()
        Dim msz5 As New SizeF

        msz5 = Nothing
        stf5.Alignment = StringAlignment.Center
        stf6.Alignment = StringAlignment.Far

        ' TraB1maruCnt items are drawn, and Tra31subStr is read at i + 1, so it needs TraB1maruCnt
        ' + 1 entries and its index 0 is not used here.
        For i = 0 To TraB1maruCnt - 1
            bfG.DrawImage(Tra31subBMP(i), Tra31subRect(i))
            If TraNijyumaruCompleteSW_BOX(i) = True Then
                ' MakeTransparent alters the shared bitmap itself, turning its yellow pixels
                ' transparent; it is repeated on each pass.
                redNijyumaruBMP.MakeTransparent(Color.Yellow)
                bfG.DrawImage(redNijyumaruBMP, Tra31subRect(i))
            Else
                whNijyumaruBMP.MakeTransparent(Color.Yellow)
                bfG.DrawImage(whNijyumaruBMP, Tra31subRect(i))
            End If
            msz5 = bfG.MeasureString(Tra31subStr(i + 1), fnt9)
            ' The label is centered horizontally on a point 80 pixels left of the item's right
            ' edge, and vertically by subtracting half its measured height from the item's
            ' mid-height; e.g. Y=200, Height=60 and a text height of 14 give a Y of 223.
            bfG.DrawString(Tra31subStr(i + 1), fnt9, bblackbrush, Tra31subRect(i).X + (Tra31subRect(i).Width - 80), Tra31subRect(i).Y + (Tra31subRect(i).Height / 2 - msz5.Height / 2), stf5)
        Next

        ' Exactly six list images and five marks are drawn, so those arrays must hold at least
        ' that many entries.
        For i = 0 To 5
            bfG.DrawImage(Tra31ListBmp(i), Tra31ListRect(i))
        Next

        For i = 0 To 4
            ' 何が完了しているか
            If TraCategoryCompleteSW_BOX(i) = True Then
                Dim chk = My.Resources._3_1_sakura_on
                chk.MakeTransparent(Color.Yellow)
                bfG.DrawImage(chk, Tra31ListMarkRect(i))
                chk.Dispose()
            Else
                Dim chk = My.Resources._3_1_sakura_off
                chk.MakeTransparent(Color.Yellow)
                bfG.DrawImage(chk, Tra31ListMarkRect(i))
                chk.Dispose()
            End If
        Next
        bfG.DrawImage(TraNaviBMP, TraNaviRect)

        ' The finished buffer is copied to the screen in a single draw, so partial drawing never
        ' shows.
        g.DrawImage(bf, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)

        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        ' The menu is painted directly on the screen Graphics after the buffer, so it lies on top
        ' of everything else.
        scrContentsBase.PaintMenu(e, TraIndexStr)

        fnt7.Dispose()
        fnt9.Dispose()
        fnt16.Dispose()
        stf5.Dispose()
        stf6.Dispose()
        pn.Dispose()
        bwhitebrush.Dispose()
        bblackbrush.Dispose()
        bgrayBrush.Dispose()
        bgreenBrush.Dispose()
        bf.Dispose()
        bfG.Dispose()

    End Sub


End Class
