' These handlers move route data between the form and a device on SerialPort1: receiving counts,
' coordinates and distances, zeroing the device's tables, loading distances from a text file, and
' sending distances back. They share the tables latitude_tab, longitude_tab and distance_gps_tab,
' indexed by stage and then point, and num_chang1_tab, which holds each stage's last point index.
' A receive or a file load fills these tables, and envoi_dist_Click reads them. Each exchange
' opens the port, writes a three-letter command and expects a fixed reply ending in "ok". It then
' streams 4-byte floats, converted by IEEE_Microchip to and from the device's byte form, with a
' marker word between stages and a closing word at the end.
Partial Public Class form1
    Inherits System.Windows.Forms.Form


    'Variables


    'Requise par le Concepteur Windows Form


    Private Sub lire_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles lire.Click

        Dim k As Byte
        ' data(1) to data(60) hold each stage's point count as sent by the device, one byte each;
        ' data(0) is not used.
        Dim data(61) As Byte
        Dim udata As Byte
        Dim dernier_point As Integer

        GroupBox3.Visible = True
        Label19.Visible = True
        Label19.Text = "RECEPTION DEPUIS REGULMASTER"
        SerialPort1.Open()

        Try
            SerialPort1.Write("rcp")
            time = 0
            str_connexion = ""
            SerialPort1.ReadTimeout = 50000
            ' ReadTo returns the text before "ok", so the transfer goes ahead only on the exact
            ' reply "rcpcordok". ReadTimeout is in milliseconds, so a silent device times out
            ' after 50 seconds and lands in the Catch.
            str_connexion = SerialPort1.ReadTo("ok")

            If (str_connexion = "rcpcord") Then

                k = 1



                Do

                    udata = SerialPort1.ReadByte
                    data(k) = udata
                    ' num_chang1_tab keeps count minus one, the last point index: a count of 12
                    ' gives 11. That value later bounds the display loop below and the send loop
                    ' in envoi_dist_Click.
                    num_chang1_tab(k) = udata - 1


                    k = k + 1


                Loop Until (k = 61)
                'lecture data pour latitude et longitude 
                ' After the counts come all coordinate points, stage by stage in order 1 to 60, 8
                ' bytes per point: 4 for latitude, then 4 for longitude. The distance pass below
                ' must run only after this one, because the device sends in that order.
                For j = 1 To 60
                    ProgressBar2.Maximum = 100


                    ' i runs from 0 to count-1, so a stage with a count of 0 reads nothing.
                    For i = 0 To data(j) - 1

                        ProgressBar1.Value = j
                        Label10.Text = CStr(j)
                        k = 0
                        Do

                            udata = SerialPort1.ReadByte
                            donnee_recue2(k) = udata
                            k = k + 1
                        Loop Until (k = 8)



                        Label22.Text = Convert.ToString(donnee_recue2(0))

                        Label23.Text = Convert.ToString(donnee_recue2(1))

                        Label24.Text = Convert.ToString(donnee_recue2(2))

                        Label25.Text = Convert.ToString(donnee_recue2(3))


                        ''''''''''''''''''''''''''''
                        donnee_recue(0) = donnee_recue2(0)
                        donnee_recue(1) = donnee_recue2(1)
                        donnee_recue(2) = donnee_recue2(2)
                        donnee_recue(3) = donnee_recue2(3)

                        ' Each 4-byte group goes through MicrochipToIeeeByte before
                        ' BitConverter.ToSingle reads it as a standard single. donnee_recue is
                        ' reused for both halves, so latitude must be converted before the
                        ' longitude bytes overwrite it.
                        latitude_tab(j, i) = BitConverter.ToSingle(IEEE_Microchip.MicrochipToIeeeByte(donnee_recue), 0)
                        donnee_recue(0) = donnee_recue2(4)
                        donnee_recue(1) = donnee_recue2(5)
                        donnee_recue(2) = donnee_recue2(6)
                        donnee_recue(3) = donnee_recue2(7)

                        longitude_tab(j, i) = BitConverter.ToSingle(IEEE_Microchip.MicrochipToIeeeByte(donnee_recue), 0)
                        '''''''''''''''''''''''''''''

                    Next

                Next

                ' This pass reads one 4-byte distance per point using the same counts, so
                ' distances must arrive in the same stage and point order as the coordinates.
                For j = 1 To 60
                    ProgressBar2.Maximum = 99


                    For i = 0 To data(j) - 1

                        ProgressBar1.Value = j
                        ' Value must stay between 0 and Maximum (99), so a stage counting more
                        ' than 100 points raises an exception here, which goes to the Catch.
                        ProgressBar2.Value = i
                        Label10.Text = CStr(j)
                        k = 0
                        Do

                            udata = SerialPort1.ReadByte
                            donnee_recue(k) = udata
                            k = k + 1
                        Loop Until (k = 4)



                        Label22.Text = Convert.ToString(donnee_recue(0))

                        Label23.Text = Convert.ToString(donnee_recue(1))

                        Label24.Text = Convert.ToString(donnee_recue(2))

                        Label25.Text = Convert.ToString(donnee_recue(3))

                        distance_gps_tab(j, i) = BitConverter.ToSingle(IEEE_Microchip.MicrochipToIeeeByte(donnee_recue), 0)


                    Next

                Next


            End If
        Catch ex As Exception

            ' A wrong reply, a timeout or a read error ends here, and the code after the Try still
            ' runs.
            MessageBox.Show("echec. choisissez le port adapté à l'adaptateur usb et connectez le REGULMASTER II au PC")
            SerialPort1.Close()
            Button1.Visible = False


        End Try


        ' These steps run whether or not the receive succeeded, so after a failure they show
        ' whatever the tables already hold for the stage chosen in numeroZR.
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
        ' The value -1 means nothing is listed yet; the loops below raise these to the last index
        ' added.
        num_chang = -1
        num_chang1 = -1
        modif = 0


        dernier_point = num_chang1_tab(numeroZR.Value)

        i = 0
        Do
            ' Averages and distances are listed until the first zero distance or 70 entries; for
            ' example, moyenne 1250 and distance 2500 show as 12.5 and 2.5. If the first distance
            ' is zero, nothing is added and num_chang stays -1.
            If (distance_tab(numeroZR.Value, i) = 0) Then
                Exit Do
            End If
            liste_moy.Items.Add(Convert.ToString((moyenne_tab(numeroZR.Value, i) / 100)))

            liste_dist.Items.Add(Convert.ToString((distance_tab(numeroZR.Value, i) / 1000)))
            num_chang = i
            Label8.Text = CStr(num_chang)

            i = i + 1

        Loop Until (i = 70)


        ' dernier_point is the last index, so this shows count points.
        For i = 0 To dernier_point

            latitudedec.Text = Convert.ToString(latitude_tab(numeroZR.Value, i))
            longitudedec.Text = Convert.ToString(longitude_tab(numeroZR.Value, i))
            ' Dividing the string converts it implicitly to a number. fichier_dist_seul_Click
            ' multiplies by 1000 on load, the reverse of this step.
            distgps.Text = (Convert.ToString(distance_gps_tab(numeroZR.Value, i))) / 1000

            ' The text boxes double as working values, each step converting the previous text
            ' implicitly. For 45.7625: degrees 45, decimal minutes about 45.75, minutes 45,
            ' seconds about 45. Math.Floor rounds down, so -1.5 gives degrees -2 and decimal
            ' minutes 30.
            latitudedeg.Text = Math.Floor(Convert.ToDecimal(latitudedec.Text))
            longitudedeg.Text = Math.Floor(Convert.ToDecimal(longitudedec.Text))
            latitudeminutedec.Text = (latitudedec.Text - latitudedeg.Text) * 60
            longitudeminutedec.Text = (longitudedec.Text - longitudedeg.Text) * 60

            latitudeminute.Text = Math.Floor(Convert.ToDecimal(latitudeminutedec.Text))


            longitudeminute.Text = Math.Floor(Convert.ToDecimal(longitudeminutedec.Text))

            latitudeseconde.Text = (latitudeminutedec.Text - latitudeminute.Text) * 60
            longitudeseconde.Text = (longitudeminutedec.Text - longitudeminute.Text) * 60

            latitudelist1.Items.Add(latitudedec.Text)
            longitudelist1.Items.Add(longitudedec.Text)
            ' Every list gets one entry per point, so their indexes stay aligned: list 1 decimal
            ' degrees, list 2 degrees, minutes and seconds, list 3 degrees and decimal minutes.
            latitudelist2.Items.Add(latitudedeg.Text & "' " _
            & latitudeminute.Text & "' " _
            & latitudeseconde.Text & "'")
            longitudelist2.Items.Add(longitudedeg.Text & "' " _
            & longitudeminute.Text & "' " _
            & longitudeseconde.Text & "'")
            latitudelist3.Items.Add(latitudedeg.Text & "' " _
            & latitudeminutedec.Text)
            longitudelist3.Items.Add(longitudedeg.Text & "' " _
            & longitudeminutedec.Text)
            distancelist.Items.Add(distgps.Text)


            num_chang1 = i
            ' The label shows the count of points listed, one more than the last index.
            Label13.Text = CStr(i + 1)


        Next


        ' The success message and Close run on every path, even after the Catch has already closed
        ' the port.
        GroupBox3.Visible = False
        MessageBox.Show("Transmission effectuée")
        SerialPort1.Close()
        envoi.Visible = False
        GroupBox4.Visible = True

    End Sub

    ''' <summary>
    ''' Zeroes the device. After the "envdonn" reply it sends a zero distance for every slot, 60
    ''' stages of 100 points, then a zero latitude and longitude for every slot, clearing the local
    ''' tables as it goes.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles Button4.Click
        Dim k As Byte
        Dim udata As Byte


        GroupBox3.Visible = True
        Label19.Visible = True
        Label19.Text = "MISE A 0"
        SerialPort1.Open()


        Try
            SerialPort1.Write("env")
            time = 0

            str_connexion = ""
            SerialPort1.ReadTimeout = 50000

            str_connexion = SerialPort1.ReadTo("ok")


            If (str_connexion = "envdonn") Then
                System.Threading.Thread.Sleep(1000)
                Do

                    For j = 1 To 60

                        For i = 0 To 99

                            ProgressBar1.Value = j
                            Label10.Text = CStr(j)


                            distance_gps_tab(j, i) = 0

                            ' Each zero is encoded and written as 4 bytes, and the handler waits
                            ' for a 4-byte reply before the next point. In this pass the reply is
                            ' only read.
                            donnee_transmise = IEEE_Microchip.IeeeToMicrochipByte(distance_gps_tab(j, i))
                            SerialPort1.Write(donnee_transmise, 0, 4)
                            k = 0

                            Do

                                udata = SerialPort1.ReadByte
                                donnee_recue(k) = udata
                                k = k + 1
                            Loop Until (k = 4)

                        Next


                        ' "suiv" ends each stage's 100 slots.
                        SerialPort1.Write("suiv")
                        System.Threading.Thread.Sleep(50)
                    Next

                    ' "cord" starts the coordinate pass, which runs over the same stages and slots
                    ' in the same order.
                    SerialPort1.Write("cord")
                    System.Threading.Thread.Sleep(500)

                    For j = 1 To 60

                        For i = 0 To 99
                            ProgressBar1.Value = j
                            Label10.Text = CStr(j)
                            System.Threading.Thread.Sleep(10)

                            latitude_tab(j, i) = 0
                            donnee_transmise = IEEE_Microchip.IeeeToMicrochipByte(latitude_tab(j, i))

                            SerialPort1.Write(donnee_transmise, 0, 4)

                            longitude_tab(j, i) = 0
                            donnee_transmise2 = IEEE_Microchip.IeeeToMicrochipByte(longitude_tab(j, i))

                            SerialPort1.Write(donnee_transmise2, 0, 4)

                            k = 0
                            Do

                                udata = SerialPort1.ReadByte
                                donnee_recue2(k) = udata
                                k = k + 1
                            Loop Until (k = 8)

                            ''''''''''''''''''''''' message d'erreur transmission'''''''''''''''''''''''''''


                            For k = 0 To 7
                                ' Echo bytes 0 to 3 are compared with the latitude encoding and
                                ' bytes 4 to 7 with longitude, shifted by 4; for example, k = 5
                                ' compares donnee_recue2(5) with donnee_transmise2(1). A mismatch
                                ' jumps out with the port still open.
                                If k < 4 Then
                                    If Not (donnee_transmise(k) = donnee_recue2(k)) Then
                                        MessageBox.Show("echec1.")

                                        GoTo finiafond
                                    End If
                                Else
                                    If Not (donnee_transmise2(k - 4) = donnee_recue2(k)) Then
                                        MessageBox.Show("echec.")

                                        GoTo finiafond
                                    End If

                                End If

                            Next

                        Next

                        System.Threading.Thread.Sleep(100)
                        ' In this pass each stage ends with "suiv1234", not the plain "suiv" of
                        ' the distance pass.
                        SerialPort1.Write("suiv1234")
                        System.Threading.Thread.Sleep(50)

                    Next
                    ' The Do loop runs once; Exit Do leaves it after both passes.
                    Exit Do


                Loop
            End If
        Catch ex As Exception
            MessageBox.Show("echec. choisissez le port adapté à l'adaptateur usb et connectez le REGULMASTER II au PC")
            SerialPort1.Close()
            Button1.Visible = False


        End Try

' Execution reaches this point after a mismatch and also after the Catch. After a failure the port
' is already closed, so no "fini1234" is sent.
finiafond:


        ' After a normal finish or a mismatch the port is still open, so "fini1234" closes the
        ' exchange.
        If SerialPort1.IsOpen Then
            SerialPort1.Write("fini1234")
        End If

        GroupBox3.Visible = False


        ' This message appears on every path, including after a mismatch.
        MessageBox.Show("Transmission effectuée")
        SerialPort1.Close()
        envoi.Visible = False
        GroupBox4.Visible = True


    End Sub

    ''' <summary>
    ''' Loads one distance per line into the stage chosen in numeroZR, with zero coordinates for
    ''' every point.
    ''' </summary>
    Private Sub fichier_dist_seul_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles fichier_dist_seul.Click
        Dim fichier As System.IO.StreamReader
        Dim ligne As String
        Dim k As Integer
        k = 0
        If (OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK) Then

            Try
                fichier = New System.IO.StreamReader(OpenFileDialog1.FileName)


                distancelist.Items.Clear()
                latitudelist1.Items.Clear()
                longitudelist1.Items.Clear()
                latitudelist2.Items.Clear()
                longitudelist2.Items.Clear()
                latitudelist3.Items.Clear()
                longitudelist3.Items.Clear()

                Do
                    ligne = fichier.ReadLine
                    If Not (ligne Is Nothing) Then


                        ' Dots become commas for Convert.ToSingle below; under a comma-decimal
                        ' culture, "1.5" becomes "1,5" and is stored as 1500.
                        ligne = Replace(ligne, ".", ",")
                        distancelist.Items.Add(ligne)
                        latitudelist1.Items.Add("0")
                        longitudelist1.Items.Add("0")

                        distgps.Text = ligne
                        latitudedec.Text = "0"
                        longitudedec.Text = "0"
                        latitudedeg.Text = "0"
                        longitudedeg.Text = "0"
                        latitudeminutedec.Text = "0"
                        longitudeminutedec.Text = "0"
                        latitudeminute.Text = "0"
                        longitudeminute.Text = "0"
                        latitudeseconde.Text = "0"
                        longitudeseconde.Text = "0"
                        latitudelist2.Items.Add("0")
                        longitudelist2.Items.Add("0")
                        latitudelist3.Items.Add("0")
                        longitudelist3.Items.Add("0")

                        latitude_tab(numeroZR.Value, k) = 0
                        longitude_tab(numeroZR.Value, k) = 0
                        ' This is the inverse of the display's division by 1000.
                        distance_gps_tab(numeroZR.Value, k) = 1000 * Convert.ToSingle(distgps.Text)
                        k = k + 1
                    End If
                Loop Until (ligne Is Nothing)

                ' Both checks can fire, so a file of more than 300 lines shows both warnings;
                ' neither stops the load.
                If k > 99 Then
                    MessageBox.Show("Attention vous avez plus de 100 points, envoi distances uniquement!")
                End If
                If k > 299 Then
                    MessageBox.Show("Attention vous avez plus de 300 points, reduisez leur nombre!")
                End If
                fichier.Close()
            Catch ex As Exception
                MessageBox.Show("echec.")
                MessageBox.Show(ex.Message)

            End Try

            ' This also runs after the Catch, so the stage's last index matches whatever the list
            ' received. An empty file gives -1 and a count label of 0.
            num_chang1 = distancelist.Items.Count - 1
            num_chang1max = num_chang1
            num_chang1_tab(numeroZR.Value) = num_chang1max
            Label13.Text = CStr(num_chang1 + 1)

        End If
    End Sub

    ''' <summary>
    ''' Sends distances for stages 1 to 20 only, each up to its last index in num_chang1_tab, and
    ''' checks every 4-byte echo.
    ''' </summary>
    Private Sub envoi_dist_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles envoi_dist.Click



        Dim udata As Byte
        Dim ptab As Byte
        Dim tab() As Byte

        GroupBox3.Visible = True
        Label19.Visible = True
        Label19.Text = "ENVOI VERS REGULMASTER"

        ProgressBar2.Maximum = 20
        SerialPort1.Open()

        Try
            SerialPort1.Write("dis")
            time = 0

            str_connexion = ""
            SerialPort1.ReadTimeout = 50000

            str_connexion = SerialPort1.ReadTo("ok")


            If (str_connexion = "envdist") Then
                System.Threading.Thread.Sleep(1500)


                Do


                    For j = 1 To 20


                        ' Math.Max keeps Maximum at 0 for a stage whose last index is -1; such a
                        ' stage sends no points but still ends with "suiv".
                        ProgressBar2.Maximum = Math.Max(num_chang1_tab(j), 0)
                        For i = 0 To num_chang1_tab(j)

                            ProgressBar1.Value = j
                            ProgressBar2.Value = i
                            Label10.Text = CStr(j)
                            Label11.Text = CStr(i + 1)


                            ' Rounds half up and stores the result back in the table, so the
                            ' rounded value is what is sent: 1234.5 becomes 1235 and 1234.4
                            ' becomes 1234.
                            distance_gps_tab(j, i) = Math.Floor(distance_gps_tab(j, i) + 0.5)

                            donnee_transmise = IEEE_Microchip.IeeeToMicrochipByte(distance_gps_tab(j, i))


                            SerialPort1.Write(donnee_transmise, 0, 4)
                            ptab = 0
                            Do

                                udata = SerialPort1.ReadByte
                                donnee_recue(ptab) = udata
                                ptab = ptab + 1
                            Loop Until (ptab = 4)

                            ' The labels show the bytes of the standard single, not the encoded
                            ' bytes that were sent.
                            tab = BitConverter.GetBytes(distance_gps_tab(j, i))

                            Label22.Text = Convert.ToString(tab(0))

                            Label23.Text = Convert.ToString(tab(1))

                            Label24.Text = Convert.ToString(tab(2))

                            Label25.Text = Convert.ToString(tab(3))

                            ' All four echoed bytes must equal the encoded bytes. And evaluates
                            ' every comparison, and any difference stops the send with the port
                            ' open.
                            If Not ((donnee_recue(0) = donnee_transmise(0)) And (donnee_recue(1) = donnee_transmise(1)) And (donnee_recue(2) = donnee_transmise(2)) And (donnee_recue(3) = donnee_transmise(3))) Then
                                MessageBox.Show("echec.")

                                GoTo finiafond


                            End If


                        Next

                        SerialPort1.Write("suiv")

                        System.Threading.Thread.Sleep(50)

                    Next
                    Exit Do
                Loop
            End If
        Catch ex As Exception

            MessageBox.Show("echec. choisissez le port adapté à l'adaptateur usb et connectez le REGULMASTER II au PC")
            SerialPort1.Close()
            Button1.Visible = False


        End Try

finiafond:

        ' Waits one second before the closing word.
        System.Threading.Thread.Sleep(1000)
        ' After a failure the port is closed here, so "fini" goes out only after a finished or
        ' stopped send.
        If SerialPort1.IsOpen Then
            SerialPort1.Write("fini")
        End If





        GroupBox3.Visible = False
        MessageBox.Show("Transmission effectuée")
        SerialPort1.Close()
        envoi.Visible = False
        GroupBox4.Visible = True

    End Sub


    Private Sub com_SelectedIndexChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles com.SelectedIndexChanged


        ' Choosing a port from com reveals the connect control.
        connect.Visible = True

    End Sub

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only for an explicit Dispose call, and only then are the components
        ' released. MyBase.Dispose sits in Finally, so the base form is released even if that step
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
