' Starts the stand-in update server on a free port of 127.0.0.1 and points the online check at it.
Public Class ServeurMaj
    Implements IDisposable
    ''' <summary>
    ''' Random temporary folder created when the fixture is built; the server serves files from it,
    ''' and tests write ver.txt and telechargement.txt here.
    ''' </summary>
    Public ReadOnly Dossier As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    ''' <summary>
    ''' The log file sits beside the folder, named after it plus ".log"; the server's stderr is
    ''' appended to it.
    ''' </summary>
    Private ReadOnly journal As String = Dossier & ".log"
    Private ReadOnly serveur As Process

    Public Sub New()
        ' Binding port 0 lets the system choose a free port, which is read back and released for
        ' the script to use.
        Dim libre As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        libre.Start()
        Dim port As Integer = CType(libre.LocalEndpoint, Net.IPEndPoint).Port
        libre.Stop()
        ' exec makes the script replace the sh -c shell, so killing this process in Dispose ends
        ' the script itself.
        serveur = Process.Start(New ProcessStartInfo("sh", $"-c ""exec sh update-server.sh {port} '{Dossier}' 2>>'{journal}'""") With {.UseShellExecute = False})
        ' These variables are set on this process, so the in-process runs in Lancer and child
        ' processes started later both see them.
        Environment.SetEnvironmentVariable("LECTEUR_PING", "127.0.0.1")
        Environment.SetEnvironmentVariable("LECTEUR_MAJ", $"http://127.0.0.1:{port}/")
        ' Polls up to 100 times, 100 ms apart (about 10 s), until the port accepts a connection;
        ' if it never does, the loop just ends.
        For essai = 1 To 100
            Try
                Using client As New Net.Sockets.TcpClient("127.0.0.1", port)
                End Using
                Exit For
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    ' The requests served since the last call, with their status.
    Public Function Servi() As String
        Dim texte As String = File.ReadAllText(journal)
        ' Truncating after reading means each call returns only the lines logged since the
        ' previous call.
        File.WriteAllText(journal, "")
        Return texte
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        serveur.Kill()
    End Sub
End Class

''' <summary>
''' xUnit builds one ServeurMaj for the whole class but a new LecteurTests, and so a new constructor
''' run, for each test.
''' </summary>
Public Class LecteurTests
    Implements IClassFixture(Of ServeurMaj)
    Private ReadOnly maj As ServeurMaj
    Private Shared ReadOnly dossier As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly reglages As String = Path.Combine(dossier, "lecteur média", "settings1.txt")
    Private ReadOnly langue As String = Path.Combine(dossier, "lecteur média", "lang.txt")

    Public Sub New(serveur As ServeurMaj)
        maj = serveur
        ' Discards the requests logged by earlier tests.
        maj.Servi()
        ' Mono maps ApplicationData to XDG_CONFIG_HOME. The program reads it once per process, so
        ' each test starts from an emptied folder.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", dossier)
        ' With the folder gone, Lancer without an argument sees a first launch.
        If Directory.Exists(dossier) Then Directory.Delete(dossier, True)
    End Sub

    ' Runs the splash through to Form1 as the program does, records and closes each message box
    ' on the way, then closes Form1.
    Private Function Lancer(Optional troisieme As String = Nothing) As List(Of String)
        ' A given value becomes the third settings line, e.g. Lancer("0") writes 1, 0, 0, 1 and
        ' language 2.
        If troisieme IsNot Nothing Then
            Directory.CreateDirectory(Path.GetDirectoryName(reglages))
            File.WriteAllLines(reglages, {"1", "0", troisieme, "1"})
            File.WriteAllText(langue, "2")
        End If
        Dim messages As New List(Of String)
        ' Application.Run blocks this thread, so a UI timer polls every 100 ms for open message
        ' boxes.
        Dim fermeture As New Timer With {.Interval = 100}
        AddHandler fermeture.Tick,
            Sub()
                For Each boite In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                    ' The box text is read by reflection from the private field msgbox_text.
                    messages.Add(boite.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(boite))
                    boite.Close()
                Next
            End Sub
        fermeture.Start()
        Application.Run(New Form4())
        fermeture.Dispose()
        ' Single fails unless exactly one Form1 is open after Form4 closes.
        Application.OpenForms.OfType(Of Form1).Single().Close()
        Return messages
    End Function

    <Fact>
    Sub Le_programme_passe_du_splash_a_Form1_et_continue()
        Dim depart = Now
        ' The child inherits XDG_CONFIG_HOME, so it writes its settings into this test's folder.
        Dim programme = Process.Start(New ProcessStartInfo("mono", "lecteurmdia.exe") With {.UseShellExecute = False})
        Try
            While Not File.Exists(reglages) AndAlso Now < depart.AddSeconds(30)
                Threading.Thread.Sleep(50)
            End While
            ' The splash alone takes two seconds before Form5 writes the settings.
            Assert.True(Now - depart >= TimeSpan.FromSeconds(2))
            ' A further 1.5 s lets the program end if it would.
            Threading.Thread.Sleep(1500)
            Assert.False(programme.HasExited, "the program ended when the splash closed")
        Finally
            If Not programme.HasExited Then programme.Kill()
        End Try
    End Sub

    <Fact>
    Sub Premier_lancement_ecrit_les_reglages_par_defaut()
        Assert.Empty(Lancer())
        Assert.Equal({"0", "1", "0", "0"}, File.ReadAllLines(reglages))
        Assert.Equal({"1"}, File.ReadAllLines(langue))
    End Sub

    <Fact>
    Sub Lancement_suivant_garde_les_reglages_sans_verifier_en_ligne()
        Assert.Empty(Lancer("0"))
        Assert.Equal({"1", "0", "0", "1"}, File.ReadAllLines(reglages))
        Assert.Equal("2", File.ReadAllText(langue))
        Assert.Equal("", maj.Servi())
    End Sub

    <Fact>
    Sub Version_a_jour_sans_message()
        ' The test expects 1.7.3 to match the program's version, so only ver.txt is requested.
        File.WriteAllText(Path.Combine(maj.Dossier, "ver.txt"), "1.7.3")
        Assert.Empty(Lancer("1"))
        Dim servi = maj.Servi()
        ' The pattern's dots match any character and the doubled quote is a literal quote, so a
        ' line with "GET /ver.txt HTTP/1.1" 200 matches.
        Assert.Matches("GET /ver.txt HTTP/1.."" 200", servi)
        Assert.DoesNotContain("telechargement", servi)
    End Sub

    <Fact>
    Sub Version_differente_previent_et_n_ouvre_pas_un_texte_qui_n_est_pas_un_lien()
        ' With a trailing line feed the test expects the version to count as different.
        File.WriteAllText(Path.Combine(maj.Dossier, "ver.txt"), "1.7.3" & vbLf)
        File.WriteAllText(Path.Combine(maj.Dossier, "telechargement.txt"), "pas un lien")
        Assert.Equal({"le lecteur n'est pas a jour"}, Lancer("1"))
        Dim servi = maj.Servi()
        Assert.Matches("GET /ver.txt HTTP/1.."" 200", servi)
        Assert.Matches("GET /telechargement.txt HTTP/1.."" 200", servi)
    End Sub

    <Fact>
    Sub Telechargement_en_echec_dit_que_l_ordinateur_n_est_pas_connecte()
        ' Without ver.txt the server answers 404, which the test expects to be reported as no
        ' connection.
        File.Delete(Path.Combine(maj.Dossier, "ver.txt"))
        Assert.Equal({"Computer is not connected."}, Lancer("1"))
        Assert.Matches("GET /ver.txt HTTP/1.."" 404", maj.Servi())
    End Sub
End Class
