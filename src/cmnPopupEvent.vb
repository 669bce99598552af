''' <summary>
''' Carries a status, whose only value is Close, and an integer param. cmnPopupEvent.InvokeEvent
''' packs both into a new args object and raises Callback synchronously, with itself as sender.
''' </summary>
Public Class cmnPopupEvenArgs
    Inherits EventArgs

    Enum StatusType
        Close
    End Enum

    Public status As StatusType
    Public param As Integer

End Class

Public Class cmnPopupEvent

    ' コールバック用デリゲート
    Public Delegate Sub CallbackEventHandler(ByVal sender As Object, ByVal e As jalremex.cmnPopupEvenArgs)
    Public Event Callback As CallbackEventHandler

    'コールバック呼び出し
    Public Sub InvokeEvent(ByVal status As cmnPopupEvenArgs.StatusType, ByVal param As Integer)
        ' 便宜上、イベントを発生させる側で引数セットを作成する。
        Dim arg As New cmnPopupEvenArgs()
        arg.status = status
        arg.param = param

        ' 呼び出し
        RaiseEvent Callback(Me, arg)

    End Sub

End Class
