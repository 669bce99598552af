Option Strict Off
Option Explicit On

Imports AxWMPLib
Imports System.Data.SQLite

Partial Public Class cntTraning
	Inherits System.Windows.Forms.UserControl
	
	
	'===============================================================================================================================
	' '　　処理名：モード９　タイトル　ローディング
	' '　　機能　：モード９のタイトルを作る
	'===============================================================================================================================
	Private Sub ModeSet912()
		
		
		' Scores are cleared each time the screen is built, so a previous session's counts never
		' carry over.
		TraSeikaiInt = 0
		TraMatigaiInt = 0
		TraMaruNoInt = 0
		
		
		
		
		
		Call TraIndexSet()
		
		
		' The title band spans the full width of the control at 48 px high, offset to (8, 4), so
		' on a control 800 px wide it runs 800 px starting at X 8.
		TraIndexRect.Width = Me.Width
		TraIndexRect.Height = 48
		TraIndexRect.X = 8
		TraIndexRect.Y = 4
		
		
		' Painting code in this class draws BakpicBmp stretched to the control's size as its first
		' layer, so this image is the backdrop under everything else.
		BakpicBmp = My.Resources._9_1_bak
		TraIndexRect.Width = Me.Width
		TraIndexRect.Height = 48
		TraIndexRect.X = 8
		TraIndexRect.Y = 4
		
		
		
		'  選択肢早聞き面
		'聞き取りリスト部
		
		Tra31ListBmp(0) = My.Resources._9_1_list_2_def
		' Entries 0 and 2 load the same default image. Entry 0 is placed at the top right, entries
		' 1 and 2 are the two list rows, and entries 3 and 4 use the grades image in the column
		' beside them.
		Tra31ListBmp(1) = My.Resources._9_1_list_1_def
		Tra31ListBmp(2) = My.Resources._9_1_list_2_def
		Tra31ListBmp(3) = My.Resources._9_1_seiseki_def
		Tra31ListBmp(4) = My.Resources._9_1_seiseki_def
		
		' TraCategoryInt picks which list row shows its highlighted variant. A value of 1 swaps
		' row 1, 2 swaps row 2, and any other value, including 0, leaves both rows on the default
		' images loaded above.
		Select Case TraCategoryInt
			
			
			Case 1
				Tra31ListBmp(1) = My.Resources._9_1_list_1_ent
				
			Case 2
				Tra31ListBmp(2) = My.Resources._9_1_list_2_ent
		End Select
		
		Dim targetStudyContents As userDBUtil.StudyContents
		Dim tmpCompleteCount() As Integer
		Dim DateTmp As DateTime
		Dim C52CheckDay As DateTime
		
		
		
		Dim BmpTmp As Bitmap
		
		Dim N_xx As Integer
		
		N_xx = 0
		
		' This method does not size the arrays it fills. Tra31ListRect and Tra31ListBmp need 5
		' elements, Tra31ListMarkRect at least 3 (index 0 stays unset), and Tra31subBMP,
		' Tra31subStr and Tra31subRect need 8.
		Tra31ListRect(N_xx).X = 624
		' Widths and heights are taken from the bitmaps chosen above, so the Select Case must run
		' first; a highlighted image of a different size changes its rectangle too.
		Tra31ListRect(N_xx).Y = 32
		Tra31ListRect(N_xx).Width = Tra31ListBmp(0).Width
		Tra31ListRect(N_xx).Height = Tra31ListBmp(0).Height
		
		N_xx = 1
		Tra31ListRect(N_xx).X = 24
		' The two list rows share X 24 and sit 32 px apart, at Y 74 and 106.
		Tra31ListRect(N_xx).Y = 74
		Tra31ListRect(N_xx).Width = Tra31ListBmp(1).Width
		Tra31ListRect(N_xx).Height = Tra31ListBmp(1).Height
		
		N_xx = 2
		Tra31ListRect(N_xx).X = 24
		Tra31ListRect(N_xx).Y = 106
		Tra31ListRect(N_xx).Width = Tra31ListBmp(2).Width
		Tra31ListRect(N_xx).Height = Tra31ListBmp(2).Height
		
		N_xx = 3
		' Second column starts 16 px right of row 2. Row 2 is at X 24, so a 200 px wide list
		' bitmap puts this at 24 + 200 + 16 = 240. It shares row 1's Y.
		Tra31ListRect(N_xx).X = Tra31ListRect(2).X + Tra31ListRect(2).Width + 16
		Tra31ListRect(N_xx).Y = Tra31ListRect(1).Y
		Tra31ListRect(N_xx).Width = Tra31ListBmp(3).Width
		Tra31ListRect(N_xx).Height = Tra31ListBmp(3).Height
		
		N_xx = 4
		' Entry 4 sits in the second column beside row 2, at the same X as entry 3 and at Y 106.
		Tra31ListRect(N_xx).X = Tra31ListRect(2).X + Tra31ListRect(2).Width + 16
		Tra31ListRect(N_xx).Y = Tra31ListRect(2).Y
		Tra31ListRect(N_xx).Width = Tra31ListBmp(4).Width
		Tra31ListRect(N_xx).Height = Tra31ListBmp(4).Height
		
		' This bitmap is never drawn here; only its size is taken for the mark rectangles.
		BmpTmp = My.Resources._3_1_sakura_off
		
		
		
		
		
		'正解数チェックマークＸＹＺ設定
		
		
		
		
		
		'   列NO.１  行NO1    Ｂ
		
		N_xx = 1
		
		' Both marks sit in one column at X 272. Row 1's mark is at Y 72, 2 px above its list row
		' at 74, while row 2's mark lines up with its row at 106. Both take their size from
		' BmpTmp, so they are the same size.
		Tra31ListMarkRect(N_xx).X = 272
		Tra31ListMarkRect(N_xx).Y = 72
		Tra31ListMarkRect(N_xx).Width = BmpTmp.Width
		Tra31ListMarkRect(N_xx).Height = BmpTmp.Height
		
		
		
		N_xx = 2
		
		
		
		Tra31ListMarkRect(N_xx).X = 272
		Tra31ListMarkRect(N_xx).Y = 106
		Tra31ListMarkRect(N_xx).Width = BmpTmp.Width
		Tra31ListMarkRect(N_xx).Height = BmpTmp.Height
		
		'     全問クリア画面用ニジュウマルマーク
		redNijyumaruBMP = My.Resources.Nijyu_Maru
		' The stage view draws the red mark on a tile whose TraNijyumaruCompleteSW_BOX flag is
		' True and the white mark otherwise.
		whNijyumaruBMP = My.Resources.Nijyu_Maru_def
		
		'サブエリア文字画像読み込み
		Tra31subBMP(0) = My.Resources._9_1_2maruA_def
		' There are eight tile images, indexed 0 to 7. Tile k pairs with Tra31subStr(k),
		' Tra31subRect(k) and the database queries below whose second argument is k.
		Tra31subBMP(1) = My.Resources._9_1_2maruB_def
		Tra31subBMP(2) = My.Resources._9_1_2maruC_F_def
		Tra31subBMP(3) = My.Resources._9_1_2maruH_I_def
		Tra31subBMP(4) = My.Resources._9_1_2maruN_def
		Tra31subBMP(5) = My.Resources._9_1_2maruO_def
		Tra31subBMP(6) = My.Resources._9_1_2maruR_U_def
		Tra31subBMP(7) = My.Resources._9_1_2maruW_def
		
		
		'サブエリアデータベース読み込み
		
		DateTmp = Nothing
		' The eight lookups differ only in the second argument, 0 to 7. Each one fills the date
		' string for the tile with that index.
		C52CheckDay = gUserDB.GetStudyDay(3, 0, -1, -1, 2)
		
		' Assigning Nothing to a DateTime gives its default value. A study day equal to that
		' default shows a dash instead of a date.
		If C52CheckDay = DateTmp Then
			Tra31subStr(0) = "－"
		Else
			' Zero-padded year, month and day joined by dots.
			Tra31subStr(0) = C52CheckDay.ToString("yyyy.MM.dd")
		End If
		C52CheckDay = gUserDB.GetStudyDay(3, 1, -1, -1, 2)
		If C52CheckDay = DateTmp Then
			Tra31subStr(1) = "－"
		Else
			Tra31subStr(1) = C52CheckDay.ToString("yyyy.MM.dd")
		End If
		C52CheckDay = gUserDB.GetStudyDay(3, 2, -1, -1, 2)
		If C52CheckDay = DateTmp Then
			Tra31subStr(2) = "－"
		Else
			Tra31subStr(2) = C52CheckDay.ToString("yyyy.MM.dd")
		End If
		C52CheckDay = gUserDB.GetStudyDay(3, 3, -1, -1, 2)
		If C52CheckDay = DateTmp Then
			Tra31subStr(3) = "－"
		Else
			Tra31subStr(3) = C52CheckDay.ToString("yyyy.MM.dd")
		End If
		C52CheckDay = gUserDB.GetStudyDay(3, 4, -1, -1, 2)
		If C52CheckDay = DateTmp Then
			Tra31subStr(4) = "－"
		Else
			Tra31subStr(4) = C52CheckDay.ToString("yyyy.MM.dd")
		End If
		
		C52CheckDay = gUserDB.GetStudyDay(3, 5, -1, -1, 2)
		If C52CheckDay = DateTmp Then
			Tra31subStr(5) = "－"
		Else
			Tra31subStr(5) = C52CheckDay.ToString("yyyy.MM.dd")
		End If
		C52CheckDay = gUserDB.GetStudyDay(3, 6, -1, -1, 2)
		If C52CheckDay = DateTmp Then
			Tra31subStr(6) = "－"
		Else
			Tra31subStr(6) = C52CheckDay.ToString("yyyy.MM.dd")
		End If
		C52CheckDay = gUserDB.GetStudyDay(3, 7, -1, -1, 2)
		If C52CheckDay = DateTmp Then
			Tra31subStr(7) = "－"
		Else
			Tra31subStr(7) = C52CheckDay.ToString("yyyy.MM.dd")
		End If
		
		
		N_xx = 0
		' Tile 0 is fixed at (351, 81), and tiles 1 to 3 are each placed 59 px below the tile
		' before, so moving tile 0 shifts the whole left column.
		Tra31subRect(N_xx).X = 351
		Tra31subRect(N_xx).Y = 81
		Tra31subRect(N_xx).Width = Tra31subBMP(0).Width
		Tra31subRect(N_xx).Height = Tra31subBMP(0).Height
		
		
		N_xx = 1
		Tra31subRect(N_xx).X = Tra31subRect(0).X
		' Rows are 59 px apart. The left column sits at Y 81, 140, 199 and 258 at X 351, and the
		' right column repeats those rows at X 576.
		Tra31subRect(N_xx).Y = Tra31subRect(0).Y + 59
		Tra31subRect(N_xx).Width = Tra31subBMP(1).Width
		Tra31subRect(N_xx).Height = Tra31subBMP(1).Height
		
		N_xx = 2
		Tra31subRect(N_xx).X = Tra31subRect(0).X
		Tra31subRect(N_xx).Y = Tra31subRect(1).Y + 59
		Tra31subRect(N_xx).Width = Tra31subBMP(2).Width
		Tra31subRect(N_xx).Height = Tra31subBMP(2).Height
		
		N_xx = 3
		Tra31subRect(N_xx).X = Tra31subRect(0).X
		Tra31subRect(N_xx).Y = Tra31subRect(2).Y + 59
		Tra31subRect(N_xx).Width = Tra31subBMP(3).Width
		Tra31subRect(N_xx).Height = Tra31subBMP(3).Height
		
		N_xx = 4
		' The right column restarts from fixed values instead of deriving from tile 0, so moving
		' the left column does not move tiles 4 to 7.
		Tra31subRect(N_xx).X = 576
		Tra31subRect(N_xx).Y = 81
		Tra31subRect(N_xx).Width = Tra31subBMP(4).Width
		Tra31subRect(N_xx).Height = Tra31subBMP(4).Height
		
		N_xx = 5
		Tra31subRect(N_xx).X = Tra31subRect(4).X
		Tra31subRect(N_xx).Y = Tra31subRect(4).Y + 59
		Tra31subRect(N_xx).Width = Tra31subBMP(5).Width
		Tra31subRect(N_xx).Height = Tra31subBMP(5).Height
		
		N_xx = 6
		Tra31subRect(N_xx).X = Tra31subRect(4).X
		Tra31subRect(N_xx).Y = Tra31subRect(5).Y + 59
		Tra31subRect(N_xx).Width = Tra31subBMP(6).Width
		Tra31subRect(N_xx).Height = Tra31subBMP(6).Height
		
		N_xx = 7
		Tra31subRect(N_xx).X = Tra31subRect(4).X
		Tra31subRect(N_xx).Y = Tra31subRect(6).Y + 59
		Tra31subRect(N_xx).Width = Tra31subBMP(7).Width
		Tra31subRect(N_xx).Height = Tra31subBMP(7).Height
		
        
		
		TraNaviBMP = My.Resources.ClickBtnNavi
		' The navigation hint sits at (464, 506) and takes its size from the ClickBtnNavi image.
		TraNaviRect.X = 464
		TraNaviRect.Y = 506
		TraNaviRect.Width = TraNaviBMP.Width
		TraNaviRect.Height = TraNaviBMP.Height
		
		targetStudyContents = Nothing
		' Two counters, both starting at zero. Index 0 counts finished word items and index 1
		' counts finished double-circle items.
		ReDim tmpCompleteCount(1)
		' completeFlag is reused for every query, and each value is stored or counted right after
		' it is read.
		Dim completeFlag As Boolean
		
		'完了フラグ読込 2重まる用
		completeFlag = gUserDB.CheckStudyDayFlag(3, 0, -1, -1, 2, 1)
		' Stage k's double-circle flag goes to index k + 1, so index 0 is never written here. The
		' stage view reads index j + 1 for tile j, which means tile 0 shows stage 0's flag.
		TraNijyumaruCompleteSW_BOX(1) = completeFlag
		completeFlag = gUserDB.CheckStudyDayFlag(3, 1, -1, -1, 2, 1)
		TraNijyumaruCompleteSW_BOX(2) = completeFlag
		completeFlag = gUserDB.CheckStudyDayFlag(3, 2, -1, -1, 2, 1)
		TraNijyumaruCompleteSW_BOX(3) = completeFlag
		completeFlag = gUserDB.CheckStudyDayFlag(3, 3, -1, -1, 2, 1)
		TraNijyumaruCompleteSW_BOX(4) = completeFlag
		completeFlag = gUserDB.CheckStudyDayFlag(3, 4, -1, -1, 2, 1)
		TraNijyumaruCompleteSW_BOX(5) = completeFlag
		
		completeFlag = gUserDB.CheckStudyDayFlag(3, 5, -1, -1, 2, 1)
		TraNijyumaruCompleteSW_BOX(6) = completeFlag
		completeFlag = gUserDB.CheckStudyDayFlag(3, 6, -1, -1, 2, 1)
		TraNijyumaruCompleteSW_BOX(7) = completeFlag
		completeFlag = gUserDB.CheckStudyDayFlag(3, 7, -1, -1, 2, 1)
		TraNijyumaruCompleteSW_BOX(8) = completeFlag
		
        '単語完了フラグ読込
        completeFlag = gUserDB.CheckStudyDayFlag(3, 0, -1, -1, 1, 1)
        ' Word flags are queried with fifth argument 1 for second arguments 0 to 13, fourteen
        ' queries in all, and each True result adds one to tmpCompleteCount(0).
        If completeFlag = True Then
            tmpCompleteCount(0) = tmpCompleteCount(0) + 1
        End If
        completeFlag = gUserDB.CheckStudyDayFlag(3, 1, -1, -1, 1, 1)
        If completeFlag = True Then
            tmpCompleteCount(0) = tmpCompleteCount(0) + 1
        End If
        completeFlag = gUserDB.CheckStudyDayFlag(3, 2, -1, -1, 1, 1)
        If completeFlag = True Then
            tmpCompleteCount(0) = tmpCompleteCount(0) + 1
        End If
        completeFlag = gUserDB.CheckStudyDayFlag(3, 3, -1, -1, 1, 1)
        If completeFlag = True Then
            tmpCompleteCount(0) = tmpCompleteCount(0) + 1
        End If
        completeFlag = gUserDB.CheckStudyDayFlag(3, 4, -1, -1, 1, 1)
        If completeFlag = True Then
            tmpCompleteCount(0) = tmpCompleteCount(0) + 1
        End If
        completeFlag = gUserDB.CheckStudyDayFlag(3, 5, -1, -1, 1, 1)
        If completeFlag = True Then
            tmpCompleteCount(0) = tmpCompleteCount(0) + 1
        End If
        completeFlag = gUserDB.CheckStudyDayFlag(3, 6, -1, -1, 1, 1)
        If completeFlag = True Then
            tmpCompleteCount(0) = tmpCompleteCount(0) + 1
        End If
        completeFlag = gUserDB.CheckStudyDayFlag(3, 7, -1, -1, 1, 1)
        If completeFlag = True Then
            tmpCompleteCount(0) = tmpCompleteCount(0) + 1
        End If
        completeFlag = gUserDB.CheckStudyDayFlag(3, 8, -1, -1, 1, 1)
        If completeFlag = True Then
            tmpCompleteCount(0) = tmpCompleteCount(0) + 1
        End If
        completeFlag = gUserDB.CheckStudyDayFlag(3, 9, -1, -1, 1, 1)
        If completeFlag = True Then
            tmpCompleteCount(0) = tmpCompleteCount(0) + 1
        End If
        completeFlag = gUserDB.CheckStudyDayFlag(3, 10, -1, -1, 1, 1)
        If completeFlag = True Then
            tmpCompleteCount(0) = tmpCompleteCount(0) + 1
        End If
        completeFlag = gUserDB.CheckStudyDayFlag(3, 11, -1, -1, 1, 1)
        If completeFlag = True Then
            tmpCompleteCount(0) = tmpCompleteCount(0) + 1
        End If
        completeFlag = gUserDB.CheckStudyDayFlag(3, 12, -1, -1, 1, 1)
        If completeFlag = True Then
            tmpCompleteCount(0) = tmpCompleteCount(0) + 1
        End If
        completeFlag = gUserDB.CheckStudyDayFlag(3, 13, -1, -1, 1, 1)
        If completeFlag = True Then
            tmpCompleteCount(0) = tmpCompleteCount(0) + 1
        End If

        '２重マル完了フラグ読込
        completeFlag = gUserDB.CheckStudyDayFlag(3, 0, -1, -1, 2, 1)
        ' These eight queries use the same arguments as the ones that filled
        ' TraNijyumaruCompleteSW_BOX above, and each True result adds one to tmpCompleteCount(1).
        If completeFlag = True Then
            tmpCompleteCount(1) = tmpCompleteCount(1) + 1
        End If
        completeFlag = gUserDB.CheckStudyDayFlag(3, 1, -1, -1, 2, 1)
        If completeFlag = True Then
            tmpCompleteCount(1) = tmpCompleteCount(1) + 1
        End If
        completeFlag = gUserDB.CheckStudyDayFlag(3, 2, -1, -1, 2, 1)
        If completeFlag = True Then
            tmpCompleteCount(1) = tmpCompleteCount(1) + 1
        End If
        completeFlag = gUserDB.CheckStudyDayFlag(3, 3, -1, -1, 2, 1)
        If completeFlag = True Then
            tmpCompleteCount(1) = tmpCompleteCount(1) + 1
        End If
        completeFlag = gUserDB.CheckStudyDayFlag(3, 4, -1, -1, 2, 1)
        If completeFlag = True Then
            tmpCompleteCount(1) = tmpCompleteCount(1) + 1
        End If
        completeFlag = gUserDB.CheckStudyDayFlag(3, 5, -1, -1, 2, 1)
        If completeFlag = True Then
            tmpCompleteCount(1) = tmpCompleteCount(1) + 1
        End If
        completeFlag = gUserDB.CheckStudyDayFlag(3, 6, -1, -1, 2, 1)
        If completeFlag = True Then
            tmpCompleteCount(1) = tmpCompleteCount(1) + 1
        End If
        completeFlag = gUserDB.CheckStudyDayFlag(3, 7, -1, -1, 2, 1)
        If completeFlag = True Then
            tmpCompleteCount(1) = tmpCompleteCount(1) + 1
        End If


		
		
		'２重マル 総数 が 完了フラグ読込 総数 と一緒なら 完了
		
		If tmpCompleteCount(0) = 14 Then
			' Category 1 is complete only when all fourteen word flags are True, so thirteen of
			' fourteen stores False. Both category flags are written on every call, which
			' overwrites any True left from an earlier build.
			TraCategoryCompleteSW_BOX(1) = True
		Else
			TraCategoryCompleteSW_BOX(1) = False
		End If
		
		' Category 2 likewise needs all eight double-circle flags, so seven of eight stores False.
		If tmpCompleteCount(1) = 8 Then
			TraCategoryCompleteSW_BOX(2) = True
		Else
			TraCategoryCompleteSW_BOX(2) = False
		End If
		
		Tra95playSW = False
		
		
		
		
		' Repaint only after every rectangle, string and flag is set, because painting reads all
		' of them.
		Call Me.Invalidate()
		
		
		' Background music starts last, once the screen state is ready.
		Call PlaySound(BGMWavFolderStr & "4menu3Dr.wav", SoundBuffer.Bgm1, True, -1)
		
	End Sub
End Class
