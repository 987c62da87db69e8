Partial Class ChmStrk
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart11()
        '
        'RectangleShape577
        '
        Me.RectangleShape577.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape577.Tag = "624"
        '
        'RectangleShape578
        '
        Me.RectangleShape578.BackColor = System.Drawing.Color.White
        Me.RectangleShape578.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape578.Location = New System.Drawing.Point(355, 306)
        Me.RectangleShape578.Name = "RectangleShape578"
        Me.RectangleShape578.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape578.Tag = "625"
        '
        'RectangleShape579
        '
        Me.RectangleShape579.BackColor = System.Drawing.Color.White
        Me.RectangleShape579.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape579.Location = New System.Drawing.Point(362, 306)
        Me.RectangleShape579.Name = "RectangleShape579"
        Me.RectangleShape579.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape579.Tag = "626"
        '
        'RectangleShape580
        '
        Me.RectangleShape580.BackColor = System.Drawing.Color.White
        Me.RectangleShape580.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape580.Location = New System.Drawing.Point(369, 306)
        Me.RectangleShape580.Name = "RectangleShape580"
        Me.RectangleShape580.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape580.Tag = "627"
        '
        'RectangleShape581
        '
        Me.RectangleShape581.BackColor = System.Drawing.Color.White
        Me.RectangleShape581.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape581.Location = New System.Drawing.Point(398, 306)
        Me.RectangleShape581.Name = "RectangleShape581"
        Me.RectangleShape581.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape581.Tag = "631"
        '
        'RectangleShape582
        '
        Me.RectangleShape582.BackColor = System.Drawing.Color.White
        Me.RectangleShape582.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape582.Location = New System.Drawing.Point(391, 306)
        Me.RectangleShape582.Name = "RectangleShape582"
        Me.RectangleShape582.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape582.Tag = "630"
        '
        'RectangleShape583
        '
        Me.RectangleShape583.BackColor = System.Drawing.Color.White
        Me.RectangleShape583.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape583.Location = New System.Drawing.Point(384, 306)
        Me.RectangleShape583.Name = "RectangleShape583"
        Me.RectangleShape583.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape583.Tag = "629"
        '
        'RectangleShape584
        '
        Me.RectangleShape584.BackColor = System.Drawing.Color.White
        Me.RectangleShape584.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape584.Location = New System.Drawing.Point(377, 306)
        Me.RectangleShape584.Name = "RectangleShape584"
        Me.RectangleShape584.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape584.Tag = "628"
        '
        'RectangleShape585
        '
        Me.RectangleShape585.BackColor = System.Drawing.Color.White
        Me.RectangleShape585.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape585.Location = New System.Drawing.Point(435, 306)
        Me.RectangleShape585.Name = "RectangleShape585"
        Me.RectangleShape585.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape585.Tag = "636"
        '
        'RectangleShape586
        '
        Me.RectangleShape586.BackColor = System.Drawing.Color.White
        Me.RectangleShape586.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape586.Location = New System.Drawing.Point(442, 306)
        Me.RectangleShape586.Name = "RectangleShape586"
        Me.RectangleShape586.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape586.Tag = "637"
        '
        'RectangleShape587
        '
        Me.RectangleShape587.BackColor = System.Drawing.Color.White
        Me.RectangleShape587.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape587.Location = New System.Drawing.Point(449, 306)
        Me.RectangleShape587.Name = "RectangleShape587"
        Me.RectangleShape587.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape587.Tag = "638"
        '
        'RectangleShape588
        '
        Me.RectangleShape588.BackColor = System.Drawing.Color.White
        Me.RectangleShape588.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape588.Location = New System.Drawing.Point(456, 306)
        Me.RectangleShape588.Name = "RectangleShape588"
        Me.RectangleShape588.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape588.Tag = "639"
        '
        'RectangleShape589
        '
        Me.RectangleShape589.BackColor = System.Drawing.Color.White
        Me.RectangleShape589.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape589.Location = New System.Drawing.Point(427, 306)
        Me.RectangleShape589.Name = "RectangleShape589"
        Me.RectangleShape589.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape589.Tag = "635"
        '
        'RectangleShape590
        '
        Me.RectangleShape590.BackColor = System.Drawing.Color.White
        Me.RectangleShape590.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape590.Location = New System.Drawing.Point(420, 306)
        Me.RectangleShape590.Name = "RectangleShape590"
        Me.RectangleShape590.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape590.Tag = "634"
        '
        'RectangleShape591
        '
        Me.RectangleShape591.BackColor = System.Drawing.Color.White
        Me.RectangleShape591.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape591.Location = New System.Drawing.Point(413, 306)
        Me.RectangleShape591.Name = "RectangleShape591"
        Me.RectangleShape591.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape591.Tag = "633"
        '
        'RectangleShape592
        '
        Me.RectangleShape592.BackColor = System.Drawing.Color.White
        Me.RectangleShape592.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape592.Location = New System.Drawing.Point(406, 306)
        Me.RectangleShape592.Name = "RectangleShape592"
        Me.RectangleShape592.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape592.Tag = "632"
        '
        'RectangleShape593
        '
        Me.RectangleShape593.BackColor = System.Drawing.Color.White
        Me.RectangleShape593.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape593.Location = New System.Drawing.Point(522, 306)
        Me.RectangleShape593.Name = "RectangleShape593"
        Me.RectangleShape593.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape593.Tag = "648"
        '
        'RectangleShape594
        '
        Me.RectangleShape594.BackColor = System.Drawing.Color.White
        Me.RectangleShape594.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape594.Location = New System.Drawing.Point(529, 306)
        Me.RectangleShape594.Name = "RectangleShape594"
        Me.RectangleShape594.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape594.Tag = "649"
        '
        'RectangleShape595
        '
        Me.RectangleShape595.BackColor = System.Drawing.Color.White
        Me.RectangleShape595.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape595.Location = New System.Drawing.Point(536, 306)
        Me.RectangleShape595.Name = "RectangleShape595"
        Me.RectangleShape595.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape595.Tag = "650"
        '
        'RectangleShape596
        '
        Me.RectangleShape596.BackColor = System.Drawing.Color.White
        Me.RectangleShape596.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape596.Location = New System.Drawing.Point(543, 306)
        Me.RectangleShape596.Name = "RectangleShape596"
        Me.RectangleShape596.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape596.Tag = "651"
        '
        'RectangleShape597
        '
        Me.RectangleShape597.BackColor = System.Drawing.Color.White
        Me.RectangleShape597.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape597.Location = New System.Drawing.Point(572, 306)
        Me.RectangleShape597.Name = "RectangleShape597"
        Me.RectangleShape597.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape597.Tag = "655"
        '
        'RectangleShape598
        '
        Me.RectangleShape598.BackColor = System.Drawing.Color.White
        Me.RectangleShape598.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape598.Location = New System.Drawing.Point(565, 306)
        Me.RectangleShape598.Name = "RectangleShape598"
        Me.RectangleShape598.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape598.Tag = "654"
        '
        'RectangleShape599
        '
        Me.RectangleShape599.BackColor = System.Drawing.Color.White
        Me.RectangleShape599.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape599.Location = New System.Drawing.Point(558, 306)
        Me.RectangleShape599.Name = "RectangleShape599"
        Me.RectangleShape599.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape599.Tag = "653"
        '
        'RectangleShape600
        '
        Me.RectangleShape600.BackColor = System.Drawing.Color.White
        Me.RectangleShape600.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape600.Location = New System.Drawing.Point(551, 306)
        Me.RectangleShape600.Name = "RectangleShape600"
        Me.RectangleShape600.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape600.Tag = "652"
        '
        'RectangleShape601
        '
        Me.RectangleShape601.BackColor = System.Drawing.Color.White
        Me.RectangleShape601.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape601.Location = New System.Drawing.Point(493, 306)
        Me.RectangleShape601.Name = "RectangleShape601"
        Me.RectangleShape601.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape601.Tag = "644"
        '
        'RectangleShape602
        '
        Me.RectangleShape602.BackColor = System.Drawing.Color.White
        Me.RectangleShape602.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape602.Location = New System.Drawing.Point(500, 306)
        Me.RectangleShape602.Name = "RectangleShape602"
        Me.RectangleShape602.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape602.Tag = "645"
        '
        'RectangleShape603
        '
        Me.RectangleShape603.BackColor = System.Drawing.Color.White
        Me.RectangleShape603.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape603.Location = New System.Drawing.Point(507, 306)
        Me.RectangleShape603.Name = "RectangleShape603"
        Me.RectangleShape603.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape603.Tag = "646"
        '
        'RectangleShape604
        '
        Me.RectangleShape604.BackColor = System.Drawing.Color.White
        Me.RectangleShape604.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape604.Location = New System.Drawing.Point(514, 306)
        Me.RectangleShape604.Name = "RectangleShape604"
        Me.RectangleShape604.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape604.Tag = "647"
        '
        'RectangleShape605
        '
        Me.RectangleShape605.BackColor = System.Drawing.Color.White
        Me.RectangleShape605.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape605.Location = New System.Drawing.Point(485, 306)
        Me.RectangleShape605.Name = "RectangleShape605"
        Me.RectangleShape605.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape605.Tag = "643"
        '
        'RectangleShape606
        '
        Me.RectangleShape606.BackColor = System.Drawing.Color.White
        Me.RectangleShape606.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape606.Location = New System.Drawing.Point(478, 306)
        Me.RectangleShape606.Name = "RectangleShape606"
        Me.RectangleShape606.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape606.Tag = "642"
        '
        'RectangleShape607
        '
        Me.RectangleShape607.BackColor = System.Drawing.Color.White
        Me.RectangleShape607.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape607.Location = New System.Drawing.Point(471, 306)
        Me.RectangleShape607.Name = "RectangleShape607"
        Me.RectangleShape607.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape607.Tag = "641"
        '
        'RectangleShape608
        '
        Me.RectangleShape608.BackColor = System.Drawing.Color.White
        Me.RectangleShape608.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape608.Location = New System.Drawing.Point(464, 306)
        Me.RectangleShape608.Name = "RectangleShape608"
        Me.RectangleShape608.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape608.Tag = "640"
        '
        'RectangleShape609
        '
        Me.RectangleShape609.BackColor = System.Drawing.Color.White
        Me.RectangleShape609.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape609.Location = New System.Drawing.Point(638, 306)
        Me.RectangleShape609.Name = "RectangleShape609"
        Me.RectangleShape609.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape609.Tag = "664"
        '
        'RectangleShape610
        '
        Me.RectangleShape610.BackColor = System.Drawing.Color.White
        Me.RectangleShape610.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape610.Location = New System.Drawing.Point(645, 306)
        Me.RectangleShape610.Name = "RectangleShape610"
        Me.RectangleShape610.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape610.Tag = "665"
        '
        'RectangleShape611
        '
        Me.RectangleShape611.BackColor = System.Drawing.Color.White
        Me.RectangleShape611.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape611.Location = New System.Drawing.Point(652, 306)
        Me.RectangleShape611.Name = "RectangleShape611"
        Me.RectangleShape611.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape611.Tag = "666"
        '
        'RectangleShape612
        '
        Me.RectangleShape612.BackColor = System.Drawing.Color.White
        Me.RectangleShape612.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape612.Location = New System.Drawing.Point(659, 306)
        Me.RectangleShape612.Name = "RectangleShape612"
        Me.RectangleShape612.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape612.Tag = "667"
        '
        'RectangleShape613
        '
        Me.RectangleShape613.BackColor = System.Drawing.Color.White
        Me.RectangleShape613.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape613.Location = New System.Drawing.Point(688, 306)
        Me.RectangleShape613.Name = "RectangleShape613"
        Me.RectangleShape613.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape613.Tag = "671"
        '
        'RectangleShape614
        '
        Me.RectangleShape614.BackColor = System.Drawing.Color.White
        Me.RectangleShape614.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape614.Location = New System.Drawing.Point(681, 306)
        Me.RectangleShape614.Name = "RectangleShape614"
        Me.RectangleShape614.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape614.Tag = "670"
        '
        'RectangleShape615
        '
        Me.RectangleShape615.BackColor = System.Drawing.Color.White
        Me.RectangleShape615.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape615.Location = New System.Drawing.Point(674, 306)
        Me.RectangleShape615.Name = "RectangleShape615"
        Me.RectangleShape615.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape615.Tag = "669"
        '
        'RectangleShape616
        '
        Me.RectangleShape616.BackColor = System.Drawing.Color.White
        Me.RectangleShape616.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape616.Location = New System.Drawing.Point(667, 306)
        Me.RectangleShape616.Name = "RectangleShape616"
        Me.RectangleShape616.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape616.Tag = "668"
        '
        'RectangleShape617
        '
        Me.RectangleShape617.BackColor = System.Drawing.Color.White
        Me.RectangleShape617.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape617.Location = New System.Drawing.Point(609, 306)
        Me.RectangleShape617.Name = "RectangleShape617"
        Me.RectangleShape617.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape617.Tag = "660"
        '
        'RectangleShape618
        '
        Me.RectangleShape618.BackColor = System.Drawing.Color.White
        Me.RectangleShape618.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape618.Location = New System.Drawing.Point(616, 306)
        Me.RectangleShape618.Name = "RectangleShape618"
        Me.RectangleShape618.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape618.Tag = "661"
        '
        'RectangleShape619
        '
        Me.RectangleShape619.BackColor = System.Drawing.Color.White
        Me.RectangleShape619.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape619.Location = New System.Drawing.Point(623, 306)
        Me.RectangleShape619.Name = "RectangleShape619"
        Me.RectangleShape619.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape619.Tag = "662"
        '
        'RectangleShape620
        '
        Me.RectangleShape620.BackColor = System.Drawing.Color.White
        Me.RectangleShape620.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape620.Location = New System.Drawing.Point(630, 306)
        Me.RectangleShape620.Name = "RectangleShape620"
        Me.RectangleShape620.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape620.Tag = "663"
        '
        'RectangleShape621
        '
        Me.RectangleShape621.BackColor = System.Drawing.Color.White
        Me.RectangleShape621.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape621.Location = New System.Drawing.Point(601, 306)
        Me.RectangleShape621.Name = "RectangleShape621"
        Me.RectangleShape621.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape621.Tag = "659"
        '
        'RectangleShape622
        '
        Me.RectangleShape622.BackColor = System.Drawing.Color.White
        Me.RectangleShape622.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape622.Location = New System.Drawing.Point(594, 306)
        Me.RectangleShape622.Name = "RectangleShape622"
        Me.RectangleShape622.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape622.Tag = "658"
        '
        'RectangleShape623
        '
        Me.RectangleShape623.BackColor = System.Drawing.Color.White
        Me.RectangleShape623.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape623.Location = New System.Drawing.Point(587, 306)
        Me.RectangleShape623.Name = "RectangleShape623"
        Me.RectangleShape623.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape623.Tag = "657"
        '
        'RectangleShape624
        '
        Me.RectangleShape624.BackColor = System.Drawing.Color.White
        Me.RectangleShape624.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape624.Location = New System.Drawing.Point(580, 306)
        Me.RectangleShape624.Name = "RectangleShape624"
        Me.RectangleShape624.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape624.Tag = "656"
        '
        'RectangleShape625
        '
        Me.RectangleShape625.BackColor = System.Drawing.Color.White
        Me.RectangleShape625.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape625.Location = New System.Drawing.Point(232, 306)
        Me.RectangleShape625.Name = "RectangleShape625"
        Me.RectangleShape625.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape625.Tag = "608"
        '
        'RectangleShape626
        '
        Me.RectangleShape626.BackColor = System.Drawing.Color.White
        Me.RectangleShape626.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape626.Location = New System.Drawing.Point(239, 306)
        Me.RectangleShape626.Name = "RectangleShape626"
        Me.RectangleShape626.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape626.Tag = "609"
        '
        'RectangleShape627
        '
        Me.RectangleShape627.BackColor = System.Drawing.Color.White
        Me.RectangleShape627.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape627.Location = New System.Drawing.Point(246, 306)
        Me.RectangleShape627.Name = "RectangleShape627"
        Me.RectangleShape627.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape627.Tag = "610"
        '
        'RectangleShape628
        '
        Me.RectangleShape628.BackColor = System.Drawing.Color.White
        Me.RectangleShape628.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape628.Location = New System.Drawing.Point(253, 306)
        Me.RectangleShape628.Name = "RectangleShape628"
        Me.RectangleShape628.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape628.Tag = "611"
        '
        'RectangleShape629
        '
        Me.RectangleShape629.BackColor = System.Drawing.Color.White
        Me.RectangleShape629.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape629.Location = New System.Drawing.Point(282, 306)
        Me.RectangleShape629.Name = "RectangleShape629"
        Me.RectangleShape629.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape629.Tag = "615"
        '
        'RectangleShape630
        '
        Me.RectangleShape630.BackColor = System.Drawing.Color.White
        Me.RectangleShape630.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape630.Location = New System.Drawing.Point(275, 306)
        Me.RectangleShape630.Name = "RectangleShape630"
        Me.RectangleShape630.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape630.Tag = "614"
        '
        'RectangleShape631
        '
        Me.RectangleShape631.BackColor = System.Drawing.Color.White
        Me.RectangleShape631.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape631.Location = New System.Drawing.Point(268, 306)
        Me.RectangleShape631.Name = "RectangleShape631"
        Me.RectangleShape631.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape631.Tag = "613"
        '
        'RectangleShape632
        '
        Me.RectangleShape632.BackColor = System.Drawing.Color.White
        Me.RectangleShape632.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape632.Location = New System.Drawing.Point(261, 306)
        Me.RectangleShape632.Name = "RectangleShape632"
        Me.RectangleShape632.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape632.Tag = "612"
        '
        'RectangleShape633
        '
        Me.RectangleShape633.BackColor = System.Drawing.Color.White
        Me.RectangleShape633.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape633.Location = New System.Drawing.Point(319, 306)
        Me.RectangleShape633.Name = "RectangleShape633"
        Me.RectangleShape633.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape633.Tag = "620"
        '
        'RectangleShape634
        '
        Me.RectangleShape634.BackColor = System.Drawing.Color.White
        Me.RectangleShape634.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape634.Location = New System.Drawing.Point(326, 306)
        Me.RectangleShape634.Name = "RectangleShape634"
        Me.RectangleShape634.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape634.Tag = "621"
        '
        'RectangleShape635
        '
        Me.RectangleShape635.BackColor = System.Drawing.Color.White
        Me.RectangleShape635.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape635.Location = New System.Drawing.Point(333, 306)
        Me.RectangleShape635.Name = "RectangleShape635"
        Me.RectangleShape635.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape635.Tag = "622"
        '
        'RectangleShape636
        '
        Me.RectangleShape636.BackColor = System.Drawing.Color.White
        Me.RectangleShape636.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape636.Location = New System.Drawing.Point(340, 306)
        Me.RectangleShape636.Name = "RectangleShape636"
        Me.RectangleShape636.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape636.Tag = "623"
        '
        'RectangleShape637
        '
        Me.RectangleShape637.BackColor = System.Drawing.Color.White
        Me.RectangleShape637.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape637.Location = New System.Drawing.Point(311, 306)
        Me.RectangleShape637.Name = "RectangleShape637"
        Me.RectangleShape637.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape637.Tag = "619"
        '
        'RectangleShape638
        '
        Me.RectangleShape638.BackColor = System.Drawing.Color.White
        Me.RectangleShape638.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape638.Location = New System.Drawing.Point(304, 306)
        Me.RectangleShape638.Name = "RectangleShape638"
        Me.RectangleShape638.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape638.Tag = "618"
        '
        'RectangleShape639
        '
        Me.RectangleShape639.BackColor = System.Drawing.Color.White
        Me.RectangleShape639.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape639.Location = New System.Drawing.Point(297, 306)
        Me.RectangleShape639.Name = "RectangleShape639"
        Me.RectangleShape639.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape639.Tag = "617"
        '
        'RectangleShape640
        '
        Me.RectangleShape640.BackColor = System.Drawing.Color.White
        Me.RectangleShape640.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape640.Location = New System.Drawing.Point(290, 306)
        Me.RectangleShape640.Name = "RectangleShape640"
        Me.RectangleShape640.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape640.Tag = "616"
        '
        'RectangleShape641
        '
        Me.RectangleShape641.BackColor = System.Drawing.Color.White
        Me.RectangleShape641.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape641.Location = New System.Drawing.Point(116, 306)
        Me.RectangleShape641.Name = "RectangleShape641"
        Me.RectangleShape641.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape641.Tag = "592"
        '
        'RectangleShape642
        '
        Me.RectangleShape642.BackColor = System.Drawing.Color.White
        Me.RectangleShape642.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape642.Location = New System.Drawing.Point(123, 306)
        Me.RectangleShape642.Name = "RectangleShape642"
        Me.RectangleShape642.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape642.Tag = "593"
        '
        'RectangleShape643
        '
        Me.RectangleShape643.BackColor = System.Drawing.Color.White
        Me.RectangleShape643.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape643.Location = New System.Drawing.Point(130, 306)
        Me.RectangleShape643.Name = "RectangleShape643"
        Me.RectangleShape643.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape643.Tag = "594"
        '
        'RectangleShape644
        '
        Me.RectangleShape644.BackColor = System.Drawing.Color.White
        Me.RectangleShape644.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape644.Location = New System.Drawing.Point(137, 306)
        Me.RectangleShape644.Name = "RectangleShape644"
        Me.RectangleShape644.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape644.Tag = "595"
        '
        'RectangleShape645
        '
        Me.RectangleShape645.BackColor = System.Drawing.Color.White
        Me.RectangleShape645.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape645.Location = New System.Drawing.Point(166, 306)
        Me.RectangleShape645.Name = "RectangleShape645"
    End Sub

End Class
