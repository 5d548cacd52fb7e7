Friend Module variable
    Public repertoire As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\lecteur média\"

    Public settings1 As String = repertoire & "settings1.txt"
    Public langue As String = repertoire & "lang.txt"
    ''' <summary>
    ''' Compared for exact equality with the text downloaded in mis.
    ''' </summary>
    Public vr As String = "1.7.3"

End Module
