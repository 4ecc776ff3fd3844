''' <summary>
''' ListView subclass whose constructor turns on double buffering, so repaints draw off-screen
''' first.
''' </summary>
Public Class DbListView
    Inherits ListView

    Public Sub New()
        MyBase.New()

        Me.DoubleBuffered = True
    End Sub

End Class
