' Stand-in for the outside library DOL.LogSender, which types text into the game client's chat
' input. Here the text goes to the game process's standard input.
Namespace DOL
    Public Class LogSender

        ''' <summary>
        ''' The game client that SendLog types into.
        ''' </summary>
        Public Shared Property Processe As Process

        ''' <summary>
        ''' Writes text to the game's standard input, and a line end after it only when isEnter.
        ''' </summary>
        Public Shared Sub SendLog(text As String, isEnter As Boolean)
            If isEnter Then
                text = text & vbLf
            End If
            Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(text)
            Using input As New IO.FileStream("/proc/" & Processe.Id & "/fd/0", IO.FileMode.Open, IO.FileAccess.Write)
                input.Write(bytes, 0, bytes.Length)
            End Using
        End Sub

    End Class
End Namespace
