' Builds and paints a scrollable list of conversation sentences for one numbered class. Each row
' shows a question label, a result mark, the sentence with its translation, and two icons.
' ModeSetB6 runs first: through DBB3set it loads the records into TraDB2str, shuffling them when
' the switch is on, then reads each row's past result into TraSeiHiBox, loads the bitmaps,
' computes the rectangles and requests a repaint. imagDspB6 only reads that shared state,
' composing the frame in an off-screen bitmap with every row offset by TraSclBarPos.Y before
' copying it to the screen. The setup has to run before this screen is painted, since the paint
' uses the bitmaps and rectangles it fills.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Paint body for this screen. Everything is drawn into Buf_bmp, sized to the control, and
    ''' copied to e.Graphics in one DrawImage, so the screen never shows a half-drawn frame. Drawing
    ''' order matters because later images cover earlier ones.
    ''' </summary>
    Private Sub imagDspB6(ByVal e As System.Windows.Forms.PaintEventArgs)

      'フォント
      Dim fntTitle As New Font("Times New Roman", PointToPixel(16), FontStyle.Bold, GraphicsUnit.Pixel)
      Dim fntQcount As New Font("Lucida Sans Unicode", PointToPixel(12), FontStyle.Regular, GraphicsUnit.Pixel)
      Dim fnt9_6_0_000 As New Font("MS Pゴシック", PointToPixel(10), FontStyle.Regular, GraphicsUnit.Pixel)

      'ブラシ
      Dim brs64222 As New SolidBrush(Color.FromArgb(64, 64, 64))
      Dim brsRed As New SolidBrush(Color.Red)

      'バックバッファ
      Dim g, Buf_g As Graphics
      Dim Buf_bmp As Bitmap
      g = e.Graphics

      Buf_bmp = New Bitmap(Me.Width, Me.Height)
      Buf_g = Graphics.FromImage(Buf_bmp)
      ' Antialiasing set here affects only Buf_g. The screen Graphics gets its own hint later, for
      ' the menu drawn directly on it.
      Buf_g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

      Dim sf As New StringFormat
      ' Centering makes the X of TraQcntRect(1) and (2) the middle of each drawn count, so counts
      ' of one or two digits stay centered on the same point.
      sf.Alignment = StringAlignment.Center

      'バックバッファ背景画像の転送
      Buf_g.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)

      Dim sizQ, sizS As SizeF

      Dim RubiStr As String
      Dim iKeta As Integer

      Dim stFonts10 As New Font("MS ゴシック", PointToPixel(12), FontStyle.Regular, GraphicsUnit.Pixel)

      Dim fnt9_000_000Bold As New Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)
      Dim fnt10_000_000 As New Font("MS Pゴシック", PointToPixel(10), FontStyle.Regular, GraphicsUnit.Pixel)
      Dim fnt12_000_000Bold As New Font("MS Pゴシック", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)
      Dim fnt20_000_000Bold As New Font("MS Pゴシック", PointToPixel(20), FontStyle.Bold, GraphicsUnit.Pixel)

      Dim rect As Rectangle
      Dim ii As Integer
      Dim maruCnt As Integer = 0

      'リストスクロールバー
      For ii = 0 To Tra33syutudaiMax - 1
        ' A row marked "○" or "×" gets the normal cell and the matching mark. Any other value,
        ' including the empty string used for rows without a result, gets the empty cell image and
        ' no mark.
        Select Case TraSeiHiBox(ii)
          Case "○"
            Buf_g.DrawImage(TraSclCellBMP, TraSclCellRect(ii).X, TraSclCellRect(ii).Y + TraSclBarPos.Y, TraSclCellRect(ii).Width, TraSclCellRect(ii).Height)
            Buf_g.DrawImage(Tra35maruBmp, Tra35maruBatuRect(ii).X, Tra35maruBatuRect(ii).Y + TraSclBarPos.Y, Tra35maruBatuRect(ii).Width, Tra35maruBatuRect(ii).Height)
          Case "×"
            Buf_g.DrawImage(TraSclCellBMP, TraSclCellRect(ii).X, TraSclCellRect(ii).Y + TraSclBarPos.Y, TraSclCellRect(ii).Width, TraSclCellRect(ii).Height)
            Buf_g.DrawImage(Tra35batuBmp, Tra35maruBatuRect(ii).X, Tra35maruBatuRect(ii).Y + TraSclBarPos.Y, Tra35maruBatuRect(ii).Width, Tra35maruBatuRect(ii).Height)
          Case Else
            Buf_g.DrawImage(My.Resources._9_5_Cellbak_null, TraSclCellRect(ii).X, TraSclCellRect(ii).Y + TraSclBarPos.Y, TraSclCellRect(ii).Width, TraSclCellRect(ii).Height)
        End Select

        sizS = New SizeF
        ' Single-digit numbers get a space after Q, so "Q 7" and "Q12" have similar widths. The
        ' label is centered on X + 22 (cell X 60 gives 82) and vertically on the cell's middle.
        iKeta = Len(CStr(ii + 1))
        If iKeta = 1 Then
          RubiStr = "Q " & CStr(ii + 1)
        Else
          RubiStr = "Q" & CStr(ii + 1)
        End If
        sizS = Buf_g.MeasureString(RubiStr, stFonts10)
        Buf_g.DrawString(RubiStr, stFonts10, brs64222, TraSclCellRect(ii).X + (22 - sizS.Width / 2), TraSclCellRect(ii).Y + TraSclCellRect(ii).Height / 2 - sizS.Height / 2 + TraSclBarPos.Y)

        ' Both icon bitmaps were picked per row in ModeSetB6, gray for rows without a result, so
        ' no status check is needed here.
        Buf_g.DrawImage(Tra35VoiceIconBmp(ii), Tra35VoiceIconRect(ii).X, Tra35VoiceIconRect(ii).Y + TraSclBarPos.Y, Tra35VoiceIconRect(ii).Width, Tra35VoiceIconRect(ii).Height)
        Buf_g.DrawImage(Tra35MyFolderIconBmp(ii), Tra35MyFolderIconRect(ii).X, Tra35MyFolderIconRect(ii).Y + TraSclBarPos.Y, Tra35MyFolderIconRect(ii).Width, Tra35MyFolderIconRect(ii).Height)

        ' Only rows with a result show their sentence and translation. Other rows show just the
        ' label and the gray icons.
        Select Case TraSeiHiBox(ii)
          Case "○", "×"
            ' The width of the sentence picks the layout. Text from 480 to 600 px keeps its
            ' position but squeezes the translation to 70 % width. Text over 600 px moves up 14 px
            ' and pushes the translation down 18 px.
            sizQ = Buf_g.MeasureString(TraDB2str(ii, 1, 0), fnt10_000_000)
            Select Case sizQ.Width
              Case 480 To 600
                ' For a measured height of 14 px, the sentence box starts 11.2 px (0.8 × 14) above
                ' the cell's middle. The translation begins one line height below the box top. The
                ' box is 490 × 64 whatever the cell size.
                rect = New Rectangle(Tra35TxetRect(ii, 0).X, CInt(Tra35TxetRect(ii, 0).Y + Tra35TxetRect(ii, 0).Height / 2 - sizQ.Height * 0.8 + TraSclBarPos.Y), 490, 64)
                gCmnText.DrawTextKakkoRed(Buf_g, TraDB2str(ii, 1, 0), fnt10_000_000, brs64222, rect)
                ' The origin is moved to the translation's start and X is scaled by 0.7, so the
                ' string drawn at 0,0 lands there at 70 % width. ResetTransform must follow, or
                ' every later row and overlay would inherit the shift and squeeze.
                Buf_g.TranslateTransform(rect.X, rect.Y + sizQ.Height)
                Buf_g.ScaleTransform(0.7F, 1)
                Buf_g.DrawString(TraDB2str(ii, 5, 0), fnt10_000_000, brs64222, 0, 0)
                Buf_g.ResetTransform()
              Case Is > 600
                ' The sentence starts 14 px higher, but the translation is offset 18 px further
                ' from it. Its net position is therefore 4 px lower than in the 480 to 600 case.
                rect = New Rectangle(Tra35TxetRect(ii, 0).X, CInt(Tra35TxetRect(ii, 0).Y + Tra35TxetRect(ii, 0).Height / 2 - sizQ.Height * 0.8 + TraSclBarPos.Y - 14), 490, 64)
                gCmnText.DrawTextKakkoRed(Buf_g, TraDB2str(ii, 1, 0), fnt10_000_000, brs64222, rect)
                Buf_g.TranslateTransform(rect.X, rect.Y + sizQ.Height + 18)
                Buf_g.ScaleTransform(0.7F, 1)
                Buf_g.DrawString(TraDB2str(ii, 5, 0), fnt10_000_000, brs64222, 0, 0)
                Buf_g.ResetTransform()
              ' Sentences narrower than 480 px get the translation drawn at full width, without a
              ' transform.
              Case Else
                rect = New Rectangle(Tra35TxetRect(ii, 0).X, CInt(Tra35TxetRect(ii, 0).Y + Tra35TxetRect(ii, 0).Height / 2 - sizQ.Height * 0.8 + TraSclBarPos.Y), 490, 64)
                gCmnText.DrawTextKakkoRed(Buf_g, TraDB2str(ii, 1, 0), fnt10_000_000, brs64222, rect)
                Buf_g.DrawString(TraDB2str(ii, 5, 0), fnt10_000_000, brs64222, rect.X, rect.Y + sizQ.Height)
            End Select
        End Select
      Next

      For ii = 0 To 9
        If TraSeiHiBox(ii) = "○" Then
          maruCnt += 1
        End If
      Next

      ' The track is always drawn, but the arrows and thumb only with more than 5 rows. This
      ' matches ModeSetB6, which loads the gray track for 5 or fewer.
      Buf_g.DrawImage(TraSclBarBaseBMP(0), TraSclBarBaseRect(0))
      If Tra33syutudaiMax > 5 Then
        Buf_g.DrawImage(TraSclBarBaseBMP(1), TraSclBarBaseRect(1))
        Buf_g.DrawImage(TraSclBarBaseBMP(2), TraSclBarBaseRect(2))
        Buf_g.DrawImage(TraSclBarBMP, TraSclBarRect)
      End If

      ' Yellow pixels of the mask become transparent, so once it is laid over the list the rows
      ' show only through the former yellow areas. Drawing it after the rows is what hides the
      ' parts of the list outside those areas.
      MaskpicBmp.MakeTransparent(Color.Yellow)
      Buf_g.DrawImage(MaskpicBmp, 0, 0, Me.Width, Me.Height)

      ' The header, the class banner (centered horizontally at Y 88), the buttons and the counters
      ' come after the mask, so nothing covers them.
      Buf_g.DrawImage(TraMenuBmp, TraMenuRect)
      Buf_g.DrawImage(TramenuClassBMP, CInt(Me.Width / 2 - TramenuClassBMP.Width / 2), 88, TramenuClassBMP.Width, TramenuClassBMP.Height)

      Buf_g.DrawImage(Tra95ToMenuBmp, Tra95ToMenuRect)
      Buf_g.DrawImage(Tra95ToSelectBmp, Tra95ToSelectRect)
      Buf_g.DrawImage(Tra35NextTryBmp, Tra35NextTryRect)

      Buf_g.DrawImage(Tra33qcntBMP, TraQcntBaseRect)
      Buf_g.DrawString(CStr(TraSeikaiInt), fnt12_000_000Bold, brs64222, TraQcntRect(1).X, TraQcntRect(1).Y, sf)
      Buf_g.DrawString(CStr(TraMatigaiInt), fnt12_000_000Bold, brs64222, TraQcntRect(2).X, TraQcntRect(2).Y, sf)

      Buf_g.DrawImage(Tra95MeterBmp(0), Tra95MeterRect(0))
      ' Blue pixels of the full meter become transparent so the empty meter beneath shows through.
      ' DrawImage squeezes the full image into Tra95MeterRect(1), whose width ModeSetB6 shortened.
      Tra95MeterBmp(1).MakeTransparent(Color.Blue)
      Buf_g.DrawImage(Tra95MeterBmp(1), Tra95MeterRect(1))

      Buf_g.DrawImage(Tra341ReverBMP, Tra341ReverRect)

      'デバイスへの転送
      g.DrawImage(Buf_bmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)

      g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

      ' The menu is painted straight onto e.Graphics after the copy, so it sits on top of the
      ' buffered frame.
      scrContentsBase.PaintMenu(e, TraIndexStr)

      fntTitle.Dispose()
      fntQcount.Dispose()
      fnt9_6_0_000.Dispose()

      fnt10_000_000.Dispose()
      fnt12_000_000Bold.Dispose()
      stFonts10.Dispose()
      fnt9_000_000Bold.Dispose()
      fnt20_000_000Bold.Dispose()
      brs64222.Dispose()
      brsRed.Dispose()
      sf.Dispose()

      ' The buffer bitmap and its Graphics are created on every paint, so both are released here.
      Buf_bmp.Dispose()
      Buf_g.Dispose()

    End Sub

    ''' <summary>
    ''' Prepares the state that imagDspB6 draws, in an order fixed by dependencies. DBB3set must
    ''' fill TraDB2str before results are looked up by its record numbers. Bitmaps must be loaded
    ''' before the rectangles that copy their sizes, and the per-row icons must be chosen before
    ''' their rectangles are measured.
    ''' </summary>
    Private Sub ModeSetB6()

      TraIndexSet()

      ' The wait cursor covers only the database read and shuffle.
      Windows.Forms.Cursor.Current = Cursors.WaitCursor
      DBB3set()
      Windows.Forms.Cursor.Current = Cursors.Default

      ' An empty list still leaves one row, so the loops and the list height below work with at
      ' least one entry.
      If Tra33syutudaiMax < 1 Then
        Tra33syutudaiMax = 1
      End If

      For ii As Integer = 0 To Tra33syutudaiMax - 1
        TraSeiHiBox(ii) = ""
        ' Each row's result is looked up with the class number and the record NO that DBB3set
        ' stored in column 13, index 4. A return of 2 maps to "○", 1 to "×", and anything else to
        ' empty.
        Select Case gUserDB.GetAnswered(4, 1, -1, -1, TraMaruNoInt, CInt(TraDB2str(ii, 13, 4)))
          Case 2
            TraSeiHiBox(ii) = "○"
          Case 1
            TraSeiHiBox(ii) = "×"
          Case Else
            TraSeiHiBox(ii) = ""
        End Select
      Next

      BakpicBmp = My.Resources.B_6_Bak
      MaskpicBmp = My.Resources._3_5_2_Flont

      '確認ダイヤログ用
      Tra93NextQBmp = My.Resources._3_4_2_return_def

      'チャレンジボタン用　１０月２１日追加
      Tra95ToSelectBmp = My.Resources.B_4_toKaiwa_def
      Tra95ToMenuBmp = My.Resources._9_5_toKatuyou_def
      Tra35NextTryBmp = My.Resources._9_5_toSeiseki_def

      TraMenuBmp = My.Resources.B_5_menu

      ' Class numbers 1 to 32 each pick their own banner, and any other value falls back to the
      ' first one.
      Select Case TraMaruNoInt
        Case 1
          TramenuClassBMP = My.Resources.B_3_menu1
        Case 2
          TramenuClassBMP = My.Resources.B_3_menu2
        Case 3
          TramenuClassBMP = My.Resources.B_3_menu3
        Case 4
          TramenuClassBMP = My.Resources.B_3_menu4
        Case 5
          TramenuClassBMP = My.Resources.B_3_menu5
        Case 6
          TramenuClassBMP = My.Resources.B_3_menu6
        Case 7
          TramenuClassBMP = My.Resources.B_3_menu7
        Case 8
          TramenuClassBMP = My.Resources.B_3_menu8
        Case 9
          TramenuClassBMP = My.Resources.B_3_menu9
        Case 10
          TramenuClassBMP = My.Resources.B_3_menu10
        Case 11
          TramenuClassBMP = My.Resources.B_3_menu11
        Case 12
          TramenuClassBMP = My.Resources.B_3_menu12
        Case 13
          TramenuClassBMP = My.Resources.B_3_menu13
        Case 14
          TramenuClassBMP = My.Resources.B_3_menu14
        Case 15
          TramenuClassBMP = My.Resources.B_3_menu15
        Case 16
          TramenuClassBMP = My.Resources.B_3_menu16
        Case 17
          TramenuClassBMP = My.Resources.B_3_menu17
        Case 18
          TramenuClassBMP = My.Resources.B_3_menu18
        Case 19
          TramenuClassBMP = My.Resources.B_3_menu19
        Case 20
          TramenuClassBMP = My.Resources.B_3_menu20
        Case 21
          TramenuClassBMP = My.Resources.B_3_menu21
        Case 22
          TramenuClassBMP = My.Resources.B_3_menu22
        Case 23
          TramenuClassBMP = My.Resources.B_3_menu23
        Case 24
          TramenuClassBMP = My.Resources.B_3_menu24
        Case 25
          TramenuClassBMP = My.Resources.B_3_menu25
        Case 26
          TramenuClassBMP = My.Resources.B_3_menu26
        Case 27
          TramenuClassBMP = My.Resources.B_3_menu27
        Case 28
          TramenuClassBMP = My.Resources.B_3_menu28
        Case 29
          TramenuClassBMP = My.Resources.B_3_menu29
        Case 30
          TramenuClassBMP = My.Resources.B_3_menu30
        Case 31
          TramenuClassBMP = My.Resources.B_3_menu31
        Case 32
          TramenuClassBMP = My.Resources.B_3_menu32
        Case Else
          TramenuClassBMP = My.Resources.B_3_menu1
      End Select

      Tra33qcntBMP = My.Resources._9_6_seikai_fuseikai_Cnt

      '正解数枠
      TraQcntBaseRect.X = 635
      TraQcntBaseRect.Y = 26
      TraQcntBaseRect.Width = Tra33qcntBMP.Width
      TraQcntBaseRect.Height = Tra33qcntBMP.Height

      '正解、誤解数
      TraQcntRect(0).X = 606
      TraQcntRect(0).Y = 32
      TraQcntRect(0).Width = Tra33qcntBMP.Width
      TraQcntRect(0).Height = Tra33qcntBMP.Height
      TraQcntRect(1).X = 685
      TraQcntRect(1).Y = 31
      TraQcntRect(1).Width = Tra33qcntBMP.Width
      TraQcntRect(1).Height = Tra33qcntBMP.Height
      TraQcntRect(2).X = 763
      TraQcntRect(2).Y = 31
      TraQcntRect(2).Width = Tra33qcntBMP.Width
      TraQcntRect(2).Height = Tra33qcntBMP.Height
      TraQcntRect(3).X = 720
      TraQcntRect(3).Y = 88
      TraQcntRect(3).Width = Tra33qcntBMP.Width
      TraQcntRect(3).Height = Tra33qcntBMP.Height

      'タイトルメニユー
      TraMenuRect.Width = TraMenuBmp.Width
      TraMenuRect.Height = TraMenuBmp.Height
      TraMenuRect.X = 8
      TraMenuRect.Y = 26

      'カイワに戻る　　１０月２１日追加
      Tra95ToSelectRect.X = 730 - 79
      Tra95ToSelectRect.Y = 454
      Tra95ToSelectRect.Width = Tra95ToSelectBmp.Width
      Tra95ToSelectRect.Height = Tra95ToSelectBmp.Height

      'キツヨウ二戻る　　１０月２１日追加
      Tra95ToMenuRect.X = 651
      Tra95ToMenuRect.Y = 483
      Tra95ToMenuRect.Width = Tra95ToMenuBmp.Width
      Tra95ToMenuRect.Height = Tra95ToMenuBmp.Height

      'トレーニング前問題選択画面データ////////////////////////////////////////
      Dim ibuf As Integer
      ' Rows with a result get the normal voice and folder icons, others the gray ones. The
      ' rectangles below take their sizes from whichever was chosen.
      For ii As Integer = 0 To Tra33syutudaiMax - 1
        Select Case TraSeiHiBox(ii)
          Case "○", "×"
            Tra35VoiceIconBmp(ii) = My.Resources._3_5_voiceIcon_def
            Tra35MyFolderIconBmp(ii) = My.Resources._3_5_MyFolder_def
          Case Else
            Tra35VoiceIconBmp(ii) = My.Resources._3_5_voiceIcon_gry
            Tra35MyFolderIconBmp(ii) = My.Resources._3_5_MyFolder_gry
        End Select
      Next ii
      Tra35maruBmp = My.Resources._3_5_maru
      Tra35batuBmp = My.Resources._3_5_batu
      Tra341ReverBMP = My.Resources._3_4_1_PichRever
      'トレーニング前問題選択画面データ////////////////////////////////////////

      TraSclCellBMP = My.Resources._9_5_Cellbak


      ' Row layout, relative to the list top: cell i starts at Y = cell height × i, so with a 60
      ' px cell row 3 starts at 180. Within the cell the mark is centered on X + 65 (125), the
      ' voice icon starts at X + 596 (656), the folder icon 32 px further (688), and the text at X
      ' + 87 (147). Marks and icons are centered vertically on the row.
      For i As Integer = 0 To Tra33syutudaiMax - 1
        ibuf = i
        TraSclCellRect(ibuf).Width = TraSclCellBMP.Width
        TraSclCellRect(ibuf).Height = TraSclCellBMP.Height
        TraSclCellRect(ibuf).X = 60
        TraSclCellRect(ibuf).Y = TraSclCellRect(ibuf).Height * i

        ibuf = i
        Tra35maruBatuRect(ibuf).Width = Tra35maruBmp.Width
        Tra35maruBatuRect(ibuf).Height = Tra35maruBmp.Height
        Tra35maruBatuRect(ibuf).X = TraSclCellRect(i).X + 65 - Tra35maruBmp.Width / 2
        Tra35maruBatuRect(ibuf).Y = TraSclCellRect(i).Height * i + TraSclCellRect(i).Height / 2 - Tra35maruBatuRect(ibuf).Height / 2

        'トレーニング前問題選択画面データ////////////////////////////////////////
        ibuf = i
        Tra35VoiceIconRect(ibuf).Width = Tra35VoiceIconBmp(i).Width
        Tra35VoiceIconRect(ibuf).Height = Tra35VoiceIconBmp(i).Height
        Tra35VoiceIconRect(ibuf).X = TraSclCellRect(i).X + 596
        Tra35VoiceIconRect(ibuf).Y = TraSclCellRect(i).Height * i + TraSclCellRect(i).Height / 2 - Tra35VoiceIconRect(ibuf).Height / 2

        ibuf = i
        Tra35MyFolderIconRect(ibuf).Width = Tra35MyFolderIconBmp(i).Width
        Tra35MyFolderIconRect(ibuf).Height = Tra35MyFolderIconBmp(i).Height
        Tra35MyFolderIconRect(ibuf).X = TraSclCellRect(i).X + 596 + 32
        Tra35MyFolderIconRect(ibuf).Y = TraSclCellRect(i).Height * i + TraSclCellRect(i).Height / 2 - Tra35MyFolderIconRect(ibuf).Height / 2

        ibuf = i
        Tra35TxetRect(ibuf, 0).X = TraSclCellRect(i).X + 87
        Tra35TxetRect(ibuf, 0).Width = TraSclCellRect(i).Width - 87
        Tra35TxetRect(ibuf, 0).Height = TraSclCellRect(i).Height
        Tra35TxetRect(ibuf, 0).Y = TraSclCellRect(i).Height * i

        'トレーニング前問題選択画面データ////////////////////////////////////////

      Next


      '正解数枠
      TraQcntBaseRect.X = 636
      TraQcntBaseRect.Y = 26
      TraQcntBaseRect.Width = Tra33qcntBMP.Width
      TraQcntBaseRect.Height = Tra33qcntBMP.Height

      Tra35NextTryRect.Width = Tra35NextTryBmp.Width
      Tra35NextTryRect.Height = Tra35NextTryBmp.Height
      ' The button's right edge stays at X 720 whatever its width.
      Tra35NextTryRect.X = 720 - Tra35NextTryRect.Width
      Tra35NextTryRect.Y = 86

      ' The bitmap is centered on the point (400, 412).
      Tra341ReverRect.X = 400 - Tra341ReverBMP.Width / 2
      Tra341ReverRect.Y = 412 - Tra341ReverBMP.Height / 2
      Tra341ReverRect.Width = Tra341ReverBMP.Width
      Tra341ReverRect.Height = Tra341ReverBMP.Height


      '3ビットカスケードスクロールバー
      If Tra33syutudaiMax <= 5 Then
        TraSclBarBaseBMP(0) = My.Resources.ScloolBar_base_gry
      Else
        TraSclBarBaseBMP(0) = My.Resources.ScloolBar_base
      End If
      TraSclBarBMP = My.Resources.ScloolBar
      TraSclBarBaseBMP(1) = My.Resources.ScloolBar_UP_def
      TraSclBarBaseBMP(2) = My.Resources.ScloolBar_DW_def

      TraSclFormRect.X = 60
      TraSclFormRect.Y = 115
      TraSclFormRect.Width = 680
      ' The list area is as tall as all rows together: for example, 12 rows of 60 px give 720 px.
      TraSclFormRect.Height = TraSclCellBMP.Height * Tra33syutudaiMax

      ' The scroll offset starts at the list's top, so row 0 is drawn at Y 115 until the offset
      ' changes.
      TraSclBarPos.X = TraSclFormRect.X
      TraSclBarPos.Y = TraSclFormRect.Y


      '3ビットカスケードスクロールバー
      TraSclBarBaseRect(0).X = 724
      TraSclBarBaseRect(0).Y = 115
      TraSclBarBaseRect(0).Width = TraSclBarBaseBMP(0).Width
      TraSclBarBaseRect(0).Height = TraSclBarBaseBMP(0).Height

      TraSclBarBaseRect(1).X = TraSclBarBaseRect(0).X
      TraSclBarBaseRect(1).Y = TraSclBarBaseRect(0).Y
      TraSclBarBaseRect(1).Width = TraSclBarBaseBMP(1).Width
      TraSclBarBaseRect(1).Height = TraSclBarBaseBMP(1).Height


      TraSclBarBaseRect(2).X = TraSclBarBaseRect(0).X
      ' The down arrow is aligned to the bottom of the track, and the thumb starts just below the
      ' up arrow.
      TraSclBarBaseRect(2).Y = TraSclBarBaseRect(0).Y + (TraSclBarBaseRect(0).Height - TraSclBarBaseBMP(2).Height)
      TraSclBarBaseRect(2).Width = TraSclBarBaseBMP(2).Width
      TraSclBarBaseRect(2).Height = TraSclBarBaseBMP(2).Height

      TraSclBarRect.X = TraSclBarBaseRect(0).X
      TraSclBarRect.Y = TraSclBarBaseRect(0).Y + TraSclBarBaseRect(1).Height
      TraSclBarRect.Width = TraSclBarBMP.Width
      TraSclBarRect.Height = TraSclBarBMP.Height

      Dim Par, wAll As Integer

      'メーター画像読み込み/////////////////////////////////////////////////////////
      Tra95MeterBmp(0) = My.Resources.B_5_meter_enpty
      Tra95MeterBmp(1) = My.Resources._9_5_meter_Full

      Tra95MeterRect(0).X = 225
      Tra95MeterRect(0).Y = 470
      Tra95MeterRect(0).Width = Tra95MeterBmp(0).Width
      Tra95MeterRect(0).Height = Tra95MeterBmp(0).Height

      Tra95MeterRect(1).X = 225
      Tra95MeterRect(1).Y = 470
      Tra95MeterRect(1).Width = Tra95MeterBmp(1).Width
      Tra95MeterRect(1).Height = Tra95MeterBmp(1).Height

      ' The meter uses the totals returned for the whole CasualKaiwa group. The counters shown on
      ' screen are recounted from this list afterwards, so moving these lines below that loop
      ' would mix the two.
      TraSeikaiInt = gUserDBUtil.GetAnsweredNum(userDB.MenuItemGroup.CasualKaiwa)
      TraMatigaiInt = gUserDBUtil.GetIncorrectAnsweredNum(userDB.MenuItemGroup.CasualKaiwa)


      wAll = TraSeikaiInt + TraMatigaiInt
      ' Par is a percentage of the full meter, and Integer assignment rounds. For example, 23
      ' answers give Par 10, so a 300 px image is drawn 300 / 100 × 10 = 30 px wide.
      Par = 10 / 23 * wAll
      Tra95MeterRect(1).Width = Tra95MeterBmp(1).Width / 100 * Par
      ' The counters are reset and rebuilt from TraSeiHiBox, counting only the "○" and "×" rows of
      ' the current list.
      TraSeikaiInt = 0
      TraMatigaiInt = 0
      For ii As Integer = 0 To Tra33syutudaiMax - 1
        Select Case TraSeiHiBox(ii)
          Case "○"
            TraSeikaiInt += 1
          Case "×"
            TraMatigaiInt += 1
        End Select
      Next ii

      TraTrackValue = 0 '41spichB

      TraPichcont()

      ' Invalidate queues a repaint, so the newly computed state is drawn on the next paint.
      Me.Invalidate()

      PlaySound(SEWavFolderStr & "16score-in.wav", SoundBuffer.Se1, False, -1)

    End Sub

    ''' <summary>
    ''' Loads the records for the current class and fills TraDB2str. wNo starts as the identity 0,
    ''' 1, 2 and so on. When Tra92RndChakSW is True, 51 random swaps permute it, and record dix is
    ''' written to row wNo(dix). wNo holds 100 positions, so the list can hold up to 100 records.
    ''' </summary>
    Private Sub DBB3set()
      Dim buf As Integer

      Dim wRan As New Random
      Dim wSu, wTate As Integer
      Dim rCasualKaiwa As ArrayList
      Dim wNo(99) As Integer
      Dim j As Integer

      rCasualKaiwa = gKitrDB.ReadCasualKaiwa(TraMaruNoInt)

      '問題数
      Tra33syutudaiMax = rCasualKaiwa.Count
      For j = 0 To Tra33syutudaiMax - 1
        wNo(j) = j
      Next j

      'カード置き換え
      If Tra92RndChakSW = True Then
        ' A swap may pick the same position twice and change nothing. Because each step only
        ' swaps, wNo stays a permutation and each row is filled exactly once.
        For dn As Integer = 0 To 50
          wTate = wRan.Next(Tra33syutudaiMax)
          System.Threading.Thread.Sleep(1)
          wSu = wRan.Next(Tra33syutudaiMax)
          buf = wNo(wTate)
          wNo(wTate) = wNo(wSu)
          wNo(wSu) = buf

        Next dn
      End If
      For dix As Integer = 0 To Tra33syutudaiMax - 1

        ' Column 0 is the audio path built from the record's file name, 1 and 3 the sentence, 2
        ' the word, 4 the explanation and 5 the translation. Column 13 holds the category, the
        ' class number, the display position and, at index 4, the record NO that ModeSetB6 uses to
        ' look up results.
        TraDB2str(wNo(dix), 0, 0) = ".\\kiTR\5casual\conv\" & rCasualKaiwa(dix).file.ToString() & ".wma"

        TraDB2str(wNo(dix), 1, 0) = rCasualKaiwa(dix).sentence.ToString()
        TraDB2str(wNo(dix), 2, 0) = rCasualKaiwa(dix).word.ToString()
        TraDB2str(wNo(dix), 3, 0) = rCasualKaiwa(dix).sentence.ToString()
        TraDB2str(wNo(dix), 4, 0) = rCasualKaiwa(dix).explanation.ToString()
        TraDB2str(wNo(dix), 5, 0) = rCasualKaiwa(dix).translation.ToString()

        '一覧参照してトレーニング開始
        TraDB2str(wNo(dix), 13, 0) = CStr(TraCategoryInt)
        TraDB2str(wNo(dix), 13, 1) = CStr(TraMaruNoInt)
        ' The display position is the shuffled row plus one, so the record placed in row 0 gets 1.
        TraDB2str(wNo(dix), 13, 2) = CStr(wNo(dix) + 1)
        TraDB2str(wNo(dix), 13, 4) = rCasualKaiwa(dix).NO.ToString()

      Next dix

    End Sub
  End Class
