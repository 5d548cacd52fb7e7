' Startup step that makes sure the settings folder exists, then either creates settings1 with four
' default lines or reads it to decide whether to run the online version check. The check pings
' hote, downloads ver.txt from serveur and compares it with vr. On a mismatch it downloads
' telechargement.txt and opens that address if it is http or https. chargerLangue creates lang.txt
' holding 1 when it is missing.
Imports System.IO
Imports System.Net
Public Class Form5

    Private Sub Form5_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim fullscr As Integer = 0
        Dim contr As Integer = 1

        Dim verifEnLigne As Integer = 0
        Dim repeter As Integer = 0


        ' settings1 sits inside repertoire, so the folder must exist before the StreamWriter below
        ' can create the file.
        If Not Directory.Exists(repertoire) Then
            Directory.CreateDirectory(repertoire)
        End If
        If System.IO.File.Exists(settings1) Then

            Dim reglages As String() = File.ReadAllLines(settings1)
            ' The third line, verifEnLigne on first run, turns on the online version check when it
            ' reads 1.
            If reglages(2) = 1 Then
                Call internet()
            Else
                Call chargerLangue()
            End If

            Call chargerLangue()


        Else
            ' Write order fixes the indexes read back later: fullscr at 0, contr at 1,
            ' verifEnLigne at 2, repeter at 3; with verifEnLigne at 0, later starts skip the
            ' online check.
            Dim fichier3 As New System.IO.StreamWriter(settings1)
            fichier3.WriteLine(fullscr)
            fichier3.WriteLine(contr)

            fichier3.WriteLine(verifEnLigne)
            fichier3.WriteLine(repeter)
            fichier3.Close()
            Call chargerLangue()
        End If

        Form1.Show()
        Me.Close()


    End Sub
    Public Sub internet()

        Try
            ' Ping throws instead of returning False when no network is available, which lands in
            ' the Catch; download failures inside mis are caught there too.
            If My.Computer.Network.Ping(hote) = True Then
                mis()

                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show("Computer is not connected.")
            Form1.Show()
            Me.Close()
        End Try




    End Sub
    Public Sub mis()
        Dim webClient As New System.Net.WebClient
        ' Match is exact text, so "1.7.3" equals vr but "1.7.3 " does not.
        Dim result As String = webClient.DownloadString(serveur & "ver.txt")
        If vr = result Then
            Form1.Show()
            Me.Close()
        Else
            MsgBox("le lecteur n'est pas a jour")
            Dim webClient2 As New System.Net.WebClient
            Dim re As String = webClient2.DownloadString(serveur & "telechargement.txt")

            Dim lien As Uri = Nothing
            ' Any text that is not an absolute http or https address is ignored, and startup
            ' continues to Form1.
            If Uri.TryCreate(re, UriKind.Absolute, lien) AndAlso (lien.Scheme = Uri.UriSchemeHttp OrElse lien.Scheme = Uri.UriSchemeHttps) Then
                System.Diagnostics.Process.Start(lien.AbsoluteUri)
            End If
            Form1.Show()
            Me.Close()
        End If


    End Sub

    Public Sub chargerLangue()
        Dim lg1 As Integer = 1

        If Not Directory.Exists(repertoire) Then
            Directory.CreateDirectory(repertoire)
        End If
        If System.IO.File.Exists(langue) Then

            ' An empty lang.txt makes the index below throw.
            Dim lignesLangue() As String = File.ReadAllLines(langue)

            If lignesLangue(0) = 1 Then
            End If
            If lignesLangue(0) = 2 Then
            End If


        Else
            Dim langue1 As New System.IO.StreamWriter(langue)
            langue1.WriteLine(lg1)

            langue1.Close()
        End If

    End Sub

End Class
