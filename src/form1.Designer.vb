Partial Public Class form1
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.numeroZR = New System.Windows.Forms.NumericUpDown()
        Me.label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.moyenne_text = New System.Windows.Forms.TextBox()
        Me.distance_text = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.liste_moy = New System.Windows.Forms.ListBox()
        Me.liste_dist = New System.Windows.Forms.ListBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.distancelist = New System.Windows.Forms.ListBox()
        Me.latitudelist1 = New System.Windows.Forms.ListBox()
        Me.longitudelist1 = New System.Windows.Forms.ListBox()
        Me.latitudelist2 = New System.Windows.Forms.ListBox()
        Me.longitudelist2 = New System.Windows.Forms.ListBox()
        Me.latitudelist3 = New System.Windows.Forms.ListBox()
        Me.longitudelist3 = New System.Windows.Forms.ListBox()
        Me.distgps = New System.Windows.Forms.TextBox()
        Me.latitudedec = New System.Windows.Forms.TextBox()
        Me.longitudedec = New System.Windows.Forms.TextBox()
        Me.latitudedeg = New System.Windows.Forms.TextBox()
        Me.latitudeminute = New System.Windows.Forms.TextBox()
        Me.latitudeseconde = New System.Windows.Forms.TextBox()
        Me.longitudedeg = New System.Windows.Forms.TextBox()
        Me.longitudeminute = New System.Windows.Forms.TextBox()
        Me.longitudeseconde = New System.Windows.Forms.TextBox()
        Me.latitudeminutedec = New System.Windows.Forms.TextBox()
        Me.longitudeminutedec = New System.Windows.Forms.TextBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.choix_fichier_distances = New System.Windows.Forms.Button()
        Me.choix_fichier = New System.Windows.Forms.Button()
        Me.ouvrir_combine = New System.Windows.Forms.Button()
        Me.fichier_dist_seul = New System.Windows.Forms.Button()
        Me.enregistrer = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.com = New System.Windows.Forms.ComboBox()
        Me.connect = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.envoi = New System.Windows.Forms.Button()
        Me.lire = New System.Windows.Forms.Button()
        Me.envoi_dist = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        CType(Me.numeroZR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Numéro de ZR :"
        '
        'numeroZR
        '
        Me.numeroZR.Location = New System.Drawing.Point(100, 12)
        Me.numeroZR.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.numeroZR.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numeroZR.Name = "numeroZR"
        Me.numeroZR.Size = New System.Drawing.Size(60, 20)
        Me.numeroZR.TabIndex = 1
        Me.numeroZR.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(12, 42)
        Me.label2.Name = "label2"
        Me.label2.TabIndex = 2
        Me.label2.Text = "Moyenne (km/h)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(113, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Distance (km)"
        '
        'moyenne_text
        '
        Me.moyenne_text.Location = New System.Drawing.Point(12, 58)
        Me.moyenne_text.Name = "moyenne_text"
        Me.moyenne_text.Size = New System.Drawing.Size(95, 20)
        Me.moyenne_text.TabIndex = 4
        '
        'distance_text
        '
        Me.distance_text.Location = New System.Drawing.Point(113, 58)
        Me.distance_text.Name = "distance_text"
        Me.distance_text.Size = New System.Drawing.Size(95, 20)
        Me.distance_text.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Moyennes"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(113, 86)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Distances"
        '
        'liste_moy
        '
        Me.liste_moy.FormattingEnabled = True
        Me.liste_moy.Location = New System.Drawing.Point(12, 102)
        Me.liste_moy.Name = "liste_moy"
        Me.liste_moy.Size = New System.Drawing.Size(95, 290)
        Me.liste_moy.TabIndex = 8
        '
        'liste_dist
        '
        Me.liste_dist.FormattingEnabled = True
        Me.liste_dist.Location = New System.Drawing.Point(113, 102)
        Me.liste_dist.Name = "liste_dist"
        Me.liste_dist.Size = New System.Drawing.Size(95, 290)
        Me.liste_dist.TabIndex = 9
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 398)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(196, 25)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "Effacer la ligne sélectionnée"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 434)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Ligne :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(110, 434)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 456)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Moyenne x 100 :"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(110, 456)
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 14
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(220, 14)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "Point n° :"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(280, 14)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 16
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(340, 10)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(160, 23)
        Me.Button3.TabIndex = 17
        Me.Button3.Text = "Effacer le point sélectionné"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(946, 10)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 23)
        Me.Button2.TabIndex = 18
        Me.Button2.Text = "Carte"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(220, 42)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "Distance (km)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(296, 42)
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 20
        Me.Label14.Text = "Degrés décimaux (lat., long.)"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(468, 42)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "Degrés, minutes, secondes (lat., long.)"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(750, 42)
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 22
        Me.Label16.Text = "Degrés, minutes décimales (lat., long.)"
        '
        'distancelist
        '
        Me.distancelist.FormattingEnabled = True
        Me.distancelist.Location = New System.Drawing.Point(220, 58)
        Me.distancelist.Name = "distancelist"
        Me.distancelist.Size = New System.Drawing.Size(70, 329)
        Me.distancelist.TabIndex = 23
        '
        'latitudelist1
        '
        Me.latitudelist1.FormattingEnabled = True
        Me.latitudelist1.Location = New System.Drawing.Point(296, 58)
        Me.latitudelist1.Name = "latitudelist1"
        Me.latitudelist1.Size = New System.Drawing.Size(80, 329)
        Me.latitudelist1.TabIndex = 24
        '
        'longitudelist1
        '
        Me.longitudelist1.FormattingEnabled = True
        Me.longitudelist1.Location = New System.Drawing.Point(382, 58)
        Me.longitudelist1.Name = "longitudelist1"
        Me.longitudelist1.Size = New System.Drawing.Size(80, 329)
        Me.longitudelist1.TabIndex = 25
        '
        'latitudelist2
        '
        Me.latitudelist2.FormattingEnabled = True
        Me.latitudelist2.Location = New System.Drawing.Point(468, 58)
        Me.latitudelist2.Name = "latitudelist2"
        Me.latitudelist2.Size = New System.Drawing.Size(135, 329)
        Me.latitudelist2.TabIndex = 26
        '
        'longitudelist2
        '
        Me.longitudelist2.FormattingEnabled = True
        Me.longitudelist2.Location = New System.Drawing.Point(609, 58)
        Me.longitudelist2.Name = "longitudelist2"
        Me.longitudelist2.Size = New System.Drawing.Size(135, 329)
        Me.longitudelist2.TabIndex = 27
        '
        'latitudelist3
        '
        Me.latitudelist3.FormattingEnabled = True
        Me.latitudelist3.Location = New System.Drawing.Point(750, 58)
        Me.latitudelist3.Name = "latitudelist3"
        Me.latitudelist3.Size = New System.Drawing.Size(135, 329)
        Me.latitudelist3.TabIndex = 28
        '
        'longitudelist3
        '
        Me.longitudelist3.FormattingEnabled = True
        Me.longitudelist3.Location = New System.Drawing.Point(891, 58)
        Me.longitudelist3.Name = "longitudelist3"
        Me.longitudelist3.Size = New System.Drawing.Size(135, 329)
        Me.longitudelist3.TabIndex = 29
        '
        'distgps
        '
        Me.distgps.Location = New System.Drawing.Point(220, 400)
        Me.distgps.Name = "distgps"
        Me.distgps.Size = New System.Drawing.Size(70, 20)
        Me.distgps.TabIndex = 30
        '
        'latitudedec
        '
        Me.latitudedec.Location = New System.Drawing.Point(296, 400)
        Me.latitudedec.Name = "latitudedec"
        Me.latitudedec.Size = New System.Drawing.Size(80, 20)
        Me.latitudedec.TabIndex = 31
        '
        'longitudedec
        '
        Me.longitudedec.Location = New System.Drawing.Point(382, 400)
        Me.longitudedec.Name = "longitudedec"
        Me.longitudedec.Size = New System.Drawing.Size(80, 20)
        Me.longitudedec.TabIndex = 32
        '
        'latitudedeg
        '
        Me.latitudedeg.Location = New System.Drawing.Point(468, 400)
        Me.latitudedeg.Name = "latitudedeg"
        Me.latitudedeg.Size = New System.Drawing.Size(36, 20)
        Me.latitudedeg.TabIndex = 33
        '
        'latitudeminute
        '
        Me.latitudeminute.Location = New System.Drawing.Point(506, 400)
        Me.latitudeminute.Name = "latitudeminute"
        Me.latitudeminute.Size = New System.Drawing.Size(36, 20)
        Me.latitudeminute.TabIndex = 34
        '
        'latitudeseconde
        '
        Me.latitudeseconde.Location = New System.Drawing.Point(544, 400)
        Me.latitudeseconde.Name = "latitudeseconde"
        Me.latitudeseconde.Size = New System.Drawing.Size(59, 20)
        Me.latitudeseconde.TabIndex = 35
        '
        'longitudedeg
        '
        Me.longitudedeg.Location = New System.Drawing.Point(609, 400)
        Me.longitudedeg.Name = "longitudedeg"
        Me.longitudedeg.Size = New System.Drawing.Size(36, 20)
        Me.longitudedeg.TabIndex = 36
        '
        'longitudeminute
        '
        Me.longitudeminute.Location = New System.Drawing.Point(647, 400)
        Me.longitudeminute.Name = "longitudeminute"
        Me.longitudeminute.Size = New System.Drawing.Size(36, 20)
        Me.longitudeminute.TabIndex = 37
        '
        'longitudeseconde
        '
        Me.longitudeseconde.Location = New System.Drawing.Point(685, 400)
        Me.longitudeseconde.Name = "longitudeseconde"
        Me.longitudeseconde.Size = New System.Drawing.Size(59, 20)
        Me.longitudeseconde.TabIndex = 38
        '
        'latitudeminutedec
        '
        Me.latitudeminutedec.Location = New System.Drawing.Point(750, 400)
        Me.latitudeminutedec.Name = "latitudeminutedec"
        Me.latitudeminutedec.Size = New System.Drawing.Size(135, 20)
        Me.latitudeminutedec.TabIndex = 39
        '
        'longitudeminutedec
        '
        Me.longitudeminutedec.Location = New System.Drawing.Point(891, 400)
        Me.longitudeminutedec.Name = "longitudeminutedec"
        Me.longitudeminutedec.Size = New System.Drawing.Size(135, 20)
        Me.longitudeminutedec.TabIndex = 40
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(10, 20)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Degrés décimaux"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(10, 43)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "Degrés, minutes, secondes"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(10, 66)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "Degrés, minutes décimales"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(10, 90)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(170, 20)
        Me.TextBox1.TabIndex = 3
        '
        'choix_fichier_distances
        '
        Me.choix_fichier_distances.Location = New System.Drawing.Point(10, 20)
        Me.choix_fichier_distances.Name = "choix_fichier_distances"
        Me.choix_fichier_distances.Size = New System.Drawing.Size(240, 25)
        Me.choix_fichier_distances.TabIndex = 0
        Me.choix_fichier_distances.Text = "Ouvrir un fichier de distances"
        Me.choix_fichier_distances.UseVisualStyleBackColor = True
        '
        'choix_fichier
        '
        Me.choix_fichier.Location = New System.Drawing.Point(10, 48)
        Me.choix_fichier.Name = "choix_fichier"
        Me.choix_fichier.Size = New System.Drawing.Size(240, 25)
        Me.choix_fichier.TabIndex = 1
        Me.choix_fichier.Text = "Ouvrir un fichier de coordonnées (long., lat.)"
        Me.choix_fichier.UseVisualStyleBackColor = True
        '
        'ouvrir_combine
        '
        Me.ouvrir_combine.Location = New System.Drawing.Point(10, 76)
        Me.ouvrir_combine.Name = "ouvrir_combine"
        Me.ouvrir_combine.Size = New System.Drawing.Size(240, 25)
        Me.ouvrir_combine.TabIndex = 2
        Me.ouvrir_combine.Text = "Ouvrir un fichier combiné (long., lat., dist.)"
        Me.ouvrir_combine.UseVisualStyleBackColor = True
        '
        'fichier_dist_seul
        '
        Me.fichier_dist_seul.Location = New System.Drawing.Point(10, 104)
        Me.fichier_dist_seul.Name = "fichier_dist_seul"
        Me.fichier_dist_seul.Size = New System.Drawing.Size(240, 25)
        Me.fichier_dist_seul.TabIndex = 3
        Me.fichier_dist_seul.Text = "Ouvrir des distances seules (coordonnées à 0)"
        Me.fichier_dist_seul.UseVisualStyleBackColor = True
        '
        'enregistrer
        '
        Me.enregistrer.Location = New System.Drawing.Point(10, 132)
        Me.enregistrer.Name = "enregistrer"
        Me.enregistrer.Size = New System.Drawing.Size(240, 25)
        Me.enregistrer.TabIndex = 4
        Me.enregistrer.Text = "Enregistrer le fichier combiné"
        Me.enregistrer.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Port série :"
        '
        'com
        '
        Me.com.FormattingEnabled = True
        Me.com.Location = New System.Drawing.Point(80, 20)
        Me.com.Name = "com"
        Me.com.Size = New System.Drawing.Size(180, 21)
        Me.com.TabIndex = 1
        '
        'connect
        '
        Me.connect.Location = New System.Drawing.Point(10, 50)
        Me.connect.Name = "connect"
        Me.connect.Size = New System.Drawing.Size(120, 25)
        Me.connect.TabIndex = 2
        Me.connect.Text = "Connexion"
        Me.connect.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(140, 50)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(120, 25)
        Me.Button4.TabIndex = 3
        Me.Button4.Text = "Mise à zéro"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'envoi
        '
        Me.envoi.Location = New System.Drawing.Point(10, 80)
        Me.envoi.Name = "envoi"
        Me.envoi.Size = New System.Drawing.Size(120, 25)
        Me.envoi.TabIndex = 4
        Me.envoi.Text = "Envoyer tout"
        Me.envoi.UseVisualStyleBackColor = True
        '
        'lire
        '
        Me.lire.Location = New System.Drawing.Point(140, 80)
        Me.lire.Name = "lire"
        Me.lire.Size = New System.Drawing.Size(120, 25)
        Me.lire.TabIndex = 5
        Me.lire.Text = "Lire le REGULMASTER"
        Me.lire.UseVisualStyleBackColor = True
        '
        'envoi_dist
        '
        Me.envoi_dist.Location = New System.Drawing.Point(10, 110)
        Me.envoi_dist.Name = "envoi_dist"
        Me.envoi_dist.Size = New System.Drawing.Size(250, 25)
        Me.envoi_dist.TabIndex = 6
        Me.envoi_dist.Text = "Envoyer les distances (ZR 1 à 20)"
        Me.envoi_dist.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(10, 20)
        Me.Label19.Name = "Label19"
        Me.Label19.TabIndex = 0
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(10, 44)
        Me.Label20.Name = "Label20"
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "ZR :"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(50, 44)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 2
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(120, 44)
        Me.Label26.Name = "Label26"
        Me.Label26.TabIndex = 3
        Me.Label26.Text = "Point :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(170, 44)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 4
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(10, 66)
        Me.ProgressBar1.Maximum = 60
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(240, 20)
        Me.ProgressBar1.TabIndex = 5
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(10, 94)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(240, 20)
        Me.ProgressBar2.TabIndex = 6
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(10, 124)
        Me.Label22.Name = "Label22"
        Me.Label22.TabIndex = 7
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(60, 124)
        Me.Label23.Name = "Label23"
        Me.Label23.TabIndex = 8
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(110, 124)
        Me.Label24.Name = "Label24"
        Me.Label24.TabIndex = 9
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(160, 124)
        Me.Label25.Name = "Label25"
        Me.Label25.TabIndex = 10
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 480)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(196, 120)
        Me.GroupBox1.TabIndex = 41
        Me.GroupBox1.Text = "Format des coordonnées"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.choix_fichier_distances)
        Me.GroupBox4.Controls.Add(Me.choix_fichier)
        Me.GroupBox4.Controls.Add(Me.ouvrir_combine)
        Me.GroupBox4.Controls.Add(Me.fichier_dist_seul)
        Me.GroupBox4.Controls.Add(Me.enregistrer)
        Me.GroupBox4.Location = New System.Drawing.Point(220, 430)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(260, 170)
        Me.GroupBox4.TabIndex = 42
        Me.GroupBox4.Text = "Fichiers"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.com)
        Me.GroupBox2.Controls.Add(Me.connect)
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Controls.Add(Me.envoi)
        Me.GroupBox2.Controls.Add(Me.lire)
        Me.GroupBox2.Controls.Add(Me.envoi_dist)
        Me.GroupBox2.Location = New System.Drawing.Point(488, 430)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(270, 170)
        Me.GroupBox2.TabIndex = 43
        Me.GroupBox2.Text = "Liaison REGULMASTER II"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.ProgressBar1)
        Me.GroupBox3.Controls.Add(Me.ProgressBar2)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Location = New System.Drawing.Point(766, 430)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(260, 170)
        Me.GroupBox3.TabIndex = 44
        Me.GroupBox3.Text = "Transfert"
        '
        'SerialPort1
        '
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1038, 612)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.longitudeminutedec)
        Me.Controls.Add(Me.latitudeminutedec)
        Me.Controls.Add(Me.longitudeseconde)
        Me.Controls.Add(Me.longitudeminute)
        Me.Controls.Add(Me.longitudedeg)
        Me.Controls.Add(Me.latitudeseconde)
        Me.Controls.Add(Me.latitudeminute)
        Me.Controls.Add(Me.latitudedeg)
        Me.Controls.Add(Me.longitudedec)
        Me.Controls.Add(Me.latitudedec)
        Me.Controls.Add(Me.distgps)
        Me.Controls.Add(Me.longitudelist3)
        Me.Controls.Add(Me.latitudelist3)
        Me.Controls.Add(Me.longitudelist2)
        Me.Controls.Add(Me.latitudelist2)
        Me.Controls.Add(Me.longitudelist1)
        Me.Controls.Add(Me.latitudelist1)
        Me.Controls.Add(Me.distancelist)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.liste_dist)
        Me.Controls.Add(Me.liste_moy)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.distance_text)
        Me.Controls.Add(Me.moyenne_text)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.numeroZR)
        Me.Controls.Add(Me.Label1)
        Me.Name = "form1"
        Me.Text = "REGULMASTER II"
        CType(Me.numeroZR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
