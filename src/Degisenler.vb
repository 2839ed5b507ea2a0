Public Class Degisenler
    ''' <summary>
    ''' The caller must set bastar and bittar before showing the form; Load passes them to the
    ''' procedure as quoted text.
    ''' </summary>
    Public bastar As String
    Public bittar As String

    ''' <summary>
    ''' Stays False unless Onayla is clicked, so closing the window any other way reads as cancel.
    ''' </summary>
    Public sonuc As Boolean = False


    Public dt As DataTable
    Private Sub Degisenler_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dal As New dal
        ' Each quote is doubled so the date text stays inside its SQL string literal.
        dt = dal.DT_dataTable("EXEC MARKET_KASA_RENVILIN 1,'" & Replace(bastar, "'", "''") & "','" & Replace(bittar, "'", "''") & "'", "MARKET_KASA_RENVILIN")
        GridControl1.DataSource = dt

    End Sub

    Private Sub Onayla_Click(sender As Object, e As EventArgs) Handles Onayla.Click
        sonuc = True
        Me.Close()
    End Sub

    Private Sub Iptal_Click(sender As Object, e As EventArgs) Handles Iptal.Click
        sonuc = False
        Me.Close()
    End Sub
End Class
