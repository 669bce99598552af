''' <summary>
''' A plain placeholder panel for ContentsType.Debug, which nothing sets.
''' </summary>
Public Class cntDebug
    Inherits UserControl
End Class
