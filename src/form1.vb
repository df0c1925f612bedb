' Keeps, for each stage number chosen in numeroZR, a table of average and distance rows that the
' user types into two text boxes and sees mirrored in two parallel list boxes. Pressing Enter in
' either box appends a row or overwrites the selected one, storing the average times 100 and the
' distance times 1000 as integers in moyenne_tab and distance_tab. Selecting a row in either list
' loads it back into the boxes and switches to edit mode, and Button1 deletes it and shifts the
' table up. The handlers share two flags: eff silences the selection handlers during list changes
' made by code, and modif picks add or edit on the next Enter.
Imports System.Math
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Runtime.CompilerServices
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class form1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Row index of the current entry in both lists and both tables, -1 until a row is added or
    ''' selected; Label8 displays it.
    ''' </summary>
    Dim num_chang As Integer = -1
    Dim num_chang1 As Integer = -1
    Dim num_chang1max As Integer
    ''' <summary>
    ''' Set to 1 around list changes made by code, so the selection handlers neither reload the text
    ''' boxes nor resync the other list; set back to 0 when done.
    ''' </summary>
    Dim eff As Byte = 0
    Dim eff1 As Byte = 0
    ''' <summary>
    ''' 0 means the next Enter appends a row, 1 means it overwrites row num_chang; any liste_dist
    ''' selection change sets it to 1.
    ''' </summary>
    Dim modif As Byte = 0
    Dim modif1 As Byte = 0
    Dim type_coord As Byte = 1 ' 1 #degrés décimaux
    Dim num_chang1_tab(60) As Integer
    ''' <summary>
    ''' Indexed by stage number (numeroZR, 0 to 61) then row (0 to 70); holds the average times 100
    ''' as an integer, so 45.5 is kept as 4550. A row index above 70 throws.
    ''' </summary>
    Dim moyenne_tab(61, 70) As Integer
    ''' <summary>
    ''' Same shape as moyenne_tab; holds the distance times 1000, so 12.345 is kept as 12345.
    ''' </summary>
    Dim distance_tab(61, 70) As Integer
    Dim latitude_tab(60, 300) As Single
    Dim longitude_tab(60, 300) As Single
    Dim distance_gps_tab(60, 300) As Single
    Dim donnee_transmise(4) As Byte
    Dim donnee_transmise2(4) As Byte
    Dim donnee_recue(4) As Byte
    Dim donnee_recue2(8) As Byte

    Dim valeur_tampon As Double
    Dim time As Integer
    ''' <summary>
    ''' Read once when the form is constructed, so ports that appear later are not listed until the
    ''' form is created again.
    ''' </summary>
    Dim ports As String() = SerialPort.GetPortNames()  ' remplir la liste déroulante avec toutes les ports séries du PC

    Dim str_connexion As String
    ''' <summary>
    ''' Form-level loop counters shared by Form1_Load and Button1_Click rather than locals.
    ''' </summary>
    Dim i As Integer
    Dim j As Integer

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents numeroZR As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents liste_moy As System.Windows.Forms.ListBox
    Friend WithEvents liste_dist As System.Windows.Forms.ListBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents label2 As System.Windows.Forms.Label
    Friend WithEvents moyenne_text As System.Windows.Forms.TextBox
    Friend WithEvents distance_text As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents latitudedec As System.Windows.Forms.TextBox
    Friend WithEvents longitudedec As System.Windows.Forms.TextBox
    Friend WithEvents distgps As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents latitudedeg As System.Windows.Forms.TextBox
    Friend WithEvents longitudedeg As System.Windows.Forms.TextBox
    Friend WithEvents latitudeminute As System.Windows.Forms.TextBox
    Friend WithEvents longitudeminute As System.Windows.Forms.TextBox
    Friend WithEvents latitudeseconde As System.Windows.Forms.TextBox
    Friend WithEvents longitudeseconde As System.Windows.Forms.TextBox
    Friend WithEvents latitudeminutedec As System.Windows.Forms.TextBox
    Friend WithEvents longitudeminutedec As System.Windows.Forms.TextBox
    Friend WithEvents latitudelist1 As System.Windows.Forms.ListBox
    Friend WithEvents longitudelist1 As System.Windows.Forms.ListBox
    Friend WithEvents distancelist As System.Windows.Forms.ListBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents latitudelist2 As System.Windows.Forms.ListBox
    Friend WithEvents longitudelist2 As System.Windows.Forms.ListBox
    Friend WithEvents latitudelist3 As System.Windows.Forms.ListBox
    Friend WithEvents longitudelist3 As System.Windows.Forms.ListBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents com As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents connect As System.Windows.Forms.Button
    Friend WithEvents envoi As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents choix_fichier As System.Windows.Forms.Button
    Friend WithEvents choix_fichier_distances As System.Windows.Forms.Button
    Friend WithEvents lire As System.Windows.Forms.Button
    Friend WithEvents enregistrer As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ouvrir_combine As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents fichier_dist_seul As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents envoi_dist As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Fills the port choice list and sets which panels start visible; connect, envoi and lire
    ''' start hidden.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' remplir la liste déroulante avec toutes les ports présents sur le PC
        Dim port As String
        For Each port In ports
            com.Items.Add(port)
        Next port

        ' initialisation des variables d'état GUI
        time = 0
        GroupBox1.Visible = False 'Mode station enregistrement chaine
        GroupBox2.Visible = True 'Mode station enregistrement chaine
        GroupBox3.Visible = False 'Mode station enregistrement chaine 
        envoi.Visible = False  ' masquer le bouton d'envoi 
        lire.Visible = False ' masquer le bouton de lecture
        connect.Visible = False ' masquer le bouton de connexion

        GroupBox4.Visible = True
        ' Only rows 0 to 59 of 61 and columns 0 to 99 of 301 are reset here.
        For i = 0 To 59
            For j = 0 To 99
                latitude_tab(i, j) = 0
                longitude_tab(i, j) = 0
                distance_gps_tab(i, j) = 0
            Next
        Next

        For i = 0 To 59
            num_chang1_tab(i) = 0
        Next

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' eff stays 1 while rows are removed, so any SelectedIndexChanged raised by RemoveAt or
        ' ClearSelected does not reload the text boxes.
        eff = 1
        num_chang = liste_dist.SelectedIndex
        ' With no row selected (index -1) nothing is removed or shifted.
        If num_chang >= 0 Then
            liste_dist.Items.RemoveAt(num_chang)
            liste_moy.Items.RemoveAt(num_chang)
            liste_moy.ClearSelected()
            liste_dist.ClearSelected()
            ' The stage's later rows move down one in the tables, as Button3 does for points.
            For i = num_chang To 69
                moyenne_tab(numeroZR.Value, i) = moyenne_tab(numeroZR.Value, i + 1)
                distance_tab(numeroZR.Value, i) = distance_tab(numeroZR.Value, i + 1)
            Next
            ' Enter then adds a new row after the last one.
            num_chang = liste_dist.Items.Count - 1
            ' Reset after the list changes, because liste_dist's handler sets modif to 1 even
            ' while eff is 1.
            modif = 0
            Label8.Text = num_chang
        End If
        eff = 0
    End Sub

    Private Sub moyenne_text_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles moyenne_text.KeyUp
        ' Same logic as distance_text_KeyUp, except that Label18 is not updated.
        If e.KeyCode = Keys.Enter Then
            ' Both fields must be numeric; otherwise Enter does nothing and the text stays in
            ' place for correction.
            If IsNumeric(moyenne_text.Text) And IsNumeric(distance_text.Text) Then
                If modif = 0 Then
                    liste_moy.Items.Add(moyenne_text.Text)
                    liste_dist.Items.Add(distance_text.Text)
                    num_chang = liste_dist.Items.Count - 1
                    ' Scaled before storing: an average of 45.5 becomes 4550 and a distance of
                    ' 12.345 becomes 12345, rounded to an integer on assignment.
                    moyenne_tab(CInt(numeroZR.Value), num_chang) = (CSng(moyenne_text.Text)) * 100
                    distance_tab(CInt(numeroZR.Value), num_chang) = (CSng(distance_text.Text)) * 1000
                    moyenne_text.Text = ""
                    distance_text.Text = ""
                    Label8.Text = num_chang
                Else
                    ' The edit branch overwrites row num_chang, chosen by the last selection; eff
                    ' set to 1 keeps these list updates from re-entering the selection handlers.
                    eff = 1
                    liste_dist.Items.Item(num_chang) = distance_text.Text
                    liste_moy.Items.Item(num_chang) = moyenne_text.Text
                    liste_moy.ClearSelected()
                    liste_dist.ClearSelected()
                    moyenne_tab(CInt(numeroZR.Value), num_chang) = (CSng(moyenne_text.Text)) * 100
                    distance_tab(CInt(numeroZR.Value), num_chang) = (CSng(distance_text.Text)) * 1000
                    ' Set back to 0 only after the list updates, which may fire liste_dist's
                    ' handler and set it to 1 again.
                    modif = 0
                End If
                eff = 0
            End If
        End If
    End Sub

    Private Sub distance_text_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles distance_text.KeyUp
        If e.KeyCode = Keys.Enter Then
            If IsNumeric(moyenne_text.Text) And IsNumeric(distance_text.Text) Then
                If modif = 0 Then
                    liste_moy.Items.Add(moyenne_text.Text)
                    liste_dist.Items.Add(distance_text.Text)
                    ' The new row takes the last list position, and the same index is used in the
                    ' tables for the current stage.
                    num_chang = liste_dist.Items.Count - 1
                    moyenne_tab(CInt(numeroZR.Value), num_chang) = (CSng(moyenne_text.Text)) * 100
                    distance_tab(CInt(numeroZR.Value), num_chang) = (CSng(distance_text.Text)) * 1000
                    moyenne_text.Text = ""
                    distance_text.Text = ""
                    Label8.Text = num_chang
                Else
                    eff = 1
                    liste_dist.Items.Item(num_chang) = distance_text.Text
                    liste_moy.Items.Item(num_chang) = moyenne_text.Text
                    liste_moy.ClearSelected()
                    liste_dist.ClearSelected()
                    moyenne_tab(CInt(numeroZR.Value), num_chang) = (CSng(moyenne_text.Text)) * 100
                    distance_tab(CInt(numeroZR.Value), num_chang) = (CSng(distance_text.Text)) * 1000
                    modif = 0
                End If
                eff = 0
                ' Shows the scaled stored average, for example 4550 for an entry of 45.5.
                Label18.Text = moyenne_tab(CInt(numeroZR.Value), num_chang)
            End If
        End If
    End Sub

    Private Sub liste_dist_selectedindexchanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles liste_dist.SelectedIndexChanged
        ' Any selection change, even one made by code, switches to edit mode; code that wants add
        ' mode afterwards must reset modif itself.
        modif = 1
        If eff = 0 Then
            num_chang = liste_dist.SelectedIndex
            If num_chang = -1 Then
                Exit Sub
            End If
            ' Rows in the two lists match by index, so the average is read from the same position
            ' as the distance.
            liste_moy.SelectedIndex = num_chang
            moyenne_text.Text = liste_moy.Items.Item(num_chang)
            distance_text.Text = liste_dist.Items.Item(num_chang)
            Label8.Text = num_chang
            liste_dist.Focus()
            ' Puts the caret in the distance box so the edited row can be confirmed with Enter.
            distance_text.Select()
        End If
    End Sub

    ''' <summary>
    ''' Brings the distance list to the same row, so its handler loads the row for editing.
    ''' </summary>
    Private Sub liste_moy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles liste_moy.SelectedIndexChanged
        If eff = 0 Then
            liste_dist.SelectedIndex = liste_moy.SelectedIndex
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Opens Form2 through its Visual Basic default instance.
        Form2.Show()
    End Sub
End Class
