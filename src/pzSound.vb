' Wraps a native sound library that keeps numbered sound buffers, and turns its integer status
' codes into Boolean results. Create takes a window handle and a buffer count. LoadWave, Play,
' IsPlaying, StopSnd, SetVolume and GetVolume then pick a buffer by index, and Destroy takes no
' arguments. Every wrapper forwards its arguments unchanged. Most treat only a negative return as
' failure. IsPlaying also treats zero as False. The class keeps no state, so any order of calls is
' left to the native side.
Imports System.Runtime.InteropServices

Public Class pzSound
    ''' <summary>
    ''' Every import below binds to this library name, so renaming or moving the DLL affects all
    ''' wrappers.
    ''' </summary>
    Private Const pzSoundDll As String = "pzSound.dll"

    <DllImport(pzSoundDll, EntryPoint:="pzSound_Create")>
    Private Shared Function pzSound_Create(ByVal hWnd As IntPtr, ByVal bufferNum As Integer) As Integer
    End Function
    <DllImport(pzSoundDll, EntryPoint:="pzSound_Destroy")> _
    Private Shared Function pzSound_Destroy() As Integer
    End Function
    <DllImport(pzSoundDll, EntryPoint:="pzSound_LoadWave")> _
    Private Shared Function pzSound_LoadWave(ByVal filePath As String, ByVal bufferIndex As Integer) As Integer
    End Function

    <DllImport(pzSoundDll, EntryPoint:="pzSound_Play")> _
    Private Shared Function pzSound_Play(ByVal bufferIndex As Integer, ByVal nLoop As Integer) As Integer
    End Function
    <DllImport(pzSoundDll, EntryPoint:="pzSound_IsPlaying")> _
    Private Shared Function pzSound_IsPlaying(ByVal bufferIndex As Integer) As Integer
    End Function
    <DllImport(pzSoundDll, EntryPoint:="pzSound_Stop")> _
    Private Shared Function pzSound_Stop(ByVal bufferIndex As Integer) As Integer
    End Function
    <DllImport(pzSoundDll, EntryPoint:="pzSound_SetVolume")> _
            Private Shared Function pzSound_SetVolume(ByVal bufferIndex As Integer, ByVal volume As Integer) As Integer
    End Function
    <DllImport(pzSoundDll, EntryPoint:="pzSound_GetVolume")> _
            Private Shared Function pzSound_GetVolume(ByVal bufferIndex As Integer, ByRef pVolume As Integer) As Integer
    End Function

''' <summary>
''' These constants bound the integer volume scale, with 0 at the top and -10000 at the bottom.
''' SetVolume and GetVolume pass values through without checking them against these limits.
''' </summary>
Public Const cVolumeMax As Integer = 0
Public Const cVolumeMin As Integer = -10000
Public Const cVolumeMinAdvice As Integer = -3000   'ボリュームの小がミュートに相当すると解釈するときのボリューム値
    ''' <summary>
    ''' The window handle and buffer count go straight to the native side. A status of 0 or any
    ''' positive value counts as success.
    ''' </summary>
    Public Function Create(ByVal hWnd As IntPtr, ByVal bufferNum As Integer) As Boolean
        Dim ret As Integer
        ret = pzSound_Create(hWnd, bufferNum)
        If (ret < 0) Then
            Return False
        End If
        Return True
    End Function

    Public Function Destroy() As Boolean
        Dim ret As Integer
        ret = pzSound_Destroy()
        If (ret < 0) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' 与えられたインデックスにWAVEファイルを書き込む
    ''' </summary>
    ''' <param name="filePath">WAVEファイルのフルパス</param>
    ''' <param name="bufferIndex">ロード先バッファのインデックス</param>
    Public Function LoadWave(ByVal filePath As String, ByVal bufferIndex As Integer) As Boolean
        Dim ret As Integer
        ret = pzSound_LoadWave(filePath, bufferIndex)
        ' Only the sign matters here. A native return of -2 gives False, and 0 gives True.
        If (ret < 0) Then
            Return False
        End If
        Return True
    End Function

    Public Function Play(ByVal bufferIndex As Integer, ByVal nLoop As Integer) As Boolean
        Dim ret As Integer
        ' The loop count goes through untouched, so its meaning is set by the native library.
        ret = pzSound_Play(bufferIndex, nLoop)
        If (ret < 0) Then
            Return False
        End If
        Return True
    End Function
    Public Function IsPlaying(ByVal bufferIndex As Integer) As Boolean
        Dim ret As Integer
        ret = pzSound_IsPlaying(bufferIndex)
        ' The test here is <= 0 rather than < 0. A return of 1 gives True, while 0 and -1 both
        ' give False, so a failure looks the same as a buffer that is not playing.
        If (ret <= 0) Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Its name differs from the native Stop, but it forwards the same buffer index.
    ''' </summary>
    Public Function StopSnd(ByVal bufferIndex As Integer) As Boolean
        Dim ret As Integer
        ret = pzSound_Stop(bufferIndex)
        If (ret < 0) Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' The value is not clamped to cVolumeMin or cVolumeMax before the call.
    ''' </summary>
    Public Function SetVolume(ByVal bufferIndex As Integer, ByVal volume As Integer) As Boolean
        Dim ret As Integer
        ret = pzSound_SetVolume(bufferIndex, volume)
        If (ret < 0) Then
            Return False
        End If
        Return True
    End Function
    Public Function GetVolume(ByVal bufferIndex As Integer, ByRef volume As Integer) As Boolean
        Dim ret As Integer
        ' The volume is written into the caller's variable by reference. Only a negative status
        ' makes this return False.
        ret = pzSound_GetVolume(bufferIndex, volume)
        If (ret < 0) Then
            Return False
        End If
        Return True
    End Function

 End Class
