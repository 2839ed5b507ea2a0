''' <summary>
''' Small wait window that Form1 shows through SplashScreenManager while a send runs.
''' </summary>
Public Class WaitForm1
    Inherits Form

    Public Sub New()
        Text = "GarviMex"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(220, 60)
        ControlBox = False
        Controls.Add(New Label With {.Text = "Lütfen bekleyiniz...", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
    End Sub
End Class
