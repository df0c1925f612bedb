Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the modal dialogs that a handler opens, from a WinForms Timer on the test's thread:
''' under Mono they are managed forms in Application.OpenForms. A message box's text is kept and
''' the box accepted; a file dialog is accepted with the file name set on it beforehand.
''' </summary>
Friend Class Dialogues
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    ReadOnly minuteur As New Timer With {.Interval = 50}

    Public Sub New()
        AddHandler minuteur.Tick, AddressOf Repondre
        minuteur.Start()
    End Sub

    Private Sub Repondre(sender As Object, e As EventArgs)
        For Each boite In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
            Dim texte = boite.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If texte IsNot Nothing Then Messages.Add(texte.GetValue(boite))
            CType(boite.AcceptButton, Button).PerformClick()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        minuteur.Dispose()
    End Sub
End Class

Friend Module Aide
    ''' <summary>form1 built and shown as the program shows it, so Form1_Load has run.</summary>
    Function Ouvrir() As REGULMASTER.form1
        Dim form As New REGULMASTER.form1()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>Enter released in a text box, as the keyboard raises it.</summary>
    Sub Entree(boite As TextBox)
        GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(boite, {New KeyEventArgs(Keys.Enter)})
    End Sub

    ''' <summary>A speed and a distance typed in their boxes, then Enter in one of them.</summary>
    Sub Saisir(form As REGULMASTER.form1, boite As TextBox, moyenne As String, distance As String)
        form.moyenne_text.Text = moyenne
        form.distance_text.Text = distance
        Entree(boite)
    End Sub

    Sub Verifier(form As REGULMASTER.form1, moyennes As String(), distances As String())
        Assert.Equal(moyennes, Lignes(form.liste_moy))
        Assert.Equal(distances, Lignes(form.liste_dist))
    End Sub

    ''' <summary>
    ''' Clicks a file button with a file of these lines chosen in its dialog; returns the messages
    ''' shown.
    ''' </summary>
    Function Charger(bouton As Button, dialogue As FileDialog, ParamArray lignes As String()) As List(Of String)
        dialogue.FileName = Fichier()
        IO.File.WriteAllLines(dialogue.FileName, lignes)
        Return Cliquer(bouton)
    End Function

    ''' <summary>
    ''' A new file's path, in a folder of its own: Mono's file dialog can hang on closing in a folder
    ''' that holds images.
    ''' </summary>
    Function Fichier() As String
        Return IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "regulmaster-tests")).FullName, Guid.NewGuid().ToString() & ".txt")
    End Function

    ''' <summary>Clicks a button, answering what it opens; returns the messages shown.</summary>
    Function Cliquer(bouton As Button) As List(Of String)
        Using dialogues As New Dialogues()
            bouton.PerformClick()
            Return dialogues.Messages
        End Using
    End Function

    ''' <summary>The seven lists that show a stage's points, row for row.</summary>
    Function ListesDePoints(form As REGULMASTER.form1) As ListBox()
        Return {form.distancelist, form.latitudelist1, form.longitudelist1, form.latitudelist2,
                form.longitudelist2, form.latitudelist3, form.longitudelist3}
    End Function

    Function Lignes(liste As ListBox) As String()
        Return liste.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray()
    End Function
End Module
