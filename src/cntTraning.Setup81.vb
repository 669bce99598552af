' Prepares the control for chapter 8, section 1, and then repaints it and starts its music.
' ModeSet81 first calls TraIndexSet and then loads the background, menu and completion-mark
' bitmaps. It lays out four selection rectangles and four grade rectangles, and their sizes come
' from the bitmaps just loaded. It then counts how many gUserDB.CheckStudyDayFlag queries return
' True in four groups, and sets TraMainCompleteSW_BOX(0) to (3) to True only when a whole group
' passes. Last, it clears three play switches, calls Invalidate so the next paint sees the new
' state, and plays the looping "8katuyo.wav" track on the Bgm1 buffer.
Option Strict Off
Option Explicit On

Partial Public Class cntTraning
	Inherits System.Windows.Forms.UserControl
	
	'背景ビットマップ（カーソルを除く）
	
	'練習問題：レッスンMENU
	
	'章（２〜７）MENU
	
	'章の完了マークSW
	
	'章（８）の完了マーク
	
	'章（８）の成績
	
	'再生する（チェック）

	Private Sub ModeSet81()
		
		'練習問題必要情報設定
		TraIndexSet()
		
		'背景
        BakpicBmp = My.Resources._8_1_bak
		
		'章　メニュー
        TraMenuBmp = My.Resources._2_1_kisoMenu
		
		'章の完了マーク
        Tra81MainCompMarkBMP(0) = My.Resources._8_1_compretMark_Ore
        ' Slots 0 to 2 each get a different mark bitmap, so code that reads this array chooses a
        ' mark by index; this method fills only these three slots.
        Tra81MainCompMarkBMP(1) = My.Resources._8_1_compretMark_Gry
        Tra81MainCompMarkBMP(2) = My.Resources._8_1_compretMark_Green
		
		
		'基準座表、幅、高さセット
		'練習問題：レッスンMENU
		TraIndexRect.Width = Me.Width
		' The index strip spans the full control width at the moment this runs and is 48 pixels
		' high at (8, 4); a later resize does not update it.
		TraIndexRect.Height = 48
		TraIndexRect.X = 8
		TraIndexRect.Y = 4
		
		' The menu rectangle takes its size from TraMenuBmp, so it must follow that assignment. It
		' starts at y 26, inside the index strip, which runs from y 4 to y 52.
		TraMenuRect.Width = TraMenuBmp.Width
		TraMenuRect.Height = TraMenuBmp.Height
		TraMenuRect.X = 8
		TraMenuRect.Y = 26
		
		'章ごと選択画像データ
        Tra21menuBmp(0) = My.Resources._8_1_douide_def
        ' The selection bitmaps fill slots 0 to 3 and pair by index with the rectangles in
        ' Tra21menuRect below.
        Tra21menuBmp(1) = My.Resources._8_1_fukuide_def
        Tra21menuBmp(2) = My.Resources._8_1_oto_def
        Tra21menuBmp(3) = My.Resources._8_1_kaiwa_def
		'章ごと成績
		Dim Cnt As Integer
        ' All four grade slots get the same default bitmap, so every row starts with an identical
        ' grade image.
        For Cnt = 0 To 3
            Tra81seisekiBmp(Cnt) = My.Resources._8_1_seiseki_def
		Next 
		
		'章ごと選択画像位置
		Cnt = 0
		' All rows share x 268 at y 202, 261, 346 and 403. The gaps are 59, 85 and 57 pixels, so
		' each position is set by hand and not by a fixed step. Each width and height is read from
		' the matching bitmap, so these lines must run after the bitmaps are loaded.
		Tra21menuRect(Cnt).X = 268
		Tra21menuRect(Cnt).Y = 202
		Tra21menuRect(Cnt).Width = Tra21menuBmp(0).Width
		Tra21menuRect(Cnt).Height = Tra21menuBmp(0).Height
		Cnt = 1
		Tra21menuRect(Cnt).X = 268
		Tra21menuRect(Cnt).Y = 261
		Tra21menuRect(Cnt).Width = Tra21menuBmp(1).Width
		Tra21menuRect(Cnt).Height = Tra21menuBmp(1).Height
		Cnt = 2
		Tra21menuRect(Cnt).X = 268
		Tra21menuRect(Cnt).Y = 346
		Tra21menuRect(Cnt).Width = Tra21menuBmp(2).Width
		Tra21menuRect(Cnt).Height = Tra21menuBmp(2).Height
		Cnt = 3
		Tra21menuRect(Cnt).X = 268
		Tra21menuRect(Cnt).Y = 403
		Tra21menuRect(Cnt).Width = Tra21menuBmp(3).Width
		Tra21menuRect(Cnt).Height = Tra21menuBmp(3).Height
		
		'章ごと成績位置
		Cnt = 0
		' The grade rectangles sit at x 615, each 12 to 14 pixels lower than its menu row: 216
		' against 202, 274 against 261, 360 against 346, and 415 against 403.
		Tra81seisekiRect(Cnt).X = 615
		Tra81seisekiRect(Cnt).Y = 216
		Tra81seisekiRect(Cnt).Width = Tra81seisekiBmp(0).Width
		Tra81seisekiRect(Cnt).Height = Tra81seisekiBmp(0).Height
		Cnt = 1
		Tra81seisekiRect(Cnt).X = 615
		Tra81seisekiRect(Cnt).Y = 274
		Tra81seisekiRect(Cnt).Width = Tra81seisekiBmp(1).Width
		Tra81seisekiRect(Cnt).Height = Tra81seisekiBmp(1).Height
		Cnt = 2
		Tra81seisekiRect(Cnt).X = 615
		Tra81seisekiRect(Cnt).Y = 360
		Tra81seisekiRect(Cnt).Width = Tra81seisekiBmp(2).Width
		Tra81seisekiRect(Cnt).Height = Tra81seisekiBmp(2).Height
		Cnt = 3
		Tra81seisekiRect(Cnt).X = 615
		Tra81seisekiRect(Cnt).Y = 415
		Tra81seisekiRect(Cnt).Width = Tra81seisekiBmp(3).Width
		Tra81seisekiRect(Cnt).Height = Tra81seisekiBmp(3).Height
		
		'完了マークSETへ
		Dim GetCnt(4) As Integer
		' In Visual Basic, GetCnt(4) gives indexes 0 to 4, and all start at 0. Each slot in use
		' counts the True results of one group of checks, so it ranges from 0 up to the number of
		' calls in that group.
		Dim ChkRtn As Boolean
		
		
		'2章の完了チェック
		'3章3択１問						１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(3, 0, - 1, - 1, 1, 1)
		' This first group has 14 calls, with first argument 3, second argument 0 to 13 and fifth
		' argument 1, and all of them add to GetCnt(0).
		If ChkRtn = True Then
			GetCnt(0) = GetCnt(0) + 1
		End If
		'3章3択１問						１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(3, 1, - 1, - 1, 1, 1)
		If ChkRtn = True Then
			GetCnt(0) = GetCnt(0) + 1
		End If
		'3章3択１問						１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(3, 2, - 1, - 1, 1, 1)
		If ChkRtn = True Then
			GetCnt(0) = GetCnt(0) + 1
		End If
		'3章3択１問						１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(3, 3, - 1, - 1, 1, 1)
		If ChkRtn = True Then
			GetCnt(0) = GetCnt(0) + 1
		End If
		'3章3択１問						１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(3, 4, - 1, - 1, 1, 1)
		If ChkRtn = True Then
			GetCnt(0) = GetCnt(0) + 1
		End If
		'3章3択１問						１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(3, 5, - 1, - 1, 1, 1)
		If ChkRtn = True Then
			GetCnt(0) = GetCnt(0) + 1
		End If
		'3章3択１問						１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(3, 6, - 1, - 1, 1, 1)
		If ChkRtn = True Then
			GetCnt(0) = GetCnt(0) + 1
		End If
		'3章3択１問						１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(3, 7, - 1, - 1, 1, 1)
		If ChkRtn = True Then
			GetCnt(0) = GetCnt(0) + 1
		End If
		'3章3択１問						１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(3, 8, - 1, - 1, 1, 1)
		If ChkRtn = True Then
			GetCnt(0) = GetCnt(0) + 1
		End If
		'3章3択１問						１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(3, 9, - 1, - 1, 1, 1)
		If ChkRtn = True Then
			GetCnt(0) = GetCnt(0) + 1
		End If
		'3章3択１問						１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(3, 10, - 1, - 1, 1, 1)
		If ChkRtn = True Then
			GetCnt(0) = GetCnt(0) + 1
		End If
		'3章3択１問						１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(3, 11, - 1, - 1, 1, 1)
		If ChkRtn = True Then
			GetCnt(0) = GetCnt(0) + 1
		End If
		'3章3択１問						１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(3, 12, - 1, - 1, 1, 1)
		If ChkRtn = True Then
			GetCnt(0) = GetCnt(0) + 1
		End If
		'3章3択１問						１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(3, 13, - 1, - 1, 1, 1)
		If ChkRtn = True Then
			GetCnt(0) = GetCnt(0) + 1
		End If
		
		
		
		'2章の完了チェック
		'3章２択１問						１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(3, 0, - 1, - 1, 2, 1)
		' This group has 8 calls, with first argument 3, second argument 0 to 7 and fifth argument
		' 2, and they add to GetCnt(1).
		If ChkRtn = True Then
			GetCnt(1) = GetCnt(1) + 1
		End If
		'3章２択１問						１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(3, 1, - 1, - 1, 2, 1)
		If ChkRtn = True Then
			GetCnt(1) = GetCnt(1) + 1
		End If
		'3章２択１問						１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(3, 2, - 1, - 1, 2, 1)
		If ChkRtn = True Then
			GetCnt(1) = GetCnt(1) + 1
		End If
		'3章２択１問						１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(3, 3, - 1, - 1, 2, 1)
		If ChkRtn = True Then
			GetCnt(1) = GetCnt(1) + 1
		End If
		'3章２択１問						１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(3, 4, - 1, - 1, 2, 1)
		If ChkRtn = True Then
			GetCnt(1) = GetCnt(1) + 1
		End If
		'3章２択１問						１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(3, 5, - 1, - 1, 2, 1)
		If ChkRtn = True Then
			GetCnt(1) = GetCnt(1) + 1
		End If
		'3章２択１問						１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(3, 6, - 1, - 1, 2, 1)
		If ChkRtn = True Then
			GetCnt(1) = GetCnt(1) + 1
		End If
		'3章２択１問						１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(3, 7, - 1, - 1, 2, 1)
		If ChkRtn = True Then
			GetCnt(1) = GetCnt(1) + 1
		End If
		
		
		
		'2章の完了チェック
		If GetCnt(0) = 14 Then
			' The flag is True only when all 14 checks passed; for example, 13 passes leaves it
			' False.
			TraMainCompleteSW_BOX(0) = True
		Else
			' The Else branch writes False explicitly, so a True left by an earlier call of this
			' method is cleared when the data no longer qualifies.
			TraMainCompleteSW_BOX(0) = False
		End If
		' GetCnt(1) must reach 8, which is every call of its group, for TraMainCompleteSW_BOX(1)
		' to be set.
		If GetCnt(1) = 8 Then
			TraMainCompleteSW_BOX(1) = True
		Else
			TraMainCompleteSW_BOX(1) = False
		End If
		
		'3章の完了チェック
		'4章静止画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 0, - 1, - 1, 1, 1)
		' This group has 8 calls, with first argument 4, second argument 0 and fifth argument 1 to
		' 8. They add to GetCnt(3), and GetCnt(2) is not counted into anywhere in this method.
		If ChkRtn = True Then
			GetCnt(3) = GetCnt(3) + 1
		End If
		'4章静止画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 0, - 1, - 1, 2, 1)
		If ChkRtn = True Then
			GetCnt(3) = GetCnt(3) + 1
		End If
		'4章静止画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 0, - 1, - 1, 3, 1)
		If ChkRtn = True Then
			GetCnt(3) = GetCnt(3) + 1
		End If
		'4章静止画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 0, - 1, - 1, 4, 1)
		If ChkRtn = True Then
			GetCnt(3) = GetCnt(3) + 1
		End If
		'4章静止画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 0, - 1, - 1, 5, 1)
		If ChkRtn = True Then
			GetCnt(3) = GetCnt(3) + 1
		End If
		'4章静止画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 0, - 1, - 1, 6, 1)
		If ChkRtn = True Then
			GetCnt(3) = GetCnt(3) + 1
		End If
		'4章静止画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 0, - 1, - 1, 7, 1)
		If ChkRtn = True Then
			GetCnt(3) = GetCnt(3) + 1
		End If
		'4章静止画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 0, - 1, - 1, 8, 1)
		If ChkRtn = True Then
			GetCnt(3) = GetCnt(3) + 1
		End If
		' TraMainCompleteSW_BOX(2) follows GetCnt(3), which needs all 8 passes; for example, 7
		' passes gives False.
		If GetCnt(3) = 8 Then
			TraMainCompleteSW_BOX(2) = True
		Else
			TraMainCompleteSW_BOX(2) = False
		End If
		
		
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 1, 1)
		' This group has 32 calls, with first argument 4, second argument 1 and fifth argument 1
		' to 32, and all add to GetCnt(4).
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 2, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 3, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 4, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 5, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 6, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 7, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 8, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 9, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 10, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 11, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 12, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 13, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 14, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 15, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 16, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 17, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 18, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 19, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 20, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 21, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 22, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 23, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 24, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 25, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 26, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 27, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 28, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 29, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 30, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 31, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		'4章動画１つの全問正解
		ChkRtn = gUserDB.CheckStudyDayFlag(4, 1, - 1, - 1, 32, 1)
		If ChkRtn = True Then
			GetCnt(4) = GetCnt(4) + 1
		End If
		' Box 3 needs all 32 checks to pass. A single failing query among them leaves the count at
		' 31, and the flag is then False.
		If GetCnt(4) = 32 Then
			TraMainCompleteSW_BOX(3) = True
		Else
			TraMainCompleteSW_BOX(3) = False
		End If
		
		
		
		'成績閲覧　チェック
		Tra95playSW = False
		' These three switches are reset to False together each time this mode is set up, before
		' the repaint, so a new visit never starts with one left on.
		TraA5playSW = False
		TraB5playSW = False
		
		'再描画
		Invalidate()
		
		'音楽再生
        PlaySound(BGMWavFolderStr & "8katuyo.wav", SoundBuffer.Bgm1, True, -1)
	End Sub
End Class
