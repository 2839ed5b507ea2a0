''' <summary>
''' Stores the chosen label source in Modul.etiketIslemTuru, 0 for quick-menu items and 1 for
''' products, then closes.
''' </summary>
Public Class EtiketTuru
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Modul.etiketIslemTuru = 0
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Modul.etiketIslemTuru = 1
        Me.Close()
    End Sub
End Class
