' Stand-in for the REGULMASTER II controller: a console program that answers on the serial line
' given as its argument what form1's transfers expect, and keeps in memory, per stage 1 to 60,
' the distance frames (4 bytes) and coordinate frames (8 bytes) it receives.
Module Controleur
    Dim port As SerialPort
    Dim distances(60) As List(Of Byte())
    Dim coordonnees(60) As List(Of Byte())
    ReadOnly commandes As String() = {"aok", "env", "dis", "rcp"}

    Sub Main(args As String())
        For j = 0 To 60
            distances(j) = New List(Of Byte())
            coordonnees(j) = New List(Of Byte())
        Next
        port = New SerialPort(args(0))
        port.Open()
        Dim mot = ""
        Do
            mot &= Chr(port.ReadByte())
            Select Case mot
                Case "aok"
                    port.Write("connexionok")
                Case "env"
                    port.Write("envdonnok")
                    If Recevoir(4, distances, "suiv", "cord", "fini") = "cord" Then
                        Recevoir(8, coordonnees, "suiv1234", "fini1234")
                    End If
                Case "dis"
                    port.Write("envdistok")
                    Recevoir(4, distances, "suiv", "fini")
                Case "rcp"
                    port.Write("rcpcordok")
                    Rendre()
                Case Else
                    ' Bytes that start no command are skipped.
                    Do Until mot = "" OrElse commandes.Any(Function(c) c.StartsWith(mot))
                        mot = mot.Substring(1)
                    Loop
                    Continue Do
            End Select
            mot = ""
        Loop
    End Sub

    ''' <summary>
    ''' Reads frames of the given size for stages 1 onward, echoing and keeping each one, until one
    ''' of the end words comes; the word that moves to the next stage is as long as a frame. What
    ''' arrives for a stage replaces what it held.
    ''' </summary>
    Function Recevoir(taille As Integer, table As List(Of Byte())(), suivant As String, ParamArray fins As String()) As String
        Dim etape = 1
        Dim recues = 0
        Do
            Dim trame(taille - 1) As Byte
            For k = 0 To taille - 1
                trame(k) = port.ReadByte()
            Next
            Dim mot = Encoding.ASCII.GetString(trame)
            If fins.Contains(mot) Then Return mot
            If recues = 0 AndAlso etape <= 60 Then table(etape).Clear()
            If mot = suivant Then
                etape += 1
                recues = 0
            Else
                table(etape).Add(trame)
                recues += 1
                port.Write(trame, 0, taille)
            End If
        Loop
    End Function

    ''' <summary>
    ''' Sends back what it holds in the order lire_Click reads: 60 counts, then every stage's
    ''' coordinates, then every stage's distances. A stage's count is its number of distances, and
    ''' coordinates it lacks go out as zero bytes.
    ''' </summary>
    Sub Rendre()
        For j = 1 To 60
            port.Write({CByte(distances(j).Count)}, 0, 1)
        Next
        For j = 1 To 60
            For i = 0 To distances(j).Count - 1
                port.Write(If(i < coordonnees(j).Count, coordonnees(j)(i), New Byte(7) {}), 0, 8)
            Next
        Next
        For j = 1 To 60
            For Each trame In distances(j)
                port.Write(trame, 0, 4)
            Next
        Next
    End Sub
End Module
