Partial Class ChmStrk
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        'RectangleShape237
        '
        Me.RectangleShape237.Location = New System.Drawing.Point(601, 102)
        Me.RectangleShape237.Name = "RectangleShape237"
        Me.RectangleShape237.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape237.Tag = "275"
        '
        'RectangleShape238
        '
        Me.RectangleShape238.BackColor = System.Drawing.Color.White
        Me.RectangleShape238.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape238.Location = New System.Drawing.Point(594, 102)
        Me.RectangleShape238.Name = "RectangleShape238"
        Me.RectangleShape238.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape238.Tag = "274"
        '
        'RectangleShape239
        '
        Me.RectangleShape239.BackColor = System.Drawing.Color.White
        Me.RectangleShape239.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape239.Location = New System.Drawing.Point(587, 102)
        Me.RectangleShape239.Name = "RectangleShape239"
        Me.RectangleShape239.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape239.Tag = "273"
        '
        'RectangleShape240
        '
        Me.RectangleShape240.BackColor = System.Drawing.Color.White
        Me.RectangleShape240.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape240.Location = New System.Drawing.Point(580, 102)
        Me.RectangleShape240.Name = "RectangleShape240"
        Me.RectangleShape240.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape240.Tag = "272"
        '
        'RectangleShape241
        '
        Me.RectangleShape241.BackColor = System.Drawing.Color.White
        Me.RectangleShape241.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape241.Location = New System.Drawing.Point(232, 102)
        Me.RectangleShape241.Name = "RectangleShape241"
        Me.RectangleShape241.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape241.Tag = "224"
        '
        'RectangleShape242
        '
        Me.RectangleShape242.BackColor = System.Drawing.Color.White
        Me.RectangleShape242.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape242.Location = New System.Drawing.Point(239, 102)
        Me.RectangleShape242.Name = "RectangleShape242"
        Me.RectangleShape242.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape242.Tag = "225"
        '
        'RectangleShape243
        '
        Me.RectangleShape243.BackColor = System.Drawing.Color.White
        Me.RectangleShape243.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape243.Location = New System.Drawing.Point(246, 102)
        Me.RectangleShape243.Name = "RectangleShape243"
        Me.RectangleShape243.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape243.Tag = "226"
        '
        'RectangleShape244
        '
        Me.RectangleShape244.BackColor = System.Drawing.Color.White
        Me.RectangleShape244.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape244.Location = New System.Drawing.Point(253, 102)
        Me.RectangleShape244.Name = "RectangleShape244"
        Me.RectangleShape244.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape244.Tag = "227"
        '
        'RectangleShape245
        '
        Me.RectangleShape245.BackColor = System.Drawing.Color.White
        Me.RectangleShape245.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape245.Location = New System.Drawing.Point(282, 102)
        Me.RectangleShape245.Name = "RectangleShape245"
        Me.RectangleShape245.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape245.Tag = "231"
        '
        'RectangleShape246
        '
        Me.RectangleShape246.BackColor = System.Drawing.Color.White
        Me.RectangleShape246.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape246.Location = New System.Drawing.Point(275, 102)
        Me.RectangleShape246.Name = "RectangleShape246"
        Me.RectangleShape246.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape246.Tag = "230"
        '
        'RectangleShape247
        '
        Me.RectangleShape247.BackColor = System.Drawing.Color.White
        Me.RectangleShape247.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape247.Location = New System.Drawing.Point(268, 102)
        Me.RectangleShape247.Name = "RectangleShape247"
        Me.RectangleShape247.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape247.Tag = "229"
        '
        'RectangleShape248
        '
        Me.RectangleShape248.BackColor = System.Drawing.Color.White
        Me.RectangleShape248.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape248.Location = New System.Drawing.Point(261, 102)
        Me.RectangleShape248.Name = "RectangleShape248"
        Me.RectangleShape248.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape248.Tag = "228"
        '
        'RectangleShape249
        '
        Me.RectangleShape249.BackColor = System.Drawing.Color.White
        Me.RectangleShape249.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape249.Location = New System.Drawing.Point(319, 102)
        Me.RectangleShape249.Name = "RectangleShape249"
        Me.RectangleShape249.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape249.Tag = "236"
        '
        'RectangleShape250
        '
        Me.RectangleShape250.BackColor = System.Drawing.Color.White
        Me.RectangleShape250.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape250.Location = New System.Drawing.Point(326, 102)
        Me.RectangleShape250.Name = "RectangleShape250"
        Me.RectangleShape250.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape250.Tag = "237"
        '
        'RectangleShape251
        '
        Me.RectangleShape251.BackColor = System.Drawing.Color.White
        Me.RectangleShape251.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape251.Location = New System.Drawing.Point(333, 102)
        Me.RectangleShape251.Name = "RectangleShape251"
        Me.RectangleShape251.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape251.Tag = "238"
        '
        'RectangleShape252
        '
        Me.RectangleShape252.BackColor = System.Drawing.Color.White
        Me.RectangleShape252.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape252.Location = New System.Drawing.Point(340, 102)
        Me.RectangleShape252.Name = "RectangleShape252"
        Me.RectangleShape252.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape252.Tag = "239"
        '
        'RectangleShape253
        '
        Me.RectangleShape253.BackColor = System.Drawing.Color.White
        Me.RectangleShape253.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape253.Location = New System.Drawing.Point(311, 102)
        Me.RectangleShape253.Name = "RectangleShape253"
        Me.RectangleShape253.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape253.Tag = "235"
        '
        'RectangleShape254
        '
        Me.RectangleShape254.BackColor = System.Drawing.Color.White
        Me.RectangleShape254.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape254.Location = New System.Drawing.Point(304, 102)
        Me.RectangleShape254.Name = "RectangleShape254"
        Me.RectangleShape254.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape254.Tag = "234"
        '
        'RectangleShape255
        '
        Me.RectangleShape255.BackColor = System.Drawing.Color.White
        Me.RectangleShape255.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape255.Location = New System.Drawing.Point(297, 102)
        Me.RectangleShape255.Name = "RectangleShape255"
        Me.RectangleShape255.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape255.Tag = "233"
        '
        'RectangleShape256
        '
        Me.RectangleShape256.BackColor = System.Drawing.Color.White
        Me.RectangleShape256.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape256.Location = New System.Drawing.Point(290, 102)
        Me.RectangleShape256.Name = "RectangleShape256"
        Me.RectangleShape256.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape256.Tag = "232"
        '
        'RectangleShape257
        '
        Me.RectangleShape257.BackColor = System.Drawing.Color.White
        Me.RectangleShape257.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape257.Location = New System.Drawing.Point(116, 102)
        Me.RectangleShape257.Name = "RectangleShape257"
        Me.RectangleShape257.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape257.Tag = "208"
        '
        'RectangleShape258
        '
        Me.RectangleShape258.BackColor = System.Drawing.Color.White
        Me.RectangleShape258.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape258.Location = New System.Drawing.Point(123, 102)
        Me.RectangleShape258.Name = "RectangleShape258"
        Me.RectangleShape258.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape258.Tag = "209"
        '
        'RectangleShape259
        '
        Me.RectangleShape259.BackColor = System.Drawing.Color.White
        Me.RectangleShape259.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape259.Location = New System.Drawing.Point(130, 102)
        Me.RectangleShape259.Name = "RectangleShape259"
        Me.RectangleShape259.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape259.Tag = "210"
        '
        'RectangleShape260
        '
        Me.RectangleShape260.BackColor = System.Drawing.Color.White
        Me.RectangleShape260.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape260.Location = New System.Drawing.Point(137, 102)
        Me.RectangleShape260.Name = "RectangleShape260"
        Me.RectangleShape260.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape260.Tag = "211"
        '
        'RectangleShape261
        '
        Me.RectangleShape261.BackColor = System.Drawing.Color.White
        Me.RectangleShape261.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape261.Location = New System.Drawing.Point(166, 102)
        Me.RectangleShape261.Name = "RectangleShape261"
        Me.RectangleShape261.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape261.Tag = "215"
        '
        'RectangleShape262
        '
        Me.RectangleShape262.BackColor = System.Drawing.Color.White
        Me.RectangleShape262.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape262.Location = New System.Drawing.Point(159, 102)
        Me.RectangleShape262.Name = "RectangleShape262"
        Me.RectangleShape262.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape262.Tag = "214"
        '
        'RectangleShape263
        '
        Me.RectangleShape263.BackColor = System.Drawing.Color.White
        Me.RectangleShape263.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape263.Location = New System.Drawing.Point(152, 102)
        Me.RectangleShape263.Name = "RectangleShape263"
        Me.RectangleShape263.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape263.Tag = "213"
        '
        'RectangleShape264
        '
        Me.RectangleShape264.BackColor = System.Drawing.Color.White
        Me.RectangleShape264.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape264.Location = New System.Drawing.Point(145, 102)
        Me.RectangleShape264.Name = "RectangleShape264"
        Me.RectangleShape264.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape264.Tag = "212"
        '
        'RectangleShape265
        '
        Me.RectangleShape265.BackColor = System.Drawing.Color.White
        Me.RectangleShape265.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape265.Location = New System.Drawing.Point(203, 102)
        Me.RectangleShape265.Name = "RectangleShape265"
        Me.RectangleShape265.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape265.Tag = "220"
        '
        'RectangleShape266
        '
        Me.RectangleShape266.BackColor = System.Drawing.Color.White
        Me.RectangleShape266.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape266.Location = New System.Drawing.Point(210, 102)
        Me.RectangleShape266.Name = "RectangleShape266"
        Me.RectangleShape266.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape266.Tag = "221"
        '
        'RectangleShape267
        '
        Me.RectangleShape267.BackColor = System.Drawing.Color.White
        Me.RectangleShape267.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape267.Location = New System.Drawing.Point(217, 102)
        Me.RectangleShape267.Name = "RectangleShape267"
        Me.RectangleShape267.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape267.Tag = "222"
        '
        'RectangleShape268
        '
        Me.RectangleShape268.BackColor = System.Drawing.Color.White
        Me.RectangleShape268.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape268.Location = New System.Drawing.Point(224, 102)
        Me.RectangleShape268.Name = "RectangleShape268"
        Me.RectangleShape268.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape268.Tag = "223"
        '
        'RectangleShape269
        '
        Me.RectangleShape269.BackColor = System.Drawing.Color.White
        Me.RectangleShape269.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape269.Location = New System.Drawing.Point(195, 102)
        Me.RectangleShape269.Name = "RectangleShape269"
        Me.RectangleShape269.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape269.Tag = "219"
        '
        'RectangleShape270
        '
        Me.RectangleShape270.BackColor = System.Drawing.Color.White
        Me.RectangleShape270.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape270.Location = New System.Drawing.Point(188, 102)
        Me.RectangleShape270.Name = "RectangleShape270"
        Me.RectangleShape270.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape270.Tag = "218"
        '
        'RectangleShape271
        '
        Me.RectangleShape271.BackColor = System.Drawing.Color.White
        Me.RectangleShape271.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape271.Location = New System.Drawing.Point(181, 102)
        Me.RectangleShape271.Name = "RectangleShape271"
        Me.RectangleShape271.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape271.Tag = "217"
        '
        'RectangleShape272
        '
        Me.RectangleShape272.BackColor = System.Drawing.Color.White
        Me.RectangleShape272.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape272.Location = New System.Drawing.Point(174, 102)
        Me.RectangleShape272.Name = "RectangleShape272"
        Me.RectangleShape272.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape272.Tag = "216"
        '
        'RectangleShape273
        '
        Me.RectangleShape273.BackColor = System.Drawing.Color.White
        Me.RectangleShape273.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape273.Location = New System.Drawing.Point(58, 102)
        Me.RectangleShape273.Name = "RectangleShape273"
        Me.RectangleShape273.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape273.Tag = "200"
        '
        'RectangleShape274
        '
        Me.RectangleShape274.BackColor = System.Drawing.Color.White
        Me.RectangleShape274.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape274.Location = New System.Drawing.Point(65, 102)
        Me.RectangleShape274.Name = "RectangleShape274"
        Me.RectangleShape274.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape274.Tag = "201"
        '
        'RectangleShape275
        '
        Me.RectangleShape275.BackColor = System.Drawing.Color.White
        Me.RectangleShape275.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape275.Location = New System.Drawing.Point(72, 102)
        Me.RectangleShape275.Name = "RectangleShape275"
        Me.RectangleShape275.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape275.Tag = "202"
        '
        'RectangleShape276
        '
        Me.RectangleShape276.BackColor = System.Drawing.Color.White
        Me.RectangleShape276.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape276.Location = New System.Drawing.Point(79, 102)
        Me.RectangleShape276.Name = "RectangleShape276"
        Me.RectangleShape276.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape276.Tag = "203"
        '
        'RectangleShape277
        '
        Me.RectangleShape277.BackColor = System.Drawing.Color.White
        Me.RectangleShape277.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape277.Location = New System.Drawing.Point(108, 102)
        Me.RectangleShape277.Name = "RectangleShape277"
        Me.RectangleShape277.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape277.Tag = "207"
        '
        'RectangleShape278
        '
        Me.RectangleShape278.BackColor = System.Drawing.Color.White
        Me.RectangleShape278.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape278.Location = New System.Drawing.Point(101, 102)
        Me.RectangleShape278.Name = "RectangleShape278"
        Me.RectangleShape278.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape278.Tag = "206"
        '
        'RectangleShape279
        '
        Me.RectangleShape279.BackColor = System.Drawing.Color.White
        Me.RectangleShape279.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape279.Location = New System.Drawing.Point(94, 102)
        Me.RectangleShape279.Name = "RectangleShape279"
        Me.RectangleShape279.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape279.Tag = "205"
        '
        'RectangleShape280
        '
        Me.RectangleShape280.BackColor = System.Drawing.Color.White
        Me.RectangleShape280.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape280.Location = New System.Drawing.Point(87, 102)
        Me.RectangleShape280.Name = "RectangleShape280"
        Me.RectangleShape280.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape280.Tag = "204"
        '
        'RectangleShape281
        '
        Me.RectangleShape281.BackColor = System.Drawing.Color.White
        Me.RectangleShape281.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape281.Location = New System.Drawing.Point(29, 102)
        Me.RectangleShape281.Name = "RectangleShape281"
        Me.RectangleShape281.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape281.Tag = "196"
        '
        'RectangleShape282
        '
        Me.RectangleShape282.BackColor = System.Drawing.Color.White
        Me.RectangleShape282.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape282.Location = New System.Drawing.Point(36, 102)
        Me.RectangleShape282.Name = "RectangleShape282"
        Me.RectangleShape282.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape282.Tag = "197"
        '
        'RectangleShape283
        '
        Me.RectangleShape283.BackColor = System.Drawing.Color.White
        Me.RectangleShape283.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape283.Location = New System.Drawing.Point(43, 102)
        Me.RectangleShape283.Name = "RectangleShape283"
        Me.RectangleShape283.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape283.Tag = "198"
        '
        'RectangleShape284
        '
        Me.RectangleShape284.BackColor = System.Drawing.Color.White
        Me.RectangleShape284.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape284.Location = New System.Drawing.Point(50, 102)
        Me.RectangleShape284.Name = "RectangleShape284"
        Me.RectangleShape284.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape284.Tag = "199"
        '
        'RectangleShape285
        '
        Me.RectangleShape285.BackColor = System.Drawing.Color.White
        Me.RectangleShape285.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape285.Location = New System.Drawing.Point(21, 102)
        Me.RectangleShape285.Name = "RectangleShape285"
        Me.RectangleShape285.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape285.Tag = "195"
        '
        'RectangleShape286
        '
        Me.RectangleShape286.BackColor = System.Drawing.Color.White
        Me.RectangleShape286.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape286.Location = New System.Drawing.Point(14, 102)
        Me.RectangleShape286.Name = "RectangleShape286"
        Me.RectangleShape286.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape286.Tag = "194"
        '
        'RectangleShape287
        '
        Me.RectangleShape287.BackColor = System.Drawing.Color.White
        Me.RectangleShape287.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape287.Location = New System.Drawing.Point(7, 102)
        Me.RectangleShape287.Name = "RectangleShape287"
        Me.RectangleShape287.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape287.Tag = "193"
        '
        'RectangleShape288
        '
        Me.RectangleShape288.BackColor = System.Drawing.Color.White
        Me.RectangleShape288.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape288.Location = New System.Drawing.Point(0, 102)
        Me.RectangleShape288.Name = "RectangleShape288"
        Me.RectangleShape288.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape288.Tag = "192"
        '
        'RectangleShape289
        '
        Me.RectangleShape289.BackColor = System.Drawing.Color.White
        Me.RectangleShape289.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape289.Location = New System.Drawing.Point(0, 255)
        Me.RectangleShape289.Name = "RectangleShape289"
        Me.RectangleShape289.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape289.Tag = "480"
        '
        'RectangleShape290
        '
        Me.RectangleShape290.BackColor = System.Drawing.Color.White
        Me.RectangleShape290.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape290.Location = New System.Drawing.Point(7, 255)
        Me.RectangleShape290.Name = "RectangleShape290"
        Me.RectangleShape290.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape290.Tag = "481"
        '
        'RectangleShape291
        '
        Me.RectangleShape291.BackColor = System.Drawing.Color.White
        Me.RectangleShape291.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape291.Location = New System.Drawing.Point(14, 255)
        Me.RectangleShape291.Name = "RectangleShape291"
        Me.RectangleShape291.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape291.Tag = "482"
        '
        'RectangleShape292
        '
        Me.RectangleShape292.BackColor = System.Drawing.Color.White
        Me.RectangleShape292.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape292.Location = New System.Drawing.Point(21, 255)
        Me.RectangleShape292.Name = "RectangleShape292"
        Me.RectangleShape292.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape292.Tag = "483"
        '
        'RectangleShape293
        '
        Me.RectangleShape293.BackColor = System.Drawing.Color.White
        Me.RectangleShape293.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape293.Location = New System.Drawing.Point(50, 255)
        Me.RectangleShape293.Name = "RectangleShape293"
        Me.RectangleShape293.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape293.Tag = "487"
        '
        'RectangleShape294
        '
        Me.RectangleShape294.BackColor = System.Drawing.Color.White
        Me.RectangleShape294.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape294.Location = New System.Drawing.Point(43, 255)
        Me.RectangleShape294.Name = "RectangleShape294"
        Me.RectangleShape294.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape294.Tag = "486"
        '
        'RectangleShape295
        '
        Me.RectangleShape295.BackColor = System.Drawing.Color.White
        Me.RectangleShape295.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape295.Location = New System.Drawing.Point(36, 255)
        Me.RectangleShape295.Name = "RectangleShape295"
        Me.RectangleShape295.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape295.Tag = "485"
        '
        'RectangleShape296
        '
        Me.RectangleShape296.BackColor = System.Drawing.Color.White
        Me.RectangleShape296.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape296.Location = New System.Drawing.Point(29, 255)
        Me.RectangleShape296.Name = "RectangleShape296"
        Me.RectangleShape296.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape296.Tag = "484"
        '
        'RectangleShape297
        '
        Me.RectangleShape297.BackColor = System.Drawing.Color.White
        Me.RectangleShape297.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape297.Location = New System.Drawing.Point(87, 255)
        Me.RectangleShape297.Name = "RectangleShape297"
        Me.RectangleShape297.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape297.Tag = "492"
        '
        'RectangleShape298
        '
        Me.RectangleShape298.BackColor = System.Drawing.Color.White
        Me.RectangleShape298.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape298.Location = New System.Drawing.Point(94, 255)
        Me.RectangleShape298.Name = "RectangleShape298"
        Me.RectangleShape298.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape298.Tag = "493"
        '
        'RectangleShape299
        '
        Me.RectangleShape299.BackColor = System.Drawing.Color.White
        Me.RectangleShape299.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape299.Location = New System.Drawing.Point(101, 255)
        Me.RectangleShape299.Name = "RectangleShape299"
        Me.RectangleShape299.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape299.Tag = "494"
        '
        'RectangleShape300
        '
        Me.RectangleShape300.BackColor = System.Drawing.Color.White
        Me.RectangleShape300.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape300.Location = New System.Drawing.Point(108, 255)
        Me.RectangleShape300.Name = "RectangleShape300"
        Me.RectangleShape300.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape300.Tag = "495"
        '
        'RectangleShape301
        '
        Me.RectangleShape301.BackColor = System.Drawing.Color.White
        Me.RectangleShape301.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape301.Location = New System.Drawing.Point(79, 255)
        Me.RectangleShape301.Name = "RectangleShape301"
        Me.RectangleShape301.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape301.Tag = "491"
        '
        'RectangleShape302
        '
        Me.RectangleShape302.BackColor = System.Drawing.Color.White
        Me.RectangleShape302.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape302.Location = New System.Drawing.Point(72, 255)
        Me.RectangleShape302.Name = "RectangleShape302"
        Me.RectangleShape302.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape302.Tag = "490"
        '
        'RectangleShape303
        '
        Me.RectangleShape303.BackColor = System.Drawing.Color.White
        Me.RectangleShape303.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape303.Location = New System.Drawing.Point(65, 255)
        Me.RectangleShape303.Name = "RectangleShape303"
        Me.RectangleShape303.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape303.Tag = "489"
        '
        'RectangleShape304
        '
        Me.RectangleShape304.BackColor = System.Drawing.Color.White
        Me.RectangleShape304.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape304.Location = New System.Drawing.Point(58, 255)
        Me.RectangleShape304.Name = "RectangleShape304"
        Me.RectangleShape304.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape304.Tag = "488"
        '
        'RectangleShape305
        '
        Me.RectangleShape305.BackColor = System.Drawing.Color.White
        Me.RectangleShape305.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape305.Location = New System.Drawing.Point(174, 255)
        Me.RectangleShape305.Name = "RectangleShape305"
    End Sub
End Class
