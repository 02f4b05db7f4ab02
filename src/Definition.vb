''' <summary>
''' Shared constants for the title, the version, the yyyyMM expiry month and the capture folder
''' name.
''' </summary>
Public Class Definition

    Friend Const AppTitle As String = "DOLようかん"
    Friend Const AppVersion As String = "0.2.0"
    Friend Const AppExpire As String = "201603"
    Friend Const BugReport_CaptureDir As String = "Capture"

End Class
