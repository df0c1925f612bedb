' Sets up the GMap.NET control carte when the form loads, with Google tiles, left-button panning,
' wheel zoom and zoom bounds.
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms

Public Class Form2

    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        carte.ShowCenter = False
        carte.MapProvider = GMapProviders.GoogleMap
        carte.DragButton = MouseButtons.Left
        carte.MouseWheelZoomEnabled = True


        ' The starting zoom of 14 set below lies within these 5 to 100 bounds.
        carte.MinZoom = 5
        carte.MaxZoom = 100

        carte.Zoom = 14



    End Sub
End Class
