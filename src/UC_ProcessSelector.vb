''' <summary>
''' Shows the chosen process's Id on one button; the button opens ProcessSelectDialog to choose another.
''' </summary>
Public Class UC_ProcessSelector

    Public Event ProcessSelected(process As Process)

    Friend Property ProcessName As String = String.Empty

    Private _process As Process = Nothing
    Friend Property Process() As Process
        Get
            Return _process
        End Get
        Set(ByVal value As Process)
            _process = value
            If value Is Nothing Then
                Me.Button_Process.Text = ""
            Else
                Me.Button_Process.Text = value.Id
            End If
        End Set
    End Property

    ''' <summary>
    ''' Takes the index-th process named ProcessName, oldest first, or Nothing when there are fewer.
    ''' </summary>
    Friend Sub SelectProcess(ByVal index As Integer)
        Dim processes As Process() = ProcessSelectDialog.GetProcessesWithStartTimeSort(Me.ProcessName)
        If index < processes.Length Then
            Me.Process = processes(index)
        Else
            Me.Process = Nothing
        End If
        RaiseEvent ProcessSelected(Me.Process)
    End Sub

    Private Sub Button_Process_Click(sender As System.Object, e As System.EventArgs) Handles Button_Process.Click
        Using dialog As New ProcessSelectDialog()
            dialog.ProcessName = Me.ProcessName
            dialog.Process = Me.Process
            If dialog.ShowDialog(Me) = DialogResult.OK Then
                Me.Process = dialog.Process
                RaiseEvent ProcessSelected(Me.Process)
            End If
        End Using
    End Sub

End Class
