' Gives hover and press feedback and double-buffered painting for three screens of cntTraning,
' chosen by the string TraMode: the category menu ("71"), the video player ("742") and the results
' screen ("77"). The mouse routines read the shared cursor field pos and swap the bitmaps held in
' fields such as Tra31ListBmp, Tra31subBMP and Tra342PlayBmp between default, selected and hover
' images. They also move the progress and volume knobs, then call Invalidate. The paint routines
' imagDsp71 and imagDsp742 draw whatever those fields hold, so a mouse routine must set the fields
' before it invalidates for the change to show. The drag flags Tra342PlogON and Tra342VolmON are
' raised on mouse down, and while set each later mouse move drags its knob to the cursor.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    'System//
    'Background------------------------------

    '内部状態定義//

    'List-----------------------------------

    '- 内部変数 -

    'Play-----------------------------------

    ' - 内部変数 -

    '- 3.7 成績--------------------

    '--------------------------------------------------------------------------------
    '  inSwichTra70_MouseMove　内スイッチ分岐
    '　引数　:   なし
    '　戻り値:	なし
    '--------------------------------------------------------------------------------
    Private Sub inSwichTra70_MouseMove()
        ' int_1 is a Double so the value from GetVoiceValueV can be clamped to 0..100 before it is
        ' stored as the volume.
        Dim int_1 As Double
        Dim ii As Integer
        ' Only modes "71", "742" and "77" react; any other TraMode leaves every image field
        ' untouched and does not repaint.
        Select Case Me.TraMode

            '3.1　カテゴリメニュー-----------------------------------------------------------------------------------------
            Case "71"

                ' Every list image from 1 to 6 is first reset to its default, so after the checks
                ' below only the selected and the hovered entries differ.
                Tra31ListBmp(1) = My.Resources._3_1_list_1_def
                Tra31ListBmp(2) = My.Resources._3_1_list_2_def
                Tra31ListBmp(3) = My.Resources._3_1_list_3_def
                Tra31ListBmp(4) = My.Resources._3_1_list_4_def
                Tra31ListBmp(5) = My.Resources._4_1_list_1_def
                Tra31ListBmp(6) = My.Resources._4_1_list_2_def

                ' The selected category gets its "ent" list image and picks the family of three
                ' sub-item images in Tra31subBMP(0..2); any value outside 1..6 falls back to
                ' category 1's images.
                Select Case Me.TraCategoryInt
                    Case 1
                        Tra31ListBmp(1) = My.Resources._3_1_list_1_ent
                        Tra31subBMP(0) = My.Resources._7_1_1_maru1_def
                        Tra31subBMP(1) = My.Resources._7_1_1_maru2_def
                        Tra31subBMP(2) = My.Resources._7_1_1_maru3_def
                    Case 2                     'イントネーション(枠)
                        Tra31ListBmp(2) = My.Resources._3_1_list_2_ent
                        Tra31subBMP(0) = My.Resources._7_1_2_maru1_def
                        Tra31subBMP(1) = My.Resources._7_1_2_maru2_def
                        Tra31subBMP(2) = My.Resources._7_1_2_maru3_def
                    Case 3                     'リエゾン・リエゾンブロック(枠)
                        Tra31ListBmp(3) = My.Resources._3_1_list_3_ent
                        Tra31subBMP(0) = My.Resources._7_1_3_maru1_def
                        Tra31subBMP(1) = My.Resources._7_1_3_maru2_def
                        Tra31subBMP(2) = My.Resources._7_1_3_maru3_def
                    Case 4                     'パンポーズ(枠)
                        Tra31ListBmp(4) = My.Resources._3_1_list_4_ent
                        Tra31subBMP(0) = My.Resources._7_1_4_maru1_def
                        Tra31subBMP(1) = My.Resources._7_1_4_maru2_def
                        Tra31subBMP(2) = My.Resources._7_1_4_maru3_def
                    Case 5                     '長文読み(枠)
                        Tra31ListBmp(5) = My.Resources._4_1_list_1_ent
                        Tra31subBMP(0) = My.Resources._7_1_5_maru1_def
                        Tra31subBMP(1) = My.Resources._7_1_5_maru2_def
                        Tra31subBMP(2) = My.Resources._7_1_5_maru3_def
                    Case 6                     '短文読み(枠)
                        Tra31ListBmp(6) = My.Resources._4_1_list_2_ent
                        Tra31subBMP(0) = My.Resources._7_1_6_maru1_def
                        Tra31subBMP(1) = My.Resources._7_1_6_maru2_def
                        Tra31subBMP(2) = My.Resources._7_1_6_maru3_def
                    Case Else
                        Tra31ListBmp(1) = My.Resources._3_1_list_1_ent
                        Tra31subBMP(0) = My.Resources._7_1_1_maru1_def
                        Tra31subBMP(1) = My.Resources._7_1_1_maru2_def
                        Tra31subBMP(2) = My.Resources._7_1_1_maru3_def
                End Select

                ' Select Case ranges written "a To b" include both ends, so each hit area spans
                ' Width+1 pixels, and where areas touch the first matching Case wins. The list
                ' column is tested with item 2's X and width for all six rows, so all rows are
                ' taken to share that horizontal span.
                Select Case pos.X
                    'リスト座標範囲      
                    Case Tra31ListRect(2).X To Tra31ListRect(2).X + Tra31ListRect(2).Width
                        ' Rows are tested from 1 to 6, so a Y on a shared edge picks the upper
                        ' row; a hover image replaces the "ent" image when the hovered row is the
                        ' selected category.
                        Select Case pos.Y
                            '項目ー
                            Case Tra31ListRect(1).Y To Tra31ListRect(1).Y + Tra31ListRect(1).Height
                                Tra31ListBmp(1) = My.Resources._3_1_list_1_ovr
                                '項目二
                            Case Tra31ListRect(2).Y To Tra31ListRect(2).Y + Tra31ListRect(2).Height
                                Tra31ListBmp(2) = My.Resources._3_1_list_2_ovr
                                '項目三
                            Case Tra31ListRect(3).Y To Tra31ListRect(3).Y + Tra31ListRect(3).Height
                                Tra31ListBmp(3) = My.Resources._3_1_list_3_ovr
                                '項目四
                            Case Tra31ListRect(4).Y To Tra31ListRect(4).Y + Tra31ListRect(4).Height
                                Tra31ListBmp(4) = My.Resources._3_1_list_4_ovr
                                '項目五
                            Case Tra31ListRect(5).Y To Tra31ListRect(5).Y + Tra31ListRect(5).Height
                                Tra31ListBmp(5) = My.Resources._4_1_list_1_ovr
                                '項目六
                            Case Tra31ListRect(6).Y To Tra31ListRect(6).Y + Tra31ListRect(6).Height
                                Tra31ListBmp(6) = My.Resources._4_1_list_2_ovr
                        End Select
                        '内訳座標範囲      
                    Case Tra31subRect(1).X To Tra31subRect(1).X + Tra31subRect(1).Width
                        ' X is tested against sub-item 1's span for all three rows. Tra31subBMP is
                        ' zero-based while Tra31subRect uses 1..3, so row n sets Tra31subBMP(n-1),
                        ' matching how imagDsp71 draws Tra31subBMP(ii-1) into Tra31subRect(ii).
                        Select Case pos.Y
                            '項目ー
                            Case Tra31subRect(1).Y To Tra31subRect(1).Y + Tra31subRect(1).Height
                                ' The hover image comes from the same category family chosen
                                ' above; with a category outside 1..6 no Case matches and the
                                ' default image stays.
                                Select Case Me.TraCategoryInt
                                    Case 1
                                        Tra31subBMP(0) = My.Resources._7_1_1_maru1_ovr
                                    Case 2
                                        Tra31subBMP(0) = My.Resources._7_1_2_maru1_ovr
                                    Case 3
                                        Tra31subBMP(0) = My.Resources._7_1_3_maru1_ovr
                                    Case 4
                                        Tra31subBMP(0) = My.Resources._7_1_4_maru1_ovr
                                    Case 5
                                        Tra31subBMP(0) = My.Resources._7_1_5_maru1_ovr
                                    Case 6
                                        Tra31subBMP(0) = My.Resources._7_1_6_maru1_ovr
                                End Select
                                '項目二
                            Case Tra31subRect(2).Y To Tra31subRect(2).Y + Tra31subRect(2).Height
                                Select Case Me.TraCategoryInt
                                    Case 1
                                        Tra31subBMP(1) = My.Resources._7_1_1_maru2_ovr
                                    Case 2
                                        Tra31subBMP(1) = My.Resources._7_1_2_maru2_ovr
                                    Case 3
                                        Tra31subBMP(1) = My.Resources._7_1_3_maru2_ovr
                                    Case 4
                                        Tra31subBMP(1) = My.Resources._7_1_4_maru2_ovr
                                    Case 5
                                        Tra31subBMP(1) = My.Resources._7_1_5_maru2_ovr
                                    Case 6
                                        Tra31subBMP(1) = My.Resources._7_1_6_maru2_ovr
                                End Select
                                '項目三
                            Case Tra31subRect(3).Y To Tra31subRect(3).Y + Tra31subRect(3).Height
                                Select Case Me.TraCategoryInt
                                    Case 1
                                        Tra31subBMP(2) = My.Resources._7_1_1_maru3_ovr
                                    Case 2
                                        Tra31subBMP(2) = My.Resources._7_1_2_maru3_ovr
                                    Case 3
                                        Tra31subBMP(2) = My.Resources._7_1_3_maru3_ovr
                                    Case 4
                                        Tra31subBMP(2) = My.Resources._7_1_4_maru3_ovr
                                    Case 5
                                        Tra31subBMP(2) = My.Resources._7_1_5_maru3_ovr
                                    Case 6
                                        Tra31subBMP(2) = My.Resources._7_1_6_maru3_ovr
                                End Select
                        End Select

                End Select
                ' Repainting on every move means the reset-then-highlight result is drawn even
                ' when the cursor has just left every area.
                Call Me.Invalidate()

                '3.42　プレイヤー------------------------------------------------------------------------------------------------------
            Case "742"
                'Mp3プログレス
                If Tra342PlogON = True Then

                    ' During a progress drag the knob's left edge, not its centre, is placed at
                    ' the cursor X.
                    Me.TraVideoPlogBtnRect.X = pos.X    'マウスの座標にする

                    '表示開始座標以下にならない
                    If Me.TraVideoPlogBtnRect.X < (Me.TraVideoPlogRect.X - Me.TraVideoPlogBtnRect.Width / 2) Then
                        ' The two clamps keep the knob's centre between the bar's start and end:
                        ' with bar X 100, bar width 200 and knob width 10 the knob X stays within
                        ' 95..295. Width / 2 yields a Double, which is rounded when stored back in
                        ' the rectangle.
                        TraVideoPlogBtnRect.X = Me.TraVideoPlogRect.X - TraVideoPlogBtnRect.Width / 2
                    End If

                    '表示終了座標以上にならない
                    If TraVideoPlogBtnRect.X > (TraVideoPlogRect.X + TraVideoPlogRect.Width) - TraVideoPlogBtnRect.Width / 2 Then
                        ' Upper clamp: the knob's centre may reach the bar's right end but not
                        ' pass it.
                        TraVideoPlogBtnRect.X = TraVideoPlogRect.X + TraVideoPlogRect.Width - TraVideoPlogBtnRect.Width / 2
                    End If
                    'プログレス値を取得
                    If (AxWindowsMediaPlayer1.currentMedia.duration > 0) Then
                        ' TraPlogValue is refreshed only when the current media reports a positive
                        ' duration; otherwise the knob still moves but the stored value keeps its
                        ' last content.
                        Me.TraPlogValue = KnobSeconds()
                    End If
                    ' Repaint so the progress fill and knob follow the drag.
                    Call Me.Invalidate()

                End If
                ' The volume drag is checked independently of the progress drag; if both flags
                ' were True, both knobs would follow the same cursor X.
                If Tra342VolmON = True Then
                    Me.TraVideoVolmBtnRect.X = pos.X    'マウスの座標にする

                    '表示開始座標以下にならない
                    If TraVideoVolmBtnRect.X < (TraVideoVolmRect.X - TraVideoVolmBtnRect.Width / 2) Then
                        ' Same clamping as the progress knob, keeping the knob's centre within the
                        ' volume bar.
                        TraVideoVolmBtnRect.X = TraVideoVolmRect.X - TraVideoVolmBtnRect.Width / 2
                    End If

                    '表示終了座標以上にならない
                    If TraVideoVolmBtnRect.X > (TraVideoVolmRect.X + TraVideoVolmRect.Width) - TraVideoVolmBtnRect.Width / 2 Then
                        TraVideoVolmBtnRect.X = TraVideoVolmRect.X + TraVideoVolmRect.Width - TraVideoVolmBtnRect.Width / 2
                    End If

                    'ボリューム値を取得
                    int_1 = GetVoiceValueV(TraVideoVolmBtnRect.X - (TraVideoVolmRect.X + (-5)))
                    ' GetVoiceValueV receives the knob offset measured from 5 pixels left of the
                    ' bar, that is knob X - bar X + 5; with bar X 400 and knob X 450 the argument
                    ' is 55. Its result is then clamped, so 104 becomes 100 and -3 becomes 0.
                    If int_1 > 100 Then
                        int_1 = 100
                    ElseIf int_1 < 0 Then
                        int_1 = 0
                    End If

                    ' The clamped volume is kept in the shared gCurWMPMaxVolume and sent to
                    ' frmVolume.SetMediaPlayerVolume, so the player volume changes live while
                    ' dragging.
                    gCurWMPMaxVolume = int_1
                    frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)
                    Call Me.Invalidate()

                End If

                'Return-----------------------------------------------------------------

                Me.Tra342ReturnBmp = My.Resources._7_3_visualcoch_def
                '2.4.2 プレイ                  
                Me.TraTagetBak742BMP = My.Resources.target_base742A_def
                ' The return button, target background and play buttons 0..6 are reset to defaults
                ' on every move in mode 742, whatever the drag state, before the hover checks
                ' below override them.
                For ii = 0 To 6
                    Me.Tra342PlayBmp(ii) = My.Resources._3_4_2_PlayButton_def
                Next

                ' While a clip plays, button Tra342PlayCnt shows the playing image; Tra342PlayCnt
                ' must be a valid index of Tra342PlayBmp.
                If Tra342PlaySW = True Then
                    Me.Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play
                End If


                ' Hovering over the target background swaps it to its "ovr" image, which
                ' imagDsp742 draws behind the target icons.
                Select Case pos.X
                    Case Me.TraTagetBak742Rect.X To TraTagetBak742Rect.X + TraTagetBak742Rect.Width
                        Select Case pos.Y
                            Case Me.TraTagetBak742Rect.Y To TraTagetBak742Rect.Y + TraTagetBak742Rect.Height
                                Me.TraTagetBak742BMP = My.Resources.target_base742A_ovr

                        End Select
                End Select


                ' Hovering over the return button swaps it to its "ovr" image.
                Select Case pos.X
                    Case Me.Tra342ReturnRect.X To Me.Tra342ReturnRect.X + Me.Tra342ReturnRect.Width
                        Select Case pos.Y
                            Case Me.Tra342ReturnRect.Y To Me.Tra342ReturnRect.Y + Tra342ReturnRect.Height

                                Me.Tra342ReturnBmp = My.Resources._7_3_visualcoch_ovr

                        End Select
                End Select


                'Play-----------------------------------------------------------------
                Select Case pos.X
                    ' Play buttons are hit-tested with button 0's X span for every row, and only
                    ' rows 0 to 5 are tested.
                    Case Me.Tra342PlayRect(0).X To Me.Tra342PlayRect(0).X + Me.Tra342PlayRect(0).Width
                        Select Case pos.Y
                            Case Me.Tra342PlayRect(0).Y To Me.Tra342PlayRect(0).Y + Me.Tra342PlayRect(0).Height
                                ' While a clip plays, the playing button's image is rewritten
                                ' after the hover image: if it is the hovered button it shows the
                                ' playing image instead of the hover image, otherwise it shows
                                ' Play_def. Example: with Tra342PlayCnt 2 and the cursor on button
                                ' 0, button 0 gets the hover image and button 2 Play_def; with the
                                ' cursor on button 2, button 2 shows Play.
                                Me.Tra342PlayBmp(0) = My.Resources._3_4_2_PlayButton_ovr
                                If Me.Tra342PlaySW = True Then
                                    If Tra342PlayCnt = 0 Then
                                        Me.Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play
                                    Else
                                        Me.Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play_def
                                    End If
                                End If
                            Case Me.Tra342PlayRect(1).Y To Me.Tra342PlayRect(1).Y + Me.Tra342PlayRect(1).Height
                                Me.Tra342PlayBmp(1) = My.Resources._3_4_2_PlayButton_ovr
                                If Me.Tra342PlaySW = True Then
                                    If Tra342PlayCnt = 1 Then
                                        Me.Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play
                                    Else
                                        Me.Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play_def
                                    End If
                                End If

                            Case Me.Tra342PlayRect(2).Y To Me.Tra342PlayRect(2).Y + Me.Tra342PlayRect(2).Height
                                Me.Tra342PlayBmp(2) = My.Resources._3_4_2_PlayButton_ovr
                                If Me.Tra342PlaySW = True Then
                                    If Tra342PlayCnt = 2 Then
                                        Me.Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play
                                    Else
                                        Me.Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play_def
                                    End If
                                End If
                            Case Me.Tra342PlayRect(3).Y To Me.Tra342PlayRect(3).Y + Me.Tra342PlayRect(3).Height
                                Me.Tra342PlayBmp(3) = My.Resources._3_4_2_PlayButton_ovr
                                If Me.Tra342PlaySW = True Then
                                    If Tra342PlayCnt = 3 Then
                                        Me.Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play
                                    Else
                                        Me.Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play_def
                                    End If
                                End If
                            Case Me.Tra342PlayRect(4).Y To Me.Tra342PlayRect(4).Y + Me.Tra342PlayRect(4).Height
                                Me.Tra342PlayBmp(4) = My.Resources._3_4_2_PlayButton_ovr
                                If Me.Tra342PlaySW = True Then
                                    If Tra342PlayCnt = 4 Then
                                        Me.Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play
                                    Else
                                        Me.Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play_def
                                    End If
                                End If
                            Case Me.Tra342PlayRect(5).Y To Me.Tra342PlayRect(5).Y + Me.Tra342PlayRect(5).Height
                                Me.Tra342PlayBmp(5) = My.Resources._3_4_2_PlayButton_ovr
                                If Me.Tra342PlaySW = True Then
                                    If Tra342PlayCnt = 5 Then
                                        Me.Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play
                                    Else
                                        Me.Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play_def
                                    End If
                                End If

                        End Select

                End Select

                ' One repaint covers the knob, return, target and play button changes made above.
                Call Me.Invalidate()


                '3.7 成績--------------------------------------------------------------------------------------------------------------
            Case "77"
                ' The single button in mode 77 uses one of two image families depending on
                ' TraCompretSW; hovering swaps that family's default image to its "ovr" image.
                If Me.TraCompretSW = True Then
                    Tra37seisekiBmp = My.Resources._3_7_seiseki_def
                Else
                    Tra37seisekiBmp = My.Resources._3_7_retrnRireki_def
                End If

                ' Y is tested before X here; for a single rectangle the order does not change the
                ' result.
                Select Case pos.Y
                    Case Me.Tra37seisekiRect.Y To Me.Tra37seisekiRect.Y + Me.Tra37seisekiRect.Height
                        Select Case pos.X
                            Case Me.Tra37seisekiRect.X To Me.Tra37seisekiRect.X + Me.Tra37seisekiRect.Width
                                If Me.TraCompretSW = True Then
                                    Tra37seisekiBmp = My.Resources._3_7_seiseki_ovr
                                Else
                                    Tra37seisekiBmp = My.Resources._3_7_retrnRireki_ovr
                                End If
                        End Select
                End Select
                ' Repaint so the button reverts as soon as the cursor leaves it.
                Call Me.Invalidate()
        End Select
    End Sub
    '--------------------------------------------------------------------------------
    '  inSwichTra70_MouseDown　内スイッチ分岐
    '　引数　:   なし 
    '　戻り値:	なし
    '--------------------------------------------------------------------------------
    Private Sub inSwichTra70_MouseDown()
        ' Presses matter only in mode 742; every other mode ignores mouse down in this routine.
        Select Case Me.TraMode
            Case "742"
                ' A progress drag starts only when the press lands on the knob itself, not
                ' anywhere on the bar.
                If Me.Tra342PlogON = False Then
                    Select Case pos.Y
                        Case Me.TraVideoPlogBtnRect.Y To Me.TraVideoPlogBtnRect.Y + Me.TraVideoPlogBtnRect.Height
                            Select Case pos.X
                                Case Me.TraVideoPlogBtnRect.X To Me.TraVideoPlogBtnRect.X + Me.TraVideoPlogBtnRect.Width
                                    ' Starting the drag pauses the player, clears Tra342PlaySW so
                                    ' later moves no longer mark a playing button, and disables
                                    ' Timer1 so its ticks stop during the drag. Neither routine
                                    ' here sets Tra342PlogON back to False.
                                    Me.Tra342PlogON = True
                                    Me.AxWindowsMediaPlayer1.Ctlcontrols.pause()
                                    Me.Tra342PlaySW = False
                                    Me.Timer1.Enabled = False
                            End Select
                    End Select
                End If
                ' A volume drag starts from a press anywhere on the volume bar, with the hit area
                ' extended 20 pixels past the bar's right end, which covers part of a knob
                ' overhanging that end. The knob itself moves only on the next MouseMove.
                If Me.Tra342VolmON = False Then
                    Select Case pos.Y
                        Case Me.TraVideoVolmRect.Y To Me.TraVideoVolmRect.Y + Me.TraVideoVolmRect.Height
                            Select Case pos.X
                                Case Me.TraVideoVolmRect.X To Me.TraVideoVolmRect.X + Me.TraVideoVolmRect.Width + 20
                                    Me.Tra342VolmON = True
                            End Select
                    End Select
                End If
        End Select
    End Sub
    '--------------------------------------------------------------------------------
    '  ターゲット（なかまづくり）描画
    '　引数　: e 
    '　戻り値: なし
    '--------------------------------------------------------------------------------
    Private Sub imagDsp71(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' The menu screen is painted into an off-screen bitmap the size of the control and copied
        ' to the screen in one call, so the many overlapping images appear at once.
        Dim g As Graphics = e.Graphics
        ' Font sizes pass through PointToPixel and are created with GraphicsUnit.Pixel, so the
        ' point values are converted before use.
        Dim mplusfont As New Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim mplusfont2 As New Font("MS Pゴシック", PointToPixel(10), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim mplusfont3 As New Font("MS Pゴシック", PointToPixel(20), FontStyle.Bold, GraphicsUnit.Pixel)

        Dim penGose As New Pen(Color.Black)
        '+++++++++++++++++++++++++++
        Dim WhiteBrush As New SolidBrush(Color.White)
        Dim blackBrush As New SolidBrush(Color.FromArgb(64, 64, 64))
        Dim GrayBrush As New SolidBrush(Color.LightGray)
        Dim GreenBrush As New SolidBrush(Color.LightGreen)
        Dim BufBmp As Bitmap
        'バッファbitmapは、描画の度に新規作成
        BufBmp = New Bitmap(Me.Width, Me.Height)
        'バッファbitmapのGraphicsオブジェクトを作成
        Dim bufGraph As Graphics = Graphics.FromImage(BufBmp)
        'テキスト描画方法
        bufGraph.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        ' The background is stretched to the whole control and drawn first, so everything after it
        ' lies on top.
        bufGraph.DrawImage(Me.BakpicBmp, 0, 0, Me.Width, Me.Height)
        Dim myStringFormat3 As New StringFormat
        myStringFormat3.Alignment = StringAlignment.Center
        Dim myStringFormat4 As New StringFormat
        myStringFormat4.Alignment = StringAlignment.Far
        bufGraph.DrawString("ターゲット:", mplusfont2, blackBrush, 360, 87)

        Dim ii As Integer

        ' Eight target icons, indices 0..7, are drawn here regardless of any icon count, unlike
        ' imagDsp742, which uses TraTargetIconCnt.
        For ii = 0 To 7
            bufGraph.DrawImage(TraTargetIconBMP(ii), Me.TraTargetIconRect(ii))
        Next

        ' For sub-items 1 to 3 the image comes from Tra31subBMP(ii-1), then a red or white
        ' double-circle overlay is chosen by TraNijyumaruCompleteSW_BOX(ii).
        For ii = 1 To 3
            bufGraph.DrawImage(Me.Tra31subBMP(ii - 1), Me.Tra31subRect(ii))
            If Me.TraNijyumaruCompleteSW_BOX(ii) = True Then
                ' MakeTransparent turns the overlay's yellow pixels transparent in place, letting
                ' the sub-item image show through; later paints find no yellow left to change.
                redNijyumaruBMP.MakeTransparent(Color.Yellow)
                bufGraph.DrawImage(redNijyumaruBMP, Me.Tra31subRect(ii))
            Else
                whNijyumaruBMP.MakeTransparent(Color.Yellow)
                bufGraph.DrawImage(whNijyumaruBMP, Me.Tra31subRect(ii))
            End If

            Dim TextSize As New SizeF
            ' The text is centred horizontally on a point 80 pixels left of the item's right edge
            ' (myStringFormat3 is Center) and vertically by its measured height: with Y 200,
            ' height 40 and text height 14 it is drawn at Y 213.
            TextSize = bufGraph.MeasureString(Me.Tra31subStr(ii), mplusfont2)
            bufGraph.DrawString(Me.Tra31subStr(ii), mplusfont2, blackBrush, Me.Tra31subRect(ii).X + Me.Tra31subRect(ii).Width - 80, Me.Tra31subRect(ii).Y + (Me.Tra31subRect(ii).Height / 2 - TextSize.Height / 2), myStringFormat3)
        Next

        ' List images 0..6 are drawn after the sub-items, so where rectangles overlap the list
        ' image is on top.
        For ii = 0 To 6
            bufGraph.DrawImage(Me.Tra31ListBmp(ii), Me.Tra31ListRect(ii))
        Next

        ' Each list entry gets an "on" or "off" mark from TraCategoryCompleteSW_BOX, drawn at
        ' Tra31ListMarkRect.
        For ii = 0 To 6

            If Me.TraCategoryCompleteSW_BOX(ii) = True Then
                Dim bmpsakura As Bitmap
                ' Each read of a My.Resources image property returns a new Bitmap, so making it
                ' transparent and disposing it right after drawing leaves the resource itself
                ' unchanged.
                bmpsakura = My.Resources._3_1_sakura_on
                bmpsakura.MakeTransparent(Color.Yellow)
                bufGraph.DrawImage(bmpsakura, Me.Tra31ListMarkRect(ii))
                bmpsakura.Dispose()

            Else
                Dim bmpsakura As Bitmap
                bmpsakura = My.Resources._3_1_sakura_off
                bmpsakura.MakeTransparent(Color.Yellow)
                bufGraph.DrawImage(bmpsakura, Me.Tra31ListMarkRect(ii))
                bmpsakura.Dispose()
            End If
        Next


        ' Tra31subStr(0) is drawn into Tra31subRect(0) as a layout rectangle, so it wraps within
        ' that box, unlike rows 1..3, which are drawn at a point.
        bufGraph.DrawString(Me.Tra31subStr(0), mplusfont2, blackBrush, Me.Tra31subRect(0))

        ' The navigation image is drawn last into the buffer, so it sits above every other
        ' buffered image.
        bufGraph.DrawImage(TraNaviBMP, TraNaviRect)

        ' Copies the ClientRectangle part of the buffer to the screen at 0,0 in a single call.
        g.DrawImage(BufBmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        ' PaintMenu draws straight onto the event's surface after the copy, so the menu lies above
        ' the buffered image; called earlier it would be painted over.
        scrContentsBase.PaintMenu(e, TraIndexStr)

        ' All fonts, brushes, the pen, string formats, the buffer and its Graphics are disposed on
        ' every paint, since each holds unmanaged GDI handles and a new set is created per paint.
        mplusfont3.Dispose()
        myStringFormat3.Dispose()
        penGose.Dispose()
        WhiteBrush.Dispose()
        blackBrush.Dispose()
        mplusfont.Dispose()
        mplusfont2.Dispose()
        GrayBrush.Dispose()
        GreenBrush.Dispose()
        myStringFormat4.Dispose()
        BufBmp.Dispose()
        bufGraph.Dispose()


    End Sub
    '--------------------------------------------------------------------------------
    '  Playerビデオ描画(3.4.2)--- 
    '　引数　: e 
    '　戻り値: なし
    '--------------------------------------------------------------------------------
    Private Sub imagDsp742(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' The player screen uses the same off-screen buffer and single copy as imagDsp71.
        Dim g As Graphics = e.Graphics
        Dim mplusfont As New Font("Times New Roman", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim mplusfont2 As New Font("MS Pゴシック", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim mplusfont3 As New Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)

        '+++++++++++++++++++++++++++
        Dim blackBrush As New SolidBrush(Color.FromArgb(64, 64, 64))
        Dim BufBmp As Bitmap
        'バッファbitmapは、描画の度に新規作成
        BufBmp = New Bitmap(Me.Width, Me.Height)
        'バッファbitmapのGraphicsオブジェクトを作成
        Dim bufGraph As Graphics = Graphics.FromImage(BufBmp)
        Dim ii As Integer
        Dim myStringFormat2 As New StringFormat
        myStringFormat2.Alignment = StringAlignment.Center
        'テキスト描画方法
        bufGraph.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        bufGraph.DrawImage(Me.BakpicBmp, 0, 0, Me.Width, Me.Height)
        ' The target background uses whichever image MouseMove chose, default or hover.
        bufGraph.DrawImage(Me.TraTagetBak742BMP, TraTagetBak742Rect)

        'terget
        Dim bmpTarget As Bitmap
        ' target_baseB is drawn immediately right of TraTargetIconBaseRect at its natural size; it
        ' is a fresh Bitmap from My.Resources, so it is disposed right after.
        bmpTarget = My.Resources.target_baseB
        bufGraph.DrawImage(bmpTarget, Me.TraTargetIconBaseRect.X + Me.TraTargetIconBaseRect.Width, Me.TraTargetIconBaseRect.Y, bmpTarget.Width, bmpTarget.Height)
        bmpTarget.Dispose()
        ' Only the first TraTargetIconCnt icons are drawn; a count of zero draws none.
        For ii = 0 To Me.TraTargetIconCnt - 1
            bufGraph.DrawImage(TraTargetIconBMP(ii), Me.TraTargetIconRect(ii))
        Next


        'beideo
        bufGraph.DrawImage(TravideoBaseBmp, TraVideoBaseRect)
        bufGraph.DrawImage(TravideoPlayBmp, TraVideoPlayRect)
        ' Progress and volume fill images are stretched from the bar start to knob X + 1, so the
        ' fill ends at the knob's left edge: with bar X 100 and knob X 150 the fill is 51 pixels
        ' wide. The knobs are drawn afterwards and cover the fill's end.
        bufGraph.DrawImage(TravideoPlogBmp, TraVideoPlogRect.X, TraVideoPlogRect.Y, TraVideoPlogBtnRect.X - TraVideoPlogRect.X + 1, TraVideoPlogRect.Height)
        bufGraph.DrawImage(TravideoVolmBmp, TraVideoVolmRect.X, TraVideoVolmRect.Y, TraVideoVolmBtnRect.X - TraVideoVolmRect.X + 1, TraVideoVolmRect.Height)
        ' Yellow pixels of each knob bitmap are made transparent in place before the knob is drawn
        ' over its bar.
        TravideoPlogBtnBmp.MakeTransparent(Color.Yellow)
        bufGraph.DrawImage(TravideoPlogBtnBmp, TraVideoPlogBtnRect)
        TravideoVolmBtnBmp.MakeTransparent(Color.Yellow)
        bufGraph.DrawImage(TravideoVolmBtnBmp, TraVideoVolmBtnRect)

        Dim btnmojisize As New SizeF
        ' One button is drawn per entry up to Tra33syutudaiMax, so Tra342PlayBmp, Tra342PlayRect
        ' and TraDB2str must hold that many entries. Each label TraDB2str(ii, 4, 0) is centred on
        ' the button's horizontal midpoint and vertically by its measured height.
        For ii = 0 To Me.Tra33syutudaiMax - 1
            btnmojisize = bufGraph.MeasureString(Me.TraDB2str(ii, 4, 0), mplusfont)

            bufGraph.DrawImage(Me.Tra342PlayBmp(ii), Me.Tra342PlayRect(ii))
            bufGraph.DrawString(Me.TraDB2str(ii, 4, 0), mplusfont, blackBrush, Me.Tra342PlayRect(ii).X + Me.Tra342PlayRect(ii).Width / 2, Me.Tra342PlayRect(ii).Y + Me.Tra342PlayRect(ii).Height / 2 - btnmojisize.Height / 2, myStringFormat2)        '押下
        Next


        ' The return button image is whichever image MouseMove last set, default or hover.
        bufGraph.DrawImage(Me.Tra342ReturnBmp, Me.Tra342ReturnRect)

        ' The buffer is copied to the screen in one call, as in imagDsp71.
        g.DrawImage(BufBmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        ' The menu is painted over the copied buffer, so it stays on top.
        scrContentsBase.PaintMenu(e, TraIndexStr)
        ' Every font, brush, format, the buffer and its Graphics are disposed, since a new set is
        ' created on each paint.
        mplusfont.Dispose()
        mplusfont2.Dispose()
        mplusfont3.Dispose()
        blackBrush.Dispose()
        myStringFormat2.Dispose()
        BufBmp.Dispose()
        bufGraph.Dispose()
    End Sub

End Class
