''' <summary>
''' Keeps two public values shared across the whole application, both initially zero.
''' </summary>
Module Modul
    Public mesajlar As String = "0" 'Hangi form ı açtığını tespit eder pos kontrol formlarındaki clear butonunun çalışmasında kullanılır
    ''' <summary>
    ''' Any code can overwrite this shared value.
    ''' </summary>
    Public etiketIslemTuru As Integer = 0
End Module
