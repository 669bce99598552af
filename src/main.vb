' Main form that allows only one running instance through a named mutex. It then opens both
' databases, updates the stored system record, creates the sound and media-player objects, and
' shows the title screen. main_Load tries to take the mutex without waiting; when another instance
' holds it, the form brings that instance's window forward and closes itself. hMain stays Nothing
' until the mutex is taken, and main_FormClosed uses that to decide whether to release it.
Imports System.Diagnostics.Process
Imports System.Runtime.InteropServices
Imports System.Environment

Public Class main
    ' ２重起動防止 {start}
    ' Mutexオブジェクト名
    Private Const cMutexAppName As String = "jalremex 20100715 TM"

    ' ウィンドウをアクティブにする
    Private Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
    ' ウィンドウの表示状態を変更する
    Private Declare Function ShowWindowAsync Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Boolean
    ' 最小化されているか調べる
    Private Declare Function IsIconic Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
    '  SW_RESTORE:元のサイズに戻す
    Private Const SW_RESTORE As Integer = 9

    Private changeWindowState As Boolean
    Private popupVisible As Boolean
    Private waitCounter As Integer
    ''' <summary>
    ''' A minimized window is restored before it is activated, so that it ends up both visible and
    ''' in front.
    ''' </summary>
    Public Shared Sub WakeupWindow(ByVal hWnd As IntPtr)
        ' 最小化されていれば元に戻す
        If IsIconic(hWnd) Then
            ' 元のウィンドウの状態を元に戻す
            ShowWindowAsync(hWnd, SW_RESTORE)
        End If
        ' ウィンドウをアクティブにする
        SetForegroundWindow(hWnd)
    End Sub
    ' ２重起動防止 {end}

    Private Shared mutexObject As System.Threading.Mutex = Nothing

    Public Shared Function GetPreviousProcess() As System.Diagnostics.Process
        ' 既に起動している同じアプリケーションのプロセスを返す
        Dim ps As Process
        Dim p As Process
        ' カレントのProcessを取得
        ps = GetCurrentProcess()
        ' カレントProcessと同じファイル名のプロセスの配列を作成
        ' カレントが含まれる
        Dim arrayProcess() As Process = Process.GetProcessesByName(ps.ProcessName)

        ' A process is matched only when its executable path is equal, ignoring case, and the
        ' current process is skipped by Id. The first match is returned, or Nothing when there is
        ' none.
        For Each p In arrayProcess
            If p.Id <> ps.Id Then
                ' カレントのファイル名と比較
                If String.Compare(p.MainModule.FileName, _
                                  ps.MainModule.FileName, True) = 0 _
                Then
                    Return p
                End If
            End If
        Next
        Return Nothing
    End Function

    Private Sub ActiveRunApp()
        Dim pp As Process
        pp = GetPreviousProcess()
        ' A previous instance that has no main window handle is left alone.
        If Not pp Is Nothing AndAlso pp.MainWindowHandle <> System.IntPtr.Zero Then
            WakeupWindow(pp.MainWindowHandle)
        End If
    End Sub

    Private Sub main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim os As OperatingSystem
        Dim systemRecord As userDB.structSystem

        ' hMain is cleared before the mutex check and set to Me only after ownership is gained,
        ' which is how main_FormClosed knows this instance owns the mutex.
        hMain = Nothing

        ' ２重起動防止 {start}
        ' ミューテックスオブジェクトの作成を試みる
        Try
            mutexObject = New System.Threading.Mutex(False, cMutexAppName)
        Catch ex As Exception
            ActiveRunApp()
            Me.Close()
            Exit Sub
        End Try

        ' シグナル状態を調べる（待機しない）
        If Not mutexObject.WaitOne(0, False) Then
            ' 既に他のプログラムが起動している場合
            ActiveRunApp()
            Me.Close()
            Exit Sub
        End If
        ' ２重起動防止 {end}

        hMain = Me

        ' osがWindows7以降の場合、ボーダーなくする
        os = Environment.OSVersion
        If os.Version.Major >= 6 Then
            ' Version 6.0 keeps its border, while every later version gets a borderless form.
            If Not (os.Version.Major = 6 AndAlso os.Version.Minor = 0) Then
                hMain.FormBorderStyle = FormBorderStyle.None
            End If
        End If

        ' 全てのオブジェクトを作成
        InitAllSharedData()

        ' データベースを開く
        gKitrDB.Open()
        gUserDB.Open()

        If Not gUserDB.IsCreate Then
            ' データが存在しない場合には作成する
            gUserDB.Destory()
            gUserDB.Create()
        End If

        ' システムデータを読み込んでアップデートする
        systemRecord = gUserDB.GetSystem()

        ' A stored version of 0 is only stamped with 65536, without calling Update. Any other
        ' differing value runs gUserDB.Update first, and once stamped, later starts skip this
        ' block.
        If systemRecord.version <> 65536 Then
            If systemRecord.version <> 0 Then
                gUserDB.Update(systemRecord)
            End If
            systemRecord.version = 65536
            gUserDB.SetSystem(systemRecord)
        End If

        ' タイトルに体験版
        hMain.Text = hMain.Text & "（体験版）"

        ' サウンドオブジェクトの生成
        gPzSound.Create(Me.Handle, SoundBuffer.MaxNum)

        ' オブジェクトの生成
        gWMP = New AxWMPLib.AxWindowsMediaPlayer
        gWMP.Name = "gWMP"
        gWMP.Visible = False

        ' タイトルモードにへんこう
        ChangeScreen(ScreenType.Title, String.Empty)
    End Sub

    Private Sub main_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        gUserDB.UpdateDate()
        Logout()

        ' データベースを閉じる
        gKitrDB.Close()
        gUserDB.Close()

        ' サウンドオブジェクトの破棄
        gPzSound.Destroy()

        ' オブジェクトの破棄
        If Not (gWMP Is Nothing) Then
            gWMP.Dispose()
            gWMP = Nothing
        End If

        ' ２重起動防止 {start}
        ' リソースを開放
        If Not mutexObject Is Nothing Then
            ' Mutexの所有権を放棄する
            ' 必ずハンドルを閉じる前に呼ぶこと
            If Not hMain Is Nothing Then
                mutexObject.ReleaseMutex()
            End If
            mutexObject.Close()
            mutexObject = Nothing
        End If
        ' ２重起動防止 {end}
    End Sub

    Private Sub main_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        '非アクティブになってからはじめて呼ばれます
        '※Activated、Deactivateは一度でもアクティブになっていないと発生しません
        If hCurScreen IsNot Nothing And gScrType = ScreenType.ContentsBase Then
            ' 音を消す
            DirectCast(hCurScreen, scrContentsBase).HiddenVolume()
        End If
    End Sub
End Class
