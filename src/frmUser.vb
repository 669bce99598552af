''' <summary>
''' Shows the stored learner record in a popup and lets the user enter it again. On load, the text
''' fields' fonts are rebuilt in pixel units, the record is read from gUserDB, the end-year list is
''' filled, and the fields are shown. OK converts the entries and writes them back through
''' gUserDB.SetUser, while Cancel writes nothing. Both buttons set popupParam before calling
''' PopupClose, so the caller can read the result once the popup closes. If a conversion fails on
''' OK, the form stays open and shows a message.
''' </summary>
Public Class frmUser
    '戻り値
    Public Enum PopupParamValue
        Ok = 0
        Cancel = 1
    End Enum

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        '透過色
        '透過にしたい場合は、この3行を追加
        Me.SetStyle(ControlStyles.UserPaint Or _
            ControlStyles.AllPaintingInWmPaint Or _
            ControlStyles.OptimizedDoubleBuffer, True)
        ' SupportsTransparentBackColor must be on before the next line, because a control rejects
        ' Color.Transparent as its BackColor without this style.
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = Color.Transparent
        ' btnOk_Click has no Handles clause, so this line is its only wiring; adding Handles as
        ' well would run it twice per click.
        AddHandler btnOk.Click, AddressOf btnOk_Click
    End Sub

    Private Sub frmUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '扱うデータを取得
        Dim user As userDB.structUser
        Dim tmpObj As Object

        '変数
        Dim i As Integer    'ループカウンタ

        Dim syears As Integer
        Dim today As Date = DateTime.Now


        '画面フォントのサイズをポイントからピクセル指定に変更
        tbUser.Font = New Font(tbUser.Font.Name, PointToPixel(tbUser.Font.SizeInPoints), _
                              tbUser.Font.Style, GraphicsUnit.Pixel)
        lblStYear.Font = New Font(lblStYear.Font.Name, PointToPixel(lblStYear.Font.SizeInPoints), _
                              lblStYear.Font.Style, GraphicsUnit.Pixel)
        lblStMonth.Font = New Font(lblStMonth.Font.Name, PointToPixel(lblStMonth.Font.SizeInPoints), _
                              lblStMonth.Font.Style, GraphicsUnit.Pixel)
        lblStDay.Font = New Font(lblStDay.Font.Name, PointToPixel(lblStDay.Font.SizeInPoints), _
                              lblStDay.Font.Style, GraphicsUnit.Pixel)
        cbEdYear.Font = New Font(cbEdYear.Font.Name, PointToPixel(cbEdYear.Font.SizeInPoints), _
                              cbEdYear.Font.Style, GraphicsUnit.Pixel)
        cbEdMonth.Font = New Font(cbEdMonth.Font.Name, PointToPixel(cbEdMonth.Font.SizeInPoints), _
                              cbEdMonth.Font.Style, GraphicsUnit.Pixel)
        cbEdDay.Font = New Font(cbEdDay.Font.Name, PointToPixel(cbEdDay.Font.SizeInPoints), _
                              cbEdDay.Font.Style, GraphicsUnit.Pixel)
        tbNickName.Font = New Font(tbNickName.Font.Name, PointToPixel(tbNickName.Font.SizeInPoints), _
                              tbNickName.Font.Style, GraphicsUnit.Pixel)
        cbAddress.Font = New Font(cbAddress.Font.Name, PointToPixel(cbAddress.Font.SizeInPoints), _
                              cbAddress.Font.Style, GraphicsUnit.Pixel)
        tbAge.Font = New Font(tbAge.Font.Name, PointToPixel(tbAge.Font.SizeInPoints), _
                              tbAge.Font.Style, GraphicsUnit.Pixel)

        ' ユーザーデータの取得
        tmpObj = gUserDB.GetUser()
        If tmpObj Is Nothing Then
            user = Nothing
        Else
            user = tmpObj
        End If

        '終了年(5年以内の過去)〜今年から3年分を選択対象とする
        If user.endTra.Year < today.Year And today.Year - user.endTra.Year <= 5 Then
            syears = user.endTra.Year
            'このフォームが表示されるのって、一度ユーザーデータが入っていて、現在のデータの有効期間より過去に来た時の再登録時のみだから、過去にしか存在しないはず
            For i = 0 To (today.Year - user.endTra.Year - 1)
                cbEdYear.Items.Add(syears + i)
            Next
        End If
        For i = 0 To 2
            cbEdYear.Items.Add(today.Year + i)
        Next

        ' データをフォームに表示
        tbUser.Text = user.name
        lblStYear.Text = user.startTra.Year
        lblStMonth.Text = user.startTra.Month
        lblStDay.Text = user.startTra.Day

        ' Year 1 is the default of Date and means no end date was ever set, so the combo boxes are
        ' left unselected.
        If user.endTra.Year <> 1 Then
            ' FindString matches the start of each item's text and returns -1 when nothing
            ' matches, which leaves the box with no selection.
            cbEdYear.SelectedIndex = cbEdYear.FindString(user.endTra.Year)
            cbEdMonth.SelectedIndex = cbEdMonth.FindString(user.endTra.Month)
            cbEdDay.SelectedIndex = cbEdDay.FindString(user.endTra.Day)
        End If

        tbNickName.Text = user.nickname
        If user.address <> "" Then cbAddress.SelectedIndex = cbAddress.FindString(user.address)
        ' btnOk_Click stores -1 for a blank age, so the box stays empty in that case.
        If user.age >= 0 Then tbAge.Text = user.age
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
        '結果通知
        popupParam = PopupParamValue.Cancel
        ' Nothing is written to gUserDB on this path.
        PopupClose()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
        Dim user As userDB.structUser = gUserDB.GetUser()

        ' Without a name nothing is saved: cntLogin takes a learner without a name for an empty slot.
        If tbUser.Text <> "" Then
            ' A field that does not convert (an age in letters, an end date not chosen) keeps the form open.
            On Error GoTo ErrorHandler
            user.name = tbUser.Text
            ' New Date also raises an error for a day the month does not have, such as 31 in a
            ' 30-day month, and that error reaches ErrorHandler the same way as a non-numeric
            ' entry.
            user.endTra = New Date(CInt(cbEdYear.Text), CInt(cbEdMonth.Text), CInt(cbEdDay.Text))
            user.nickname = tbNickName.Text
            user.address = cbAddress.Text
            If tbAge.Text = "" Then user.age = -1 Else user.age = CInt(tbAge.Text)
            ' The id that cmnHttp sends to the ranking server is given once, when first saved.
            If user.guid = "" Then user.guid = Guid.NewGuid().ToString()
            ' This line is reached only after every field has converted, so a failed entry never
            ' writes a partial record.
            gUserDB.SetUser(user)
        End If

        '結果通知
        popupParam = PopupParamValue.Ok
        PopupClose()
        ' This stops the success path from falling through into the error message below.
        Exit Sub

ErrorHandler:
        ' Only the message is shown; popupParam is not set, and the popup stays open so the entry
        ' can be corrected.
        MsgBox("アラビア数字で半角数値を入力してください", MsgBoxStyle.OkOnly, "入力エラー")
    End Sub

End Class
