Imports System.IO.Ports

Public Class FormTests
    ''' <summary>
    ''' Loading fills the port list with the machine's serial port names. It shows only GroupBox2
    ''' and GroupBox4 and keeps the connect, envoi and lire buttons hidden.
    ''' </summary>
    <Fact>
    Sub Le_chargement_liste_les_ports_et_regle_les_panneaux()
        Using form = Ouvrir()
            Assert.Equal(SerialPort.GetPortNames(), form.com.Items.Cast(Of String)().ToArray())
            Assert.False(form.GroupBox1.Visible)
            Assert.True(form.GroupBox2.Visible)
            Assert.False(form.GroupBox3.Visible)
            Assert.True(form.GroupBox4.Visible)
            Assert.False(form.connect.Visible Or form.envoi.Visible Or form.lire.Visible)
        End Using
    End Sub
End Class

Public Class ListesTests
    <Fact>
    Sub Carte_ouvre_Form2_reglee_par_son_chargement()
        Using form = Ouvrir()
            form.Button2.PerformClick()
            Using carte = Application.OpenForms.OfType(Of REGULMASTER.Form2)().Single()
                Assert.Equal(14.0, carte.carte.Zoom)
                Assert.Same(GMap.NET.MapProviders.GMapProviders.GoogleMap, carte.carte.MapProvider)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Selecting a row of liste_moy puts its speed and distance in the two boxes. Enter in the
    ''' speed box then rewrites that row in both lists.
    ''' </summary>
    <Fact>
    Sub Un_clic_dans_les_moyennes_charge_la_ligne_et_Entree_la_modifie()
        Using form = Ouvrir()
            For Each paire In {({"45,5", "1,25"}), ({"50", "2"}), ({"60", "3"})}
                Saisir(form, form.distance_text, paire(0), paire(1))
            Next
            form.liste_moy.SelectedIndex = 1
            Assert.Equal({"50", "2"}, {form.moyenne_text.Text, form.distance_text.Text})
            Saisir(form, form.moyenne_text, "55", "2,5")
            Verifier(form, {"45,5", "55", "60"}, {"1,25", "2,5", "3"})
        End Using
    End Sub

    ''' <summary>
    ''' Selecting a row in any point list selects the same row in all seven, and Label13 shows that
    ''' row's number counted from 1.
    ''' </summary>
    <Fact>
    Sub Un_clic_dans_une_liste_de_points_aligne_les_sept_listes()
        Using form = Ouvrir()
            Charger(form.ouvrir_combine, form.OpenFileDialog1, "6.1,45.5,1", "6.2,45.6,2", "6.3,45.7,3")
            Dim listes = ListesDePoints(form)
            form.latitudelist1.SelectedIndex = 2
            Assert.All(listes, Sub(l) Assert.Equal(2, l.SelectedIndex))
            Assert.Equal("3", form.Label13.Text)
            form.distancelist.SelectedIndex = 1
            Assert.All(listes, Sub(l) Assert.Equal(1, l.SelectedIndex))
            Assert.Equal("2", form.Label13.Text)
        End Using
    End Sub
End Class
