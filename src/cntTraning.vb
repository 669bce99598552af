' A Windows Forms UserControl, 800 by 521 pixels, that hosts a hidden Windows Media Player ActiveX
' control and four WinForms timers, and declares the bitmaps, rectangles, strings, flags and
' counters its screens work from. The constructor stores its mode string in TraMode before
' InitializeComponent builds the child controls. Field initializers, such as the popup event
' object and the sound folder paths, run even earlier, right after the base constructor.
' InitializeComponent enables Timer2 and move_Timer, while Timer1 and TraMaruBatuTimer stay off
' until something enables them. On disposal the designer container is released and the Disposed
' handler clears gCurWMP, while the Shared fields keep one value for every instance of the
' control.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    'UserControl は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base class still releases the control's own handle and
        ' resources even if disposing the designer components throws.
        Try
            ' Components are only disposed on the explicit Dispose path (disposing True); on the
            ' finalizer path they may already be finalized and must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                ' This releases the four timers, which were created with this container, so they
                ' stop ticking once the control is gone.
                components.Dispose()
            End If
        Finally
            ' When disposing is True, the base Dispose raises the Disposed event, so
            ' cntTraning_Disposed runs from inside this call, after the components are released.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cntTraning))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.AxWindowsMediaPlayer1 = New AxWMPLib.AxWindowsMediaPlayer()
        Me.TraMaruBatuTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.move_Timer = New System.Windows.Forms.Timer(Me.components)
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AxWindowsMediaPlayer1
        '
        Me.AxWindowsMediaPlayer1.Enabled = True
        Me.AxWindowsMediaPlayer1.Location = New System.Drawing.Point(191, 112)
        Me.AxWindowsMediaPlayer1.Name = "AxWindowsMediaPlayer1"
        Me.AxWindowsMediaPlayer1.OcxState = CType(resources.GetObject("AxWindowsMediaPlayer1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayer1.Size = New System.Drawing.Size(416, 338)
        Me.AxWindowsMediaPlayer1.TabIndex = 9
        Me.AxWindowsMediaPlayer1.Visible = False
        '
        'TraMaruBatuTimer
        '
        Me.TraMaruBatuTimer.Interval = 2500
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        '
        'move_Timer
        '
        Me.move_Timer.Enabled = True
        '
        'cntTraning
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.AxWindowsMediaPlayer1)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "cntTraning"
        Me.Size = New System.Drawing.Size(800, 521)
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' WithEvents fields: a handler declared with Handles on one of these is attached to whatever
    ''' object the field holds, and it moves when the field is reassigned. Timer1 keeps the default
    ''' 100 ms interval and starts disabled.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents AxWindowsMediaPlayer1 As AxWMPLib.AxWindowsMediaPlayer
    ''' <summary>
    ''' Its interval is set to 2500 ms, but it is not enabled here, so it ticks only after something
    ''' starts it.
    ''' </summary>
    Friend WithEvents TraMaruBatuTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' Both of these are enabled in InitializeComponent with the default 100 ms interval, so they
    ''' begin ticking as soon as the control exists.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents move_Timer As System.Windows.Forms.Timer

    ''' <summary>
    ''' Class-level Dim fields are private instance fields that start at their defaults: False, 0,
    ''' Point.Empty, or Nothing for strings and bitmaps.
    ''' </summary>
    Dim TraPlaySW As Boolean
    Dim PspeedF As Double
    Dim pos As Point
    Dim TraScrInpos As Point

    ''' <summary>
    ''' An upper bound of 2 gives three slots, 0 to 2, one for each role in the comment.
    ''' </summary>
    Dim TraQaRect(2) As Rectangle       'パネルAのA2解説　(0)Bのパネル　(1)A2問題　(2)ターゲットICON
    Dim TraQaBox(2) As String      'パネルAのA2解説　(0)Bのパネル　(1)A2問題　(2)ターゲットICON
    Dim TraQaSW(2) As Boolean        'パネルBの　(0)start（1)comprete（2)解説

    Dim MaruBmp As Bitmap
    Dim BatuBmp As Bitmap
    Dim BakpicBmp As Bitmap
    Dim MaskpicBmp As Bitmap
    ''' <summary>
    ''' Starts at 0 until a screen sets a limit.
    ''' </summary>
    Dim TraRimtTimeInt As Integer       'B4制限時間  B5制限時間
    ''' <summary>
    ''' Public and filled in by the constructor before InitializeComponent, so it already holds the
    ''' caller's mode while the designer code runs.
    ''' </summary>
    Public TraMode As String
    Dim TraHiscoerInt As Integer
    Dim TraHiscoerRect As Rectangle
    Dim TraIndexRect As Rectangle
    Dim TraIndexStr As String

    Dim TraMenuRect As Rectangle
    Dim TraMenuBmp As Bitmap
    ''' <summary>
    ''' An upper bound of 8 gives nine slots, 0 to 8, in each of these menu and list arrays.
    ''' </summary>
    Dim Tra21menuRect(8) As Rectangle
    Dim Tra21menuBmp(8) As Bitmap
    Dim Tra21menuMarkBMP(8) As Bitmap
    Dim Tra31ListRect(8) As Rectangle
    Dim Tra31ListBmp(8) As Bitmap
    Dim Tra31ListMarkRect(8) As Rectangle
    ''' <summary>
    ''' An upper bound of 13 gives fourteen slots, 0 to 13, shared as an index range by the
    ''' rectangles, bitmaps and both string arrays.
    ''' </summary>
    Dim Tra31subRect(13) As Rectangle
    Dim Tra31subBMP(13) As Bitmap
    Dim Tra31subMarkBMP(13) As Bitmap
    Dim Tra31subStr(13) As String
    Dim Tra31sub2Str(13) As String
    ''' <summary>
    ''' Indexes on the 5-1 screen: Liste into Tra31ListRect (Liste1 is the header, 0), Mark into
    ''' Tra31ListMarkRect, and Trad311 into Tra31subRect and Tra31subStr.
    ''' </summary>
    Enum Tra311
        ''' <summary>
        ''' The Liste members run from 0 to 5, inside the nine slots of Tra31ListRect.
        ''' </summary>
        Liste1 = 0
        Liste2 = 1
        Liste3 = 2
        Liste4 = 3
        Liste5 = 4
        Liste6 = 5
        ''' <summary>
        ''' The Mark members reuse the values 0 to 4, so Tra311.Mark1 = Tra311.Liste1 is True, and
        ''' an enum value alone cannot tell a list index from a mark index.
        ''' </summary>
        Mark1 = 0
        Mark2 = 1
        Mark3 = 2
        Mark4 = 3
        Mark5 = 4
    End Enum
    Enum Trad311
        Kaisetu = 0
        NoNaviBtn = 1
    End Enum
    Dim TraTargetIconBaseBMP As Bitmap      'ターゲットアイコン共通　背景
    Dim TraTargetIconBaseRect As Rectangle      'ターゲットアイコン共通　背景
    ''' <summary>
    ''' An upper bound of 7 gives eight slots, 0 to 7, in both this array and the next one.
    ''' </summary>
    Dim TraTargetIconBMP(7) As Bitmap       'ターゲットアイコン　７種類
    Dim TraTargetIconRect(7) As Rectangle       'ターゲットアイコン　　７種類
    Dim TraTargetIconCnt As Integer             '各ページ数
    Dim TraNaviBMP As Bitmap        'ナビゲーション
    Dim TraNaviRect As Rectangle
    Dim TramenuClassBMP As Bitmap       'メニュー画面のクラス
    Dim TramenuMaruNoBMP As Bitmap      'メニュー画面のマルナンバー
    Public TraCategoryInt As Integer       '１　基礎　２単語　３文法　４文
    Public TraMaruNoInt As Integer      　　'画面上では　０からとなる
    Dim TraClassInt As Integer      　　　　 '１６２からとなる
    Dim TraManSW As Boolean


    ''' <summary>
    ''' Five slots, 0 to 4; all start False.
    ''' </summary>
    Dim TraMainCompleteSW_BOX(4) As Boolean     'マルバツ３材種目のコンプリートＳＷ　基礎、単語、文字、文、苦手（２２苦手入り口）
    ''' <summary>
    ''' Nine slots, 0 to 8.
    ''' </summary>
    Dim TraCategoryCompleteSW_BOX(8) As Boolean     '２１画面のカテゴリーチェック済みSW　基礎１０、単語６０、文法５０、文１３０
    ''' <summary>
    ''' Thirty-three slots, 0 to 32.
    ''' </summary>
    Dim TraNijyumaruCompleteSW_BOX(32) As Boolean    　'３２ページで2重マル100%完了　の表示　340

    Dim TraMainCompMarkBMP As Bitmap       'コンプリートのマーク
    Dim Tra81MainCompMarkBMP(2) As Bitmap       'コンプリートのマーク　０基礎　１単語　２文法　３文章　２重丸
    Dim redNijyumaruBMP As Bitmap
    Dim whNijyumaruBMP As Bitmap
    Dim TraiKey1hitSW As Boolean    　　　　　　　　 'I制御スタートキーヒット
    Dim TraUserNameStr As String   'ユーザーネーム
    ''' <summary>
    ''' A three-dimensional array with 301 × 16 × 10 = 48,160 string slots, all Nothing until they
    ''' are loaded.
    ''' </summary>
    Dim TraDB2str(300, 15, 9) As String '2次元リテレット　用　DB用　基礎(0)　単語(1)　文法(2)　文章(3)

    Dim Tra32StartMRect As Rectangle 　'選択画面　中止ボタン
    Dim Tra32StartMBMP As Bitmap    '選択画面　中止ボタン
    Dim Tra32StartFRect As Rectangle 　'選択画面　中止ボタン
    Dim Tra32StartFBMP As Bitmap    '選択画面　中止ボタン
    Dim Tra322StartRect As Rectangle '選択画面　開始のStartボタン
    Dim Tra322StartBMP As Bitmap    　'選択画面　開始のStartボタン
    Dim Tra33QRect(2) As Rectangle 　'(0)=問題文　（1)=取り組んだ回数　(2)=終了の合図) 
    Dim Tra33Qstr(2) As String
    Dim Tra33HRect(2) As Rectangle 　'(0)=問題文　（1)=取り組んだ回数　(2)=終了の合図) 
    Dim Tra33Hstr(2) As String      '文法問題文            （1)=取り組んだ回数　(2)=終了の合図) 
    Dim Tra33QLBLstr As String
    Dim Tra33ReplayRect As Rectangle
    Dim Tra33ReplayBMP As Bitmap
    Dim Tra33RimitTimeRect As Rectangle
    Dim Tra33RimitTimeBMP(1) As Bitmap
    Dim Tra33QBMP(2) As Bitmap
    Dim Tra33qcnt As Integer             　'取り組んだ回数
    Dim Tra33qcntBMP As Bitmap         　　'取り組んだ回数
    Dim TraQcntRect(3) As Rectangle        　　'問題文の台紙の位置
    Dim TraQcntBaseRect As Rectangle        　　'問題文の台紙の位置
    ''' <summary>
    ''' Indexes into Tra33QRect (answer buttons), Tra33HRect (their hit areas) and TraQcntRect.
    ''' </summary>
    Enum Tra332Q
        ''' <summary>
        ''' Tra332Q and Tra332H both use the values 0 to 2, so a member of either enum points to the
        ''' same slot in these three-element arrays.
        ''' </summary>
        TakuMoji1 = 0
        TakuMoji2 = 1
        TakuMoji3 = 2
    End Enum
    Enum Tra332H
        Take1 = 0
        Take2 = 1
        Take3 = 2
    End Enum
    Enum Tra33Qcount
        ''' <summary>
        ''' The only member, 0, points to the first slot.
        ''' </summary>
        Base = 0
    End Enum
    ''' <summary>
    ''' Starts at 0, so any count or loop built on it does nothing until it is set.
    ''' </summary>
    Dim Tra33qTaku As Integer       '問題文択数　＆　４択43
    Dim Tra33syutudaiMax As Integer     　　'2単語文章の出題数　

    Dim Tra33Musikuistr As String
    Dim Tra33MusikuiRect As Rectangle

    Dim Tra34VoiceCochRect As Rectangle
    Dim Tra34VoiceCochBMP As Bitmap
    Dim Tra34visualcochBMP As Bitmap
    Dim Tra34visualcochRect As Rectangle
    ''' <summary>
    ''' Each of these pairs has three slots, 0 to 2, one per voice.
    ''' </summary>
    Dim Tra341playMBMP(2) As Bitmap      '再生ボタン
    Dim Tra341playMRect(2) As Rectangle      　'再生ボタン
    Dim Tra341playFBMP(2) As Bitmap      '再生ボタン
    Dim Tra341playFRect(2) As Rectangle      　'再生ボタン
    Dim Tra341VoiceM(2) As String        　'ボイス３題
    Dim Tra341VoiceF(2) As String        　'ボイス３題
    ''' <summary>
    ''' Ten slots, 0 to 9.
    ''' </summary>
    Dim Tra342VideoStr(9) As String        　'ビデオ

    Dim Tra341ReverBMP As Bitmap    　'リバーブON/OFF
    Dim Tra341ReverRect As Rectangle        　'リバーブON/OFF
    Dim TraReverOn As Boolean
    Dim TraTrackValue As Integer            'Trackbar1の値*100  250
    Dim TraVideoBaseRect As Rectangle       'videoの地色
    Dim TravideoBaseBmp As Bitmap           'videoの地色
    Dim TraVideoPlayRect As Rectangle       'videoの地色
    Dim TravideoPlayBmp As Bitmap           'videoの地色
    Dim TraVideoPlogRect As Rectangle       'videoの地色
    Dim TravideoPlogBmp As Bitmap           'videoの地色
    Dim TraVideoVolmRect As Rectangle       'videoの地色
    Dim TravideoVolmBmp As Bitmap           'videoの地色

    Dim TraVideoPlogBtnRect As Rectangle    　'動くボタン１ログ
    Dim TravideoPlogBtnBmp As Bitmap    　'動くボタン１ログ
    Dim TraVideoVolmBtnRect As Rectangle    　'動くボタン１ログ
    Dim TravideoVolmBtnBmp As Bitmap    　'動くボタン１ログ

    ''' <summary>
    ''' Ten slots, 0 to 9; the comment splits them into recording slots 0 to 4 and playback slots 6
    ''' to 9.
    ''' </summary>
    Dim Tra342PlayBmp(9) As Bitmap     　　'再生録音用再生ボタン　0~4録音　6~9再生
    Dim Tra342PlayRect(9) As Rectangle     　　'再生録音用再生ボタン
    Dim Tra342ReturnBmp As Bitmap     　　'録音モードから動画選択へ
    Dim Tra342ReturnRect As Rectangle     　　'録音モードから動画選択へ
    Dim Tra342PlaySW As Boolean     　　'プレイスイッチ
    Dim Tra342PlogON As Boolean         '倍録の巻き戻し用
    Dim Tra342VolmON As Boolean        　'音量の調整
    Dim Tra342PlayCnt As Integer
    Dim TraTime2cnt As Integer
    Dim TraPlogValue As Integer


    Dim Tra35ReTryBmp As Bitmap           'もう１問にチェンジする択
    Dim Tra35NextTryBmp As Bitmap         '次の問題にチェンジする択
    Dim Tra35toKisomenuBmp As Bitmap        '次の問題にチェンジする択
    Dim Tra35toBoinmenuBmp As Bitmap        '次の問題にチェンジする択
    ''' <summary>
    ''' An upper bound of 300 gives 301 slots, 0 to 300, like the other (300) arrays below.
    ''' </summary>
    Dim Tra35VoiceIconBmp(300) As Bitmap        'ボイスアイコン
    Dim Tra35VideoIconBmp(9) As Bitmap      'ビデオアイコン
    Dim Tra35MyFolderIconBmp(300) As Bitmap     'マイフォルダアイコン
    Dim Tra35maruBmp As Bitmap           '次の問題にチェンジする択
    Dim Tra35batuBmp As Bitmap             '次の問題にチェンジする択

    Dim Tra35hyokaBmp As Bitmap             'ビデオ評価ベース
    Dim Tra35hyokaRect As Rectangle         'ビデオ評価ベース

    Dim Tra35ReTryRect As Rectangle
    Dim Tra35NextTryRect As Rectangle
    Dim Tra35toKisomenuRect As Rectangle
    Dim Tra35toBoinmenuRect As Rectangle
    Dim Tra35VoiceIconRect(300) As Rectangle        '　音声基礎312  単語310  文法124  文章880 
    Dim Tra35VideoIconRect(300) As Rectangle      'ビデオアイコン
    Dim Tra35MyFolderIconRect(300) As Rectangle    '　音声基礎312  単語310  文法124  文章880
    Dim Tra35maruBatuRect(300) As Rectangle          '  基礎306  単語31288    文法128 文章932
    ''' <summary>
    ''' A two-dimensional array of 301 × 100 = 30,100 rectangles.
    ''' </summary>
    Dim Tra35TxetRect(300, 99) As Rectangle

    Dim Tra37seisekiBmp As Bitmap       '基礎問題の成績　000/000
    Dim Tra37seisekiRect As Rectangle       '基礎問題の成績　000/000
    Dim TraSeiHiBox(300) As String       '　成績　基礎３００　単語３０３　文法１２５　文章９３３
    Dim TraSeikaiInt As Integer
    Dim TraMatigaiInt As Integer

    Dim Tra51LvMeterBMP As Bitmap      　　'Tra51
    Dim Tra51LvMeterRect As Rectangle     　　'Tra51
    Dim Tra51NowLvInt As Integer    '基礎　単語　文法　文章｛1,2,3,4｝
    ''' <summary>
    ''' The studyday key of the review test levels 1 to 5, as cntMenu and the 2-1 menu read it back
    ''' (level 5 is 1, 4, -1, -1, -1).
    ''' </summary>
    Enum ContentsCode
        ''' <summary>
        ''' The value is copied from userDB.StudyItemGroup.Teiban when the code is compiled, so it
        ''' follows any change to that constant after a rebuild.
        ''' </summary>
        Training = userDB.StudyItemGroup.Teiban
    End Enum
    Enum TrainingOrder
        ''' <summary>
        ''' Each category is tied to the userDB level with the same number, Category1 to Level1 and
        ''' so on, so a cast between the two enums keeps the number.
        ''' </summary>
        Category1 = userDB.StudyItemDetail_Teiban.Level1
        Category2 = userDB.StudyItemDetail_Teiban.Level2
        Category3 = userDB.StudyItemDetail_Teiban.Level3
        Category4 = userDB.StudyItemDetail_Teiban.Level4
        Category5 = userDB.StudyItemDetail_Teiban.Level5
    End Enum

    Dim Tra52webRnkingBmp As Bitmap        'webランキング登録択
    Dim Tra52webRnkingRect As Rectangle
    Dim Tra54hapyoBmp As Bitmap        '発表5
    Dim Tra54hapyoRect As Rectangle
    Dim Tra54toSeisekiBmp As Bitmap        '成績児のページ5
    Dim Tra54toSeisekiRect As Rectangle
    Dim Tra55NextLvBmp As Bitmap        '次のレベルの基礎問題択5
    Dim Tra55NextLvRect As Rectangle
    Dim Tra55compretSW As Boolean     '次のレベルの基礎問題択5
    Dim Tra55HyokaBmp As Bitmap        '発表5

    Dim Tra61NowLvInt As Integer        　'現在のレベル


    Dim Tra63QcntInt As Integer
    Dim Tra63MondaiCnt As Integer
    Dim Tra63webSW As Boolean       'T1発表6    表の内容のクリアーSW

    Dim Tra81seisekiBmp(3) As Bitmap       'じぶんの成績（8)
    Dim Tra81seisekiRect(3) As Rectangle       'じぶんの成績（8)
    Dim Tra92RndChakSW As Boolean

    Dim Tra93HintSW(2) As Boolean
    Dim Tra93Astr As String

    Dim Tra93ReIdeomBmp As Bitmap       'べんきょうもくひょう再挑戦（9)
    Dim Tra93ReIdeomRect As Rectangle       'べんきょうもくひょう再挑戦
    Dim Tra93seisekiBmp As Bitmap       'じぶんの成績　
    Dim Tra93seisekiRect As Rectangle       'じぶんの成績　
    Dim Tra93NextQBmp As Bitmap       'つぎの問題挑戦
    Dim Tra93NextQRect As Rectangle       'つぎの問題挑戦
    Dim Tra93BoxStr(199) As String       '解答文　全部
    Dim Tra93BoxRect(199) As Rectangle       '解答文　全部    
    Dim Tra93ZeroRect As Rectangle
    Dim Tra93kaigyoSW As Boolean        　'もぞろえ改行位置　SW
    Dim Tra93ZenbunSW As Boolean        　'全文をキーワードの部分を削除して立たに表示
    Dim TraIdeomIndexStr As String
    Dim Tra93bInInt As Integer
    Dim Tra93bOutInt As Integer

    Dim Tra94seiseki_miniBmp As Bitmap
    ''' <summary>
    ''' A 4 × 5 array, with indexes 0 to 3 and 0 to 4, giving 20 rectangles.
    ''' </summary>
    Dim Tra95subRect(3, 4) As Rectangle     　　　'#_５　ミニゲーム
    Dim Tra95ToSelectBmp As Bitmap
    Dim Tra95ToMenuBmp As Bitmap
    Dim Tra95ToSelectRect As Rectangle
    Dim Tra95ToMenuRect As Rectangle

    Dim Tra95MeterBmp(1) As Bitmap
    Dim Tra95MeterRect(1) As Rectangle

    Dim TraA3kaisetuBmp As Bitmap     　　'ミニ解説
    Dim TraA3kaisetuRect As Rectangle     　　'ミニ解説

    Dim Tra95playSW As Boolean     　　'プレイスイッチ
    Dim TraA5playSW As Boolean     　　'プレイスイッチ
    Dim TraB5playSW As Boolean     　　'プレイスイッチ
    Dim TraTimeUpSW As Boolean     　　'タイムアップ
    Dim TraQuestStr As String       'B5に同じ　今おこなわれている問題
    Dim TraAnswerStr As String       'B5に同じ　今おこなわれている問題の答え
    Dim TraQuestCnt As Integer     　　　'現在の問題の番号

    ''' <summary>
    ''' These question, answer and hint arrays each have 301 slots, 0 to 300, so they share one
    ''' index range.
    ''' </summary>
    Dim TraQBoxStr(300) As String     '　基礎問題300
    Dim TraABoxStr(300) As String     '　基礎問題300
    Dim TraHintStr(300) As String     '　基礎問題300
    Dim TraHintSW(300) As Boolean     '　基礎問題300
    Dim TraHintRect(300) As Rectangle  'ヒントの文字列を表示するエリア
    Dim TraHintCnt As Integer
    Dim TraB1maruCnt As Integer
    Dim TraTagetBak742BMP As Bitmap
    Dim TraTagetBak742Rect As Rectangle
    Dim TraSclBarRect As Rectangle        'ターゲットアイコン　左をクリックしたとき右にずれるところ
    Dim TraSclBarBMP As Bitmap        'スクロールバー　赤枠
    Dim TraSclBarBaseRect(2) As Rectangle        '文字
    Dim TraSclBarBaseBMP(2) As Bitmap        '文字
    Dim TraSclBarOn As Boolean        'スクロールバー　赤枠
    Dim TraSclBarPos As Point       'スクロールバー　赤枠

    Dim TraSclFormRect As Rectangle        '成績のスクロールするところ　
    Dim TraSclCellBMP As Bitmap        '成績の１ろう
    Dim TraSclCellRect(300) As Rectangle        '成績の１ろう

    Dim TraVoiceTmp As String
    Dim MyPathDir As String
    Dim Q1cnt As Integer

    Dim TraCompretSW As Boolean
    Dim TraRirekiRootSW As Boolean      　'履歴から

    Dim TraiKeyPos As Integer       'I番号制御　現在の数
    Dim TraiKeyMax As Integer       'I番号制御　　全数
    Dim TraTxtLageMode As Integer    　'文字列の大きさ
    Dim TraCategryWk As Integer
    Dim TraMaruNoWK As Integer
    Dim TraSyutudaiMaxWK As Integer
    Dim TraSeihiBoxWK(300) As String　　　'成績
    Dim TraVoiceWKStr As String    　'音声基礎
    ''' <summary>
    ''' Each list is 301 rows by 10 columns, 3,010 strings, with a separate count and maximum field
    ''' for each one below.
    ''' </summary>
    Dim Tra63DBList2T(300, 9) As String    　'2択画面用のリスト 
    Dim Tra63DBList2B(300, 9) As String    　'2択画面用のリスト 
    Dim Tra63DBList3T(300, 9) As String    　'3択画面用のリスト 
    Dim Tra63DBList3B(300, 9) As String    　'3択画面用のリスト 
    Dim Tra63DB2Tcnt As Integer　　　'2択選択数
    Dim Tra63DB3Tcnt As Integer　　　'3択選択数
    Dim Tra63DB2Bcnt As Integer　　　'2択選択数
    Dim Tra63DB3Bcnt As Integer　　　'3択選択数
    Dim Tra63DB2TMax As Integer　　　'2択選択数
    Dim Tra63DB3TMax As Integer　　　'3択選択数
    Dim Tra63DB2BMax As Integer　　　'2択選択数
    Dim Tra63DB3BMax As Integer　　　'3択選択数

    Dim TraiKeyPouseSW As Boolean

    Dim Tra94endSW As Boolean
    Dim TraA4endSW As Boolean
    Dim TraB4endSW As Boolean
    Dim TraDspWait As Integer
    Dim stDate As DateTime 'スタート時間 
    Dim edDate As DateTime 'ストップ時間

    ''' <summary>
    ''' A compile-time constant of -5; its value is built into each place that uses it.
    ''' </summary>
    Const cVolumeAddX As Integer = -5
    ''' <summary>
    ''' Constant for row 0, the first row of the question list.
    ''' </summary>
    Const DA0 As Integer = 0        '出題リストの先頭行

    ''' <summary>
    ''' Instance initializers like these run right after the base constructor, before TraMode is set
    ''' and before InitializeComponent.
    ''' </summary>
    Dim TraDialogTitle As String = "マイフォルダ登録"
    Dim TraDialogWebTitle As String = "webランキング登録"

    ''' <summary>
    ''' A new cmnPopupEvent is created for each control. Because the field is WithEvents, any
    ''' Handles clauses for it are attached at this assignment.
    ''' </summary>
    Public WithEvents popupEventInstance As cmnPopupEvent = New cmnPopupEvent()

    ''' <summary>
    ''' These relative paths are resolved against the process's current directory, not the
    ''' executable's folder, so a changed working directory changes which files are found.
    ''' </summary>
    Dim SEWavFolderStr As String = ".\kiTR\8SE\"
    Dim BGMWavFolderStr As String = ".\kiTR\7BGM\"

    ''' <summary>
    ''' Shared fields hold one value for all instances and keep it after a control is disposed, so a
    ''' newly built cntTraning sees whatever the last one left.
    ''' </summary>
    Private Shared _TraModeInstance As String
    Private Shared _CategoryInstance As Integer
    Private Shared _MaruNoInstance As Integer
    Private Shared _ItemNoInstance As Integer
    Private Shared _GuidChkSW As Boolean
    Private Shared _GuidStartSW As Boolean
    Private Shared _GuidDspSW As Boolean

    ''' <summary>
    ''' Public Shared switches, False by default; any code can set them, and the change applies to
    ''' every instance at once.
    ''' </summary>
    Public Shared DebugSW As Boolean = False
    Public Shared Debug2SW As Boolean = False
    Public Shared Debug3SW As Boolean = False
    Public Shared Debug4SW As Boolean = False
    Public Shared Debug5TangoAllSW As Boolean = False
    Public Shared Debug5BunAllSW As Boolean = False

    '***************************************************************************************************
    'constructer
    '***************************************************************************************************
    Public Sub New(ByVal param As String)

        ' この呼び出しは、Windowsフォーム デザイナに必要です。
        TraMode = param
        InitializeComponent()
    End Sub
    '***************************************************************************************************
    'dispose
    '**************************************************************************************************
    Private Sub cntTraning_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Runs during MyBase.Dispose on the disposing path only, so the global reference is
        ' cleared after the child components are released but not if the object is only finalized.
        gCurWMP = Nothing
    End Sub
    '***************************************************************************************************
    'wait
    '***************************************************************************************************
    Private Sub wait(ByVal ms As Integer)
        ' Blocks the calling thread for ms milliseconds. On the UI thread this also holds back
        ' painting, input and every WinForms Timer tick until it returns.
        Threading.Thread.Sleep(ms)
    End Sub

End Class
