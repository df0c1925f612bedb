' Stand-in for GMap.NET, the map control library, with only what Form2 uses. No map server can be
' reached here, so the control loads no tiles: it paints its EmptyTileColor.
Namespace Global.GMap.NET
    Public Enum MouseWheelZoomType
        MousePositionAndCenter
    End Enum
End Namespace

Namespace Global.GMap.NET.MapProviders
    Public Class GMapProvider
        Public ReadOnly Property Name As String

        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class GMapProviders
        Public Shared ReadOnly GoogleMap As New GMapProvider("GoogleMap")
    End Class
End Namespace

Namespace Global.GMap.NET.WindowsForms
    Public Enum HelperLineOptions
        DontShow
    End Enum

    Public Enum ScaleModes
        [Integer]
    End Enum

    Public Class GMapControl
        Inherits Control

        Private zoomLevel As Double

        ''' <summary>
        ''' These properties only hold the value given. In GMap.NET, Bearing rotates the drawn map
        ''' and MapProvider chooses where tiles come from, and neither happens here.
        ''' </summary>
        Public Property Bearing As Single
        Public Property CanDragMap As Boolean
        Public Property DragButton As MouseButtons
        Public Property EmptyTileColor As Color = Color.Navy
        Public Property GrayScaleMode As Boolean
        Public Property HelperLineOption As HelperLineOptions
        Public Property LevelsKeepInMemory As Integer
        Public Property MapProvider As MapProviders.GMapProvider
        Public Property MarkersEnabled As Boolean
        Public Property MaxZoom As Integer
        Public Property MinZoom As Integer
        Public Property MouseWheelZoomEnabled As Boolean
        Public Property MouseWheelZoomType As MouseWheelZoomType
        Public Property NegativeMode As Boolean
        Public Property PolygonsEnabled As Boolean
        Public Property RetryLoadTile As Integer
        Public Property RoutesEnabled As Boolean
        Public Property ScaleMode As ScaleModes
        Public Property SelectedAreaFillColor As Color
        Public Property ShowCenter As Boolean
        Public Property ShowTileGridLines As Boolean

        ''' <summary>
        ''' Kept within MinZoom..MaxZoom, as the real control keeps it.
        ''' </summary>
        Public Property Zoom As Double
            Get
                Return zoomLevel
            End Get
            Set(value As Double)
                zoomLevel = Math.Min(Math.Max(value, MinZoom), MaxZoom)
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            e.Graphics.Clear(EmptyTileColor)
            MyBase.OnPaint(e)
        End Sub
    End Class
End Namespace
