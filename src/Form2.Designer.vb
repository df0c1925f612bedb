<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.carte = New GMap.NET.WindowsForms.GMapControl()
        Me.SuspendLayout()
        '
        'carte
        '
        Me.carte.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.carte.Bearing = 0!
        Me.carte.CanDragMap = True
        Me.carte.EmptyTileColor = System.Drawing.Color.Navy
        Me.carte.GrayScaleMode = False
        Me.carte.HelperLineOption = GMap.NET.WindowsForms.HelperLineOptions.DontShow
        Me.carte.LevelsKeepInMemory = 5
        Me.carte.Location = New System.Drawing.Point(-1, -2)
        Me.carte.MarkersEnabled = True
        Me.carte.MaxZoom = 2
        Me.carte.MinZoom = 2
        Me.carte.MouseWheelZoomEnabled = True
        Me.carte.MouseWheelZoomType = GMap.NET.MouseWheelZoomType.MousePositionAndCenter
        Me.carte.Name = "carte"
        Me.carte.NegativeMode = False
        Me.carte.PolygonsEnabled = True
        Me.carte.RetryLoadTile = 0
        Me.carte.RoutesEnabled = True
        Me.carte.ScaleMode = GMap.NET.WindowsForms.ScaleModes.Integer
        Me.carte.SelectedAreaFillColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.carte.ShowTileGridLines = False
        Me.carte.Size = New System.Drawing.Size(789, 454)
        Me.carte.TabIndex = 0
        Me.carte.Zoom = 0R
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.carte)
        Me.Name = "Form2"
        Me.Text = "Form2"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents carte As GMap.NET.WindowsForms.GMapControl
End Class
