''' <summary>
''' Closes the application after a long stretch with no reported activity. A shared Windows Forms
''' timer ticks every 10 seconds and counts ticks. Callers call ResetInactivityTime when activity
''' happens and use StartMonitoring and StopMonitoring to run the timer. Creating an instance stops
''' the timer and clears the count.
''' </summary>
Public Class InactivityMonitor
    Private Shared WithEvents inactivityTimer As New System.Windows.Forms.Timer With {
        .Interval = 10000,
        .Enabled = True
    }
    Private Shared inactivityTime As Integer = 0
    ''' <summary>
    ''' The threshold is counted in ticks, not seconds: 720 ticks of 10 seconds each is 7200
    ''' seconds, or two hours.
    ''' </summary>
    Private Shared ReadOnly inactivityThreshold As Integer = 12 * 60

    Public Sub New()

        ' Interrompi e resetta il timer
        inactivityTimer.Stop()
        inactivityTime = 0
    End Sub

    Public Shared Sub ResetInactivityTime()
        ' Resetta il tempo di inattività
        inactivityTime = 0
    End Sub

    Public Shared Sub StartMonitoring()
        ' Avvia il monitoraggio del timer
        inactivityTimer.Start()
    End Sub

    Public Shared Sub StopMonitoring()
        ' Interrompi il monitoraggio del timer
        inactivityTimer.Stop()
    End Sub

    Private Shared Sub inactivityTimer_Tick(sender As Object, e As EventArgs) Handles inactivityTimer.Tick

        inactivityTime += 1

        If inactivityTime >= inactivityThreshold Then
            ' Stopping the timer first keeps later ticks from calling Application.Exit again while
            ' the forms close.
            inactivityTimer.Stop()

            Application.Exit()
        Else

        End If
    End Sub

End Class
