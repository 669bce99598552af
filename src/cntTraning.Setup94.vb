' Sets up the control for screen 9.4. It loads the button and menu images into shared bitmap
' fields, then sizes the shared rectangle fields from those images, so each image must be assigned
' before its rectangle is set. It chooses the menu image from TraCategoryInt and the marker image
' from TraMaruNoInt. It then counts the ○ and × marks in TraSeiHiBox, resets the audio and timer
' state, and asks for a repaint.
Option Strict Off
Option Explicit On
Partial Public Class cntTraning
	Inherits System.Windows.Forms.UserControl
#Region "ロード共通"

    '▼3.2 & 3.3 5枚絵------------------------------------
    '▼3.3---------------------------------------------------
    '▼3-4-1小さな四角(いちばんひくい4）

    '時間
    '▼3.5--------------------------------------------------- 

    '▼3.9 私[-2] 相手[-1] 自分[0-]--------------------------------------------------- 


    ''' <summary>
    ''' 9.4
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ModeSet94()
        '意見もらう
        Tra33QLBLstr = "【解答" & Tra33qcnt + 1 & "】"
        TraIndexSet()
        BakpicBmp = My.Resources._9_3_bak
        '====================================================================================================
        '問題３３のボタンとか画像とか
        '====================================================================================================

        '【大えんぴつ】
        Tra33ReplayBMP = My.Resources._3_3_1_Replay_def
        ' Tra33QBMP indexes 0 to 2 are the three images whose widths and heights later size
        ' Tra33QRect(0) to (2), so an index here must match the rectangle index below.
        Tra33QBMP(0) = My.Resources._9_4_hintAndSeikai
        Tra33QBMP(1) = My.Resources._9_4_retry_def    'Retry
        Tra33QBMP(2) = My.Resources._9_4_myforder_def
        Tra94seiseki_miniBmp = My.Resources._9_4_toSeiseki2_def
        Tra35NextTryBmp = My.Resources._9_3_next_def
        ' The retry image is greyed out while Tra33qcnt is below 1. With Tra33qcnt = 0 the label
        ' above reads 【解答1】 and the grey image is used. With Tra33qcnt = 1 the label reads 【解答2】
        ' and the normal image is used.
        If Tra33qcnt < 1 Then
            Tra35ReTryBmp = My.Resources._9_3_retren_gry
        Else
            Tra35ReTryBmp = My.Resources._9_3_retren_def
        End If
        Tra93NextQBmp = My.Resources._9_4_nextQ_def
        Tra93seisekiBmp = My.Resources._9_4_toSeiseki_def
        Tra93ReIdeomBmp = My.Resources._9_4_toIdeon_def
        Tra94seiseki_miniBmp = My.Resources._9_4_toSeiseki2_def
        Tra33qcntBMP = My.Resources._3_3_qcnt

        TraNaviBMP = My.Resources._9_3_enterHint


        '353右のボタン

        '▼3.4.1すべてのMをすえにしかけなかったけられるように準備------------------------
        Tra341ReverBMP = My.Resources._3_4_1_PichRever
        '各カテゴリーのMとBのBmp-----------------------------------------------------------
        MaruBmp = My.Resources.TraQmaru
        BatuBmp = My.Resources.TraQbatu
        '各カテゴリーのメニューなど---------------------------------------------------------
        Select Case TraCategoryInt
            ' Category 1 gives TraMaruNoInt values 1 to 14 their own marker images. Any other
            ' value, including 0, falls back to the A marker.
            Case 1
                TraMenuBmp = My.Resources._9_2_menu1
                Select Case TraMaruNoInt
                    Case 1
                        TramenuMaruNoBMP = My.Resources._9_2_maruA
                    Case 2
                        TramenuMaruNoBMP = My.Resources._9_2_maruB
                    Case 3
                        TramenuMaruNoBMP = My.Resources._9_2_maruC
                    Case 4
                        TramenuMaruNoBMP = My.Resources._9_2_maruD
                    Case 5
                        TramenuMaruNoBMP = My.Resources._9_2_maruE_F
                    Case 6
                        TramenuMaruNoBMP = My.Resources._9_2_maruG
                    Case 7
                        TramenuMaruNoBMP = My.Resources._9_2_maruH
                    Case 8
                        TramenuMaruNoBMP = My.Resources._9_2_maruI_L
                    Case 9
                        TramenuMaruNoBMP = My.Resources._9_2_maruM
                    Case 10
                        TramenuMaruNoBMP = My.Resources._9_2_maruO_P
                    Case 11
                        TramenuMaruNoBMP = My.Resources._9_2_maruR
                    Case 12
                        TramenuMaruNoBMP = My.Resources._9_2_maruS
                    Case 13
                        TramenuMaruNoBMP = My.Resources._9_2_maruT
                    Case 14
                        TramenuMaruNoBMP = My.Resources._9_2_maruU_W
                    Case Else
                        TramenuMaruNoBMP = My.Resources._9_2_maruA
                End Select
            ' Category 2 has seven numbered markers. Any other value, including 0 or 8, gets the W
            ' marker.
            Case 2
                TraMenuBmp = My.Resources._9_2_menu2
                Select Case TraMaruNoInt
                    Case 1
                        TramenuMaruNoBMP = My.Resources._9_2_maruA
                    Case 2
                        TramenuMaruNoBMP = My.Resources._9_2_maruB
                    Case 3
                        TramenuMaruNoBMP = My.Resources._9_2_maruC_F
                    Case 4
                        TramenuMaruNoBMP = My.Resources._9_2_maruH_I
                    Case 5
                        TramenuMaruNoBMP = My.Resources._9_2_maruN
                    Case 6
                        TramenuMaruNoBMP = My.Resources._9_2_maruO
                    Case 7
                        TramenuMaruNoBMP = My.Resources._9_2_maruR_U
                    Case Else
                        TramenuMaruNoBMP = My.Resources._9_2_maruW
                End Select

            ' Other categories reuse menu 1 but do not assign TramenuMaruNoBMP, so it keeps
            ' whatever image it held before this call.
            Case Else
                TraMenuBmp = My.Resources._9_2_menu1
        End Select
        'メニューの文字選ぶ数
        TraMenuRect.Width = TraMenuBmp.Width
        TraMenuRect.Height = TraMenuBmp.Height
        ' The menu is placed at (8, 26) at the bitmap's own size, which is why the size is read
        ' only after the Select Case has picked TraMenuBmp.
        TraMenuRect.X = 8
        TraMenuRect.Y = 26


        '問題数のスーッテイング------------------------------------------------------------------
        Tra33qcntBMP = My.Resources._3_3_qcnt
        ' The count base sits at (635, 26) and, like the four rectangles below, takes the size of
        ' the count image. Only the positions of these five rectangles differ.
        TraQcntBaseRect.X = 635
        TraQcntBaseRect.Y = 26
        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height

        Dim iQcntI As Integer
        iQcntI = 0  '1の位：輪郭
        TraQcntRect(iQcntI).X = 606
        TraQcntRect(iQcntI).Y = 32
        TraQcntRect(iQcntI).Width = Tra33qcntBMP.Width
        TraQcntRect(iQcntI).Height = Tra33qcntBMP.Height
        iQcntI = 1  '1の位：輪郭
        TraQcntRect(iQcntI).X = 685
        TraQcntRect(iQcntI).Y = 31
        TraQcntRect(iQcntI).Width = Tra33qcntBMP.Width
        TraQcntRect(iQcntI).Height = Tra33qcntBMP.Height
        iQcntI = 2  '1の位：輪郭
        TraQcntRect(iQcntI).X = 763
        TraQcntRect(iQcntI).Y = 31
        TraQcntRect(iQcntI).Width = Tra33qcntBMP.Width
        TraQcntRect(iQcntI).Height = Tra33qcntBMP.Height
        iQcntI = 3  '1の位：輪郭
        TraQcntRect(iQcntI).X = 720
        TraQcntRect(iQcntI).Y = 88
        TraQcntRect(iQcntI).Width = Tra33qcntBMP.Width
        TraQcntRect(iQcntI).Height = Tra33qcntBMP.Height
        '3.3問題いっぱい--------------------------------------------------------------------------
        Dim iQI As Integer 'Q
        ' Index 0 is placed at (73, 266), and indexes 1 and 2 sit in one column at X 635, 26
        ' pixels apart (289 and 315).
        iQI = 0 '94問題
        Tra33QRect(iQI).X = 73 : Tra33QRect(iQI).Y = 266
        Tra33QRect(iQI).Width = Tra33QBMP(0).Width
        Tra33QRect(iQI).Height = Tra33QBMP(0).Height
        '問題のサイズ（判定がうますぎてつけさせない進んで押して判定するように使える）
        iQI = 1 'hint
        Tra33QRect(iQI).X = 635 : Tra33QRect(iQI).Y = 289
        Tra33QRect(iQI).Width = Tra33QBMP(1).Width
        Tra33QRect(iQI).Height = Tra33QBMP(1).Height
        iQI = 2 '意見もらう
        Tra33QRect(iQI).X = 635 : Tra33QRect(iQI).Y = 315
        Tra33QRect(iQI).Width = Tra33QBMP(2).Width
        Tra33QRect(iQI).Height = Tra33QBMP(2).Height

        Tra33ReplayRect.X = 334 : Tra33ReplayRect.Y = 383
        Tra33ReplayRect.Width = Tra33ReplayBMP.Width
        Tra33ReplayRect.Height = Tra33ReplayBMP.Height

        '3.5--------------------------------------------------------------------------

        Tra35ReTryRect.X = 642 : Tra35ReTryRect.Y = 460
        ' The retry rectangle takes the size of whichever retry image was chosen above, grey or
        ' normal.
        Tra35ReTryRect.Width = Tra35ReTryBmp.Width
        Tra35ReTryRect.Height = Tra35ReTryBmp.Height
        Tra35NextTryRect.X = 713 : Tra35NextTryRect.Y = 460
        Tra35NextTryRect.Width = Tra35NextTryBmp.Width
        Tra35NextTryRect.Height = Tra35NextTryBmp.Height
        ' The right-hand buttons form a column at X 642. From top to bottom they are next question
        ' at Y 369, results at 398, this image at 429 and retry at 460, with next-try beside retry
        ' at X 713.
        Tra93ReIdeomRect.X = 642 : Tra93ReIdeomRect.Y = 429
        Tra93ReIdeomRect.Width = Tra93ReIdeomBmp.Width
        Tra93ReIdeomRect.Height = Tra93ReIdeomBmp.Height

        Tra93seisekiRect.X = 642 : Tra93seisekiRect.Y = 398
        Tra93seisekiRect.Width = Tra93seisekiBmp.Width
        Tra93seisekiRect.Height = Tra93seisekiBmp.Height
        Tra93NextQRect.X = 642 : Tra93NextQRect.Y = 369
        Tra93NextQRect.Width = Tra93NextQBmp.Width
        Tra93NextQRect.Height = Tra93NextQBmp.Height


        ' The image is centred on (400, 472). For a 100×40 image, X = 400 − 50 = 350 and Y = 472 −
        ' 20 = 452. The / operator gives a Double, which Option Strict Off converts back to
        ' Integer by rounding half to even, so a width of 101 gives 349.5, stored as 350.
        Tra341ReverRect.X = 400 - Tra341ReverBMP.Width / 2
        Tra341ReverRect.Y = 472 - Tra341ReverBMP.Height / 2
        Tra341ReverRect.Width = Tra341ReverBMP.Width
        Tra341ReverRect.Height = Tra341ReverBMP.Height


        ' This rectangle covers the right half of the control: X and width are both half of Width.
        ' A width of 800 gives X 400 and width 400, at Y 138 with height 40.
        Tra33MusikuiRect.X = Width / 2
        Tra33MusikuiRect.Y = 138
        Tra33MusikuiRect.Width = Width / 2
        Tra33MusikuiRect.Height = 40

        ' Only indexes 1 and 2 of Tra33HRect are set here. Both are 480 wide at X 148, and the
        ' second is taller and starts 31 pixels lower.
        Dim iCntI As Integer = 1  '見出し横長かく本文のとき
        Tra33HRect(iCntI).Width = 480
        Tra33HRect(iCntI).Height = 80
        Tra33HRect(iCntI).X = 148
        Tra33HRect(iCntI).Y = 276
        iCntI = 2  '見出し横長かく本文のとき
        Tra33HRect(iCntI).Width = 480
        Tra33HRect(iCntI).Height = 120
        Tra33HRect(iCntI).X = 148
        Tra33HRect(iCntI).Y = 307

        ' The totals are zeroed first, so running ModeSet94 again recounts from scratch instead of
        ' adding to the old totals.
        TraSeikaiInt = 0
        TraMatigaiInt = 0
        ' Only the first Tra33syutudaiMax entries are checked. An entry that is neither ○ nor ×
        ' counts toward neither total, so ○, ×, blank, ○ gives 2 correct and 1 wrong.
        For iCntI = 0 To Tra33syutudaiMax - 1

            If TraSeiHiBox(iCntI) = "○" Then

                TraSeikaiInt = TraSeikaiInt + 1

            End If

            If TraSeiHiBox(iCntI) = "×" Then

                TraMatigaiInt = TraMatigaiInt + 1

            End If
        Next

        ' The audio is reset in this order: stop the first BGM buffer, set the track value to 0,
        ' call TraPichcont, then apply the maximum volume held in Module1.
        StopSound(SoundBuffer.Bgm1)
        TraTrackValue = 0
        TraPichcont()
        frmVolume.SetMediaPlayerVolume(Module1.gCurWMPMaxVolume)

        ' Invalidate requests a repaint with the new images. The timer counter is zeroed and the
        ' key pause switch set before Timer1 is enabled, so the first tick sees the reset state.
        Invalidate()
        TraTime2cnt = 0
        TraiKeyPouseSW = True
        Timer1.Enabled = True

    End Sub


#End Region

End Class
