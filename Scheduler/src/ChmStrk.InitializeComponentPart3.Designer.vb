Partial Class ChmStrk
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'RectangleShape30
        '
        Me.RectangleShape30.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape30.Tag = "17"
        '
        'RectangleShape31
        '
        Me.RectangleShape31.BackColor = System.Drawing.Color.White
        Me.RectangleShape31.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape31.Location = New System.Drawing.Point(116, 0)
        Me.RectangleShape31.Name = "RectangleShape31"
        Me.RectangleShape31.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape31.Tag = "16"
        '
        'RectangleShape32
        '
        Me.RectangleShape32.BackColor = System.Drawing.Color.White
        Me.RectangleShape32.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape32.Location = New System.Drawing.Point(290, 0)
        Me.RectangleShape32.Name = "RectangleShape32"
        Me.RectangleShape32.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape32.Tag = "40"
        '
        'RectangleShape33
        '
        Me.RectangleShape33.BackColor = System.Drawing.Color.White
        Me.RectangleShape33.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape33.Location = New System.Drawing.Point(297, 0)
        Me.RectangleShape33.Name = "RectangleShape33"
        Me.RectangleShape33.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape33.Tag = "41"
        '
        'RectangleShape34
        '
        Me.RectangleShape34.BackColor = System.Drawing.Color.White
        Me.RectangleShape34.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape34.Location = New System.Drawing.Point(304, 0)
        Me.RectangleShape34.Name = "RectangleShape34"
        Me.RectangleShape34.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape34.Tag = "42"
        '
        'RectangleShape35
        '
        Me.RectangleShape35.BackColor = System.Drawing.Color.White
        Me.RectangleShape35.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape35.Location = New System.Drawing.Point(311, 0)
        Me.RectangleShape35.Name = "RectangleShape35"
        Me.RectangleShape35.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape35.Tag = "43"
        '
        'RectangleShape37
        '
        Me.RectangleShape37.BackColor = System.Drawing.Color.White
        Me.RectangleShape37.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape37.Location = New System.Drawing.Point(340, 0)
        Me.RectangleShape37.Name = "RectangleShape37"
        Me.RectangleShape37.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape37.Tag = "47"
        '
        'RectangleShape38
        '
        Me.RectangleShape38.BackColor = System.Drawing.Color.White
        Me.RectangleShape38.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape38.Location = New System.Drawing.Point(333, 0)
        Me.RectangleShape38.Name = "RectangleShape38"
        Me.RectangleShape38.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape38.Tag = "46"
        '
        'RectangleShape39
        '
        Me.RectangleShape39.BackColor = System.Drawing.Color.White
        Me.RectangleShape39.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape39.Location = New System.Drawing.Point(326, 0)
        Me.RectangleShape39.Name = "RectangleShape39"
        Me.RectangleShape39.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape39.Tag = "45"
        '
        'RectangleShape40
        '
        Me.RectangleShape40.BackColor = System.Drawing.Color.White
        Me.RectangleShape40.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape40.Location = New System.Drawing.Point(319, 0)
        Me.RectangleShape40.Name = "RectangleShape40"
        Me.RectangleShape40.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape40.Tag = "44"
        '
        'RectangleShape41
        '
        Me.RectangleShape41.BackColor = System.Drawing.Color.White
        Me.RectangleShape41.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape41.Location = New System.Drawing.Point(261, 0)
        Me.RectangleShape41.Name = "RectangleShape41"
        Me.RectangleShape41.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape41.Tag = "36"
        '
        'RectangleShape42
        '
        Me.RectangleShape42.BackColor = System.Drawing.Color.White
        Me.RectangleShape42.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape42.Location = New System.Drawing.Point(268, 0)
        Me.RectangleShape42.Name = "RectangleShape42"
        Me.RectangleShape42.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape42.Tag = "37"
        '
        'RectangleShape43
        '
        Me.RectangleShape43.BackColor = System.Drawing.Color.White
        Me.RectangleShape43.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape43.Location = New System.Drawing.Point(275, 0)
        Me.RectangleShape43.Name = "RectangleShape43"
        Me.RectangleShape43.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape43.Tag = "38"
        '
        'RectangleShape44
        '
        Me.RectangleShape44.BackColor = System.Drawing.Color.White
        Me.RectangleShape44.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape44.Location = New System.Drawing.Point(282, 0)
        Me.RectangleShape44.Name = "RectangleShape44"
        Me.RectangleShape44.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape44.Tag = "39"
        '
        'RectangleShape45
        '
        Me.RectangleShape45.BackColor = System.Drawing.Color.White
        Me.RectangleShape45.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape45.Location = New System.Drawing.Point(253, 0)
        Me.RectangleShape45.Name = "RectangleShape45"
        Me.RectangleShape45.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape45.Tag = "35"
        '
        'RectangleShape46
        '
        Me.RectangleShape46.BackColor = System.Drawing.Color.White
        Me.RectangleShape46.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape46.Location = New System.Drawing.Point(246, 0)
        Me.RectangleShape46.Name = "RectangleShape46"
        Me.RectangleShape46.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape46.Tag = "34"
        '
        'RectangleShape47
        '
        Me.RectangleShape47.BackColor = System.Drawing.Color.White
        Me.RectangleShape47.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape47.Location = New System.Drawing.Point(239, 0)
        Me.RectangleShape47.Name = "RectangleShape47"
        Me.RectangleShape47.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape47.Tag = "33"
        '
        'RectangleShape48
        '
        Me.RectangleShape48.BackColor = System.Drawing.Color.White
        Me.RectangleShape48.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape48.Location = New System.Drawing.Point(232, 0)
        Me.RectangleShape48.Name = "RectangleShape48"
        Me.RectangleShape48.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape48.Tag = "32"
        '
        'RectangleShape49
        '
        Me.RectangleShape49.BackColor = System.Drawing.Color.White
        Me.RectangleShape49.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape49.Location = New System.Drawing.Point(580, 0)
        Me.RectangleShape49.Name = "RectangleShape49"
        Me.RectangleShape49.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape49.Tag = "80"
        '
        'RectangleShape50
        '
        Me.RectangleShape50.BackColor = System.Drawing.Color.White
        Me.RectangleShape50.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape50.Location = New System.Drawing.Point(587, 0)
        Me.RectangleShape50.Name = "RectangleShape50"
        Me.RectangleShape50.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape50.Tag = "81"
        '
        'RectangleShape51
        '
        Me.RectangleShape51.BackColor = System.Drawing.Color.White
        Me.RectangleShape51.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape51.Location = New System.Drawing.Point(594, 0)
        Me.RectangleShape51.Name = "RectangleShape51"
        Me.RectangleShape51.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape51.Tag = "82"
        '
        'RectangleShape52
        '
        Me.RectangleShape52.BackColor = System.Drawing.Color.White
        Me.RectangleShape52.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape52.Location = New System.Drawing.Point(601, 0)
        Me.RectangleShape52.Name = "RectangleShape52"
        Me.RectangleShape52.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape52.Tag = "83"
        '
        'RectangleShape53
        '
        Me.RectangleShape53.BackColor = System.Drawing.Color.White
        Me.RectangleShape53.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape53.Location = New System.Drawing.Point(630, 0)
        Me.RectangleShape53.Name = "RectangleShape53"
        Me.RectangleShape53.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape53.Tag = "87"
        '
        'RectangleShape54
        '
        Me.RectangleShape54.BackColor = System.Drawing.Color.White
        Me.RectangleShape54.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape54.Location = New System.Drawing.Point(623, 0)
        Me.RectangleShape54.Name = "RectangleShape54"
        Me.RectangleShape54.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape54.Tag = "86"
        '
        'RectangleShape55
        '
        Me.RectangleShape55.BackColor = System.Drawing.Color.White
        Me.RectangleShape55.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape55.Location = New System.Drawing.Point(616, 0)
        Me.RectangleShape55.Name = "RectangleShape55"
        Me.RectangleShape55.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape55.Tag = "85"
        '
        'RectangleShape56
        '
        Me.RectangleShape56.BackColor = System.Drawing.Color.White
        Me.RectangleShape56.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape56.Location = New System.Drawing.Point(609, 0)
        Me.RectangleShape56.Name = "RectangleShape56"
        Me.RectangleShape56.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape56.Tag = "84"
        '
        'RectangleShape57
        '
        Me.RectangleShape57.BackColor = System.Drawing.Color.White
        Me.RectangleShape57.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape57.Location = New System.Drawing.Point(667, 0)
        Me.RectangleShape57.Name = "RectangleShape57"
        Me.RectangleShape57.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape57.Tag = "92"
        '
        'RectangleShape58
        '
        Me.RectangleShape58.BackColor = System.Drawing.Color.White
        Me.RectangleShape58.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape58.Location = New System.Drawing.Point(674, 0)
        Me.RectangleShape58.Name = "RectangleShape58"
        Me.RectangleShape58.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape58.Tag = "93"
        '
        'RectangleShape59
        '
        Me.RectangleShape59.BackColor = System.Drawing.Color.White
        Me.RectangleShape59.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape59.Location = New System.Drawing.Point(681, 0)
        Me.RectangleShape59.Name = "RectangleShape59"
        Me.RectangleShape59.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape59.Tag = "94"
        '
        'RectangleShape60
        '
        Me.RectangleShape60.BackColor = System.Drawing.Color.White
        Me.RectangleShape60.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape60.Location = New System.Drawing.Point(688, 0)
        Me.RectangleShape60.Name = "RectangleShape60"
        Me.RectangleShape60.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape60.Tag = "95"
        '
        'RectangleShape61
        '
        Me.RectangleShape61.BackColor = System.Drawing.Color.White
        Me.RectangleShape61.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape61.Location = New System.Drawing.Point(659, 0)
        Me.RectangleShape61.Name = "RectangleShape61"
        Me.RectangleShape61.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape61.Tag = "91"
        '
        'RectangleShape62
        '
        Me.RectangleShape62.BackColor = System.Drawing.Color.White
        Me.RectangleShape62.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape62.Location = New System.Drawing.Point(652, 0)
        Me.RectangleShape62.Name = "RectangleShape62"
        Me.RectangleShape62.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape62.Tag = "90"
        '
        'RectangleShape63
        '
        Me.RectangleShape63.BackColor = System.Drawing.Color.White
        Me.RectangleShape63.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape63.Location = New System.Drawing.Point(645, 0)
        Me.RectangleShape63.Name = "RectangleShape63"
        Me.RectangleShape63.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape63.Tag = "89"
        '
        'RectangleShape64
        '
        Me.RectangleShape64.BackColor = System.Drawing.Color.White
        Me.RectangleShape64.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape64.Location = New System.Drawing.Point(638, 0)
        Me.RectangleShape64.Name = "RectangleShape64"
        Me.RectangleShape64.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape64.Tag = "88"
        '
        'RectangleShape65
        '
        Me.RectangleShape65.BackColor = System.Drawing.Color.White
        Me.RectangleShape65.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape65.Location = New System.Drawing.Point(464, 0)
        Me.RectangleShape65.Name = "RectangleShape65"
        Me.RectangleShape65.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape65.Tag = "64"
        '
        'RectangleShape66
        '
        Me.RectangleShape66.BackColor = System.Drawing.Color.White
        Me.RectangleShape66.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape66.Location = New System.Drawing.Point(471, 0)
        Me.RectangleShape66.Name = "RectangleShape66"
        Me.RectangleShape66.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape66.Tag = "65"
        '
        'RectangleShape67
        '
        Me.RectangleShape67.BackColor = System.Drawing.Color.White
        Me.RectangleShape67.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape67.Location = New System.Drawing.Point(478, 0)
        Me.RectangleShape67.Name = "RectangleShape67"
        Me.RectangleShape67.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape67.Tag = "66"
        '
        'RectangleShape68
        '
        Me.RectangleShape68.BackColor = System.Drawing.Color.White
        Me.RectangleShape68.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape68.Location = New System.Drawing.Point(485, 0)
        Me.RectangleShape68.Name = "RectangleShape68"
        Me.RectangleShape68.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape68.Tag = "67"
        '
        'RectangleShape69
        '
        Me.RectangleShape69.BackColor = System.Drawing.Color.White
        Me.RectangleShape69.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape69.Location = New System.Drawing.Point(514, 0)
        Me.RectangleShape69.Name = "RectangleShape69"
        Me.RectangleShape69.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape69.Tag = "71"
        '
        'RectangleShape70
        '
        Me.RectangleShape70.BackColor = System.Drawing.Color.White
        Me.RectangleShape70.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape70.Location = New System.Drawing.Point(507, 0)
        Me.RectangleShape70.Name = "RectangleShape70"
        Me.RectangleShape70.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape70.Tag = "70"
        '
        'RectangleShape71
        '
        Me.RectangleShape71.BackColor = System.Drawing.Color.White
        Me.RectangleShape71.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape71.Location = New System.Drawing.Point(500, 0)
        Me.RectangleShape71.Name = "RectangleShape71"
        Me.RectangleShape71.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape71.Tag = "69"
        '
        'RectangleShape72
        '
        Me.RectangleShape72.BackColor = System.Drawing.Color.White
        Me.RectangleShape72.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape72.Location = New System.Drawing.Point(493, 0)
        Me.RectangleShape72.Name = "RectangleShape72"
        Me.RectangleShape72.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape72.Tag = "68"
        '
        'RectangleShape73
        '
        Me.RectangleShape73.BackColor = System.Drawing.Color.White
        Me.RectangleShape73.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape73.Location = New System.Drawing.Point(551, 0)
        Me.RectangleShape73.Name = "RectangleShape73"
        Me.RectangleShape73.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape73.Tag = "76"
        '
        'RectangleShape74
        '
        Me.RectangleShape74.BackColor = System.Drawing.Color.White
        Me.RectangleShape74.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape74.Location = New System.Drawing.Point(558, 0)
        Me.RectangleShape74.Name = "RectangleShape74"
        Me.RectangleShape74.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape74.Tag = "77"
        '
        'RectangleShape75
        '
        Me.RectangleShape75.BackColor = System.Drawing.Color.White
        Me.RectangleShape75.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape75.Location = New System.Drawing.Point(565, 0)
        Me.RectangleShape75.Name = "RectangleShape75"
        Me.RectangleShape75.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape75.Tag = "78"
        '
        'RectangleShape76
        '
        Me.RectangleShape76.BackColor = System.Drawing.Color.White
        Me.RectangleShape76.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape76.Location = New System.Drawing.Point(572, 0)
        Me.RectangleShape76.Name = "RectangleShape76"
        Me.RectangleShape76.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape76.Tag = "79"
        '
        'RectangleShape77
        '
        Me.RectangleShape77.BackColor = System.Drawing.Color.White
        Me.RectangleShape77.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape77.Location = New System.Drawing.Point(543, 0)
        Me.RectangleShape77.Name = "RectangleShape77"
        Me.RectangleShape77.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape77.Tag = "75"
        '
        'RectangleShape78
        '
        Me.RectangleShape78.BackColor = System.Drawing.Color.White
        Me.RectangleShape78.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape78.Location = New System.Drawing.Point(536, 0)
        Me.RectangleShape78.Name = "RectangleShape78"
        Me.RectangleShape78.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape78.Tag = "74"
        '
        'RectangleShape79
        '
        Me.RectangleShape79.BackColor = System.Drawing.Color.White
        Me.RectangleShape79.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape79.Location = New System.Drawing.Point(529, 0)
        Me.RectangleShape79.Name = "RectangleShape79"
        Me.RectangleShape79.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape79.Tag = "73"
        '
        'RectangleShape80
        '
        Me.RectangleShape80.BackColor = System.Drawing.Color.White
        Me.RectangleShape80.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape80.Location = New System.Drawing.Point(522, 0)
        Me.RectangleShape80.Name = "RectangleShape80"
        Me.RectangleShape80.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape80.Tag = "72"
        '
        'RectangleShape81
        '
        Me.RectangleShape81.BackColor = System.Drawing.Color.White
        Me.RectangleShape81.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape81.Location = New System.Drawing.Point(406, 0)
        Me.RectangleShape81.Name = "RectangleShape81"
        Me.RectangleShape81.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape81.Tag = "56"
        '
        'RectangleShape82
        '
        Me.RectangleShape82.BackColor = System.Drawing.Color.White
        Me.RectangleShape82.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape82.Location = New System.Drawing.Point(413, 0)
        Me.RectangleShape82.Name = "RectangleShape82"
        Me.RectangleShape82.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape82.Tag = "57"
        '
        'RectangleShape83
        '
        Me.RectangleShape83.BackColor = System.Drawing.Color.White
        Me.RectangleShape83.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape83.Location = New System.Drawing.Point(420, 0)
        Me.RectangleShape83.Name = "RectangleShape83"
        Me.RectangleShape83.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape83.Tag = "58"
        '
        'RectangleShape84
        '
        Me.RectangleShape84.BackColor = System.Drawing.Color.White
        Me.RectangleShape84.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape84.Location = New System.Drawing.Point(427, 0)
        Me.RectangleShape84.Name = "RectangleShape84"
        Me.RectangleShape84.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape84.Tag = "59"
        '
        'RectangleShape85
        '
        Me.RectangleShape85.BackColor = System.Drawing.Color.White
        Me.RectangleShape85.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape85.Location = New System.Drawing.Point(456, 0)
        Me.RectangleShape85.Name = "RectangleShape85"
        Me.RectangleShape85.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape85.Tag = "63"
        '
        'RectangleShape86
        '
        Me.RectangleShape86.BackColor = System.Drawing.Color.White
        Me.RectangleShape86.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape86.Location = New System.Drawing.Point(449, 0)
        Me.RectangleShape86.Name = "RectangleShape86"
        Me.RectangleShape86.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape86.Tag = "62"
        '
        'RectangleShape87
        '
        Me.RectangleShape87.BackColor = System.Drawing.Color.White
        Me.RectangleShape87.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape87.Location = New System.Drawing.Point(442, 0)
        Me.RectangleShape87.Name = "RectangleShape87"
        Me.RectangleShape87.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape87.Tag = "61"
        '
        'RectangleShape88
        '
        Me.RectangleShape88.BackColor = System.Drawing.Color.White
        Me.RectangleShape88.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape88.Location = New System.Drawing.Point(435, 0)
        Me.RectangleShape88.Name = "RectangleShape88"
        Me.RectangleShape88.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape88.Tag = "60"
        '
        'RectangleShape89
        '
        Me.RectangleShape89.BackColor = System.Drawing.Color.White
        Me.RectangleShape89.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape89.Location = New System.Drawing.Point(377, 0)
        Me.RectangleShape89.Name = "RectangleShape89"
        Me.RectangleShape89.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape89.Tag = "52"
        '
        'RectangleShape90
        '
        Me.RectangleShape90.BackColor = System.Drawing.Color.White
        Me.RectangleShape90.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape90.Location = New System.Drawing.Point(384, 0)
        Me.RectangleShape90.Name = "RectangleShape90"
        Me.RectangleShape90.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape90.Tag = "53"
        '
        'RectangleShape91
        '
        Me.RectangleShape91.BackColor = System.Drawing.Color.White
        Me.RectangleShape91.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape91.Location = New System.Drawing.Point(391, 0)
        Me.RectangleShape91.Name = "RectangleShape91"
        Me.RectangleShape91.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape91.Tag = "54"
        '
        'RectangleShape92
        '
        Me.RectangleShape92.BackColor = System.Drawing.Color.White
        Me.RectangleShape92.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape92.Location = New System.Drawing.Point(398, 0)
        Me.RectangleShape92.Name = "RectangleShape92"
        Me.RectangleShape92.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape92.Tag = "55"
        '
        'RectangleShape93
        '
        Me.RectangleShape93.BackColor = System.Drawing.Color.White
        Me.RectangleShape93.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape93.Location = New System.Drawing.Point(369, 0)
        Me.RectangleShape93.Name = "RectangleShape93"
        Me.RectangleShape93.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape93.Tag = "51"
        '
        'RectangleShape94
        '
        Me.RectangleShape94.BackColor = System.Drawing.Color.White
        Me.RectangleShape94.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape94.Location = New System.Drawing.Point(362, 0)
        Me.RectangleShape94.Name = "RectangleShape94"
        Me.RectangleShape94.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape94.Tag = "50"
        '
        'RectangleShape95
        '
        Me.RectangleShape95.BackColor = System.Drawing.Color.White
        Me.RectangleShape95.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape95.Location = New System.Drawing.Point(355, 0)
        Me.RectangleShape95.Name = "RectangleShape95"
        Me.RectangleShape95.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape95.Tag = "49"
        '
        'RectangleShape96
        '
        Me.RectangleShape96.BackColor = System.Drawing.Color.White
        Me.RectangleShape96.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape96.Location = New System.Drawing.Point(348, 0)
        Me.RectangleShape96.Name = "RectangleShape96"
        Me.RectangleShape96.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape96.Tag = "48"
        '
        'RectangleShape97
        '
        Me.RectangleShape97.BackColor = System.Drawing.Color.White
        Me.RectangleShape97.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape97.Location = New System.Drawing.Point(348, 51)
        Me.RectangleShape97.Name = "RectangleShape97"
        Me.RectangleShape97.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape97.Tag = "144"
        '
        'RectangleShape98
        '
        Me.RectangleShape98.BackColor = System.Drawing.Color.White
        Me.RectangleShape98.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape98.Location = New System.Drawing.Point(355, 51)
        Me.RectangleShape98.Name = "RectangleShape98"
        Me.RectangleShape98.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape98.Tag = "145"
        '
        'RectangleShape99
        '
        Me.RectangleShape99.BackColor = System.Drawing.Color.White
        Me.RectangleShape99.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape99.Location = New System.Drawing.Point(362, 51)
        Me.RectangleShape99.Name = "RectangleShape99"
        Me.RectangleShape99.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape99.Tag = "146"
        '
        'RectangleShape100
        '
        Me.RectangleShape100.BackColor = System.Drawing.Color.White
        Me.RectangleShape100.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape100.Location = New System.Drawing.Point(369, 51)
        Me.RectangleShape100.Name = "RectangleShape100"

    End Sub

End Class
