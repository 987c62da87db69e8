Partial Class ChmStrk
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        '
        'RectangleShape100
        '
        Me.RectangleShape100.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape100.Tag = "147"
        '
        'RectangleShape101
        '
        Me.RectangleShape101.BackColor = System.Drawing.Color.White
        Me.RectangleShape101.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape101.Location = New System.Drawing.Point(398, 51)
        Me.RectangleShape101.Name = "RectangleShape101"
        Me.RectangleShape101.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape101.Tag = "151"
        '
        'RectangleShape102
        '
        Me.RectangleShape102.BackColor = System.Drawing.Color.White
        Me.RectangleShape102.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape102.Location = New System.Drawing.Point(391, 51)
        Me.RectangleShape102.Name = "RectangleShape102"
        Me.RectangleShape102.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape102.Tag = "150"
        '
        'RectangleShape103
        '
        Me.RectangleShape103.BackColor = System.Drawing.Color.White
        Me.RectangleShape103.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape103.Location = New System.Drawing.Point(384, 51)
        Me.RectangleShape103.Name = "RectangleShape103"
        Me.RectangleShape103.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape103.Tag = "149"
        '
        'RectangleShape104
        '
        Me.RectangleShape104.BackColor = System.Drawing.Color.White
        Me.RectangleShape104.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape104.Location = New System.Drawing.Point(377, 51)
        Me.RectangleShape104.Name = "RectangleShape104"
        Me.RectangleShape104.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape104.Tag = "148"
        '
        'RectangleShape105
        '
        Me.RectangleShape105.BackColor = System.Drawing.Color.White
        Me.RectangleShape105.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape105.Location = New System.Drawing.Point(435, 51)
        Me.RectangleShape105.Name = "RectangleShape105"
        Me.RectangleShape105.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape105.Tag = "156"
        '
        'RectangleShape106
        '
        Me.RectangleShape106.BackColor = System.Drawing.Color.White
        Me.RectangleShape106.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape106.Location = New System.Drawing.Point(442, 51)
        Me.RectangleShape106.Name = "RectangleShape106"
        Me.RectangleShape106.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape106.Tag = "157"
        '
        'RectangleShape107
        '
        Me.RectangleShape107.BackColor = System.Drawing.Color.White
        Me.RectangleShape107.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape107.Location = New System.Drawing.Point(449, 51)
        Me.RectangleShape107.Name = "RectangleShape107"
        Me.RectangleShape107.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape107.Tag = "158"
        '
        'RectangleShape108
        '
        Me.RectangleShape108.BackColor = System.Drawing.Color.White
        Me.RectangleShape108.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape108.Location = New System.Drawing.Point(456, 51)
        Me.RectangleShape108.Name = "RectangleShape108"
        Me.RectangleShape108.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape108.Tag = "159"
        '
        'RectangleShape109
        '
        Me.RectangleShape109.BackColor = System.Drawing.Color.White
        Me.RectangleShape109.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape109.Location = New System.Drawing.Point(427, 51)
        Me.RectangleShape109.Name = "RectangleShape109"
        Me.RectangleShape109.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape109.Tag = "155"
        '
        'RectangleShape110
        '
        Me.RectangleShape110.BackColor = System.Drawing.Color.White
        Me.RectangleShape110.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape110.Location = New System.Drawing.Point(420, 51)
        Me.RectangleShape110.Name = "RectangleShape110"
        Me.RectangleShape110.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape110.Tag = "154"
        '
        'RectangleShape111
        '
        Me.RectangleShape111.BackColor = System.Drawing.Color.White
        Me.RectangleShape111.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape111.Location = New System.Drawing.Point(413, 51)
        Me.RectangleShape111.Name = "RectangleShape111"
        Me.RectangleShape111.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape111.Tag = "153"
        '
        'RectangleShape112
        '
        Me.RectangleShape112.BackColor = System.Drawing.Color.White
        Me.RectangleShape112.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape112.Location = New System.Drawing.Point(406, 51)
        Me.RectangleShape112.Name = "RectangleShape112"
        Me.RectangleShape112.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape112.Tag = "152"
        '
        'RectangleShape113
        '
        Me.RectangleShape113.BackColor = System.Drawing.Color.White
        Me.RectangleShape113.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape113.Location = New System.Drawing.Point(522, 51)
        Me.RectangleShape113.Name = "RectangleShape113"
        Me.RectangleShape113.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape113.Tag = "168"
        '
        'RectangleShape114
        '
        Me.RectangleShape114.BackColor = System.Drawing.Color.White
        Me.RectangleShape114.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape114.Location = New System.Drawing.Point(529, 51)
        Me.RectangleShape114.Name = "RectangleShape114"
        Me.RectangleShape114.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape114.Tag = "169"
        '
        'RectangleShape115
        '
        Me.RectangleShape115.BackColor = System.Drawing.Color.White
        Me.RectangleShape115.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape115.Location = New System.Drawing.Point(536, 51)
        Me.RectangleShape115.Name = "RectangleShape115"
        Me.RectangleShape115.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape115.Tag = "170"
        '
        'RectangleShape116
        '
        Me.RectangleShape116.BackColor = System.Drawing.Color.White
        Me.RectangleShape116.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape116.Location = New System.Drawing.Point(543, 51)
        Me.RectangleShape116.Name = "RectangleShape116"
        Me.RectangleShape116.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape116.Tag = "171"
        '
        'RectangleShape117
        '
        Me.RectangleShape117.BackColor = System.Drawing.Color.White
        Me.RectangleShape117.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape117.Location = New System.Drawing.Point(572, 51)
        Me.RectangleShape117.Name = "RectangleShape117"
        Me.RectangleShape117.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape117.Tag = "175"
        '
        'RectangleShape118
        '
        Me.RectangleShape118.BackColor = System.Drawing.Color.White
        Me.RectangleShape118.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape118.Location = New System.Drawing.Point(565, 51)
        Me.RectangleShape118.Name = "RectangleShape118"
        Me.RectangleShape118.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape118.Tag = "174"
        '
        'RectangleShape119
        '
        Me.RectangleShape119.BackColor = System.Drawing.Color.White
        Me.RectangleShape119.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape119.Location = New System.Drawing.Point(558, 51)
        Me.RectangleShape119.Name = "RectangleShape119"
        Me.RectangleShape119.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape119.Tag = "173"
        '
        'RectangleShape120
        '
        Me.RectangleShape120.BackColor = System.Drawing.Color.White
        Me.RectangleShape120.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape120.Location = New System.Drawing.Point(551, 51)
        Me.RectangleShape120.Name = "RectangleShape120"
        Me.RectangleShape120.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape120.Tag = "172"
        '
        'RectangleShape121
        '
        Me.RectangleShape121.BackColor = System.Drawing.Color.White
        Me.RectangleShape121.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape121.Location = New System.Drawing.Point(493, 51)
        Me.RectangleShape121.Name = "RectangleShape121"
        Me.RectangleShape121.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape121.Tag = "164"
        '
        'RectangleShape122
        '
        Me.RectangleShape122.BackColor = System.Drawing.Color.White
        Me.RectangleShape122.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape122.Location = New System.Drawing.Point(500, 51)
        Me.RectangleShape122.Name = "RectangleShape122"
        Me.RectangleShape122.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape122.Tag = "165"
        '
        'RectangleShape123
        '
        Me.RectangleShape123.BackColor = System.Drawing.Color.White
        Me.RectangleShape123.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape123.Location = New System.Drawing.Point(507, 51)
        Me.RectangleShape123.Name = "RectangleShape123"
        Me.RectangleShape123.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape123.Tag = "166"
        '
        'RectangleShape124
        '
        Me.RectangleShape124.BackColor = System.Drawing.Color.White
        Me.RectangleShape124.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape124.Location = New System.Drawing.Point(514, 51)
        Me.RectangleShape124.Name = "RectangleShape124"
        Me.RectangleShape124.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape124.Tag = "167"
        '
        'RectangleShape125
        '
        Me.RectangleShape125.BackColor = System.Drawing.Color.White
        Me.RectangleShape125.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape125.Location = New System.Drawing.Point(485, 51)
        Me.RectangleShape125.Name = "RectangleShape125"
        Me.RectangleShape125.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape125.Tag = "163"
        '
        'RectangleShape126
        '
        Me.RectangleShape126.BackColor = System.Drawing.Color.White
        Me.RectangleShape126.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape126.Location = New System.Drawing.Point(478, 51)
        Me.RectangleShape126.Name = "RectangleShape126"
        Me.RectangleShape126.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape126.Tag = "162"
        '
        'RectangleShape127
        '
        Me.RectangleShape127.BackColor = System.Drawing.Color.White
        Me.RectangleShape127.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape127.Location = New System.Drawing.Point(471, 51)
        Me.RectangleShape127.Name = "RectangleShape127"
        Me.RectangleShape127.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape127.Tag = "161"
        '
        'RectangleShape128
        '
        Me.RectangleShape128.BackColor = System.Drawing.Color.White
        Me.RectangleShape128.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape128.Location = New System.Drawing.Point(464, 51)
        Me.RectangleShape128.Name = "RectangleShape128"
        Me.RectangleShape128.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape128.Tag = "160"
        '
        'RectangleShape129
        '
        Me.RectangleShape129.BackColor = System.Drawing.Color.White
        Me.RectangleShape129.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape129.Location = New System.Drawing.Point(638, 51)
        Me.RectangleShape129.Name = "RectangleShape129"
        Me.RectangleShape129.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape129.Tag = "184"
        '
        'RectangleShape130
        '
        Me.RectangleShape130.BackColor = System.Drawing.Color.White
        Me.RectangleShape130.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape130.Location = New System.Drawing.Point(645, 51)
        Me.RectangleShape130.Name = "RectangleShape130"
        Me.RectangleShape130.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape130.Tag = "185"
        '
        'RectangleShape131
        '
        Me.RectangleShape131.BackColor = System.Drawing.Color.White
        Me.RectangleShape131.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape131.Location = New System.Drawing.Point(652, 51)
        Me.RectangleShape131.Name = "RectangleShape131"
        Me.RectangleShape131.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape131.Tag = "186"
        '
        'RectangleShape132
        '
        Me.RectangleShape132.BackColor = System.Drawing.Color.White
        Me.RectangleShape132.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape132.Location = New System.Drawing.Point(659, 51)
        Me.RectangleShape132.Name = "RectangleShape132"
        Me.RectangleShape132.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape132.Tag = "187"
        '
        'RectangleShape133
        '
        Me.RectangleShape133.BackColor = System.Drawing.Color.White
        Me.RectangleShape133.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape133.Location = New System.Drawing.Point(688, 51)
        Me.RectangleShape133.Name = "RectangleShape133"
        Me.RectangleShape133.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape133.Tag = "191"
        '
        'RectangleShape134
        '
        Me.RectangleShape134.BackColor = System.Drawing.Color.White
        Me.RectangleShape134.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape134.Location = New System.Drawing.Point(681, 51)
        Me.RectangleShape134.Name = "RectangleShape134"
        Me.RectangleShape134.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape134.Tag = "190"
        '
        'RectangleShape135
        '
        Me.RectangleShape135.BackColor = System.Drawing.Color.White
        Me.RectangleShape135.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape135.Location = New System.Drawing.Point(674, 51)
        Me.RectangleShape135.Name = "RectangleShape135"
        Me.RectangleShape135.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape135.Tag = "189"
        '
        'RectangleShape136
        '
        Me.RectangleShape136.BackColor = System.Drawing.Color.White
        Me.RectangleShape136.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape136.Location = New System.Drawing.Point(667, 51)
        Me.RectangleShape136.Name = "RectangleShape136"
        Me.RectangleShape136.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape136.Tag = "188"
        '
        'RectangleShape137
        '
        Me.RectangleShape137.BackColor = System.Drawing.Color.White
        Me.RectangleShape137.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape137.Location = New System.Drawing.Point(609, 51)
        Me.RectangleShape137.Name = "RectangleShape137"
        Me.RectangleShape137.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape137.Tag = "180"
        '
        'RectangleShape138
        '
        Me.RectangleShape138.BackColor = System.Drawing.Color.White
        Me.RectangleShape138.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape138.Location = New System.Drawing.Point(616, 51)
        Me.RectangleShape138.Name = "RectangleShape138"
        Me.RectangleShape138.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape138.Tag = "181"
        '
        'RectangleShape139
        '
        Me.RectangleShape139.BackColor = System.Drawing.Color.White
        Me.RectangleShape139.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape139.Location = New System.Drawing.Point(623, 51)
        Me.RectangleShape139.Name = "RectangleShape139"
        Me.RectangleShape139.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape139.Tag = "182"
        '
        'RectangleShape140
        '
        Me.RectangleShape140.BackColor = System.Drawing.Color.White
        Me.RectangleShape140.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape140.Location = New System.Drawing.Point(630, 51)
        Me.RectangleShape140.Name = "RectangleShape140"
        Me.RectangleShape140.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape140.Tag = "183"
        '
        'RectangleShape141
        '
        Me.RectangleShape141.BackColor = System.Drawing.Color.White
        Me.RectangleShape141.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape141.Location = New System.Drawing.Point(601, 51)
        Me.RectangleShape141.Name = "RectangleShape141"
        Me.RectangleShape141.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape141.Tag = "179"
        '
        'RectangleShape142
        '
        Me.RectangleShape142.BackColor = System.Drawing.Color.White
        Me.RectangleShape142.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape142.Location = New System.Drawing.Point(594, 51)
        Me.RectangleShape142.Name = "RectangleShape142"
        Me.RectangleShape142.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape142.Tag = "178"
        '
        'RectangleShape143
        '
        Me.RectangleShape143.BackColor = System.Drawing.Color.White
        Me.RectangleShape143.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape143.Location = New System.Drawing.Point(587, 51)
        Me.RectangleShape143.Name = "RectangleShape143"
        Me.RectangleShape143.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape143.Tag = "177"
        '
        'RectangleShape144
        '
        Me.RectangleShape144.BackColor = System.Drawing.Color.White
        Me.RectangleShape144.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape144.Location = New System.Drawing.Point(580, 51)
        Me.RectangleShape144.Name = "RectangleShape144"
        Me.RectangleShape144.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape144.Tag = "176"
        '
        'RectangleShape145
        '
        Me.RectangleShape145.BackColor = System.Drawing.Color.White
        Me.RectangleShape145.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape145.Location = New System.Drawing.Point(232, 51)
        Me.RectangleShape145.Name = "RectangleShape145"
        Me.RectangleShape145.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape145.Tag = "128"
        '
        'RectangleShape146
        '
        Me.RectangleShape146.BackColor = System.Drawing.Color.White
        Me.RectangleShape146.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape146.Location = New System.Drawing.Point(239, 51)
        Me.RectangleShape146.Name = "RectangleShape146"
        Me.RectangleShape146.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape146.Tag = "129"
        '
        'RectangleShape147
        '
        Me.RectangleShape147.BackColor = System.Drawing.Color.White
        Me.RectangleShape147.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape147.Location = New System.Drawing.Point(246, 51)
        Me.RectangleShape147.Name = "RectangleShape147"
        Me.RectangleShape147.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape147.Tag = "130"
        '
        'RectangleShape148
        '
        Me.RectangleShape148.BackColor = System.Drawing.Color.White
        Me.RectangleShape148.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape148.Location = New System.Drawing.Point(253, 51)
        Me.RectangleShape148.Name = "RectangleShape148"
        Me.RectangleShape148.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape148.Tag = "131"
        '
        'RectangleShape149
        '
        Me.RectangleShape149.BackColor = System.Drawing.Color.White
        Me.RectangleShape149.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape149.Location = New System.Drawing.Point(282, 51)
        Me.RectangleShape149.Name = "RectangleShape149"
        Me.RectangleShape149.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape149.Tag = "135"
        '
        'RectangleShape150
        '
        Me.RectangleShape150.BackColor = System.Drawing.Color.White
        Me.RectangleShape150.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape150.Location = New System.Drawing.Point(275, 51)
        Me.RectangleShape150.Name = "RectangleShape150"
        Me.RectangleShape150.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape150.Tag = "134"
        '
        'RectangleShape151
        '
        Me.RectangleShape151.BackColor = System.Drawing.Color.White
        Me.RectangleShape151.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape151.Location = New System.Drawing.Point(268, 51)
        Me.RectangleShape151.Name = "RectangleShape151"
        Me.RectangleShape151.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape151.Tag = "133"
        '
        'RectangleShape152
        '
        Me.RectangleShape152.BackColor = System.Drawing.Color.White
        Me.RectangleShape152.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape152.Location = New System.Drawing.Point(261, 51)
        Me.RectangleShape152.Name = "RectangleShape152"
        Me.RectangleShape152.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape152.Tag = "132"
        '
        'RectangleShape153
        '
        Me.RectangleShape153.BackColor = System.Drawing.Color.White
        Me.RectangleShape153.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape153.Location = New System.Drawing.Point(319, 51)
        Me.RectangleShape153.Name = "RectangleShape153"
        Me.RectangleShape153.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape153.Tag = "140"
        '
        'RectangleShape154
        '
        Me.RectangleShape154.BackColor = System.Drawing.Color.White
        Me.RectangleShape154.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape154.Location = New System.Drawing.Point(326, 51)
        Me.RectangleShape154.Name = "RectangleShape154"
        Me.RectangleShape154.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape154.Tag = "141"
        '
        'RectangleShape155
        '
        Me.RectangleShape155.BackColor = System.Drawing.Color.White
        Me.RectangleShape155.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape155.Location = New System.Drawing.Point(333, 51)
        Me.RectangleShape155.Name = "RectangleShape155"
        Me.RectangleShape155.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape155.Tag = "142"
        '
        'RectangleShape156
        '
        Me.RectangleShape156.BackColor = System.Drawing.Color.White
        Me.RectangleShape156.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape156.Location = New System.Drawing.Point(340, 51)
        Me.RectangleShape156.Name = "RectangleShape156"
        Me.RectangleShape156.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape156.Tag = "143"
        '
        'RectangleShape157
        '
        Me.RectangleShape157.BackColor = System.Drawing.Color.White
        Me.RectangleShape157.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape157.Location = New System.Drawing.Point(311, 51)
        Me.RectangleShape157.Name = "RectangleShape157"
        Me.RectangleShape157.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape157.Tag = "139"
        '
        'RectangleShape158
        '
        Me.RectangleShape158.BackColor = System.Drawing.Color.White
        Me.RectangleShape158.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape158.Location = New System.Drawing.Point(304, 51)
        Me.RectangleShape158.Name = "RectangleShape158"
        Me.RectangleShape158.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape158.Tag = "138"
        '
        'RectangleShape159
        '
        Me.RectangleShape159.BackColor = System.Drawing.Color.White
        Me.RectangleShape159.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape159.Location = New System.Drawing.Point(297, 51)
        Me.RectangleShape159.Name = "RectangleShape159"
        Me.RectangleShape159.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape159.Tag = "137"
        '
        'RectangleShape160
        '
        Me.RectangleShape160.BackColor = System.Drawing.Color.White
        Me.RectangleShape160.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape160.Location = New System.Drawing.Point(290, 51)
        Me.RectangleShape160.Name = "RectangleShape160"
        Me.RectangleShape160.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape160.Tag = "136"
        '
        'RectangleShape161
        '
        Me.RectangleShape161.BackColor = System.Drawing.Color.White
        Me.RectangleShape161.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape161.Location = New System.Drawing.Point(116, 51)
        Me.RectangleShape161.Name = "RectangleShape161"
        Me.RectangleShape161.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape161.Tag = "112"
        '
        'RectangleShape162
        '
        Me.RectangleShape162.BackColor = System.Drawing.Color.White
        Me.RectangleShape162.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape162.Location = New System.Drawing.Point(123, 51)
        Me.RectangleShape162.Name = "RectangleShape162"
        Me.RectangleShape162.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape162.Tag = "113"
        '
        'RectangleShape163
        '
        Me.RectangleShape163.BackColor = System.Drawing.Color.White
        Me.RectangleShape163.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape163.Location = New System.Drawing.Point(130, 51)
        Me.RectangleShape163.Name = "RectangleShape163"
        Me.RectangleShape163.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape163.Tag = "114"
        '
        'RectangleShape164
        '
        Me.RectangleShape164.BackColor = System.Drawing.Color.White
        Me.RectangleShape164.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape164.Location = New System.Drawing.Point(137, 51)
        Me.RectangleShape164.Name = "RectangleShape164"
        Me.RectangleShape164.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape164.Tag = "115"
        '
        'RectangleShape165
        '
        Me.RectangleShape165.BackColor = System.Drawing.Color.White
        Me.RectangleShape165.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape165.Location = New System.Drawing.Point(166, 51)
        Me.RectangleShape165.Name = "RectangleShape165"
        Me.RectangleShape165.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape165.Tag = "119"
        '
        'RectangleShape166
        '
        Me.RectangleShape166.BackColor = System.Drawing.Color.White
        Me.RectangleShape166.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape166.Location = New System.Drawing.Point(159, 51)
        Me.RectangleShape166.Name = "RectangleShape166"
        Me.RectangleShape166.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape166.Tag = "118"
        '
        'RectangleShape167
        '
        Me.RectangleShape167.BackColor = System.Drawing.Color.White
        Me.RectangleShape167.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape167.Location = New System.Drawing.Point(152, 51)
        Me.RectangleShape167.Name = "RectangleShape167"
        Me.RectangleShape167.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape167.Tag = "117"
        '
        'RectangleShape168
        '
        Me.RectangleShape168.BackColor = System.Drawing.Color.White
        Me.RectangleShape168.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape168.Location = New System.Drawing.Point(145, 51)
        Me.RectangleShape168.Name = "RectangleShape168"
        Me.RectangleShape168.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape168.Tag = "116"
    End Sub

End Class
