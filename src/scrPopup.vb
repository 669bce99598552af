' Shows a popup panel in two timer-driven phases, and each phase waits for a real paint before it
' acts. SetOpenTimer starts a timer whose ticks do nothing until Paint has run; then it disposes
' the timer and hands over to PopupNew. SetCloseTimer starts another timer. Its first tick after a
' paint switches off the translucent fill and repaints, and the next tick after that paint
' disposes the timer and calls PopupDispose. The timer, bPaint and status fields are shared by all
' these handlers.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D

Public Class scrPopup

    ' 描画されたかのフラグ
    Private bShadow As Boolean = True
    ''' <summary>
    ''' Only the Paint handler sets this, and each timer setup clears it, so timer ticks ignore
    ''' everything until the panel has actually painted since the last reset.
    ''' </summary>
    Private bPaint As Boolean = False

    ' タイマ管理
    Private timer As Timer
    ' アニメーションステータス
    Private status As Integer

    ' コンストラクタ
    Public Sub New()

        ' デザイナーでこのコントロールを作成する場合に必要です。
        InitializeComponent()
    End Sub

    ' タイマコールバック（表示）
    Public Sub OpenTimerCB(ByVal sender As Object, ByVal e As EventArgs)
        If bPaint Then
            '　タイマの破棄
            timer.Dispose()

            ' ポップアップ表示モード設定
            ' （処理の中でBox生成とタイマの設定、開始が処理される）
            PopupNew()
        End If
    End Sub

    ' タイマ設定（表示）
    ' （生成後、表示までの待ち時間設定）
    Public Sub SetOpenTimer(ByVal timeout As Integer)
        'タイマインスタンス生成
        timer = New Timer
        ' デリゲートマルチキャスト
        AddHandler timer.Tick, AddressOf OpenTimerCB
        timer.Interval = timeout    ' ミリ秒単位
        timer.Enabled = True        ' 許可
        bShadow = True
        bPaint = False
    End Sub

    ' タイマコールバック（消去）
    Public Sub CloseTimerCB(ByVal sender As Object, ByVal e As EventArgs)
        If bPaint Then
            ' アニメーション
            If status = 0 Then
                ' First close step: move to status 1 and clear bPaint, so the dispose step waits
                ' for a repaint without the fill.
                status = status + 1
                bShadow = False
                bPaint = False
                Me.Refresh()
            Else
                ' タイマの破棄
                timer.Dispose()
                ' ポップアップ終了処理
                PopupDispose()
            End If
        End If
    End Sub

    ' タイマ設定（消去）
    Public Sub SetCloseTimer(ByVal timeout As Integer)
        'タイマインスタンス生成
        timer = New Timer
        ' デリゲートマルチキャスト
        AddHandler timer.Tick, AddressOf CloseTimerCB
        timer.Interval = timeout    ' ミリ秒単位
        timer.Enabled = True        ' 許可
        bPaint = False
        status = 0
        Me.Refresh()
    End Sub

    ' パネル描画
    Private Sub scrPopup_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles MyBase.Paint
        If bShadow Then
            ' パネル下地
            Using b As SolidBrush = New SolidBrush(Color.FromArgb(128, Me.BackColor.R, Me.BackColor.G, Me.BackColor.B))
                e.Graphics.FillRectangle(b, Me.ClientRectangle)
            End Using
        End If

        ' 描画フラグON
        bPaint = True
    End Sub

    Private Sub scrPopup_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.SetStyle( _
            ControlStyles.AllPaintingInWmPaint Or _
            ControlStyles.UserPaint Or _
            ControlStyles.OptimizedDoubleBuffer, _
            True _
        )
    End Sub
End Class
