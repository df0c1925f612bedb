' Keeps a numbered list of GPS points for each zone chosen in numeroZR and shows it in seven
' parallel list boxes: distance, decimal latitude and longitude, degrees-minutes-seconds, and
' degrees with decimal minutes. The selection handlers keep one shared index, num_chang1, across
' all seven lists, and eff1 turns that syncing off while a point is deleted. Point data lives in
' arrays indexed by zone and point, and num_chang1_tab holds each zone's last point index (-1 for
' none). The point files and the zone switch fill those arrays and lists, the save button writes
' them out, and a serial handshake must succeed before the send button sends every zone's
' distances and then its coordinates, checking each value against the device's echo.
Imports System.Threading

Partial Public Class form1
    Inherits System.Windows.Forms.Form

    'toutes les variables existantes dans le programme :


    'variables "num_chang"


    'variables "time" = variable sablier envoi données série 232 ou RS232


    'variable "str_connexion" test connexion reçue pendant 5 secondes, en cas de reception, on passe à l'etape suivante

    'i et j variables de délai

    Private Sub latitudelist2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles latitudelist2.SelectedIndexChanged
        ' Set on every selection change, including the ones fired while Button3 is deleting.
        modif1 = 1
        ' Button3 sets eff1 to 1 around its RemoveAt and ClearSelected calls, so the selection
        ' changes they cause are not copied to the other lists.
        If eff1 = 0 Then
            num_chang1 = latitudelist2.SelectedIndex
            ' Shows the point number counting from one: index 0 shows "1". A -1 index (nothing
            ' selected) shows "0".
            Label13.Text = num_chang1 + 1
            ' Assigning SelectedIndex to the other lists runs their own handlers in turn, and they
            ' all copy the same index, so every list ends up on the same row.
            distancelist.SelectedIndex = num_chang1
            latitudelist1.SelectedIndex = num_chang1
            longitudelist1.SelectedIndex = num_chang1
            longitudelist2.SelectedIndex = num_chang1
            latitudelist3.SelectedIndex = num_chang1
            longitudelist3.SelectedIndex = num_chang1
            latitudelist2.Focus()
            ' Focus finally lands on the degrees text box, so the selected point can be edited
            ' there right away.
            latitudedeg.Select()
        End If


    End Sub
    ''' <summary>
    ''' Same syncing as the latitudelist2 handler, but focus ends on the longitude degrees box.
    ''' </summary>
    Private Sub longitudelist2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles longitudelist2.SelectedIndexChanged
        modif1 = 1
        If eff1 = 0 Then
            num_chang1 = longitudelist2.SelectedIndex
            Label13.Text = num_chang1 + 1
            distancelist.SelectedIndex = num_chang1
            latitudelist1.SelectedIndex = num_chang1
            longitudelist1.SelectedIndex = num_chang1
            latitudelist2.SelectedIndex = num_chang1
            latitudelist3.SelectedIndex = num_chang1
            longitudelist3.SelectedIndex = num_chang1
            longitudelist2.Focus()
            longitudedeg.Select()
        End If

    End Sub

    ''' <summary>
    ''' Same syncing for the degrees-and-decimal-minutes latitude list. Focus ends on the latitude
    ''' degrees box, the same box the latitudelist2 handler uses.
    ''' </summary>
    Private Sub latitudelist3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles latitudelist3.SelectedIndexChanged
        modif1 = 1
        If eff1 = 0 Then
            num_chang1 = latitudelist3.SelectedIndex
            Label13.Text = num_chang1 + 1
            distancelist.SelectedIndex = num_chang1
            latitudelist1.SelectedIndex = num_chang1
            longitudelist1.SelectedIndex = num_chang1
            latitudelist2.SelectedIndex = num_chang1
            longitudelist2.SelectedIndex = num_chang1
            longitudelist3.SelectedIndex = num_chang1
            latitudelist3.Focus()
            latitudedeg.Select()
        End If

    End Sub

    ''' <summary>
    ''' Same syncing for the degrees-and-decimal-minutes longitude list, with focus ending on the
    ''' longitude degrees box.
    ''' </summary>
    Private Sub longitudelist3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles longitudelist3.SelectedIndexChanged
        modif1 = 1
        If eff1 = 0 Then
            num_chang1 = longitudelist3.SelectedIndex
            Label13.Text = num_chang1 + 1
            distancelist.SelectedIndex = num_chang1
            latitudelist1.SelectedIndex = num_chang1
            longitudelist1.SelectedIndex = num_chang1
            latitudelist2.SelectedIndex = num_chang1
            latitudelist3.SelectedIndex = num_chang1
            longitudelist2.SelectedIndex = num_chang1
            longitudelist3.Focus()
            longitudedeg.Select()
        End If
    End Sub

    ''' <summary>
    ''' Shared handler for the three lists that hold raw values. sender is an Object, so
    ''' SelectedIndex and Focus are resolved at run time.
    ''' </summary>
    Private Sub liste1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles distancelist.SelectedIndexChanged, latitudelist1.SelectedIndexChanged, longitudelist1.SelectedIndexChanged
        modif1 = 1
        If eff1 = 0 Then
            num_chang1 = sender.SelectedIndex
            Label13.Text = num_chang1 + 1
            distancelist.SelectedIndex = num_chang1
            latitudelist1.SelectedIndex = num_chang1
            longitudelist1.SelectedIndex = num_chang1
            latitudelist2.SelectedIndex = num_chang1
            longitudelist2.SelectedIndex = num_chang1
            latitudelist3.SelectedIndex = num_chang1
            longitudelist3.SelectedIndex = num_chang1
            sender.Focus()
            ' Chooses the edit box that matches the list that was clicked: distance, latitude, or
            ' longitude for the remaining case.
            If sender Is distancelist Then
                distgps.Select()
            ElseIf sender Is latitudelist1 Then
                latitudedeg.Select()
            Else
                longitudedeg.Select()
            End If
        End If
    End Sub
    'effacer un point des listes:

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click


        ' Turns off the selection syncing while items are removed, because each RemoveAt and
        ' ClearSelected can change a list's SelectedIndex.
        eff1 = 1

        ' The selection is read from latitudelist1 alone. The syncing handlers keep the other
        ' lists on the same row.
        num_chang1 = latitudelist1.SelectedIndex
        ' With no selection (-1) nothing happens.
        If num_chang1 >= 0 Then
            ' The same row is removed from all seven lists, so they stay aligned row by row.
            distancelist.Items.RemoveAt(num_chang1)
            latitudelist1.Items.RemoveAt(num_chang1)
            longitudelist1.Items.RemoveAt(num_chang1)
            latitudelist2.Items.RemoveAt(num_chang1)
            longitudelist2.Items.RemoveAt(num_chang1)
            latitudelist3.Items.RemoveAt(num_chang1)
            longitudelist3.Items.RemoveAt(num_chang1)


            ' Leaves no row selected afterwards. eff1 is still 1 here, so these calls do not start
            ' syncing.
            latitudelist1.ClearSelected()
            longitudelist1.ClearSelected()
            latitudelist2.ClearSelected()
            longitudelist2.ClearSelected()
            latitudelist3.ClearSelected()
            longitudelist3.ClearSelected()
            distancelist.ClearSelected()

            ' Moves every later point down one slot in the current zone's arrays. Since i+1 goes
            ' up to 100, the arrays need index 100 in their second dimension. For example,
            ' deleting point 2 of points 0 to 4 copies 3 into 2 and 4 into 3, and so on. The top
            ' slot keeps its old value.
            For i = num_chang1 To 99 Step 1
                latitude_tab(numeroZR.Value, i) = latitude_tab(numeroZR.Value, i + 1)
                longitude_tab(numeroZR.Value, i) = longitude_tab(numeroZR.Value, i + 1)
                distance_gps_tab(numeroZR.Value, i) = distance_gps_tab(numeroZR.Value, i + 1)

            Next

            ' The zone's last index goes down by one. With five points it goes from 4 to 3.
            ' distance_tab and moyenne_tab are left as they are.
            num_chang1_tab(numeroZR.Value) = num_chang1_tab(numeroZR.Value) - 1

        End If
        ' Turns syncing back on only after both the lists and the arrays have been shifted.
        eff1 = 0
    End Sub

    ''' <summary>
    ''' Rebuilds every list and field from the arrays when another zone number is chosen.
    ''' numeroZR.Value is used directly as the first array index.
    ''' </summary>
    Private Sub numeroZR_ValueChanged(sender As Object, e As EventArgs) Handles numeroZR.ValueChanged

        ' All nine lists and the entry boxes are emptied first, so nothing from the previous zone
        ' is left.
        liste_moy.Items.Clear()
        liste_dist.Items.Clear()
        latitudelist1.Items.Clear()
        longitudelist1.Items.Clear()
        latitudelist2.Items.Clear()
        longitudelist2.Items.Clear()
        latitudelist3.Items.Clear()
        longitudelist3.Items.Clear()
        distancelist.Items.Clear()
        latitudedec.Text = ""
        longitudedec.Text = ""
        latitudedeg.Text = ""
        longitudedeg.Text = ""
        latitudeminutedec.Text = ""
        longitudeminutedec.Text = ""
        latitudeseconde.Text = ""
        longitudeseconde.Text = ""
        distgps.Text = ""
        ' -1 means "no point" for both counters until the loops below find entries.
        num_chang = -1
        num_chang1 = -1
        modif = 0

        Dim dernier_point As Integer

        ' The zone's stored last index decides how many points are shown. It is -1 when the zone
        ' has no points.
        dernier_point = num_chang1_tab(numeroZR.Value)

        ' Reads at most 70 entries and stops at the first zero distance. A zero in slot 0 shows
        ' nothing and leaves num_chang at -1.
        For i = 0 To 69 Step 1
            If distance_tab(numeroZR.Value, i) = 0 Then
                Exit For
            Else

                ' The stored values are scaled down for display: an average of 250 shows as 2.5
                ' and a distance of 2500 as 2.5, written with the current culture's decimal
                ' separator.
                liste_moy.Items.Add(Convert.ToString(moyenne_tab(numeroZR.Value, i) / 100))
                liste_dist.Items.Add(Convert.ToString(distance_tab(numeroZR.Value, i) / 1000))
                ' num_chang ends as the last index with a nonzero distance. Label8 shows it
                ' counting from zero, unlike Label13.
                num_chang = i
                Label8.Text = num_chang
            End If
        Next

        ' Adds points 0 through dernier_point. When dernier_point is -1 no point is added and
        ' the fields stay empty.
        For i = 0 To dernier_point Step 1
            ' The text boxes hold the in-between results of the conversion, so after the loop they
            ' show the last point.
            latitudedec.Text = Convert.ToString(latitude_tab(numeroZR.Value, i))
            longitudedec.Text = Convert.ToString(longitude_tab(numeroZR.Value, i))
            ' Converts the distance to text and then divides it, which works through run-time
            ' conversion: 1500 becomes 1.5.
            distgps.Text = Convert.ToString(distance_gps_tab(numeroZR.Value, i)) / 1000

            ' Floor rounds toward negative infinity. -1.25 gives -2 degrees, and the next line
            ' gives (-1.25 - -2) * 60 = 45 minutes.
            latitudedeg.Text = Math.Floor(Convert.ToDecimal(latitudedec.Text))
            longitudedeg.Text = Math.Floor(Convert.ToDecimal(longitudedec.Text))
            ' The subtraction works on the text box strings, which are converted to numbers at run
            ' time using the current culture. For example, 45.75 gives 45 degrees and 45 decimal
            ' minutes.
            latitudeminutedec.Text = (latitudedec.Text - latitudedeg.Text) * 60
            longitudeminutedec.Text = (longitudedec.Text - longitudedeg.Text) * 60
            latitudeminute.Text = Math.Floor(Convert.ToDecimal(latitudeminutedec.Text))
            longitudeminute.Text = Math.Floor(Convert.ToDecimal(longitudeminutedec.Text))
            ' Seconds are the fractional part of the minutes times 60. For example, 12.5 decimal
            ' minutes gives 12 minutes and 30 seconds.
            latitudeseconde.Text = (latitudeminutedec.Text - latitudeminute.Text) * 60
            longitudeseconde.Text = (longitudeminutedec.Text - longitudeminute.Text) * 60

            latitudelist1.Items.Add(latitudedec.Text)
            longitudelist1.Items.Add(longitudedec.Text)
            ' All three parts are joined with an apostrophe, giving a row such as 45' 12' 30'.
            latitudelist2.Items.Add(latitudedeg.Text & "' " & latitudeminute.Text & "' " & latitudeseconde.Text & "'")
            longitudelist2.Items.Add(longitudedeg.Text & "' " & longitudeminute.Text & "' " & longitudeseconde.Text & "'")
            latitudelist3.Items.Add(latitudedeg.Text & "' " & latitudeminutedec.Text)
            longitudelist3.Items.Add(longitudedeg.Text & "' " & longitudeminutedec.Text)
            distancelist.Items.Add(distgps.Text)
            num_chang1 = i
            Label13.Text = i + 1

        Next
    End Sub
    'choix port serie et envoi test :

    Private Sub connect_Click(sender As Object, e As EventArgs) Handles connect.Click
        'choix du port COM
        GroupBox4.Visible = False


        ' An empty port choice only shows a message. The Try below still runs with whatever
        ' PortName the port already has.
        If com.Text = "" Then
            MessageBox.Show("Veuillez choisir un port. Si le REGULMASTER II n'est pas raccordé au PC, " &
            "Veuillez quitter le programme, connecter le REGULMASTER II au pc via le l'adaptateur usb serie, et redemarrer le programme.")
        Else
            SerialPort1.PortName = com.Text
        End If
        ' normalement qd on appuie sur le bouton connection il va essayer de s'ouvir..

        Try
            ' Handshake: send "aok" and wait up to five seconds for an answer ending in "ok".
            SerialPort1.Open()
            SerialPort1.Write("aok")
            time = 0
            str_connexion = ""
            SerialPort1.ReadTimeout = 5000

            ' ReadTo returns the text before "ok", without "ok" itself. If nothing arrives within
            ' ReadTimeout, the exception goes to the Catch.
            str_connexion = SerialPort1.ReadTo("ok")
            ' Only the exact reply "connexion" shows the send and read controls. Any other text
            ' leaves the form as it was, with no message.
            If str_connexion = "connexion" Then
                GroupBox1.Visible = False
                GroupBox2.Visible = True
                envoi.Visible = True
                lire.Visible = True
                GroupBox4.Visible = False
            End If
        Catch ex As Exception
            ' Any failure, whether opening, writing or a timeout, hides Button1 and closes the
            ' port before leaving.
            MessageBox.Show("echec. choisissez le port adapté à l'adaptateur usb et connectez le REGULMASTER II au PC")
            SerialPort1.Close()
            Button1.Visible = False
            Exit Sub
        End Try
        ' The port is closed again after a successful handshake, and envoi_Click opens it again
        ' itself.
        SerialPort1.Close()

    End Sub

    ''' <summary>
    ''' Sends every zone's points in two phases, distances and then latitude/longitude pairs. Each
    ''' value goes out as four bytes that the device must echo back.
    ''' </summary>
    Private Sub envoi_Click(sender As Object, e As EventArgs) Handles envoi.Click
        Dim k As Byte

        GroupBox3.Visible = True
        Label19.Visible = True
        Label19.Text = "ENVOI VERS REGULMASTER"

        SerialPort1.Open()

        Try

            'tout ecrire les donnees dans le programme pic !!! pour corriger longitude etc...
            ' on peut faire à chaque point: verifier recu = envoyer sinon pas bon...

            SerialPort1.Write("env")

            time = 0
            str_connexion = ""
            SerialPort1.ReadTimeout = 50000
            ' Waits up to 50 seconds for the device to be ready. The reply must be "envdonn"
            ' followed by "ok".
            str_connexion = SerialPort1.ReadTo("ok")

            ' Any other reply skips both phases but still reaches finiafond, which sends
            ' "fini1234".
            If str_connexion = "envdonn" Then
                Thread.Sleep(1000)
                For j = 1 To 60 Step 1
                    ' Zones 1 to 60 are sent in order. A zone whose last index is -1 sets the bar
                    ' maximum to 0 and sends no points, but still sends "suiv".
                    ProgressBar2.Maximum = Math.Max(num_chang1_tab(j), 0)
                    For i = 0 To num_chang1_tab(j)
                        ProgressBar1.Value = j
                        ProgressBar2.Value = i
                        Label10.Text = Convert.ToString(j)
                        'correction avant le convertit en trames binaires
                        distance_gps_tab(j, i) = Math.Floor(distance_gps_tab(j, i) + 0.5)
                        ' The distance was rounded half up just above, for example 1234.5 to 1235,
                        ' and the rounded value was also written back into distance_gps_tab. Here
                        ' it becomes the four bytes that are written to the port.
                        donnee_transmise = IEEE_Microchip.IeeeToMicrochipByte(distance_gps_tab(j, i))

                        SerialPort1.Write(donnee_transmise, 0, 4)

                        'on fait la donnee recue envoyee
                        'de 0 jusqu'à 3 (4 elements dans le tableau.)
                        For k = 0 To 3 Step 1
                            ' ReadByte waits for each echoed byte, up to the 50-second
                            ' ReadTimeout.
                            donnee_recue(k) = SerialPort1.ReadByte()
                        Next

                        'test si ok ou pas...
                        If (donnee_recue(0) <> donnee_transmise(0)) Or (donnee_recue(1) <> donnee_transmise(1)) Or (donnee_recue(2) <> donnee_transmise(2)) Or (donnee_recue(3) <> donnee_transmise(3)) Then

                            'on utilise un msgbox pour voir en cas d'erreur.
                            MessageBox.Show("echec.")
                            'rapport si le message est pas passé.

                            GoTo finiafond
                        End If
                    Next
                    ' Marks the end of a zone in the distance phase. The coordinate phase uses
                    ' "suiv1234" instead.
                    SerialPort1.Write("suiv")
                    Thread.Sleep(50)

                Next

                'envoi des latitudes et longitudes via une autre trame donc autre boucle for
                SerialPort1.Write("cord")
                ' The coordinate phase starts with "cord" and a half-second pause before the first
                ' pair.
                Thread.Sleep(500)

                For j = 1 To 60 Step 1
                    ProgressBar2.Maximum = Math.Max(num_chang1_tab(j), 0)
                    For i = 0 To num_chang1_tab(j)
                        ProgressBar1.Value = j
                        ProgressBar2.Value = i
                        Label10.Text = Convert.ToString(j)

                        Thread.Sleep(10)
                        donnee_transmise = IEEE_Microchip.IeeeToMicrochipByte(latitude_tab(j, i))

                        'transmet la partie de 0 à 3
                        SerialPort1.Write(donnee_transmise, 0, 4)
                        ' meme pour autre...

                        donnee_transmise2 = IEEE_Microchip.IeeeToMicrochipByte(longitude_tab(j, i))
                        ' Latitude and longitude go out back to back, eight bytes in all, before
                        ' anything is read back.
                        SerialPort1.Write(donnee_transmise2, 0, 4)

                        'attention pour recuperer les 8 donnees il faudrait 8 lignes de commandes.
                        'on trouve donc un raccourci avec une boucle for pour l'ecriture de tous les elements de 0 jusqu'à 7
                        For k = 0 To 7 Step 1
                            ' The device echoes all eight bytes in the same order: latitude first,
                            ' then longitude.
                            donnee_recue2(k) = SerialPort1.ReadByte()
                        Next

                        'test si ok ou pas...
                        For k = 0 To 7 Step 1
                            ' Echo bytes 0 to 3 are checked against the latitude bytes and bytes 4
                            ' to 7 against the longitude bytes. For example, k = 5 compares with
                            ' donnee_transmise2(1).
                            If (k < 4) Then
                                If (donnee_transmise(k) <> donnee_recue2(k)) Then

                                    'on utilise un msgbox pour voir en cas d'erreur.
                                    MessageBox.Show("echec1.")
                                    'rapport si le message est pas passé.

                                    GoTo finiafond
                                End If
                            Else
                                If (donnee_transmise2(k - 4) <> donnee_recue2(k)) Then

                                    'on utilise un msgbox pour voir en cas d'erreur.
                                    MessageBox.Show("echec.")
                                    'rapport si le message est pas passé.

                                    GoTo finiafond
                                End If
                            End If

                        Next
                    Next

                    Thread.Sleep(100)
                    ' End-of-zone marker for the coordinate phase, with pauses before and after
                    ' it.
                    SerialPort1.Write("suiv1234")
                    Thread.Sleep(50)

                Next

            End If
        Catch ex As Exception
            ' A failure, such as a timeout, closes the port and leaves without sending "fini1234".
            MessageBox.Show("echec. choisissez le port adapté à l'adaptateur usb et connectez le REGULMASTER II au PC")
            SerialPort1.Close()
            Button1.Visible = False
            Exit Sub
        End Try
' Reached after both phases finish, after an echo mismatch, or when the ready reply was not
' "envdonn". The Catch path never gets here.
finiafond:
        ' The end marker is sent before the port is closed. After that the send button is hidden
        ' and GroupBox4 is shown.
        SerialPort1.Write("fini1234")
        GroupBox3.Visible = False
        MessageBox.Show("Transmission effectuée")
        SerialPort1.Close()
        envoi.Visible = False
        GroupBox4.Visible = True
    End Sub
    'enregistre le fichier combiné latitude longitude distance gps :

    Private Sub enregistrer_Click(sender As Object, e As EventArgs) Handles enregistrer.Click
        'enregistrer le fichier combine ds longitude latitude, distance gps :
        Dim num_list_text As Byte
        ' Writes one "longitude,latitude,distance" line per point of the current zone, using dots
        ' as decimal marks.
        Dim lecture_liste As String
        ' The counter is a Byte, so it can only count up to 255.
        num_list_text = 0

        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Try

                Dim fichier As New System.IO.StreamWriter(SaveFileDialog1.FileName)
                ' on crée un nouveau fichier

                Do
                    ' Decimal commas in the coordinates and the distance become dots so the comma
                    ' can act as the field separator.
                    lecture_liste = (Replace(longitudelist1.Items(num_list_text), ",", ".") & "," _
                                     & Replace(latitudelist1.Items(num_list_text), ",", ".") & ",") _
                                     & Replace(distancelist.Items(num_list_text), ",", ".")
                    fichier.WriteLine(lecture_liste)
                    ' Do...Loop Until always runs once. With a last index of -1, the first
                    ' Items(0) fails on an empty list and the Catch shows the error.
                    num_list_text = num_list_text + 1
                Loop Until num_list_text = (num_chang1_tab(numeroZR.Value) + 1)


                fichier.Close()
            Catch ex As Exception
                ' Errors show a generic message and then the exception text.
                MessageBox.Show("echec.")
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub
    'lecture du fichier combiné lat lon et dist envoyé vers regulmaster:

    Private Sub choix_fichier_Click(sender As Object, e As EventArgs) Handles choix_fichier.Click
        ' Reads "longitude,latitude" lines into the current zone. Fields after the second are
        ' ignored, and the distance list is not cleared.
        Dim data_tab() As String

        Dim num_list_text As Byte
        Dim lecture_liste As String

        num_list_text = 0
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                Dim fichier As New System.IO.StreamReader(OpenFileDialog1.FileName)

                latitudelist1.Items.Clear()
                longitudelist1.Items.Clear()
                latitudelist2.Items.Clear()
                longitudelist2.Items.Clear()
                latitudelist3.Items.Clear()
                longitudelist3.Items.Clear() ' enlever les points deja existants

                Do

                    ' ReadLine returns Nothing at end of file, which both skips the body and ends
                    ' the loop.
                    lecture_liste = fichier.ReadLine()

                    If lecture_liste IsNot Nothing Then


                        ' A line with no comma has no data_tab(1). The exception goes to the
                        ' Catch, and the points added so far stay in the lists.
                        data_tab = lecture_liste.Split(","c)


                        ' Dots become commas so the values parse where the comma is the decimal
                        ' separator.
                        data_tab(0) = Replace(data_tab(0), ".", ",")
                        data_tab(1) = Replace(data_tab(1), ".", ",")

                        latitudelist1.Items.Add(data_tab(1))
                        longitudelist1.Items.Add(data_tab(0))
                        latitudedec.Text = data_tab(1)
                        longitudedec.Text = data_tab(0)

                        ' Same degrees, minutes and seconds breakdown as in numeroZR_ValueChanged.
                        latitudedeg.Text = Math.Floor(Convert.ToDecimal(latitudedec.Text))
                        longitudedeg.Text = Math.Floor(Convert.ToDecimal(longitudedec.Text))
                        latitudeminutedec.Text = (latitudedec.Text - latitudedeg.Text) * 60
                        longitudeminutedec.Text = (longitudedec.Text - longitudedeg.Text) * 60
                        latitudeminute.Text = Math.Floor(Convert.ToDecimal(latitudeminutedec.Text))
                        longitudeminute.Text = Math.Floor(Convert.ToDecimal(longitudeminutedec.Text))
                        latitudeseconde.Text = (latitudeminutedec.Text - latitudeminute.Text) * 60
                        longitudeseconde.Text = (longitudeminutedec.Text - longitudeminute.Text) * 60

                        latitudelist2.Items.Add(latitudedeg.Text & "' " & latitudeminute.Text & "' " & latitudeseconde.Text & "'")
                        longitudelist2.Items.Add(longitudedeg.Text & "' " & longitudeminute.Text & "' " & longitudeseconde.Text & "'")
                        latitudelist3.Items.Add(latitudedeg.Text & "' " & latitudeminutedec.Text)
                        longitudelist3.Items.Add(longitudedeg.Text & "' " & longitudeminutedec.Text)

                        ' Points are stored in file order, starting at slot 0 of the current zone.
                        latitude_tab(numeroZR.Value, num_list_text) = Convert.ToSingle(latitudedec.Text)
                        longitude_tab(numeroZR.Value, num_list_text) = Convert.ToSingle(longitudedec.Text)

                        num_list_text = num_list_text + 1

                    End If

                Loop Until lecture_liste Is Nothing

                ' The counter past 99 means at least 100 points were read. Only a warning is
                ' shown: the points are kept. A Byte counter cannot go past 255.
                If num_list_text > 99 Then
                    MessageBox.Show("Attention vous avez plus de 100 points, reduisez leur nombre!")
                End If

                fichier.Close()
            Catch ex As Exception
                MessageBox.Show("echec.")
                MessageBox.Show(ex.Message)
            End Try
            ' The point count is the longer of distancelist, which this handler does not fill, and
            ' the coordinates read.
            num_chang1 = Math.Max(distancelist.Items.Count, latitudelist1.Items.Count) - 1
            num_chang1max = num_chang1
            ' The count is recorded for the current zone, so sending, saving and switching zones
            ' all use it.
            num_chang1_tab(numeroZR.Value) = num_chang1max

            Label13.Text = num_chang1 + 1
        End If

    End Sub

    Private Sub Label11_Click(sender As Object, e As EventArgs)

    End Sub


    Private Sub distgps_TextChanged(sender As Object, e As EventArgs) Handles distgps.TextChanged

    End Sub

    'lecture fichier des distances :
    Private Sub choix_fichier_distances_Click(sender As Object, e As EventArgs) Handles choix_fichier_distances.Click

        ' Reads one distance per line into the current zone, leaving the coordinate lists as they
        ' are.
        Dim num_list_text As Byte
        Dim lecture_liste As String
        num_list_text = 0

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                Dim fichier As New System.IO.StreamReader(OpenFileDialog1.FileName)

                distancelist.Items.Clear() ' enlever les points deja existants

                Do

                    lecture_liste = fichier.ReadLine()

                    If lecture_liste IsNot Nothing Then


                        ' Swaps the dot for a comma before parsing: "1.25" becomes "1,25".
                        lecture_liste = Replace(lecture_liste, ".", ",")

                        distancelist.Items.Add(lecture_liste)
                        distgps.Text = lecture_liste

                        ' Stored as 1000 times the value: "1,25" is stored as 1250, matching the
                        ' division by 1000 used when a zone is displayed.
                        distance_gps_tab(numeroZR.Value, num_list_text) = 1000 * Convert.ToSingle(distgps.Text)

                        num_list_text = num_list_text + 1

                    End If

                Loop Until lecture_liste Is Nothing

                If num_list_text > 99 Then
                    MessageBox.Show("Attention vous avez plus de 100 points, envoi distances uniquement!")
                End If

                fichier.Close()
            Catch ex As Exception
                MessageBox.Show("echec.")
                MessageBox.Show(ex.Message)
            End Try
            ' The count comes from the distances alone, whether they are more or fewer than the
            ' coordinates already loaded.
            num_chang1 = distancelist.Items.Count - 1
            num_chang1max = num_chang1
            num_chang1_tab(numeroZR.Value) = num_chang1max
            Label13.Text = num_chang1 + 1
        End If

    End Sub

    'lire un fichier latitude longitude distance d'un coup:
    Private Sub ouvrir_combine_Click(sender As Object, e As EventArgs) Handles ouvrir_combine.Click
        ' Loads "longitude,latitude,distance" lines, replacing all seven lists for the current
        ' zone.
        Dim data_tab() As String

        Dim num_list_text As Byte
        Dim lecture_liste As String

        num_list_text = 0
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                Dim fichier As New System.IO.StreamReader(OpenFileDialog1.FileName)

                latitudelist1.Items.Clear()
                longitudelist1.Items.Clear()
                latitudelist2.Items.Clear()
                longitudelist2.Items.Clear()
                latitudelist3.Items.Clear()
                longitudelist3.Items.Clear() ' enlever les points deja existants
                distancelist.Items.Clear()
                Do

                    lecture_liste = fichier.ReadLine()

                    If lecture_liste IsNot Nothing Then

                        ' Three fields are needed. A shorter line makes data_tab(2) fail, and the
                        ' Catch leaves the rows read so far.
                        data_tab = lecture_liste.Split(","c)

                        data_tab(0) = Replace(data_tab(0), ".", ",")
                        data_tab(1) = Replace(data_tab(1), ".", ",")
                        ' All three fields get the same dot-to-comma swap before parsing.
                        data_tab(2) = Replace(data_tab(2), ".", ",")

                        latitudelist1.Items.Add(data_tab(1))
                        longitudelist1.Items.Add(data_tab(0))
                        distancelist.Items.Add(data_tab(2))

                        latitudedec.Text = data_tab(1)
                        longitudedec.Text = data_tab(0)
                        distgps.Text = data_tab(2)


                        latitudedeg.Text = Math.Floor(Convert.ToDecimal(latitudedec.Text))
                        longitudedeg.Text = Math.Floor(Convert.ToDecimal(longitudedec.Text))
                        latitudeminutedec.Text = (latitudedec.Text - latitudedeg.Text) * 60
                        longitudeminutedec.Text = (longitudedec.Text - longitudedeg.Text) * 60
                        latitudeminute.Text = Math.Floor(Convert.ToDecimal(latitudeminutedec.Text))
                        longitudeminute.Text = Math.Floor(Convert.ToDecimal(longitudeminutedec.Text))
                        latitudeseconde.Text = (latitudeminutedec.Text - latitudeminute.Text) * 60
                        longitudeseconde.Text = (longitudeminutedec.Text - longitudeminute.Text) * 60

                        latitudelist2.Items.Add(latitudedeg.Text & "' " & latitudeminute.Text & "' " & latitudeseconde.Text & "'")
                        longitudelist2.Items.Add(longitudedeg.Text & "' " & longitudeminute.Text & "' " & longitudeseconde.Text & "'")
                        latitudelist3.Items.Add(latitudedeg.Text & "' " & latitudeminutedec.Text)
                        longitudelist3.Items.Add(longitudedeg.Text & "' " & longitudeminutedec.Text)

                        latitude_tab(numeroZR.Value, num_list_text) = Convert.ToSingle(latitudedec.Text)
                        longitude_tab(numeroZR.Value, num_list_text) = Convert.ToSingle(longitudedec.Text)
                        ' The distance is scaled by 1000 as in the distance-only loader.
                        distance_gps_tab(numeroZR.Value, num_list_text) = 1000 * Convert.ToSingle(distgps.Text)


                        num_list_text = num_list_text + 1
                    End If

                Loop Until lecture_liste Is Nothing

                ' This warning mentions distances even though this loader reads all three fields.
                ' Like the others, it only warns.
                If num_list_text > 99 Then
                    MessageBox.Show("Attention vous avez plus de 100 points, envoi distances uniquement!")
                End If

                fichier.Close()
            Catch ex As Exception
                MessageBox.Show("echec.")
                MessageBox.Show(ex.Message)
            End Try
            ' The count comes from distancelist, which this loader fills row for row with the
            ' coordinates.
            num_chang1 = distancelist.Items.Count - 1
            num_chang1max = num_chang1
            num_chang1_tab(numeroZR.Value) = num_chang1max
            Label13.Text = num_chang1 + 1
        End If
    End Sub
End Class
