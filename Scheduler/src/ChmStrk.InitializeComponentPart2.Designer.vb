Partial Class ChmStrk
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.CBoxChmStk = New System.Windows.Forms.ComboBox
        Me.DRight = New System.Windows.Forms.CheckBox
        Me.DBot = New System.Windows.Forms.CheckBox
        Me.RadLevel = New System.Windows.Forms.RadioButton
        Me.DTop = New System.Windows.Forms.CheckBox
        Me.DLeft = New System.Windows.Forms.CheckBox
        Me.CboxLevel = New System.Windows.Forms.ComboBox
        Me.RadChmStk = New System.Windows.Forms.RadioButton
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.PanelCHM = New System.Windows.Forms.Panel
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.rectCHM = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.PanelSTK = New System.Windows.Forms.Panel
        Me.ShapeContainer3 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.rectSTK = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.Label59 = New System.Windows.Forms.Label
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.PanelSTK.SuspendLayout()
        Me.PanelCHM.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ShapeContainer1)
        Me.Panel2.Location = New System.Drawing.Point(44, 75)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(695, 357)
        Me.Panel2.TabIndex = 3
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape36, Me.RectangleShape1, Me.RectangleShape2, Me.RectangleShape3, Me.RectangleShape4, Me.RectangleShape5, Me.RectangleShape6, Me.RectangleShape7, Me.RectangleShape8, Me.RectangleShape9, Me.RectangleShape10, Me.RectangleShape11, Me.RectangleShape12, Me.RectangleShape13, Me.RectangleShape14, Me.RectangleShape15, Me.RectangleShape16, Me.RectangleShape17, Me.RectangleShape18, Me.RectangleShape19, Me.RectangleShape20, Me.RectangleShape21, Me.RectangleShape22, Me.RectangleShape23, Me.RectangleShape24, Me.RectangleShape25, Me.RectangleShape26, Me.RectangleShape27, Me.RectangleShape28, Me.RectangleShape29, Me.RectangleShape30, Me.RectangleShape31, Me.RectangleShape32, Me.RectangleShape33, Me.RectangleShape34, Me.RectangleShape35, Me.RectangleShape37, Me.RectangleShape38, Me.RectangleShape39, Me.RectangleShape40, Me.RectangleShape41, Me.RectangleShape42, Me.RectangleShape43, Me.RectangleShape44, Me.RectangleShape45, Me.RectangleShape46, Me.RectangleShape47, Me.RectangleShape48, Me.RectangleShape49, Me.RectangleShape50, Me.RectangleShape51, Me.RectangleShape52, Me.RectangleShape53, Me.RectangleShape54, Me.RectangleShape55, Me.RectangleShape56, Me.RectangleShape57, Me.RectangleShape58, Me.RectangleShape59, Me.RectangleShape60, Me.RectangleShape61, Me.RectangleShape62, Me.RectangleShape63, Me.RectangleShape64, Me.RectangleShape65, Me.RectangleShape66, Me.RectangleShape67, Me.RectangleShape68, Me.RectangleShape69, Me.RectangleShape70, Me.RectangleShape71, Me.RectangleShape72, Me.RectangleShape73, Me.RectangleShape74, Me.RectangleShape75, Me.RectangleShape76, Me.RectangleShape77, Me.RectangleShape78, Me.RectangleShape79, Me.RectangleShape80, Me.RectangleShape81, Me.RectangleShape82, Me.RectangleShape83, Me.RectangleShape84, Me.RectangleShape85, Me.RectangleShape86, Me.RectangleShape87, Me.RectangleShape88, Me.RectangleShape89, Me.RectangleShape90, Me.RectangleShape91, Me.RectangleShape92, Me.RectangleShape93, Me.RectangleShape94, Me.RectangleShape95, Me.RectangleShape96, Me.RectangleShape97, Me.RectangleShape98, Me.RectangleShape99, Me.RectangleShape100, Me.RectangleShape101, Me.RectangleShape102, Me.RectangleShape103, Me.RectangleShape104, Me.RectangleShape105, Me.RectangleShape106, Me.RectangleShape107, Me.RectangleShape108, Me.RectangleShape109, Me.RectangleShape110, Me.RectangleShape111, Me.RectangleShape112, Me.RectangleShape113, Me.RectangleShape114, Me.RectangleShape115, Me.RectangleShape116, Me.RectangleShape117, Me.RectangleShape118, Me.RectangleShape119, Me.RectangleShape120, Me.RectangleShape121, Me.RectangleShape122, Me.RectangleShape123, Me.RectangleShape124, Me.RectangleShape125, Me.RectangleShape126, Me.RectangleShape127, Me.RectangleShape128, Me.RectangleShape129, Me.RectangleShape130, Me.RectangleShape131, Me.RectangleShape132, Me.RectangleShape133, Me.RectangleShape134, Me.RectangleShape135, Me.RectangleShape136, Me.RectangleShape137, Me.RectangleShape138, Me.RectangleShape139, Me.RectangleShape140, Me.RectangleShape141, Me.RectangleShape142, Me.RectangleShape143, Me.RectangleShape144, Me.RectangleShape145, Me.RectangleShape146, Me.RectangleShape147, Me.RectangleShape148, Me.RectangleShape149, Me.RectangleShape150, Me.RectangleShape151, Me.RectangleShape152, Me.RectangleShape153, Me.RectangleShape154, Me.RectangleShape155, Me.RectangleShape156, Me.RectangleShape157, Me.RectangleShape158, Me.RectangleShape159, Me.RectangleShape160, Me.RectangleShape161, Me.RectangleShape162, Me.RectangleShape163, Me.RectangleShape164, Me.RectangleShape165, Me.RectangleShape166, Me.RectangleShape167, Me.RectangleShape168, Me.RectangleShape169, Me.RectangleShape170, Me.RectangleShape171, Me.RectangleShape172, Me.RectangleShape173, Me.RectangleShape174, Me.RectangleShape175, Me.RectangleShape176, Me.RectangleShape177, Me.RectangleShape178, Me.RectangleShape179, Me.RectangleShape180, Me.RectangleShape181, Me.RectangleShape182, Me.RectangleShape183, Me.RectangleShape184, Me.RectangleShape185, Me.RectangleShape186, Me.RectangleShape187, Me.RectangleShape188, Me.RectangleShape189, Me.RectangleShape190, Me.RectangleShape191, Me.RectangleShape192, Me.RectangleShape193, Me.RectangleShape194, Me.RectangleShape195, Me.RectangleShape196, Me.RectangleShape197, Me.RectangleShape198, Me.RectangleShape199, Me.RectangleShape200, Me.RectangleShape201, Me.RectangleShape202, Me.RectangleShape203, Me.RectangleShape204, Me.RectangleShape205, Me.RectangleShape206, Me.RectangleShape207, Me.RectangleShape208, Me.RectangleShape209, Me.RectangleShape210, Me.RectangleShape211, Me.RectangleShape212, Me.RectangleShape213, Me.RectangleShape214, Me.RectangleShape215, Me.RectangleShape216, Me.RectangleShape217, Me.RectangleShape218, Me.RectangleShape219, Me.RectangleShape220, Me.RectangleShape221, Me.RectangleShape222, Me.RectangleShape223, Me.RectangleShape224, Me.RectangleShape225, Me.RectangleShape226, Me.RectangleShape227, Me.RectangleShape228, Me.RectangleShape229, Me.RectangleShape230, Me.RectangleShape231, Me.RectangleShape232, Me.RectangleShape233, Me.RectangleShape234, Me.RectangleShape235, Me.RectangleShape236, Me.RectangleShape237, Me.RectangleShape238, Me.RectangleShape239, Me.RectangleShape240, Me.RectangleShape241, Me.RectangleShape242, Me.RectangleShape243, Me.RectangleShape244, Me.RectangleShape245, Me.RectangleShape246, Me.RectangleShape247, Me.RectangleShape248, Me.RectangleShape249, Me.RectangleShape250, Me.RectangleShape251, Me.RectangleShape252, Me.RectangleShape253, Me.RectangleShape254, Me.RectangleShape255, Me.RectangleShape256, Me.RectangleShape257, Me.RectangleShape258, Me.RectangleShape259, Me.RectangleShape260, Me.RectangleShape261, Me.RectangleShape262, Me.RectangleShape263, Me.RectangleShape264, Me.RectangleShape265, Me.RectangleShape266, Me.RectangleShape267, Me.RectangleShape268, Me.RectangleShape269, Me.RectangleShape270, Me.RectangleShape271, Me.RectangleShape272, Me.RectangleShape273, Me.RectangleShape274, Me.RectangleShape275, Me.RectangleShape276, Me.RectangleShape277, Me.RectangleShape278, Me.RectangleShape279, Me.RectangleShape280, Me.RectangleShape281, Me.RectangleShape282, Me.RectangleShape283, Me.RectangleShape284, Me.RectangleShape285, Me.RectangleShape286, Me.RectangleShape287, Me.RectangleShape288, Me.RectangleShape289, Me.RectangleShape290, Me.RectangleShape291, Me.RectangleShape292, Me.RectangleShape293, Me.RectangleShape294, Me.RectangleShape295, Me.RectangleShape296, Me.RectangleShape297, Me.RectangleShape298, Me.RectangleShape299, Me.RectangleShape300, Me.RectangleShape301, Me.RectangleShape302, Me.RectangleShape303, Me.RectangleShape304, Me.RectangleShape305, Me.RectangleShape306, Me.RectangleShape307, Me.RectangleShape308, Me.RectangleShape309, Me.RectangleShape310, Me.RectangleShape311, Me.RectangleShape312, Me.RectangleShape313, Me.RectangleShape314, Me.RectangleShape315, Me.RectangleShape316, Me.RectangleShape317, Me.RectangleShape318, Me.RectangleShape319, Me.RectangleShape320, Me.RectangleShape321, Me.RectangleShape322, Me.RectangleShape323, Me.RectangleShape324, Me.RectangleShape325, Me.RectangleShape326, Me.RectangleShape327, Me.RectangleShape328, Me.RectangleShape329, Me.RectangleShape330, Me.RectangleShape331, Me.RectangleShape332, Me.RectangleShape333, Me.RectangleShape334, Me.RectangleShape335, Me.RectangleShape336, Me.RectangleShape337, Me.RectangleShape338, Me.RectangleShape339, Me.RectangleShape340, Me.RectangleShape341, Me.RectangleShape342, Me.RectangleShape343, Me.RectangleShape344, Me.RectangleShape345, Me.RectangleShape346, Me.RectangleShape347, Me.RectangleShape348, Me.RectangleShape349, Me.RectangleShape350, Me.RectangleShape351, Me.RectangleShape352, Me.RectangleShape353, Me.RectangleShape354, Me.RectangleShape355, Me.RectangleShape356, Me.RectangleShape357, Me.RectangleShape358, Me.RectangleShape359, Me.RectangleShape360, Me.RectangleShape361, Me.RectangleShape362, Me.RectangleShape363, Me.RectangleShape364, Me.RectangleShape365, Me.RectangleShape366, Me.RectangleShape367, Me.RectangleShape368, Me.RectangleShape369, Me.RectangleShape370, Me.RectangleShape371, Me.RectangleShape372, Me.RectangleShape373, Me.RectangleShape374, Me.RectangleShape375, Me.RectangleShape376, Me.RectangleShape377, Me.RectangleShape378, Me.RectangleShape379, Me.RectangleShape380, Me.RectangleShape381, Me.RectangleShape382, Me.RectangleShape383, Me.RectangleShape384, Me.RectangleShape385, Me.RectangleShape386, Me.RectangleShape387, Me.RectangleShape388, Me.RectangleShape389, Me.RectangleShape390, Me.RectangleShape391, Me.RectangleShape392, Me.RectangleShape393, Me.RectangleShape394, Me.RectangleShape395, Me.RectangleShape396, Me.RectangleShape397, Me.RectangleShape398, Me.RectangleShape399, Me.RectangleShape400, Me.RectangleShape401, Me.RectangleShape402, Me.RectangleShape403, Me.RectangleShape404, Me.RectangleShape405, Me.RectangleShape406, Me.RectangleShape407, Me.RectangleShape408, Me.RectangleShape409, Me.RectangleShape410, Me.RectangleShape411, Me.RectangleShape412, Me.RectangleShape413, Me.RectangleShape414, Me.RectangleShape415, Me.RectangleShape416, Me.RectangleShape417, Me.RectangleShape418, Me.RectangleShape419, Me.RectangleShape420, Me.RectangleShape421, Me.RectangleShape422, Me.RectangleShape423, Me.RectangleShape424, Me.RectangleShape425, Me.RectangleShape426, Me.RectangleShape427, Me.RectangleShape428, Me.RectangleShape429, Me.RectangleShape430, Me.RectangleShape431, Me.RectangleShape432, Me.RectangleShape433, Me.RectangleShape434, Me.RectangleShape435, Me.RectangleShape436, Me.RectangleShape437, Me.RectangleShape438, Me.RectangleShape439, Me.RectangleShape440, Me.RectangleShape441, Me.RectangleShape442, Me.RectangleShape443, Me.RectangleShape444, Me.RectangleShape445, Me.RectangleShape446, Me.RectangleShape447, Me.RectangleShape448, Me.RectangleShape449, Me.RectangleShape450, Me.RectangleShape451, Me.RectangleShape452, Me.RectangleShape453, Me.RectangleShape454, Me.RectangleShape455, Me.RectangleShape456, Me.RectangleShape457, Me.RectangleShape458, Me.RectangleShape459, Me.RectangleShape460, Me.RectangleShape461, Me.RectangleShape462, Me.RectangleShape463, Me.RectangleShape464, Me.RectangleShape465, Me.RectangleShape466, Me.RectangleShape467, Me.RectangleShape468, Me.RectangleShape469, Me.RectangleShape470, Me.RectangleShape471, Me.RectangleShape472, Me.RectangleShape473, Me.RectangleShape474, Me.RectangleShape475, Me.RectangleShape476, Me.RectangleShape477, Me.RectangleShape478, Me.RectangleShape479, Me.RectangleShape480, Me.RectangleShape481, Me.RectangleShape482, Me.RectangleShape483, Me.RectangleShape484, Me.RectangleShape485, Me.RectangleShape486, Me.RectangleShape487, Me.RectangleShape488, Me.RectangleShape489, Me.RectangleShape490, Me.RectangleShape491, Me.RectangleShape492, Me.RectangleShape493, Me.RectangleShape494, Me.RectangleShape495, Me.RectangleShape496, Me.RectangleShape497, Me.RectangleShape498, Me.RectangleShape499, Me.RectangleShape500, Me.RectangleShape501, Me.RectangleShape502, Me.RectangleShape503, Me.RectangleShape504, Me.RectangleShape505, Me.RectangleShape506, Me.RectangleShape507, Me.RectangleShape508, Me.RectangleShape509, Me.RectangleShape510, Me.RectangleShape511, Me.RectangleShape512, Me.RectangleShape513, Me.RectangleShape514, Me.RectangleShape515, Me.RectangleShape516, Me.RectangleShape517, Me.RectangleShape518, Me.RectangleShape519, Me.RectangleShape520, Me.RectangleShape521, Me.RectangleShape522, Me.RectangleShape523, Me.RectangleShape524, Me.RectangleShape525, Me.RectangleShape526, Me.RectangleShape527, Me.RectangleShape528, Me.RectangleShape529, Me.RectangleShape530, Me.RectangleShape531, Me.RectangleShape532, Me.RectangleShape533, Me.RectangleShape534, Me.RectangleShape535, Me.RectangleShape536, Me.RectangleShape537, Me.RectangleShape538, Me.RectangleShape539, Me.RectangleShape540, Me.RectangleShape541, Me.RectangleShape542, Me.RectangleShape543, Me.RectangleShape544, Me.RectangleShape545, Me.RectangleShape546, Me.RectangleShape547, Me.RectangleShape548, Me.RectangleShape549, Me.RectangleShape550, Me.RectangleShape551, Me.RectangleShape552, Me.RectangleShape553, Me.RectangleShape554, Me.RectangleShape555, Me.RectangleShape556, Me.RectangleShape557, Me.RectangleShape558, Me.RectangleShape559, Me.RectangleShape560, Me.RectangleShape561, Me.RectangleShape562, Me.RectangleShape563, Me.RectangleShape564, Me.RectangleShape565, Me.RectangleShape566, Me.RectangleShape567, Me.RectangleShape568, Me.RectangleShape569, Me.RectangleShape570, Me.RectangleShape571, Me.RectangleShape572, Me.RectangleShape573, Me.RectangleShape574, Me.RectangleShape575, Me.RectangleShape576, Me.RectangleShape577, Me.RectangleShape578, Me.RectangleShape579, Me.RectangleShape580, Me.RectangleShape581, Me.RectangleShape582, Me.RectangleShape583, Me.RectangleShape584, Me.RectangleShape585, Me.RectangleShape586, Me.RectangleShape587, Me.RectangleShape588, Me.RectangleShape589, Me.RectangleShape590, Me.RectangleShape591, Me.RectangleShape592, Me.RectangleShape593, Me.RectangleShape594, Me.RectangleShape595, Me.RectangleShape596, Me.RectangleShape597, Me.RectangleShape598, Me.RectangleShape599, Me.RectangleShape600, Me.RectangleShape601, Me.RectangleShape602, Me.RectangleShape603, Me.RectangleShape604, Me.RectangleShape605, Me.RectangleShape606, Me.RectangleShape607, Me.RectangleShape608, Me.RectangleShape609, Me.RectangleShape610, Me.RectangleShape611, Me.RectangleShape612, Me.RectangleShape613, Me.RectangleShape614, Me.RectangleShape615, Me.RectangleShape616, Me.RectangleShape617, Me.RectangleShape618, Me.RectangleShape619, Me.RectangleShape620, Me.RectangleShape621, Me.RectangleShape622, Me.RectangleShape623, Me.RectangleShape624, Me.RectangleShape625, Me.RectangleShape626, Me.RectangleShape627, Me.RectangleShape628, Me.RectangleShape629, Me.RectangleShape630, Me.RectangleShape631, Me.RectangleShape632, Me.RectangleShape633, Me.RectangleShape634, Me.RectangleShape635, Me.RectangleShape636, Me.RectangleShape637, Me.RectangleShape638, Me.RectangleShape639, Me.RectangleShape640, Me.RectangleShape641, Me.RectangleShape642, Me.RectangleShape643, Me.RectangleShape644, Me.RectangleShape645, Me.RectangleShape646, Me.RectangleShape647, Me.RectangleShape648, Me.RectangleShape649, Me.RectangleShape650, Me.RectangleShape651, Me.RectangleShape652, Me.RectangleShape653, Me.RectangleShape654, Me.RectangleShape655, Me.RectangleShape656, Me.RectangleShape657, Me.RectangleShape658, Me.RectangleShape659, Me.RectangleShape660, Me.RectangleShape661, Me.RectangleShape662, Me.RectangleShape663, Me.RectangleShape664, Me.RectangleShape665, Me.RectangleShape666, Me.RectangleShape667, Me.RectangleShape668, Me.RectangleShape669, Me.RectangleShape670, Me.RectangleShape671, Me.RectangleShape672})
        Me.ShapeContainer1.Size = New System.Drawing.Size(695, 357)
        Me.ShapeContainer1.TabIndex = 0
        Me.ShapeContainer1.TabStop = False
        '
        'RectangleShape36
        '
        Me.RectangleShape36.BackColor = System.Drawing.Color.White
        Me.RectangleShape36.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape36.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape36.Name = "RectangleShape36"
        Me.RectangleShape36.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape36.Tag = "0"
        '
        'RectangleShape1
        '
        Me.RectangleShape1.BackColor = System.Drawing.Color.White
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(7, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape1.Tag = "1"
        '
        'RectangleShape2
        '
        Me.RectangleShape2.BackColor = System.Drawing.Color.White
        Me.RectangleShape2.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape2.Location = New System.Drawing.Point(14, 0)
        Me.RectangleShape2.Name = "RectangleShape2"
        Me.RectangleShape2.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape2.Tag = "2"
        '
        'RectangleShape3
        '
        Me.RectangleShape3.BackColor = System.Drawing.Color.White
        Me.RectangleShape3.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape3.Location = New System.Drawing.Point(21, 0)
        Me.RectangleShape3.Name = "RectangleShape3"
        Me.RectangleShape3.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape3.Tag = "3"
        '
        'RectangleShape4
        '
        Me.RectangleShape4.BackColor = System.Drawing.Color.White
        Me.RectangleShape4.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape4.Location = New System.Drawing.Point(29, 0)
        Me.RectangleShape4.Name = "RectangleShape4"
        Me.RectangleShape4.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape4.Tag = "4"
        '
        'RectangleShape5
        '
        Me.RectangleShape5.BackColor = System.Drawing.Color.White
        Me.RectangleShape5.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape5.Location = New System.Drawing.Point(36, 0)
        Me.RectangleShape5.Name = "RectangleShape5"
        Me.RectangleShape5.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape5.Tag = "5"
        '
        'RectangleShape6
        '
        Me.RectangleShape6.BackColor = System.Drawing.Color.White
        Me.RectangleShape6.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape6.Location = New System.Drawing.Point(43, 0)
        Me.RectangleShape6.Name = "RectangleShape6"
        Me.RectangleShape6.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape6.Tag = "6"
        '
        'RectangleShape7
        '
        Me.RectangleShape7.BackColor = System.Drawing.Color.White
        Me.RectangleShape7.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape7.Location = New System.Drawing.Point(50, 0)
        Me.RectangleShape7.Name = "RectangleShape7"
        Me.RectangleShape7.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape7.Tag = "7"
        '
        'RectangleShape8
        '
        Me.RectangleShape8.BackColor = System.Drawing.Color.White
        Me.RectangleShape8.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape8.Location = New System.Drawing.Point(58, 0)
        Me.RectangleShape8.Name = "RectangleShape8"
        Me.RectangleShape8.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape8.Tag = "8"
        '
        'RectangleShape9
        '
        Me.RectangleShape9.BackColor = System.Drawing.Color.White
        Me.RectangleShape9.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape9.Location = New System.Drawing.Point(65, 0)
        Me.RectangleShape9.Name = "RectangleShape9"
        Me.RectangleShape9.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape9.Tag = "9"
        '
        'RectangleShape10
        '
        Me.RectangleShape10.BackColor = System.Drawing.Color.White
        Me.RectangleShape10.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape10.Location = New System.Drawing.Point(72, 0)
        Me.RectangleShape10.Name = "RectangleShape10"
        Me.RectangleShape10.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape10.Tag = "10"
        '
        'RectangleShape11
        '
        Me.RectangleShape11.BackColor = System.Drawing.Color.White
        Me.RectangleShape11.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape11.Location = New System.Drawing.Point(79, 0)
        Me.RectangleShape11.Name = "RectangleShape11"
        Me.RectangleShape11.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape11.Tag = "11"
        '
        'RectangleShape12
        '
        Me.RectangleShape12.BackColor = System.Drawing.Color.White
        Me.RectangleShape12.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape12.Location = New System.Drawing.Point(87, 0)
        Me.RectangleShape12.Name = "RectangleShape12"
        Me.RectangleShape12.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape12.Tag = "12"
        '
        'RectangleShape13
        '
        Me.RectangleShape13.BackColor = System.Drawing.Color.White
        Me.RectangleShape13.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape13.Location = New System.Drawing.Point(94, 0)
        Me.RectangleShape13.Name = "RectangleShape13"
        Me.RectangleShape13.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape13.Tag = "13"
        '
        'RectangleShape14
        '
        Me.RectangleShape14.BackColor = System.Drawing.Color.White
        Me.RectangleShape14.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape14.Location = New System.Drawing.Point(101, 0)
        Me.RectangleShape14.Name = "RectangleShape14"
        Me.RectangleShape14.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape14.Tag = "14"
        '
        'RectangleShape15
        '
        Me.RectangleShape15.BackColor = System.Drawing.Color.White
        Me.RectangleShape15.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape15.Location = New System.Drawing.Point(108, 0)
        Me.RectangleShape15.Name = "RectangleShape15"
        Me.RectangleShape15.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape15.Tag = "15"
        '
        'RectangleShape16
        '
        Me.RectangleShape16.BackColor = System.Drawing.Color.White
        Me.RectangleShape16.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape16.Location = New System.Drawing.Point(130, 0)
        Me.RectangleShape16.Name = "RectangleShape16"
        Me.RectangleShape16.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape16.Tag = "18"
        '
        'RectangleShape17
        '
        Me.RectangleShape17.BackColor = System.Drawing.Color.White
        Me.RectangleShape17.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape17.Location = New System.Drawing.Point(137, 0)
        Me.RectangleShape17.Name = "RectangleShape17"
        Me.RectangleShape17.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape17.Tag = "19"
        '
        'RectangleShape18
        '
        Me.RectangleShape18.BackColor = System.Drawing.Color.White
        Me.RectangleShape18.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape18.Location = New System.Drawing.Point(145, 0)
        Me.RectangleShape18.Name = "RectangleShape18"
        Me.RectangleShape18.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape18.Tag = "20"
        '
        'RectangleShape19
        '
        Me.RectangleShape19.BackColor = System.Drawing.Color.White
        Me.RectangleShape19.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape19.Location = New System.Drawing.Point(152, 0)
        Me.RectangleShape19.Name = "RectangleShape19"
        Me.RectangleShape19.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape19.Tag = "21"
        '
        'RectangleShape20
        '
        Me.RectangleShape20.BackColor = System.Drawing.Color.White
        Me.RectangleShape20.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape20.Location = New System.Drawing.Point(159, 0)
        Me.RectangleShape20.Name = "RectangleShape20"
        Me.RectangleShape20.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape20.Tag = "22"
        '
        'RectangleShape21
        '
        Me.RectangleShape21.BackColor = System.Drawing.Color.White
        Me.RectangleShape21.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape21.Location = New System.Drawing.Point(166, 0)
        Me.RectangleShape21.Name = "RectangleShape21"
        Me.RectangleShape21.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape21.Tag = "23"
        '
        'RectangleShape22
        '
        Me.RectangleShape22.BackColor = System.Drawing.Color.White
        Me.RectangleShape22.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape22.Location = New System.Drawing.Point(174, 0)
        Me.RectangleShape22.Name = "RectangleShape22"
        Me.RectangleShape22.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape22.Tag = "24"
        '
        'RectangleShape23
        '
        Me.RectangleShape23.BackColor = System.Drawing.Color.White
        Me.RectangleShape23.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape23.Location = New System.Drawing.Point(181, 0)
        Me.RectangleShape23.Name = "RectangleShape23"
        Me.RectangleShape23.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape23.Tag = "25"
        '
        'RectangleShape24
        '
        Me.RectangleShape24.BackColor = System.Drawing.Color.White
        Me.RectangleShape24.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape24.Location = New System.Drawing.Point(188, 0)
        Me.RectangleShape24.Name = "RectangleShape24"
        Me.RectangleShape24.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape24.Tag = "26"
        '
        'RectangleShape25
        '
        Me.RectangleShape25.BackColor = System.Drawing.Color.White
        Me.RectangleShape25.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape25.Location = New System.Drawing.Point(195, 0)
        Me.RectangleShape25.Name = "RectangleShape25"
        Me.RectangleShape25.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape25.Tag = "27"
        '
        'RectangleShape26
        '
        Me.RectangleShape26.BackColor = System.Drawing.Color.White
        Me.RectangleShape26.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape26.Location = New System.Drawing.Point(203, 0)
        Me.RectangleShape26.Name = "RectangleShape26"
        Me.RectangleShape26.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape26.Tag = "28"
        '
        'RectangleShape27
        '
        Me.RectangleShape27.BackColor = System.Drawing.Color.White
        Me.RectangleShape27.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape27.Location = New System.Drawing.Point(210, 0)
        Me.RectangleShape27.Name = "RectangleShape27"
        Me.RectangleShape27.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape27.Tag = "29"
        '
        'RectangleShape28
        '
        Me.RectangleShape28.BackColor = System.Drawing.Color.White
        Me.RectangleShape28.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape28.Location = New System.Drawing.Point(217, 0)
        Me.RectangleShape28.Name = "RectangleShape28"
        Me.RectangleShape28.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape28.Tag = "30"
        '
        'RectangleShape29
        '
        Me.RectangleShape29.BackColor = System.Drawing.Color.White
        Me.RectangleShape29.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape29.Location = New System.Drawing.Point(224, 0)
        Me.RectangleShape29.Name = "RectangleShape29"
        Me.RectangleShape29.Size = New System.Drawing.Size(7, 50)
        Me.RectangleShape29.Tag = "31"
        '
        'RectangleShape30
        '
        Me.RectangleShape30.BackColor = System.Drawing.Color.White
        Me.RectangleShape30.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape30.Location = New System.Drawing.Point(123, 0)
        Me.RectangleShape30.Name = "RectangleShape30"

    End Sub

End Class
