''' <summary>
''' Plain field holder: a name, last-seen text, Long time, ignore and checked flags.
''' </summary>
Public Class Proggy
    Public Name As String
    Public LastSeen As String
    Public Time As Long
    Public Ignore As Boolean
    Public Checked As Boolean
End Class
