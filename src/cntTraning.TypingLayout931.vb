' Sets up one question of a listen-and-type exercise. It reads the current row of TraDB2str and
' splits the sentence around its parenthesised gap, turning each answer character into a box whose
' rectangle is laid out by measuring it. It then chooses between a one-line and a wrapped layout
' and tallies the stored right and wrong results for the whole set. Finally it plays the prompt
' and the voice file. All results are left in class fields, and the closing Invalidate makes the
' control repaint from them.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class cntTraning
	Inherits System.Windows.Forms.UserControl

	Private Sub TypeingGameSet931()
		Dim sLen_1 As Integer
		Dim sLen_2 As Integer
		Dim sLen3 As Integer
		Dim sLen4 As Integer
		Dim lKaitouInt As Integer
		Dim g As System.Drawing.Graphics

		' Any failing statement is skipped and the method carries on with the one after it, so a
		' bad row still reaches playback and the repaint.
		On Error GoTo ErrorHandler
		StopSound(SoundBuffer.Se1)

		TraiKey1hitSW = False


		'9-3Q_ラベルの表示
		Tra33QLBLstr = "【問題" & CStr(Tra33qcnt + 1) & "】"
		Tra33QLBLstr = Tra33QLBLstr & "音声を聞いて、発音された単語をタイピングしてください。"

		'hint用音声ファイル
		TraVoiceTmp = TraDB2str(Tra33qcnt, 0, 0)

		'9-3問題表示
		Tra33Musikuistr = TraDB2str(Tra33qcnt, 1, 0)

		'9-3hintとなるA文字配列を定義
		Tra93Astr = TraDB2str(Tra33qcnt, 2, 0)


		'9-3Hint文を定義
		sLen_1 = Len(TraDB2str(Tra33qcnt, 3, 0))
		Tra33Hstr(0) = ""
		' Hint 0 is column 3 with every parenthesis dropped, so "(go)ing" becomes "going".
		For sLen_2 = 1 To sLen_1
			Select Case Mid(TraDB2str(Tra33qcnt, 3, 0), sLen_2, 1)
				Case "("
				Case ")"
				Case Else
					Tra33Hstr(0) = Tra33Hstr(0) & Mid(TraDB2str(Tra33qcnt, 3, 0), sLen_2, 1)
			End Select
		Next
		'9-3Hint1
		Tra33Hstr(1) = TraDB2str(Tra33qcnt, 4, 0)
		'9-3Hint2
		Tra33Hstr(2) = TraDB2str(Tra33qcnt, 5, 0)

		'9-3問題文と答えの空白を追加する
		For sLen_2 = 0 To 2
			Tra33Qstr(sLen_2) = ""
		Next sLen_2


		sLen_1 = Len(Tra33Musikuistr)
		' Records the positions of the last "(" and ")" in the question. For "I (went) home" this
		' gives sLen3 = 3 and sLen4 = 8.
		For sLen_2 = 1 To sLen_1
			Select Case Mid(Tra33Musikuistr, sLen_2, 1)
				Case "("
					sLen3 = sLen_2
				Case ")"
					sLen4 = sLen_2
			End Select
		Next

		'■計算　初期化する
		TraiKeyMax = Len(Tra93Astr)
		' Clears TraiKeyMax + 1 slots, one per answer character plus the extra trailing slot set
		' up below.
		For sLen_2 = 0 To TraiKeyMax
			Tra93BoxStr(sLen_2) = ""
		Next sLen_2


		'■計算　□を作る　□の大きさを求める

		For sLen_2 = 0 To (TraiKeyMax - 1)

			' Spaces in the answer stay spaces so word gaps remain visible; every other character
			' becomes ■. "ice cream" gives eight ■ and one space.
			If Mid(Tra93Astr, sLen_2 + 1, 1) = " " Then
				Tra93BoxStr(sLen_2) = Tra93BoxStr(sLen_2) & " "
			Else
				Tra93BoxStr(sLen_2) = Tra93BoxStr(sLen_2) & "■"
			End If

		Next sLen_2


		Dim 文字列幅フォント As System.Drawing.Font
		文字列幅フォント = New Font("Times New Roman", PointToPixel(16), FontStyle.Regular, GraphicsUnit.Pixel)

		Dim 文字列幅 As System.Drawing.SizeF
		g = CreateGraphics
		文字列幅 = New System.Drawing.SizeF
		文字列幅 = g.MeasureString(Tra93BoxStr(0), 文字列幅フォント)
		'求めた文字列幅を設定
		With Tra93BoxRect(0)
			.Width = 文字列幅.Width
			.Height = 文字列幅.Height
			.Y = Tra33MusikuiRect.Y
			.X = 0
		End With

		For sLen_2 = 1 To TraiKeyMax - 1
			文字列幅 = g.MeasureString(Tra93BoxStr(sLen_2), 文字列幅フォント)

			'求めた文字列幅を設定
			With Tra93BoxRect(sLen_2)
				.Width = 文字列幅.Width
				.Height = 文字列幅.Height
				.Y = Tra33MusikuiRect.Y
				' Boxes are laid edge to edge: each X is the previous box's X plus its width,
				' starting from 0.
				.X = Tra93BoxRect(sLen_2 - 1).X + Tra93BoxRect(sLen_2 - 1).Width
			End With
		Next sLen_2

		'終端にスペースを追加する
		文字列幅 = g.MeasureString(" ", 文字列幅フォント)
		' The extra slot at index TraiKeyMax is one space wide and sits just after the last box.
		With Tra93BoxRect(TraiKeyMax)
			.Width = 文字列幅.Width
			.Height = 文字列幅.Height
			.Y = Tra33MusikuiRect.Y
			.X = Tra93BoxRect(TraiKeyMax - 1).X + Tra93BoxRect(TraiKeyMax - 1).Width
		End With


		' The question becomes three parts: the text before "(", the joined boxes, and the text
		' after ")". With "I (went) home" these are "I ", "■■■■" and " home".
		Tra33Qstr(0) = Mid(Tra33Musikuistr, 1, sLen3 - 1)
		For sLen_2 = 0 To TraiKeyMax - 1
			Tra33Qstr(1) = Tra33Qstr(1) & Tra93BoxStr(sLen_2)
		Next
		Tra33Qstr(2) = Mid(Tra33Musikuistr, sLen4 + 1)


		Dim s1 As SizeF
		Dim s2 As SizeF
		Dim s3 As SizeF
		s1 = New SizeF
		s2 = New SizeF
		s3 = New SizeF
		s1 = g.MeasureString(Tra33Qstr(0), 文字列幅フォント)
		s2 = g.MeasureString(Tra33Qstr(1), 文字列幅フォント)
		s3 = g.MeasureString(Tra33Qstr(2), 文字列幅フォント)

		Dim lKugiriWidth As Integer
		lKugiriWidth = 0
		' The boxes' width is summed box by box, matching the rectangles above. Each sum is
		' converted to Integer, so it is rounded at every step.
		For sLen_2 = 0 To (TraiKeyMax - 1)
			文字列幅 = g.MeasureString(Tra93BoxStr(sLen_2), 文字列幅フォント)
			lKugiriWidth = lKugiriWidth + 文字列幅.Width
		Next
		g.Dispose()
		文字列幅フォント.Dispose()
		Dim lMojiWidth As Integer
		lMojiWidth = s1.Width + lKugiriWidth + s3.Width

		' The line wraps when it is wider than the control minus a 64-pixel margin.
		If lMojiWidth > Me.Width - 64 Then
			'折り返し
			Tra93kaigyoSW = True
			' When wrapping, the layout is centred on the wider of the two lines: prefix plus
			' boxes, or suffix. With Me.Width 600, prefix plus boxes 500 and suffix 200, X = 300 −
			' 250 = 50.
			If s1.Width + lKugiriWidth > s3.Width Then
				Tra93ZeroRect.X = (Me.Width / 2) - ((s1.Width + lKugiriWidth) / 2)

				Tra93ZeroRect.Y = Tra33MusikuiRect.Y
				Tra93ZeroRect.Width = s1.Width
				Tra93ZeroRect.Height = Tra33MusikuiRect.Height * 2
			Else
				Tra93ZeroRect.X = (Me.Width / 2) - ((s3.Width) / 2)

				Tra93ZeroRect.Y = Tra33MusikuiRect.Y
				Tra93ZeroRect.Width = s1.Width
				Tra93ZeroRect.Height = Tra33MusikuiRect.Height * 2
			End If
		Else
			'折り返し無し
			Tra93kaigyoSW = False
			' Without wrapping, the whole line is centred: with Me.Width 600 and lMojiWidth 400, X
			' = 100.
			Tra93ZeroRect.X = (Me.Width / 2) - (lMojiWidth / 2)

			Tra93ZeroRect.Y = Tra33MusikuiRect.Y
			Tra93ZeroRect.Width = s1.Width
			Tra93ZeroRect.Height = Tra33MusikuiRect.Height * 2

		End If
		TraRimtTimeInt = 200

		If Not DebugSW Then
			Timer1.Enabled = True
		End If

		'9-3hint_SW
		For sLen_2 = 0 To 2
			Tra93HintSW(sLen_2) = False
		Next sLen_2

		' The last question shows the results button image; every earlier one shows the
		' next-question image.
		If Tra33qcnt >= Tra33syutudaiMax - 1 Then
			Tra94seiseki_miniBmp = My.Resources._9_4_toSeiseki2_def
		Else
			Tra35NextTryBmp = My.Resources._9_3_next_def
		End If
		' Retry is shown greyed out on the first question only.
		If Tra33qcnt < 1 Then
			Tra35ReTryBmp = My.Resources._9_3_retren_gry
		Else
			Tra35ReTryBmp = My.Resources._9_3_retren_def
		End If

		' Each question in the set gets a mark from gUserDB.GetAnswered. Category 1 or 2 is passed
		' as the fifth argument, TraMaruNoInt − 1 as the second, and column 13 of that question's
		' row as the last.
		For sLen_2 = 0 To Tra33syutudaiMax - 1
			TraSeiHiBox(sLen_2) = ""

			Select Case TraCategoryInt
				Case 1
					Select Case TraMaruNoInt
						Case 1 '12文型a1
							lKaitouInt = gUserDB.GetAnswered(3, 0, -1, -1, 1, TraDB2str(sLen_2, 13, 4))
						Case 2 '12文型a2
							lKaitouInt = gUserDB.GetAnswered(3, 1, -1, -1, 1, TraDB2str(sLen_2, 13, 4))
						Case 3 '12文型a3
							lKaitouInt = gUserDB.GetAnswered(3, 2, -1, -1, 1, TraDB2str(sLen_2, 13, 4))
						Case 4 '12文型a4
							lKaitouInt = gUserDB.GetAnswered(3, 3, -1, -1, 1, TraDB2str(sLen_2, 13, 4))
						Case 5 '12文型a5
							lKaitouInt = gUserDB.GetAnswered(3, 4, -1, -1, 1, TraDB2str(sLen_2, 13, 4))
						Case 6 '12文型a6
							lKaitouInt = gUserDB.GetAnswered(3, 5, -1, -1, 1, TraDB2str(sLen_2, 13, 4))
						Case 7 '12文型a7
							lKaitouInt = gUserDB.GetAnswered(3, 6, -1, -1, 1, TraDB2str(sLen_2, 13, 4))
						Case 8 '12文型a8
							lKaitouInt = gUserDB.GetAnswered(3, 7, -1, -1, 1, TraDB2str(sLen_2, 13, 4))
						Case 9 '12文型a9
							lKaitouInt = gUserDB.GetAnswered(3, 8, -1, -1, 1, TraDB2str(sLen_2, 13, 4))
						Case 10 '12文型a10
							lKaitouInt = gUserDB.GetAnswered(3, 9, -1, -1, 1, TraDB2str(sLen_2, 13, 4))
						Case 11 '12文型a11
							lKaitouInt = gUserDB.GetAnswered(3, 10, -1, -1, 1, TraDB2str(sLen_2, 13, 4))
						Case 12 '12文型a12
							lKaitouInt = gUserDB.GetAnswered(3, 11, -1, -1, 1, TraDB2str(sLen_2, 13, 4))
						Case 13 '12文型a13
							lKaitouInt = gUserDB.GetAnswered(3, 12, -1, -1, 1, TraDB2str(sLen_2, 13, 4))
						Case 14 '12文型a14
							lKaitouInt = gUserDB.GetAnswered(3, 13, -1, -1, 1, TraDB2str(sLen_2, 13, 4))
					End Select
				Case 2
					Select Case TraMaruNoInt
						Case 1 '12文型b1
							lKaitouInt = gUserDB.GetAnswered(3, 0, -1, -1, 2, TraDB2str(sLen_2, 13, 4))
						Case 2 '12文型b2
							lKaitouInt = gUserDB.GetAnswered(3, 1, -1, -1, 2, TraDB2str(sLen_2, 13, 4))
						Case 3 '12文型b3
							lKaitouInt = gUserDB.GetAnswered(3, 2, -1, -1, 2, TraDB2str(sLen_2, 13, 4))
						Case 4 '12文型b4
							lKaitouInt = gUserDB.GetAnswered(3, 3, -1, -1, 2, TraDB2str(sLen_2, 13, 4))
						Case 5 '12文型b5
							lKaitouInt = gUserDB.GetAnswered(3, 4, -1, -1, 2, TraDB2str(sLen_2, 13, 4))
						Case 6 '12文型b6
							lKaitouInt = gUserDB.GetAnswered(3, 5, -1, -1, 2, TraDB2str(sLen_2, 13, 4))
						Case 7 '12文型b7
							lKaitouInt = gUserDB.GetAnswered(3, 6, -1, -1, 2, TraDB2str(sLen_2, 13, 4))
						Case 8 '12文型b8
							lKaitouInt = gUserDB.GetAnswered(3, 7, -1, -1, 2, TraDB2str(sLen_2, 13, 4))
					End Select
				Case Else

			End Select

			' A result of 2 becomes ○ and 1 becomes ×; any other value leaves the mark blank.
			Select Case lKaitouInt
				Case 2
					TraSeiHiBox(sLen_2) = "○"
				Case 1
					TraSeiHiBox(sLen_2) = "×"
				Case Else
					TraSeiHiBox(sLen_2) = ""
			End Select

		Next sLen_2

		'集計
		TraSeikaiInt = 0
		TraMatigaiInt = 0
		' Counts the ○ and × marks into the correct and wrong totals.
		For sLen_2 = 0 To Tra33syutudaiMax - 1
			If TraSeiHiBox(sLen_2) = "○" Then
				TraSeikaiInt = TraSeikaiInt + 1
			End If
			If TraSeiHiBox(sLen_2) = "×" Then
				TraMatigaiInt = TraMatigaiInt + 1
			End If
		Next

		'9-3開始時間設定
		stDate = Date.Now
		' The typing position restarts at the first box.
		TraiKeyPos = 0

		Timer1.Enabled = False

		'9－3音声ファイル(再生)
		PlaySound(SEWavFolderStr & "4que.wav", SoundBuffer.Se1, False, -1)
		' The voice is started and stopped at once, so the track bar, pitch and position can be
		' reset before the real playback at the end.
		AxWindowsMediaPlayer1.URL = TraVoiceTmp
		AxWindowsMediaPlayer1.Ctlcontrols.play()
		AxWindowsMediaPlayer1.Ctlcontrols.stop()

		'9-3TarckBar初期化
		TraTrackValue = 0
		TraPichcont()

		AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0

		gCurWMPMaxVolume = 100
		' Media player volume is set to full for every question.
		frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		AxWindowsMediaPlayer1.Ctlcontrols.play()

		Me.Invalidate() '再描画

		Exit Sub
ErrorHandler:
		Resume Next

	End Sub
End Class
