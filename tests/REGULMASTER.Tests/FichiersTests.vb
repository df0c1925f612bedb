''' <summary>The point files, and the deletion of a point.</summary>
Public Class FichiersTests
    ''' <summary>
    ''' A distance file and then a coordinate file fill the seven lists. Each coordinate line gives
    ''' longitude and then latitude, and the dot in the file shows as a comma in the lists. The
    ''' other lists give degrees, minutes and seconds, then degrees and minutes.
    ''' </summary>
    <Fact>
    Sub Distances_puis_coordonnees()
        Using form = Ouvrir()
            Charger(form.choix_fichier_distances, form.OpenFileDialog1, "1.5", "2.25")
            Charger(form.choix_fichier, form.OpenFileDialog1, "6.5,45.75", "-1.5,44.25")
            Assert.Equal({"1,5", "2,25"}, Lignes(form.distancelist))
            Assert.Equal({"45,75", "44,25"}, Lignes(form.latitudelist1))
            Assert.Equal({"6,5", "-1,5"}, Lignes(form.longitudelist1))
            Assert.Equal({"45' 45' 0'", "44' 15' 0'"}, Lignes(form.latitudelist2))
            ' -1.5 shows as -2 degrees and 30 minutes: the degrees go down to -2, and the 30
            ' minutes are added back, giving -2 + 0.5.
            Assert.Equal({"6' 30' 0'", "-2' 30' 0'"}, Lignes(form.longitudelist2))
            Assert.Equal({"45' 45", "44' 15"}, Lignes(form.latitudelist3))
            Assert.Equal({"6' 30", "-2' 30"}, Lignes(form.longitudelist3))
            Assert.Equal("2", form.Label13.Text)
            ' Coordinates with no distances are still the stage's points.
            form.numeroZR.Value = 2
            Charger(form.choix_fichier, form.OpenFileDialog1, "6.5,45.75", "-1.5,44.25")
            ' Leaving stage 2 and coming back shows what stage 2 holds, not what the lists last
            ' showed.
            form.numeroZR.Value = 1
            form.numeroZR.Value = 2
            Assert.Equal({"45,75", "44,25"}, Lignes(form.latitudelist1))
        End Using
    End Sub

    ''' <summary>
    ''' A distances-only file fills every coordinate list with 0 and shows no message for two
    ''' points. 101 points bring a warning, and Label13 reads 101.
    ''' </summary>
    <Fact>
    Sub Distances_seules_et_plus_de_100_points()
        Using form = Ouvrir()
            Assert.Empty(Charger(form.fichier_dist_seul, form.OpenFileDialog1, "1.25", "3"))
            Assert.Equal({"1,25", "3"}, Lignes(form.distancelist))
            Assert.Equal({"0", "0"}, Lignes(form.latitudelist1))
            Assert.Equal({"0", "0"}, Lignes(form.longitudelist3))
            Dim messages = Charger(form.fichier_dist_seul, form.OpenFileDialog1, Enumerable.Repeat("1", 101).ToArray())
            Assert.Equal({"Attention vous avez plus de 100 points, envoi distances uniquement!"}, messages)
            Assert.Equal("101", form.Label13.Text)
        End Using
    End Sub

    ''' <summary>
    ''' A combined line is longitude, latitude, distance. Saving writes the lines back with dots, so
    ''' opening the saved file gives the same three lists.
    ''' </summary>
    <Fact>
    Sub Le_fichier_enregistre_se_rouvre_a_l_identique()
        Using form = Ouvrir()
            Charger(form.ouvrir_combine, form.OpenFileDialog1, "6.1234,45.5,1.25", "-1.5,44.25,2.5")
            Dim listes = {Lignes(form.distancelist), Lignes(form.latitudelist1), Lignes(form.longitudelist1)}
            form.latitudelist1.SelectedIndex = 0
            form.SaveFileDialog1.FileName = Fichier()
            Cliquer(form.enregistrer)
            Assert.Equal({"6.1234,45.5,1.25", "-1.5,44.25,2.5"}, IO.File.ReadAllLines(form.SaveFileDialog1.FileName))
            form.OpenFileDialog1.FileName = form.SaveFileDialog1.FileName
            Cliquer(form.ouvrir_combine)
            Assert.Equal(listes, {Lignes(form.distancelist), Lignes(form.latitudelist1), Lignes(form.longitudelist1)})
        End Using
    End Sub

    ''' <summary>
    ''' Button3 removes the point at the selected row from all seven lists and from the stage
    ''' itself: the distances are still 1 and 3 after going to stage 2 and back.
    ''' </summary>
    <Fact>
    Sub Effacer_un_point_le_retire_des_listes_et_de_la_zone()
        Using form = Ouvrir()
            Charger(form.ouvrir_combine, form.OpenFileDialog1, "6.1,45.5,1", "6.2,45.6,2", "6.3,45.7,3")
            form.latitudelist2.SelectedIndex = 1
            form.Button3.PerformClick()
            Assert.All(ListesDePoints(form), Sub(l) Assert.Equal(2, l.Items.Count))
            Assert.Equal({"1", "3"}, Lignes(form.distancelist))
            form.numeroZR.Value = 2
            form.numeroZR.Value = 1
            Assert.Equal({"1", "3"}, Lignes(form.distancelist))
            Assert.Equal({"45,5", "45,7"}, Lignes(form.latitudelist1))
        End Using
    End Sub
End Class
