' Wraps four functions exported by a native mixer library behind instance methods that return
' Boolean instead of raw status codes. Each wrapper forwards its arguments unchanged, and only the
' sign of the native return decides the result: any negative value becomes False, and zero or any
' positive value becomes True. The class holds no state of its own.
Imports System.Runtime.InteropServices

Public Class pzMixer
    ''' <summary>
    ''' Each import resolves this name through the normal native library search when the first call
    ''' is made.
    ''' </summary>
    Private Const pzMixerDll As String = "pzMixer.dll"

    <DllImport(pzMixerDll, EntryPoint:="pzMixer_Open")> _
    Private Shared Function pzMixer_Open(ByVal hWnd As IntPtr, ByVal fdwOpen As Int64) As Integer
    End Function
    <DllImport(pzMixerDll, EntryPoint:="pzMixer_Close")> _
    Private Shared Function pzMixer_Close() As Integer
    End Function
    <DllImport(pzMixerDll, EntryPoint:="pzMixer_GetVolume")> _
    Private Shared Function pzMixer_GetVolume(ByRef volume As Int64) As Integer
    End Function
    <DllImport(pzMixerDll, EntryPoint:="pzMixer_SetVolume")> _
    Private Shared Function pzMixer_SetVolume(ByVal volume As Int64) As Integer
    End Function

    ''' <summary>
    ''' A return of -1 gives False; 0 or 1 both give True.
    ''' </summary>
    Public Function Open(ByVal hWnd As IntPtr, ByVal fdwOpen As Int64) As Boolean
        Dim ret As Integer
        ret = pzMixer_Open(hWnd, fdwOpen)
        If (ret < 0) Then
            Return False
        End If

        Return True
    End Function

    Public Function Close() As Boolean
        Dim ret As Integer
        ret = pzMixer_Close()
        If (ret < 0) Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' The caller's variable is written by reference by the native call; False reports only a
    ''' negative status.
    ''' </summary>
    Public Function GetVolume(ByRef volume As Int64) As Boolean
        Dim ret As Integer
        ret = pzMixer_GetVolume(volume)
        If (ret < 0) Then
            Return False
        End If

        Return True
    End Function

    Public Function SetVolume(ByVal volume As Int64) As Boolean
        Dim ret As Integer
        ret = pzMixer_SetVolume(volume)
        If (ret < 0) Then
            Return False
        End If

        Return True
    End Function
End Class
