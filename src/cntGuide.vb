''' <summary>
''' Opens guide\index.html in the embedded browser, or a blank page if that file is missing, then
''' plays a one-shot sound.
''' </summary>
Public Class cntGuide

    '   html格納、TOP_URL
    Private cTopURL As String = "guide\index.html"

    Private Sub cntGuide_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The path is built from the process's current working directory.
        Dim strPath As String = Environment.CurrentDirectory & "\" & cTopURL
        If System.IO.File.Exists(strPath) Then
            '開く
            webBrowser1.Navigate(strPath)
        Else
            webBrowser1.Navigate("about:blank")
        End If
        ' 受講規約のSEを再生
        PlaySound(".\kiTR\8SE\17guide.wav", SoundBuffer.Se2, False, -1)
    End Sub

End Class
