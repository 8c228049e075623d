''' <summary>
''' Holds shared build identifiers as fixed strings, readable without creating an instance.
''' </summary>
Public Class revision
    Public Shared Major As String = "51"
    Public Shared build As String = "1109"
    Public Shared build_date As String = "17.03.2025 11:25:21"
    Public Shared rev_date As String = "2025/03/17 11:22:23"
End Class
