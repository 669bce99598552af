' Shows a graduation certificate screen. On load it turns on self-painted double buffering, sets
' the footer to its Start type and starts a looping background sound. Each repaint draws the menu
' caption, then centres the user's name and graduation date from gUserDB inside fixed rectangles.
Imports jalremex.userDB
Imports System.Drawing
Imports System.Web
Imports System.Windows.Forms

Public Class cntGraduation

    '   子窓のサイズ、位置を定数で① ⇒ ② の順番で決定
    '   ① 親の追加した横サイズ w
    '   ② スクロール幅 w と比例関係に配置 x、y、w、h を決定

    ' 名前表示エリア
    Private Const cNameAddW As Integer = 160
    ''' <summary>
    ''' Name box runs from x 234 to 566 and y 308 to 332.
    ''' </summary>
    Private Const cNameX As Integer = 234
    Private Const cNameY As Integer = 308
    Private Const cNameW As Integer = 332
    Private Const cNameH As Integer = 24
    ' 日付表示エリア
    Private Const cDateAddW As Integer = 16
    ''' <summary>
    ''' Date box runs from x 201 to 317 and y 422 to 446.
    ''' </summary>
    Private Const cDateX As Integer = 201
    Private Const cDateY As Integer = 422
    Private Const cDateW As Integer = 116
    Private Const cDateH As Integer = 24


    Private Sub cntGraduation_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' With user painting, all painting in WM_PAINT and optimized double buffering, the Paint
        ' handler draws everything off-screen, so repaints do not flicker.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or _
                ControlStyles.OptimizedDoubleBuffer, True)
        ' 下部表示の制御
        SetFooterType(scrContentsBase.FooterType.Start)
        'BGM再生
        PlaySound("./kiTR/7BGM/20diploma.wav", SoundBuffer.Bgm1, True, -1) 'ループ再生
    End Sub

    Private Sub cntGraduation_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Sizes are passed in pixel units, so PointToPixel converts the point sizes: 18 for the
        ' name, 14 for the date.
        Dim strF16 As Font = New Font("ＭＳ Ｐゴシック", PointToPixel(18), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim strF12 As Font = New Font("ＭＳ Ｐゴシック", PointToPixel(14), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim sblBlack As SolidBrush = New SolidBrush(Color.Black)
        Dim strF As StringFormat = New StringFormat()
        ' 出力文字情報取得
        Dim user As userDB.structUser = gUserDB.GetUser
        Dim learn As userDB.structLearn = gUserDB.GetLearn
        Dim rctf As RectangleF

        '' 描画初期設定（必須）
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        ' コンテンツ名の表示
        scrContentsBase.PaintMenu(e, "メニュー > 卒業証書")

        ' 名前表示
        strF.Alignment = StringAlignment.Center
        rctf = New RectangleF(cNameX, cNameY, cNameW, cNameH)
        e.Graphics.DrawString(user.name, strF16, sblBlack, rctf, strF)
        ' 卒業年月日表示
        strF.Alignment = StringAlignment.Center
        rctf = New RectangleF(cDateX, cDateY, cDateW, cDateH)
        ' The custom format pads month and day to two digits, so month 3, day 2 ends in /03/02.
        e.Graphics.DrawString(learn.graduation.ToString("yyyy/MM/dd"), strF12, sblBlack, rctf, strF)
        ' These drawing objects are created on every paint, so each is disposed before the handler
        ' returns.
        strF.Dispose()
        sblBlack.Dispose()
        strF12.Dispose()
        strF16.Dispose()
    End Sub
End Class
