Friend Module variable
    Public repertoire As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\lecteur média\"

    Public settings1 As String = repertoire & "settings1.txt"
    Public langue As String = repertoire & "lang.txt"
    ''' <summary>
    ''' Compared for exact equality with the text downloaded in mis.
    ''' </summary>
    Public vr As String = "1.7.3"
    ''' <summary>
    ''' Host pinged by internet, and address (ending in /) that mis downloads from; the variables
    ''' LECTEUR_PING and LECTEUR_MAJ point them elsewhere.
    ''' </summary>
    Public hote As String = If(Environment.GetEnvironmentVariable("LECTEUR_PING"), "www.Google.com")
    Public serveur As String = If(Environment.GetEnvironmentVariable("LECTEUR_MAJ"), "https://updates.example/")

End Module
