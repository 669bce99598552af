' Sends the current user's profile and a score as a URL-encoded form POST to a fixed URL, and
' turns the reply into an eResult. The user record comes from gUserDB and is checked before any
' network access.
Imports System.Web

Public Class cmnHttp
    Private Const cBangaiRankingRegUrl As String = "http://ranking.example/KiTR/KiTR-ranking_senddata.php"

    Public Enum eResult
        Success
        Failed_ParamUser
        Failed_Http
    End Enum

    Public Function SendBangaiChallenge(ByVal score As Integer) As eResult
        Dim utf8 As System.Text.Encoding = System.Text.Encoding.GetEncoding("UTF-8")

        'どんなデータを送るの？
        Dim body As String = ""

        Dim user As userDB.structUser
        user = gUserDB.GetUser

        ' Both fields are required. An empty or Nothing nickname or address returns
        ' Failed_ParamUser without sending anything.
        If user.nickname = "" OrElse user.address = "" Then
            Return eResult.Failed_ParamUser
        End If

        body = "id=" & user.guid
        ' UrlEncode turns non-ASCII characters into %XX escapes, which is why the ASCII encoding
        ' below can hold the whole body.
        body = body & "&name=" & HttpUtility.UrlEncode(user.nickname) & "&pref=" & HttpUtility.UrlEncode(user.address)
        body = body & "&age=" & user.age & "&result=" & score

        Dim postData As Byte() = System.Text.Encoding.ASCII.GetBytes(body)
        Dim req As System.Net.WebRequest = System.Net.WebRequest.Create(cBangaiRankingRegUrl)
        req.Method = "POST"
        req.ContentType = "application/x-www-form-urlencoded"
        req.ContentLength = postData.Length

        '内容を書き込む
        Using reqStream As System.IO.Stream = req.GetRequestStream()
            reqStream.Write(postData, 0, postData.Length)
        End Using

        '応答を受信する
        Dim responseText As String = ""
        Using resp As System.Net.WebResponse = req.GetResponse()
            Dim resStream As System.IO.Stream = resp.GetResponseStream()
            Using sr As New System.IO.StreamReader(resStream, utf8)
                responseText = sr.ReadToEnd()
            End Using
        End Using

        ' Success only needs the text true somewhere in the decoded reply; any other reply gives
        ' Failed_Http. Errors raised by GetRequestStream or GetResponse are not caught here and
        ' reach the caller.
        If responseText Like "*true*" Then
            Return eResult.Success
        End If

        Return eResult.Failed_Http
    End Function

End Class
