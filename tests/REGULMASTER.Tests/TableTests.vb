''' <summary>The table of average speeds and distances of a stage.</summary>
Public Class TableTests
    ''' <summary>
    ''' Enter in either box adds the speed and distance as a new row. Label18 shows the speed times
    ''' 100, so 50 gives 5000. A speed that is not a number adds nothing, and with a row selected,
    ''' Enter rewrites that row.
    ''' </summary>
    <Fact>
    Sub Entree_ajoute_une_paire_et_modifie_la_ligne_choisie()
        Using form = Ouvrir()
            Saisir(form, form.moyenne_text, "45,5", "1,25")
            Saisir(form, form.distance_text, "50", "2")
            Assert.Equal("5000", form.Label18.Text)
            Saisir(form, form.distance_text, "vite", "3")
            Verifier(form, {"45,5", "50"}, {"1,25", "2"})
            form.liste_dist.SelectedIndex = 0
            Saisir(form, form.distance_text, "47", "1,5")
            Assert.Equal("4700", form.Label18.Text)
            Verifier(form, {"47", "50"}, {"1,5", "2"})
            ' After an edit, Enter in either box adds a row after the last one.
            Saisir(form, form.moyenne_text, "60", "3")
            form.liste_dist.SelectedIndex = 1
            Saisir(form, form.moyenne_text, "55", "2,5")
            Saisir(form, form.distance_text, "70", "4")
            ' Going to stage 2 and back reloads stage 1 from what it holds, so the rows must have
            ' been stored and not only listed.
            form.numeroZR.Value = 2
            form.numeroZR.Value = 1
            Verifier(form, {"47", "55", "60", "70"}, {"1,5", "2,5", "3", "4"})
        End Using
    End Sub

    <Fact>
    Sub Effacer_une_ligne_la_retire_de_la_zone_et_Entree_ajoute_ensuite()
        Using form = Ouvrir()
            Saisir(form, form.distance_text, "45,5", "1,25")
            Saisir(form, form.distance_text, "50", "2")
            Saisir(form, form.distance_text, "60", "3")
            form.liste_dist.SelectedIndex = 1
            ' Button1 removes the selected row, and the next Enter appends a row instead of
            ' editing one.
            form.Button1.PerformClick()
            Saisir(form, form.distance_text, "70", "5")
            Verifier(form, {"45,5", "60", "70"}, {"1,25", "3", "5"})
            form.numeroZR.Value = 2
            form.numeroZR.Value = 1
            Verifier(form, {"45,5", "60", "70"}, {"1,25", "3", "5"})
        End Using
    End Sub

    <Fact>
    Sub Changer_de_zone_avec_une_ligne_choisie_ajoute_dans_la_nouvelle_zone()
        Using form = Ouvrir()
            Saisir(form, form.distance_text, "45,5", "1,25")
            Saisir(form, form.distance_text, "50", "2")
            form.liste_dist.SelectedIndex = 1
            ' After a change of stage with a row selected, Enter adds to the new stage rather than
            ' editing, and stage 1 keeps its two rows.
            form.numeroZR.Value = 2
            Saisir(form, form.distance_text, "80", "6")
            Verifier(form, {"80"}, {"6"})
            form.numeroZR.Value = 1
            Verifier(form, {"45,5", "50"}, {"1,25", "2"})
        End Using
    End Sub
End Class
