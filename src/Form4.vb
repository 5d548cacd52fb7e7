''' <summary>
''' Advances a hidden progress bar one step per timer tick; at its maximum, stops the timer, shows
''' Form5 and closes itself.
''' </summary>
Public Class Form4

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ProgressBar1.Increment(1)

        If ProgressBar1.Value = ProgressBar1.Maximum Then
            Timer1.Stop()
            Form5.Show()
            Me.Close()

        End If
    End Sub

    Private Sub Form4_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Timer1.Start()


        ProgressBar1.Hide()
    End Sub
End Class
