''' <summary>
''' The transfers, with the controller's stand-in answering on /dev/ttyUSB0 (stubs/regulmaster/run).
''' </summary>
Public Class TransfertTests
    ''' <summary>
    ''' Adds the port only when missing, so a path the form never listed can still be selected, then
    ''' clicks connect and returns Cliquer's result, which the tests read as the messages shown.
    ''' </summary>
    Private Shared Function Connecter(form As REGULMASTER.form1, port As String) As List(Of String)
        If Not form.com.Items.Contains(port) Then form.com.Items.Add(port)
        form.com.SelectedItem = port
        Return Cliquer(form.connect)
    End Function

    ''' <summary>
    ''' Gives one string array per point list of the current zone, so whole zones compare with a
    ''' single Assert.Equal.
    ''' </summary>
    Private Shared Function Listes(form As REGULMASTER.form1) As String()()
        Return ListesDePoints(form).Select(AddressOf Lignes).ToArray()
    End Function

    <Fact>
    Sub La_connexion_montre_envoi_et_lire_et_echoue_sur_un_port_absent_ou_muet()
        Using form = Ouvrir()
            Connecter(form, "/dev/ttyUSB0")
            Assert.True(form.envoi.Visible And form.lire.Visible)
        End Using
        Using form = Ouvrir()
            Assert.StartsWith("echec", Assert.Single(Connecter(form, Fichier())))
        End Using
        Dim muette = Fichier()
        ' socat links a pseudo-terminal at muette and pairs it with one nobody reads, so the port
        ' opens but never answers.
        Using socat = Process.Start("socat", "pty,link=" & muette & ",raw,echo=0 pty,raw,echo=0"), form = Ouvrir()
            ' Waits up to 50 × 100 ms, five seconds in all, for socat to create the link.
            For essai = 1 To 50
                If IO.File.Exists(muette) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Dim messages = Connecter(form, muette)
            ' Killed before the asserts, since disposing the Process does not stop socat.
            socat.Kill()
            Assert.StartsWith("echec", Assert.Single(messages))
            Assert.False(form.envoi.Visible Or form.lire.Visible)
        End Using
    End Sub

    <Fact>
    Sub Envoi_puis_lecture_rend_les_points_et_les_distances_arrondies()
        Using form = Ouvrir()
            Charger(form.ouvrir_combine, form.OpenFileDialog1, "6.1234,45.5,1.2345", "-1.5,44.25,2.5")
            form.numeroZR.Value = 5
            Charger(form.ouvrir_combine, form.OpenFileDialog1, "-0.75,43.1,0.5", "2.25,-12.5,1", "3,4,1.5")
            Dim zone5 = Listes(form)
            Connecter(form, "/dev/ttyUSB0")
            Assert.Equal({"Transmission effectuée"}, Cliquer(form.envoi))
            ' Overwriting zone 5 locally means the lists compared next can only match if lire
            ' restores them from the controller.
            Charger(form.ouvrir_combine, form.OpenFileDialog1, "0,0,9")
            Cliquer(form.lire)
            Assert.Equal(zone5, Listes(form))
            form.numeroZR.Value = 1
            ' Zone 1 was loaded before numeroZR was set, and distances come back rounded to three
            ' decimals (1.2345 becomes 1,235) while coordinates keep every digit (6.1234).
            Assert.Equal({"1,235", "2,5"}, Lignes(form.distancelist))
            Assert.Equal({"45,5", "44,25"}, Lignes(form.latitudelist1))
            Assert.Equal({"6,1234", "-1,5"}, Lignes(form.longitudelist1))
        End Using
    End Sub

    <Fact>
    Sub Envoi_des_distances_atteint_le_controleur()
        Using form = Ouvrir()
            form.numeroZR.Value = 3
            Charger(form.fichier_dist_seul, form.OpenFileDialog1, "4.5", "7.25")
            ' A stage that an empty file leaves with no point is sent empty.
            form.numeroZR.Value = 4
            Charger(form.fichier_dist_seul, form.OpenFileDialog1)
            Cliquer(form.envoi_dist)
            ' Replacing zone 3 after the send means the read-back values can only have come from
            ' the controller.
            form.numeroZR.Value = 3
            Charger(form.fichier_dist_seul, form.OpenFileDialog1, "1")
            Connecter(form, "/dev/ttyUSB0")
            Cliquer(form.lire)
            Assert.Equal({"4,5", "7,25"}, Lignes(form.distancelist))
        End Using
    End Sub

    <Fact>
    Sub La_mise_a_zero_vide_chaque_zone()
        Using form = Ouvrir()
            Connecter(form, "/dev/ttyUSB0")
            Cliquer(form.Button4)
            Cliquer(form.lire)
            ' Checks the first and last zones, 1 and 60, where each of the first three lists must
            ' hold 100 zeros.
            For Each zone In {1, 60}
                form.numeroZR.Value = zone
                Assert.All(Listes(form).Take(3), Sub(liste) Assert.Equal(Enumerable.Repeat("0", 100), liste))
            Next
        End Using
    End Sub
End Class
