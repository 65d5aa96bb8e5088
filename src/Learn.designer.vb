Imports System.ComponentModel
Imports System.Runtime.InteropServices

Partial Class Learn
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Learn))
        _Clear = New Button()
        Panel1 = New Panel()
        Canvas1 = New PaintModule.CANVAS()
        Panel_Letters = New Panel()
        Label_Letter = New Label()
        Label1_Begin = New Label()
        Label1_Medial = New Label()
        Label1_Final = New Label()
        Label_Begin2 = New Label()
        Label_Final2 = New Label()
        Label_Medial2 = New Label()
        Label_Prononciation = New Label()
        TabControl1 = New TabControl()
        TabPage1 = New TabPage()
        RichTextBox1 = New RichTextBox()
        TabPage9 = New TabPage()
        PanelALPHABET = New Panel()
        Label67 = New Label()
        TabPage10 = New TabPage()
        Label92 = New Label()
        Label91 = New Label()
        Label90 = New Label()
        Label89 = New Label()
        Label88 = New Label()
        Label87 = New Label()
        Label86 = New Label()
        Label85 = New Label()
        Label84 = New Label()
        Label83 = New Label()
        Label82 = New Label()
        Label81 = New Label()
        Label79 = New Label()
        Label80 = New Label()
        Label74 = New Label()
        Label75 = New Label()
        Label76 = New Label()
        Label77 = New Label()
        Label78 = New Label()
        Label73 = New Label()
        Label72 = New Label()
        Label71 = New Label()
        Label70 = New Label()
        Label69 = New Label()
        Label68 = New Label()
        TabPage3 = New TabPage()
        Label30 = New Label()
        Label29 = New Label()
        Label28 = New Label()
        Label27 = New Label()
        Label13 = New Label()
        Label12 = New Label()
        Label11 = New Label()
        Label8 = New Label()
        Label10 = New Label()
        Label9 = New Label()
        Label7 = New Label()
        Label5 = New Label()
        Label3 = New Label()
        Label2 = New Label()
        Label1 = New Label()
        TabPage4 = New TabPage()
        Label26 = New Label()
        Label25 = New Label()
        Label24 = New Label()
        Label22 = New Label()
        Label23 = New Label()
        Label14 = New Label()
        Label15 = New Label()
        Label16 = New Label()
        Label17 = New Label()
        Label18 = New Label()
        Label19 = New Label()
        Label20 = New Label()
        Label21 = New Label()
        TabPage5 = New TabPage()
        Label38 = New Label()
        Label37 = New Label()
        Label36 = New Label()
        Label35 = New Label()
        Label34 = New Label()
        Label33 = New Label()
        Label32 = New Label()
        Label31 = New Label()
        TabPage6 = New TabPage()
        Label41 = New Label()
        Label42 = New Label()
        Label43 = New Label()
        Label44 = New Label()
        Label45 = New Label()
        Label46 = New Label()
        TabPage8 = New TabPage()
        Label56 = New Label()
        Label57 = New Label()
        Label47 = New Label()
        Label51 = New Label()
        Label55 = New Label()
        Label40 = New Label()
        Label48 = New Label()
        Label49 = New Label()
        Label50 = New Label()
        Label52 = New Label()
        Label53 = New Label()
        Label54 = New Label()
        Label39 = New Label()
        TabPage7 = New TabPage()
        Label66 = New Label()
        Label62 = New Label()
        Label63 = New Label()
        Label64 = New Label()
        Label60 = New Label()
        Label61 = New Label()
        Label59 = New Label()
        Label58 = New Label()
        TabPage2 = New TabPage()
        Panel1.SuspendLayout()
        TabControl1.SuspendLayout()
        TabPage1.SuspendLayout()
        TabPage9.SuspendLayout()
        TabPage10.SuspendLayout()
        TabPage3.SuspendLayout()
        TabPage4.SuspendLayout()
        TabPage5.SuspendLayout()
        TabPage6.SuspendLayout()
        TabPage8.SuspendLayout()
        TabPage7.SuspendLayout()
        TabPage2.SuspendLayout()
        SuspendLayout()
        ' 
        ' _Clear
        ' 
        _Clear.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        _Clear.Location = New Point(4, 171)
        _Clear.Margin = New Padding(4, 3, 4, 3)
        _Clear.Name = "_Clear"
        _Clear.Size = New Size(88, 27)
        _Clear.TabIndex = 1
        _Clear.Text = "[clear drafts]"
        _Clear.UseVisualStyleBackColor = True
        ' 
        ' Panel1
        ' 
        Panel1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Panel1.BackColor = Color.FromArgb(CByte(209), CByte(225), CByte(254))
        Panel1.Controls.Add(_Clear)
        Panel1.Controls.Add(Canvas1)
        Panel1.Location = New Point(7, 332)
        Panel1.Margin = New Padding(4, 3, 4, 3)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(971, 201)
        Panel1.TabIndex = 2
        ' 
        ' Canvas1
        ' 
        Canvas1.BackColor = Color.Transparent
        Canvas1.BrushColor = Color.FromArgb(CByte(200), CByte(30), CByte(30), CByte(30))
        Canvas1.BrushMode = PaintModule.CANVAS.BrushModes.Pen
        Canvas1.BrushSize = 19
        Canvas1.Cursor = Cursors.Hand
        Canvas1.Dock = DockStyle.Fill
        Canvas1.Location = New Point(0, 0)
        Canvas1.Margin = New Padding(4, 3, 4, 3)
        Canvas1.Name = "Canvas1"
        Canvas1.Size = New Size(971, 201)
        Canvas1.TabIndex = 0
        ' 
        ' Panel_Letters
        ' 
        Panel_Letters.AutoScroll = True
        Panel_Letters.BackColor = SystemColors.ControlLight
        Panel_Letters.Location = New Point(10, 7)
        Panel_Letters.Margin = New Padding(4, 3, 4, 3)
        Panel_Letters.Name = "Panel_Letters"
        Panel_Letters.RightToLeft = RightToLeft.No
        Panel_Letters.Size = New Size(562, 135)
        Panel_Letters.TabIndex = 3
        ' 
        ' Label_Letter
        ' 
        Label_Letter.AutoSize = True
        Label_Letter.Font = New Font("Microsoft Sans Serif", 20F, FontStyle.Bold, GraphicsUnit.Point)
        Label_Letter.ForeColor = Color.FromArgb(CByte(82), CByte(3), CByte(75))
        Label_Letter.Location = New Point(688, 21)
        Label_Letter.Margin = New Padding(4, 0, 4, 0)
        Label_Letter.Name = "Label_Letter"
        Label_Letter.Size = New Size(33, 31)
        Label_Letter.TabIndex = 0
        Label_Letter.Text = "A"
        ' 
        ' Label1_Begin
        ' 
        Label1_Begin.AutoSize = True
        Label1_Begin.Font = New Font("Microsoft Sans Serif", 25F, FontStyle.Regular, GraphicsUnit.Point)
        Label1_Begin.ForeColor = Color.FromArgb(CByte(114), CByte(125), CByte(146))
        Label1_Begin.Location = New Point(835, 250)
        Label1_Begin.Margin = New Padding(4, 0, 4, 0)
        Label1_Begin.Name = "Label1_Begin"
        Label1_Begin.Size = New Size(105, 39)
        Label1_Begin.TabIndex = 1
        Label1_Begin.Text = "Begin"
        ' 
        ' Label1_Medial
        ' 
        Label1_Medial.AutoSize = True
        Label1_Medial.Font = New Font("Microsoft Sans Serif", 25F, FontStyle.Regular, GraphicsUnit.Point)
        Label1_Medial.ForeColor = Color.FromArgb(CByte(114), CByte(125), CByte(146))
        Label1_Medial.Location = New Point(580, 250)
        Label1_Medial.Margin = New Padding(4, 0, 4, 0)
        Label1_Medial.Name = "Label1_Medial"
        Label1_Medial.Size = New Size(118, 39)
        Label1_Medial.TabIndex = 2
        Label1_Medial.Text = "Medial"
        ' 
        ' Label1_Final
        ' 
        Label1_Final.AutoSize = True
        Label1_Final.Font = New Font("Microsoft Sans Serif", 25F, FontStyle.Regular, GraphicsUnit.Point)
        Label1_Final.ForeColor = Color.FromArgb(CByte(114), CByte(125), CByte(146))
        Label1_Final.Location = New Point(7, 250)
        Label1_Final.Margin = New Padding(4, 0, 4, 0)
        Label1_Final.Name = "Label1_Final"
        Label1_Final.Size = New Size(92, 39)
        Label1_Final.TabIndex = 3
        Label1_Final.Text = "Final"
        ' 
        ' Label_Begin2
        ' 
        Label_Begin2.AutoSize = True
        Label_Begin2.Font = New Font("Century Gothic", 9F, FontStyle.Regular, GraphicsUnit.Point)
        Label_Begin2.ForeColor = Color.Gray
        Label_Begin2.Location = New Point(920, 303)
        Label_Begin2.Margin = New Padding(4, 0, 4, 0)
        Label_Begin2.Name = "Label_Begin2"
        Label_Begin2.Size = New Size(40, 17)
        Label_Begin2.TabIndex = 4
        Label_Begin2.Text = "Initial"
        ' 
        ' Label_Final2
        ' 
        Label_Final2.AutoSize = True
        Label_Final2.Font = New Font("Century Gothic", 9F, FontStyle.Regular, GraphicsUnit.Point)
        Label_Final2.ForeColor = Color.Gray
        Label_Final2.Location = New Point(13, 303)
        Label_Final2.Margin = New Padding(4, 0, 4, 0)
        Label_Final2.Name = "Label_Final2"
        Label_Final2.Size = New Size(35, 17)
        Label_Final2.TabIndex = 6
        Label_Final2.Text = "Final"
        ' 
        ' Label_Medial2
        ' 
        Label_Medial2.AutoSize = True
        Label_Medial2.Font = New Font("Century Gothic", 9F, FontStyle.Regular, GraphicsUnit.Point)
        Label_Medial2.ForeColor = Color.Gray
        Label_Medial2.Location = New Point(610, 307)
        Label_Medial2.Margin = New Padding(4, 0, 4, 0)
        Label_Medial2.Name = "Label_Medial2"
        Label_Medial2.Size = New Size(49, 17)
        Label_Medial2.TabIndex = 5
        Label_Medial2.Text = "Medial"
        ' 
        ' Label_Prononciation
        ' 
        Label_Prononciation.AutoSize = True
        Label_Prononciation.Font = New Font("Century Gothic", 17F, FontStyle.Bold, GraphicsUnit.Point)
        Label_Prononciation.ForeColor = Color.FromArgb(CByte(9), CByte(164), CByte(191))
        Label_Prononciation.Location = New Point(684, 99)
        Label_Prononciation.Margin = New Padding(4, 0, 4, 0)
        Label_Prononciation.Name = "Label_Prononciation"
        Label_Prononciation.Size = New Size(45, 27)
        Label_Prononciation.TabIndex = 7
        Label_Prononciation.Text = "alif"
        ' 
        ' TabControl1
        ' 
        TabControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        TabControl1.Controls.Add(TabPage1)
        TabControl1.Controls.Add(TabPage9)
        TabControl1.Controls.Add(TabPage10)
        TabControl1.Controls.Add(TabPage3)
        TabControl1.Controls.Add(TabPage4)
        TabControl1.Controls.Add(TabPage5)
        TabControl1.Controls.Add(TabPage6)
        TabControl1.Controls.Add(TabPage8)
        TabControl1.Controls.Add(TabPage7)
        TabControl1.Controls.Add(TabPage2)
        TabControl1.Location = New Point(0, 0)
        TabControl1.Margin = New Padding(4, 3, 4, 3)
        TabControl1.MinimumSize = New Size(663, 570)
        TabControl1.Name = "TabControl1"
        TabControl1.SelectedIndex = 0
        TabControl1.Size = New Size(990, 570)
        TabControl1.TabIndex = 12
        ' 
        ' TabPage1
        ' 
        TabPage1.Controls.Add(RichTextBox1)
        TabPage1.Location = New Point(4, 24)
        TabPage1.Margin = New Padding(4, 3, 4, 3)
        TabPage1.Name = "TabPage1"
        TabPage1.Padding = New Padding(4, 3, 4, 3)
        TabPage1.Size = New Size(982, 542)
        TabPage1.TabIndex = 0
        TabPage1.Text = "Welcome!"
        TabPage1.UseVisualStyleBackColor = True
        ' 
        ' RichTextBox1
        ' 
        RichTextBox1.BackColor = Color.White
        RichTextBox1.BorderStyle = BorderStyle.FixedSingle
        RichTextBox1.Dock = DockStyle.Fill
        RichTextBox1.Enabled = False
        RichTextBox1.Font = New Font("Calibri", 11F, FontStyle.Regular, GraphicsUnit.Point)
        RichTextBox1.ForeColor = SystemColors.InfoText
        RichTextBox1.Location = New Point(4, 3)
        RichTextBox1.Margin = New Padding(4, 3, 4, 3)
        RichTextBox1.Name = "RichTextBox1"
        RichTextBox1.ReadOnly = True
        RichTextBox1.Size = New Size(974, 536)
        RichTextBox1.TabIndex = 1
        RichTextBox1.Text = resources.GetString("RichTextBox1.Text")
        ' 
        ' TabPage9
        ' 
        TabPage9.Controls.Add(PanelALPHABET)
        TabPage9.Controls.Add(Label67)
        TabPage9.Location = New Point(4, 24)
        TabPage9.Margin = New Padding(4, 3, 4, 3)
        TabPage9.Name = "TabPage9"
        TabPage9.Size = New Size(982, 542)
        TabPage9.TabIndex = 8
        TabPage9.Text = "Alphabet"
        TabPage9.UseVisualStyleBackColor = True
        ' 
        ' PanelALPHABET
        ' 
        PanelALPHABET.AutoScroll = True
        PanelALPHABET.BackColor = SystemColors.ControlLight
        PanelALPHABET.Location = New Point(16, 95)
        PanelALPHABET.Margin = New Padding(4, 3, 4, 3)
        PanelALPHABET.Name = "PanelALPHABET"
        PanelALPHABET.RightToLeft = RightToLeft.No
        PanelALPHABET.Size = New Size(580, 228)
        PanelALPHABET.TabIndex = 24
        ' 
        ' Label67
        ' 
        Label67.AutoSize = True
        Label67.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point)
        Label67.Location = New Point(15, 24)
        Label67.Margin = New Padding(4, 0, 4, 0)
        Label67.Name = "Label67"
        Label67.Size = New Size(274, 17)
        Label67.TabIndex = 23
        Label67.Text = "The arabic Alphabet consists of 28 letters."
        ' 
        ' TabPage10
        ' 
        TabPage10.Controls.Add(Label92)
        TabPage10.Controls.Add(Label91)
        TabPage10.Controls.Add(Label90)
        TabPage10.Controls.Add(Label89)
        TabPage10.Controls.Add(Label88)
        TabPage10.Controls.Add(Label87)
        TabPage10.Controls.Add(Label86)
        TabPage10.Controls.Add(Label85)
        TabPage10.Controls.Add(Label84)
        TabPage10.Controls.Add(Label83)
        TabPage10.Controls.Add(Label82)
        TabPage10.Controls.Add(Label81)
        TabPage10.Controls.Add(Label79)
        TabPage10.Controls.Add(Label80)
        TabPage10.Controls.Add(Label74)
        TabPage10.Controls.Add(Label75)
        TabPage10.Controls.Add(Label76)
        TabPage10.Controls.Add(Label77)
        TabPage10.Controls.Add(Label78)
        TabPage10.Controls.Add(Label73)
        TabPage10.Controls.Add(Label72)
        TabPage10.Controls.Add(Label71)
        TabPage10.Controls.Add(Label70)
        TabPage10.Controls.Add(Label69)
        TabPage10.Controls.Add(Label68)
        TabPage10.Location = New Point(4, 24)
        TabPage10.Margin = New Padding(4, 3, 4, 3)
        TabPage10.Name = "TabPage10"
        TabPage10.Size = New Size(982, 542)
        TabPage10.TabIndex = 9
        TabPage10.Text = "Numbers"
        TabPage10.UseVisualStyleBackColor = True
        ' 
        ' Label92
        ' 
        Label92.AutoSize = True
        Label92.Font = New Font("Microsoft Sans Serif", 18F, FontStyle.Regular, GraphicsUnit.Point)
        Label92.ForeColor = SystemColors.ActiveCaption
        Label92.Location = New Point(385, 415)
        Label92.Margin = New Padding(4, 0, 4, 0)
        Label92.Name = "Label92"
        Label92.Size = New Size(52, 29)
        Label92.TabIndex = 48
        Label92.Text = "910"
        ' 
        ' Label91
        ' 
        Label91.AutoSize = True
        Label91.Font = New Font("Microsoft Sans Serif", 18F, FontStyle.Regular, GraphicsUnit.Point)
        Label91.ForeColor = SystemColors.ActiveCaption
        Label91.Location = New Point(191, 415)
        Label91.Margin = New Padding(4, 0, 4, 0)
        Label91.Name = "Label91"
        Label91.Size = New Size(39, 29)
        Label91.TabIndex = 47
        Label91.Text = "10"
        ' 
        ' Label90
        ' 
        Label90.AutoSize = True
        Label90.Font = New Font("Microsoft Sans Serif", 18F, FontStyle.Regular, GraphicsUnit.Point)
        Label90.ForeColor = SystemColors.ActiveCaption
        Label90.Location = New Point(533, 201)
        Label90.Margin = New Padding(4, 0, 4, 0)
        Label90.Name = "Label90"
        Label90.Size = New Size(26, 29)
        Label90.TabIndex = 46
        Label90.Text = "9"
        ' 
        ' Label89
        ' 
        Label89.AutoSize = True
        Label89.Font = New Font("Microsoft Sans Serif", 18F, FontStyle.Regular, GraphicsUnit.Point)
        Label89.ForeColor = SystemColors.ActiveCaption
        Label89.Location = New Point(482, 201)
        Label89.Margin = New Padding(4, 0, 4, 0)
        Label89.Name = "Label89"
        Label89.Size = New Size(26, 29)
        Label89.TabIndex = 45
        Label89.Text = "8"
        ' 
        ' Label88
        ' 
        Label88.AutoSize = True
        Label88.Font = New Font("Microsoft Sans Serif", 18F, FontStyle.Regular, GraphicsUnit.Point)
        Label88.ForeColor = SystemColors.ActiveCaption
        Label88.Location = New Point(434, 201)
        Label88.Margin = New Padding(4, 0, 4, 0)
        Label88.Name = "Label88"
        Label88.Size = New Size(26, 29)
        Label88.TabIndex = 44
        Label88.Text = "7"
        ' 
        ' Label87
        ' 
        Label87.AutoSize = True
        Label87.Font = New Font("Microsoft Sans Serif", 18F, FontStyle.Regular, GraphicsUnit.Point)
        Label87.ForeColor = SystemColors.ActiveCaption
        Label87.Location = New Point(385, 201)
        Label87.Margin = New Padding(4, 0, 4, 0)
        Label87.Name = "Label87"
        Label87.Size = New Size(26, 29)
        Label87.TabIndex = 43
        Label87.Text = "6"
        ' 
        ' Label86
        ' 
        Label86.AutoSize = True
        Label86.Font = New Font("Microsoft Sans Serif", 18F, FontStyle.Regular, GraphicsUnit.Point)
        Label86.ForeColor = SystemColors.ActiveCaption
        Label86.Location = New Point(334, 201)
        Label86.Margin = New Padding(4, 0, 4, 0)
        Label86.Name = "Label86"
        Label86.Size = New Size(26, 29)
        Label86.TabIndex = 42
        Label86.Text = "5"
        ' 
        ' Label85
        ' 
        Label85.AutoSize = True
        Label85.Font = New Font("Microsoft Sans Serif", 18F, FontStyle.Regular, GraphicsUnit.Point)
        Label85.ForeColor = SystemColors.ActiveCaption
        Label85.Location = New Point(284, 201)
        Label85.Margin = New Padding(4, 0, 4, 0)
        Label85.Name = "Label85"
        Label85.Size = New Size(26, 29)
        Label85.TabIndex = 41
        Label85.Text = "4"
        ' 
        ' Label84
        ' 
        Label84.AutoSize = True
        Label84.Font = New Font("Microsoft Sans Serif", 18F, FontStyle.Regular, GraphicsUnit.Point)
        Label84.ForeColor = SystemColors.ActiveCaption
        Label84.Location = New Point(183, 201)
        Label84.Margin = New Padding(4, 0, 4, 0)
        Label84.Name = "Label84"
        Label84.Size = New Size(26, 29)
        Label84.TabIndex = 40
        Label84.Text = "2"
        ' 
        ' Label83
        ' 
        Label83.AutoSize = True
        Label83.Font = New Font("Microsoft Sans Serif", 18F, FontStyle.Regular, GraphicsUnit.Point)
        Label83.ForeColor = SystemColors.ActiveCaption
        Label83.Location = New Point(233, 201)
        Label83.Margin = New Padding(4, 0, 4, 0)
        Label83.Name = "Label83"
        Label83.Size = New Size(26, 29)
        Label83.TabIndex = 39
        Label83.Text = "3"
        ' 
        ' Label82
        ' 
        Label82.AutoSize = True
        Label82.Font = New Font("Microsoft Sans Serif", 18F, FontStyle.Regular, GraphicsUnit.Point)
        Label82.ForeColor = SystemColors.ActiveCaption
        Label82.Location = New Point(130, 201)
        Label82.Margin = New Padding(4, 0, 4, 0)
        Label82.Name = "Label82"
        Label82.Size = New Size(26, 29)
        Label82.TabIndex = 38
        Label82.Text = "1"
        ' 
        ' Label81
        ' 
        Label81.AutoSize = True
        Label81.Font = New Font("Microsoft Sans Serif", 18F, FontStyle.Regular, GraphicsUnit.Point)
        Label81.ForeColor = SystemColors.ActiveCaption
        Label81.Location = New Point(86, 201)
        Label81.Margin = New Padding(4, 0, 4, 0)
        Label81.Name = "Label81"
        Label81.Size = New Size(26, 29)
        Label81.TabIndex = 37
        Label81.Text = "0"
        ' 
        ' Label79
        ' 
        Label79.AutoSize = True
        Label79.Font = New Font("Microsoft Sans Serif", 35F, FontStyle.Regular, GraphicsUnit.Point)
        Label79.ForeColor = Color.Maroon
        Label79.Location = New Point(359, 329)
        Label79.Margin = New Padding(4, 0, 4, 0)
        Label79.Name = "Label79"
        Label79.Size = New Size(101, 54)
        Label79.TabIndex = 36
        Label79.Text = "٩١٠"
        ' 
        ' Label80
        ' 
        Label80.AutoSize = True
        Label80.Font = New Font("Microsoft Sans Serif", 35F, FontStyle.Regular, GraphicsUnit.Point)
        Label80.ForeColor = Color.Maroon
        Label80.Location = New Point(176, 329)
        Label80.Margin = New Padding(4, 0, 4, 0)
        Label80.Name = "Label80"
        Label80.Size = New Size(75, 54)
        Label80.TabIndex = 35
        Label80.Text = "١٠"
        ' 
        ' Label74
        ' 
        Label74.AutoSize = True
        Label74.Font = New Font("Microsoft Sans Serif", 35F, FontStyle.Regular, GraphicsUnit.Point)
        Label74.ForeColor = Color.Maroon
        Label74.Location = New Point(518, 126)
        Label74.Margin = New Padding(4, 0, 4, 0)
        Label74.Name = "Label74"
        Label74.Size = New Size(49, 54)
        Label74.TabIndex = 34
        Label74.Text = "٩"
        ' 
        ' Label75
        ' 
        Label75.AutoSize = True
        Label75.Font = New Font("Microsoft Sans Serif", 35F, FontStyle.Regular, GraphicsUnit.Point)
        Label75.ForeColor = Color.Maroon
        Label75.Location = New Point(467, 126)
        Label75.Margin = New Padding(4, 0, 4, 0)
        Label75.Name = "Label75"
        Label75.Size = New Size(49, 54)
        Label75.TabIndex = 33
        Label75.Text = "٨"
        ' 
        ' Label76
        ' 
        Label76.AutoSize = True
        Label76.Font = New Font("Microsoft Sans Serif", 35F, FontStyle.Regular, GraphicsUnit.Point)
        Label76.ForeColor = Color.Maroon
        Label76.Location = New Point(418, 126)
        Label76.Margin = New Padding(4, 0, 4, 0)
        Label76.Name = "Label76"
        Label76.Size = New Size(49, 54)
        Label76.TabIndex = 32
        Label76.Text = "٧"
        ' 
        ' Label77
        ' 
        Label77.AutoSize = True
        Label77.Font = New Font("Microsoft Sans Serif", 35F, FontStyle.Regular, GraphicsUnit.Point)
        Label77.ForeColor = Color.Maroon
        Label77.Location = New Point(369, 126)
        Label77.Margin = New Padding(4, 0, 4, 0)
        Label77.Name = "Label77"
        Label77.Size = New Size(49, 54)
        Label77.TabIndex = 31
        Label77.Text = "٦"
        ' 
        ' Label78
        ' 
        Label78.AutoSize = True
        Label78.Font = New Font("Microsoft Sans Serif", 35F, FontStyle.Regular, GraphicsUnit.Point)
        Label78.ForeColor = Color.Maroon
        Label78.Location = New Point(318, 126)
        Label78.Margin = New Padding(4, 0, 4, 0)
        Label78.Name = "Label78"
        Label78.Size = New Size(49, 54)
        Label78.TabIndex = 30
        Label78.Text = "٥"
        ' 
        ' Label73
        ' 
        Label73.AutoSize = True
        Label73.Font = New Font("Microsoft Sans Serif", 35F, FontStyle.Regular, GraphicsUnit.Point)
        Label73.ForeColor = Color.Maroon
        Label73.Location = New Point(266, 126)
        Label73.Margin = New Padding(4, 0, 4, 0)
        Label73.Name = "Label73"
        Label73.Size = New Size(49, 54)
        Label73.TabIndex = 29
        Label73.Text = "٤"
        ' 
        ' Label72
        ' 
        Label72.AutoSize = True
        Label72.Font = New Font("Microsoft Sans Serif", 35F, FontStyle.Regular, GraphicsUnit.Point)
        Label72.ForeColor = Color.Maroon
        Label72.Location = New Point(218, 126)
        Label72.Margin = New Padding(4, 0, 4, 0)
        Label72.Name = "Label72"
        Label72.Size = New Size(49, 54)
        Label72.TabIndex = 28
        Label72.Text = "٣"
        ' 
        ' Label71
        ' 
        Label71.AutoSize = True
        Label71.Font = New Font("Microsoft Sans Serif", 35F, FontStyle.Regular, GraphicsUnit.Point)
        Label71.ForeColor = Color.Maroon
        Label71.Location = New Point(168, 126)
        Label71.Margin = New Padding(4, 0, 4, 0)
        Label71.Name = "Label71"
        Label71.Size = New Size(49, 54)
        Label71.TabIndex = 27
        Label71.Text = "٢"
        ' 
        ' Label70
        ' 
        Label70.AutoSize = True
        Label70.Font = New Font("Microsoft Sans Serif", 35F, FontStyle.Regular, GraphicsUnit.Point)
        Label70.ForeColor = Color.Maroon
        Label70.Location = New Point(114, 126)
        Label70.Margin = New Padding(4, 0, 4, 0)
        Label70.Name = "Label70"
        Label70.Size = New Size(49, 54)
        Label70.TabIndex = 26
        Label70.Text = "١"
        ' 
        ' Label69
        ' 
        Label69.AutoSize = True
        Label69.Font = New Font("Microsoft Sans Serif", 35F, FontStyle.Regular, GraphicsUnit.Point)
        Label69.ForeColor = Color.Maroon
        Label69.Location = New Point(70, 126)
        Label69.Margin = New Padding(4, 0, 4, 0)
        Label69.Name = "Label69"
        Label69.Size = New Size(49, 54)
        Label69.TabIndex = 25
        Label69.Text = "٠"
        ' 
        ' Label68
        ' 
        Label68.AutoSize = True
        Label68.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point)
        Label68.Location = New Point(15, 24)
        Label68.Margin = New Padding(4, 0, 4, 0)
        Label68.Name = "Label68"
        Label68.Size = New Size(540, 17)
        Label68.TabIndex = 24
        Label68.Text = "Contrary to the alphabet, the arabic numbers are not written from the right to the left."
        ' 
        ' TabPage3
        ' 
        TabPage3.Controls.Add(Label30)
        TabPage3.Controls.Add(Label29)
        TabPage3.Controls.Add(Label28)
        TabPage3.Controls.Add(Label27)
        TabPage3.Controls.Add(Label13)
        TabPage3.Controls.Add(Label12)
        TabPage3.Controls.Add(Label11)
        TabPage3.Controls.Add(Label8)
        TabPage3.Controls.Add(Label10)
        TabPage3.Controls.Add(Label9)
        TabPage3.Controls.Add(Label7)
        TabPage3.Controls.Add(Label5)
        TabPage3.Controls.Add(Label3)
        TabPage3.Controls.Add(Label2)
        TabPage3.Controls.Add(Label1)
        TabPage3.Location = New Point(4, 24)
        TabPage3.Margin = New Padding(4, 3, 4, 3)
        TabPage3.Name = "TabPage3"
        TabPage3.Padding = New Padding(4, 3, 4, 3)
        TabPage3.Size = New Size(982, 542)
        TabPage3.TabIndex = 2
        TabPage3.Text = "Hamza"
        TabPage3.UseVisualStyleBackColor = True
        ' 
        ' Label30
        ' 
        Label30.AutoSize = True
        Label30.Font = New Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point)
        Label30.Location = New Point(629, 378)
        Label30.Margin = New Padding(4, 0, 4, 0)
        Label30.Name = "Label30"
        Label30.Size = New Size(41, 24)
        Label30.TabIndex = 16
        Label30.Text = "هادئ"
        ' 
        ' Label29
        ' 
        Label29.AutoSize = True
        Label29.Font = New Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point)
        Label29.Location = New Point(433, 451)
        Label29.Margin = New Padding(4, 0, 4, 0)
        Label29.Name = "Label29"
        Label29.Size = New Size(41, 24)
        Label29.TabIndex = 15
        Label29.Text = "هدوء"
        ' 
        ' Label28
        ' 
        Label28.AutoSize = True
        Label28.Font = New Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point)
        Label28.Location = New Point(433, 378)
        Label28.Margin = New Padding(4, 0, 4, 0)
        Label28.Name = "Label28"
        Label28.Size = New Size(42, 24)
        Label28.TabIndex = 14
        Label28.Text = "سؤال"
        ' 
        ' Label27
        ' 
        Label27.AutoSize = True
        Label27.Font = New Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point)
        Label27.Location = New Point(245, 378)
        Label27.Margin = New Padding(4, 0, 4, 0)
        Label27.Name = "Label27"
        Label27.Size = New Size(41, 24)
        Label27.TabIndex = 13
        Label27.Text = "إسلام"
        ' 
        ' Label13
        ' 
        Label13.AutoSize = True
        Label13.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Regular, GraphicsUnit.Point)
        Label13.ForeColor = Color.RoyalBlue
        Label13.Location = New Point(620, 205)
        Label13.Margin = New Padding(4, 0, 4, 0)
        Label13.Name = "Label13"
        Label13.Size = New Size(120, 30)
        Label13.TabIndex = 12
        Label13.Text = "With Ye" & vbCrLf & "= i' (like 'ee' in beep)"
        ' 
        ' Label12
        ' 
        Label12.AutoSize = True
        Label12.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Regular, GraphicsUnit.Point)
        Label12.ForeColor = Color.RoyalBlue
        Label12.Location = New Point(423, 205)
        Label12.Margin = New Padding(4, 0, 4, 0)
        Label12.Name = "Label12"
        Label12.Size = New Size(123, 30)
        Label12.TabIndex = 11
        Label12.Text = "With Waw" & vbCrLf & "= u' (like 'ou' in soup)"
        ' 
        ' Label11
        ' 
        Label11.AutoSize = True
        Label11.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Regular, GraphicsUnit.Point)
        Label11.ForeColor = Color.RoyalBlue
        Label11.Location = New Point(243, 205)
        Label11.Margin = New Padding(4, 0, 4, 0)
        Label11.Name = "Label11"
        Label11.Size = New Size(60, 30)
        Label11.TabIndex = 10
        Label11.Text = "Below Alif" & vbCrLf & "= i"
        ' 
        ' Label8
        ' 
        Label8.AutoSize = True
        Label8.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Regular, GraphicsUnit.Point)
        Label8.ForeColor = Color.RoyalBlue
        Label8.Location = New Point(53, 205)
        Label8.Margin = New Padding(4, 0, 4, 0)
        Label8.Name = "Label8"
        Label8.Size = New Size(59, 30)
        Label8.TabIndex = 9
        Label8.Text = "Above Alif" & vbCrLf & "= a"
        ' 
        ' Label10
        ' 
        Label10.AutoSize = True
        Label10.Font = New Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point)
        Label10.Location = New Point(54, 378)
        Label10.Margin = New Padding(4, 0, 4, 0)
        Label10.Name = "Label10"
        Label10.Size = New Size(42, 24)
        Label10.TabIndex = 8
        Label10.Text = " أحمد"
        ' 
        ' Label9
        ' 
        Label9.AutoSize = True
        Label9.Font = New Font("Microsoft Sans Serif", 55F, FontStyle.Regular, GraphicsUnit.Point)
        Label9.ForeColor = Color.Maroon
        Label9.Location = New Point(614, 254)
        Label9.Margin = New Padding(4, 0, 4, 0)
        Label9.Name = "Label9"
        Label9.Size = New Size(84, 85)
        Label9.TabIndex = 7
        Label9.Text = "ئ"
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.Font = New Font("Microsoft Sans Serif", 55F, FontStyle.Regular, GraphicsUnit.Point)
        Label7.ForeColor = Color.Maroon
        Label7.Location = New Point(421, 254)
        Label7.Margin = New Padding(4, 0, 4, 0)
        Label7.Name = "Label7"
        Label7.Size = New Size(68, 85)
        Label7.TabIndex = 5
        Label7.Text = "ؤ"
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Font = New Font("Microsoft Sans Serif", 55F, FontStyle.Regular, GraphicsUnit.Point)
        Label5.ForeColor = Color.Maroon
        Label5.Location = New Point(245, 254)
        Label5.Margin = New Padding(4, 0, 4, 0)
        Label5.Name = "Label5"
        Label5.Size = New Size(54, 85)
        Label5.TabIndex = 4
        Label5.Text = "إ"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Font = New Font("Microsoft Sans Serif", 55F, FontStyle.Regular, GraphicsUnit.Point)
        Label3.ForeColor = Color.Maroon
        Label3.Location = New Point(54, 254)
        Label3.Margin = New Padding(4, 0, 4, 0)
        Label3.Name = "Label3"
        Label3.Size = New Size(54, 85)
        Label3.TabIndex = 3
        Label3.Text = "أ"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Font = New Font("Microsoft Sans Serif", 75F, FontStyle.Regular, GraphicsUnit.Point)
        Label2.ForeColor = Color.Maroon
        Label2.Location = New Point(562, 15)
        Label2.Margin = New Padding(4, 0, 4, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(89, 113)
        Label2.TabIndex = 2
        Label2.Text = "ء"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point)
        Label1.Location = New Point(15, 24)
        Label1.Margin = New Padding(4, 0, 4, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(494, 17)
        Label1.TabIndex = 1
        Label1.Text = "The simpliest transliteration of a Hamza would be a ' in English, a glottal stop."
        ' 
        ' TabPage4
        ' 
        TabPage4.Controls.Add(Label26)
        TabPage4.Controls.Add(Label25)
        TabPage4.Controls.Add(Label24)
        TabPage4.Controls.Add(Label22)
        TabPage4.Controls.Add(Label23)
        TabPage4.Controls.Add(Label14)
        TabPage4.Controls.Add(Label15)
        TabPage4.Controls.Add(Label16)
        TabPage4.Controls.Add(Label17)
        TabPage4.Controls.Add(Label18)
        TabPage4.Controls.Add(Label19)
        TabPage4.Controls.Add(Label20)
        TabPage4.Controls.Add(Label21)
        TabPage4.Location = New Point(4, 24)
        TabPage4.Margin = New Padding(4, 3, 4, 3)
        TabPage4.Name = "TabPage4"
        TabPage4.Size = New Size(982, 542)
        TabPage4.TabIndex = 3
        TabPage4.Text = "Tashkeel"
        TabPage4.UseVisualStyleBackColor = True
        ' 
        ' Label26
        ' 
        Label26.AutoSize = True
        Label26.Font = New Font("Microsoft Sans Serif", 15F, FontStyle.Regular, GraphicsUnit.Point)
        Label26.ForeColor = SystemColors.GrayText
        Label26.Location = New Point(387, 306)
        Label26.Margin = New Padding(4, 0, 4, 0)
        Label26.Name = "Label26"
        Label26.Size = New Size(74, 50)
        Label26.TabIndex = 27
        Label26.Text = "م  = M" & vbCrLf & "مُ  = Mu"
        ' 
        ' Label25
        ' 
        Label25.AutoSize = True
        Label25.Font = New Font("Microsoft Sans Serif", 15F, FontStyle.Regular, GraphicsUnit.Point)
        Label25.ForeColor = SystemColors.GrayText
        Label25.Location = New Point(562, 306)
        Label25.Margin = New Padding(4, 0, 4, 0)
        Label25.Name = "Label25"
        Label25.Size = New Size(62, 50)
        Label25.TabIndex = 26
        Label25.Text = "م = M" & vbCrLf & "مْ = M'"
        ' 
        ' Label24
        ' 
        Label24.AutoSize = True
        Label24.Font = New Font("Microsoft Sans Serif", 15F, FontStyle.Regular, GraphicsUnit.Point)
        Label24.ForeColor = SystemColors.GrayText
        Label24.Location = New Point(201, 306)
        Label24.Margin = New Padding(4, 0, 4, 0)
        Label24.Name = "Label24"
        Label24.Size = New Size(62, 50)
        Label24.TabIndex = 25
        Label24.Text = "م = M" & vbCrLf & "مِ = Mi"
        ' 
        ' Label22
        ' 
        Label22.AutoSize = True
        Label22.Font = New Font("Microsoft Sans Serif", 15F, FontStyle.Regular, GraphicsUnit.Point)
        Label22.ForeColor = SystemColors.GrayText
        Label22.Location = New Point(17, 306)
        Label22.Margin = New Padding(4, 0, 4, 0)
        Label22.Name = "Label22"
        Label22.Size = New Size(69, 50)
        Label22.TabIndex = 24
        Label22.Text = "م = M" & vbCrLf & "مَ = Ma"
        ' 
        ' Label23
        ' 
        Label23.AutoSize = True
        Label23.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point)
        Label23.Location = New Point(15, 24)
        Label23.Margin = New Padding(4, 0, 4, 0)
        Label23.Name = "Label23"
        Label23.Size = New Size(512, 34)
        Label23.TabIndex = 22
        Label23.Text = "The Tashkeel represent the short vowels, A, I, U and the total absence of vowel." & vbCrLf & "The 4 figures of Tashkeel a" &
    "re; Fat'ha, Damma, Kas-ra and Sukoon."
        ' 
        ' Label14
        ' 
        Label14.AutoSize = True
        Label14.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Regular, GraphicsUnit.Point)
        Label14.ForeColor = Color.RoyalBlue
        Label14.Location = New Point(541, 114)
        Label14.Margin = New Padding(4, 0, 4, 0)
        Label14.Name = "Label14"
        Label14.Size = New Size(111, 30)
        Label14.TabIndex = 20
        Label14.Text = "Sukoon" & vbCrLf & "= absence of vowel"
        ' 
        ' Label15
        ' 
        Label15.AutoSize = True
        Label15.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Regular, GraphicsUnit.Point)
        Label15.ForeColor = Color.RoyalBlue
        Label15.Location = New Point(386, 114)
        Label15.Margin = New Padding(4, 0, 4, 0)
        Label15.Name = "Label15"
        Label15.Size = New Size(100, 45)
        Label15.TabIndex = 19
        Label15.Text = "Damma" & vbCrLf & "= additional ""u""" & vbCrLf & "(like 'ou' in soup)"
        ' 
        ' Label16
        ' 
        Label16.AutoSize = True
        Label16.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Regular, GraphicsUnit.Point)
        Label16.ForeColor = Color.RoyalBlue
        Label16.Location = New Point(202, 114)
        Label16.Margin = New Padding(4, 0, 4, 0)
        Label16.Name = "Label16"
        Label16.Size = New Size(85, 30)
        Label16.TabIndex = 18
        Label16.Text = "Kas-ra" & vbCrLf & "= additional ""i"""
        ' 
        ' Label17
        ' 
        Label17.AutoSize = True
        Label17.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Regular, GraphicsUnit.Point)
        Label17.ForeColor = Color.RoyalBlue
        Label17.Location = New Point(18, 114)
        Label17.Margin = New Padding(4, 0, 4, 0)
        Label17.Name = "Label17"
        Label17.Size = New Size(92, 30)
        Label17.TabIndex = 17
        Label17.Text = "Fat'ha" & vbCrLf & "= additional  ""a"""
        ' 
        ' Label18
        ' 
        Label18.AutoSize = True
        Label18.Font = New Font("Microsoft Sans Serif", 55F, FontStyle.Regular, GraphicsUnit.Point)
        Label18.ForeColor = Color.Maroon
        Label18.Location = New Point(551, 172)
        Label18.Margin = New Padding(4, 0, 4, 0)
        Label18.Name = "Label18"
        Label18.Size = New Size(93, 85)
        Label18.TabIndex = 16
        Label18.Text = " ـْ "
        ' 
        ' Label19
        ' 
        Label19.AutoSize = True
        Label19.Font = New Font("Microsoft Sans Serif", 55F, FontStyle.Regular, GraphicsUnit.Point)
        Label19.ForeColor = Color.Maroon
        Label19.Location = New Point(404, 172)
        Label19.Margin = New Padding(4, 0, 4, 0)
        Label19.Name = "Label19"
        Label19.Size = New Size(53, 85)
        Label19.TabIndex = 15
        Label19.Text = "ـُ"
        ' 
        ' Label20
        ' 
        Label20.AutoSize = True
        Label20.Font = New Font("Microsoft Sans Serif", 55F, FontStyle.Regular, GraphicsUnit.Point)
        Label20.ForeColor = Color.Maroon
        Label20.Location = New Point(192, 172)
        Label20.Margin = New Padding(4, 0, 4, 0)
        Label20.Name = "Label20"
        Label20.Size = New Size(93, 85)
        Label20.TabIndex = 14
        Label20.Text = " ـِ "
        ' 
        ' Label21
        ' 
        Label21.AutoSize = True
        Label21.Font = New Font("Microsoft Sans Serif", 55F, FontStyle.Regular, GraphicsUnit.Point)
        Label21.ForeColor = Color.Maroon
        Label21.Location = New Point(16, 172)
        Label21.Margin = New Padding(4, 0, 4, 0)
        Label21.Name = "Label21"
        Label21.Size = New Size(93, 85)
        Label21.TabIndex = 13
        Label21.Text = " ـَ "
        ' 
        ' TabPage5
        ' 
        TabPage5.Controls.Add(Label38)
        TabPage5.Controls.Add(Label37)
        TabPage5.Controls.Add(Label36)
        TabPage5.Controls.Add(Label35)
        TabPage5.Controls.Add(Label34)
        TabPage5.Controls.Add(Label33)
        TabPage5.Controls.Add(Label32)
        TabPage5.Controls.Add(Label31)
        TabPage5.Location = New Point(4, 24)
        TabPage5.Margin = New Padding(4, 3, 4, 3)
        TabPage5.Name = "TabPage5"
        TabPage5.Size = New Size(982, 542)
        TabPage5.TabIndex = 4
        TabPage5.Text = "Maddah"
        TabPage5.UseVisualStyleBackColor = True
        ' 
        ' Label38
        ' 
        Label38.AutoSize = True
        Label38.Font = New Font("Microsoft Sans Serif", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label38.ForeColor = Color.DarkCyan
        Label38.Location = New Point(382, 121)
        Label38.Margin = New Padding(4, 0, 4, 0)
        Label38.Name = "Label38"
        Label38.Size = New Size(93, 20)
        Label38.TabIndex = 29
        Label38.Text = "Alif Maddah"
        ' 
        ' Label37
        ' 
        Label37.AutoSize = True
        Label37.Font = New Font("Microsoft Sans Serif", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label37.ForeColor = Color.DarkCyan
        Label37.Location = New Point(41, 332)
        Label37.Margin = New Padding(4, 0, 4, 0)
        Label37.Name = "Label37"
        Label37.Size = New Size(86, 20)
        Label37.TabIndex = 28
        Label37.Text = "Hamza Alif"
        ' 
        ' Label36
        ' 
        Label36.AutoSize = True
        Label36.Font = New Font("Microsoft Sans Serif", 20F, FontStyle.Regular, GraphicsUnit.Point)
        Label36.Location = New Point(26, 460)
        Label36.Margin = New Padding(4, 0, 4, 0)
        Label36.Name = "Label36"
        Label36.Size = New Size(123, 31)
        Label36.TabIndex = 27
        Label36.Text = "Qur'  aan"
        ' 
        ' Label35
        ' 
        Label35.AutoSize = True
        Label35.Font = New Font("Microsoft Sans Serif", 44F, FontStyle.Regular, GraphicsUnit.Point)
        Label35.Location = New Point(6, 369)
        Label35.Margin = New Padding(4, 0, 4, 0)
        Label35.Name = "Label35"
        Label35.Size = New Size(144, 67)
        Label35.TabIndex = 26
        Label35.Text = "قرءان"
        ' 
        ' Label34
        ' 
        Label34.AutoSize = True
        Label34.Font = New Font("Microsoft Sans Serif", 25F, FontStyle.Regular, GraphicsUnit.Point)
        Label34.Location = New Point(348, 280)
        Label34.Margin = New Padding(4, 0, 4, 0)
        Label34.Name = "Label34"
        Label34.Size = New Size(154, 39)
        Label34.TabIndex = 25
        Label34.Text = "Qur  'aan"
        ' 
        ' Label33
        ' 
        Label33.AutoSize = True
        Label33.Font = New Font("Microsoft Sans Serif", 55F, FontStyle.Regular, GraphicsUnit.Point)
        Label33.ForeColor = Color.Maroon
        Label33.Location = New Point(341, 158)
        Label33.Margin = New Padding(4, 0, 4, 0)
        Label33.Name = "Label33"
        Label33.Size = New Size(166, 85)
        Label33.TabIndex = 24
        Label33.Text = "قـُرآن"
        ' 
        ' Label32
        ' 
        Label32.AutoSize = True
        Label32.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point)
        Label32.Location = New Point(15, 24)
        Label32.Margin = New Padding(4, 0, 4, 0)
        Label32.Name = "Label32"
        Label32.Size = New Size(352, 34)
        Label32.TabIndex = 23
        Label32.Text = "The Maddah appears only above the Alif and indicates" & vbCrLf & "a short voice stop (Hamza)" &
    ", followed by a long ""a""."
        ' 
        ' Label31
        ' 
        Label31.AutoSize = True
        Label31.Font = New Font("Microsoft Sans Serif", 75F, FontStyle.Regular, GraphicsUnit.Point)
        Label31.ForeColor = Color.Maroon
        Label31.Location = New Point(717, 45)
        Label31.Margin = New Padding(4, 0, 4, 0)
        Label31.Name = "Label31"
        Label31.Size = New Size(71, 113)
        Label31.TabIndex = 3
        Label31.Text = "آ"
        ' 
        ' TabPage6
        ' 
        TabPage6.Controls.Add(Label41)
        TabPage6.Controls.Add(Label42)
        TabPage6.Controls.Add(Label43)
        TabPage6.Controls.Add(Label44)
        TabPage6.Controls.Add(Label45)
        TabPage6.Controls.Add(Label46)
        TabPage6.Location = New Point(4, 24)
        TabPage6.Margin = New Padding(4, 3, 4, 3)
        TabPage6.Name = "TabPage6"
        TabPage6.Size = New Size(982, 542)
        TabPage6.TabIndex = 5
        TabPage6.Text = "Dagger Alif"
        TabPage6.UseVisualStyleBackColor = True
        ' 
        ' Label41
        ' 
        Label41.AutoSize = True
        Label41.Font = New Font("Microsoft Sans Serif", 20F, FontStyle.Regular, GraphicsUnit.Point)
        Label41.Location = New Point(98, 475)
        Label41.Margin = New Padding(4, 0, 4, 0)
        Label41.Name = "Label41"
        Label41.Size = New Size(116, 31)
        Label41.TabIndex = 35
        Label41.Text = "Rahman"
        ' 
        ' Label42
        ' 
        Label42.AutoSize = True
        Label42.Font = New Font("Microsoft Sans Serif", 44F, FontStyle.Regular, GraphicsUnit.Point)
        Label42.Location = New Point(91, 398)
        Label42.Margin = New Padding(4, 0, 4, 0)
        Label42.Name = "Label42"
        Label42.Size = New Size(144, 67)
        Label42.TabIndex = 34
        Label42.Text = "رَحْمَٰن"
        ' 
        ' Label43
        ' 
        Label43.AutoSize = True
        Label43.Font = New Font("Microsoft Sans Serif", 25F, FontStyle.Regular, GraphicsUnit.Point)
        Label43.Location = New Point(322, 282)
        Label43.Margin = New Padding(4, 0, 4, 0)
        Label43.Name = "Label43"
        Label43.Size = New Size(94, 39)
        Label43.TabIndex = 33
        Label43.Text = "Allah"
        ' 
        ' Label44
        ' 
        Label44.AutoSize = True
        Label44.Font = New Font("Microsoft Sans Serif", 55F, FontStyle.Regular, GraphicsUnit.Point)
        Label44.ForeColor = Color.Maroon
        Label44.Location = New Point(316, 184)
        Label44.Margin = New Padding(4, 0, 4, 0)
        Label44.Name = "Label44"
        Label44.Size = New Size(134, 85)
        Label44.TabIndex = 32
        Label44.Text = "الله "
        ' 
        ' Label45
        ' 
        Label45.AutoSize = True
        Label45.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point)
        Label45.Location = New Point(15, 24)
        Label45.Margin = New Padding(4, 0, 4, 0)
        Label45.Name = "Label45"
        Label45.Size = New Size(533, 17)
        Label45.TabIndex = 31
        Label45.Text = "The Dagger Alif occurs very rare and is written without the Alif, indicating a lo" &
    "ng ""a""."
        ' 
        ' Label46
        ' 
        Label46.AutoSize = True
        Label46.Font = New Font("Microsoft Sans Serif", 75F, FontStyle.Regular, GraphicsUnit.Point)
        Label46.ForeColor = Color.Maroon
        Label46.Location = New Point(533, 53)
        Label46.Margin = New Padding(4, 0, 4, 0)
        Label46.Name = "Label46"
        Label46.Size = New Size(124, 113)
        Label46.TabIndex = 30
        Label46.Text = " ـٰ "
        ' 
        ' TabPage8
        ' 
        TabPage8.Controls.Add(Label56)
        TabPage8.Controls.Add(Label57)
        TabPage8.Controls.Add(Label47)
        TabPage8.Controls.Add(Label51)
        TabPage8.Controls.Add(Label55)
        TabPage8.Controls.Add(Label40)
        TabPage8.Controls.Add(Label48)
        TabPage8.Controls.Add(Label49)
        TabPage8.Controls.Add(Label50)
        TabPage8.Controls.Add(Label52)
        TabPage8.Controls.Add(Label53)
        TabPage8.Controls.Add(Label54)
        TabPage8.Controls.Add(Label39)
        TabPage8.Location = New Point(4, 24)
        TabPage8.Margin = New Padding(4, 3, 4, 3)
        TabPage8.Name = "TabPage8"
        TabPage8.Size = New Size(982, 542)
        TabPage8.TabIndex = 7
        TabPage8.Text = "Tanween"
        TabPage8.UseVisualStyleBackColor = True
        ' 
        ' Label56
        ' 
        Label56.AutoSize = True
        Label56.Font = New Font("Times New Roman", 38F, FontStyle.Regular, GraphicsUnit.Point)
        Label56.Location = New Point(10, 361)
        Label56.Margin = New Padding(4, 0, 4, 0)
        Label56.Name = "Label56"
        Label56.Size = New Size(119, 57)
        Label56.TabIndex = 37
        Label56.Text = "شَكُورً"
        ' 
        ' Label57
        ' 
        Label57.AutoSize = True
        Label57.Font = New Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point)
        Label57.Location = New Point(22, 442)
        Label57.Margin = New Padding(4, 0, 4, 0)
        Label57.Name = "Label57"
        Label57.Size = New Size(96, 24)
        Label57.TabIndex = 36
        Label57.Text = "Shakur-an"
        ' 
        ' Label47
        ' 
        Label47.AutoSize = True
        Label47.Font = New Font("Times New Roman", 38F, FontStyle.Regular, GraphicsUnit.Point)
        Label47.Location = New Point(276, 361)
        Label47.Margin = New Padding(4, 0, 4, 0)
        Label47.Name = "Label47"
        Label47.Size = New Size(125, 57)
        Label47.TabIndex = 35
        Label47.Text = "رَّسُولٍ"
        ' 
        ' Label51
        ' 
        Label51.AutoSize = True
        Label51.Font = New Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point)
        Label51.Location = New Point(299, 442)
        Label51.Margin = New Padding(4, 0, 4, 0)
        Label51.Name = "Label51"
        Label51.Size = New Size(98, 24)
        Label51.TabIndex = 34
        Label51.Text = "Rassool-in"
        ' 
        ' Label55
        ' 
        Label55.AutoSize = True
        Label55.Font = New Font("Times New Roman", 38F, FontStyle.Regular, GraphicsUnit.Point)
        Label55.Location = New Point(548, 361)
        Label55.Margin = New Padding(4, 0, 4, 0)
        Label55.Name = "Label55"
        Label55.Size = New Size(93, 57)
        Label55.TabIndex = 33
        Label55.Text = "قَدِيرٌ"
        ' 
        ' Label40
        ' 
        Label40.AutoSize = True
        Label40.Font = New Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point)
        Label40.Location = New Point(555, 442)
        Label40.Margin = New Padding(4, 0, 4, 0)
        Label40.Name = "Label40"
        Label40.Size = New Size(102, 24)
        Label40.TabIndex = 32
        Label40.Text = "Qadeer-un"
        ' 
        ' Label48
        ' 
        Label48.AutoSize = True
        Label48.Font = New Font("Microsoft Sans Serif", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label48.ForeColor = Color.RoyalBlue
        Label48.Location = New Point(572, 164)
        Label48.Margin = New Padding(4, 0, 4, 0)
        Label48.Name = "Label48"
        Label48.Size = New Size(36, 20)
        Label48.TabIndex = 30
        Label48.Text = "+un"
        ' 
        ' Label49
        ' 
        Label49.AutoSize = True
        Label49.Font = New Font("Microsoft Sans Serif", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label49.ForeColor = Color.RoyalBlue
        Label49.Location = New Point(323, 164)
        Label49.Margin = New Padding(4, 0, 4, 0)
        Label49.Name = "Label49"
        Label49.Size = New Size(34, 20)
        Label49.TabIndex = 29
        Label49.Text = "+ in"
        ' 
        ' Label50
        ' 
        Label50.AutoSize = True
        Label50.Font = New Font("Microsoft Sans Serif", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label50.ForeColor = Color.RoyalBlue
        Label50.Location = New Point(36, 164)
        Label50.Margin = New Padding(4, 0, 4, 0)
        Label50.Name = "Label50"
        Label50.Size = New Size(40, 20)
        Label50.TabIndex = 28
        Label50.Text = "+ an"
        ' 
        ' Label52
        ' 
        Label52.AutoSize = True
        Label52.Font = New Font("Microsoft Sans Serif", 55F, FontStyle.Regular, GraphicsUnit.Point)
        Label52.ForeColor = Color.Maroon
        Label52.Location = New Point(575, 195)
        Label52.Margin = New Padding(4, 0, 4, 0)
        Label52.Name = "Label52"
        Label52.Size = New Size(73, 85)
        Label52.TabIndex = 26
        Label52.Text = "ـٌ "
        ' 
        ' Label53
        ' 
        Label53.AutoSize = True
        Label53.Font = New Font("Microsoft Sans Serif", 55F, FontStyle.Regular, GraphicsUnit.Point)
        Label53.ForeColor = Color.Maroon
        Label53.Location = New Point(5, 195)
        Label53.Margin = New Padding(4, 0, 4, 0)
        Label53.Name = "Label53"
        Label53.Size = New Size(93, 85)
        Label53.TabIndex = 25
        Label53.Text = "  ـً"
        ' 
        ' Label54
        ' 
        Label54.AutoSize = True
        Label54.Font = New Font("Microsoft Sans Serif", 55F, FontStyle.Regular, GraphicsUnit.Point)
        Label54.ForeColor = Color.Maroon
        Label54.Location = New Point(323, 195)
        Label54.Margin = New Padding(4, 0, 4, 0)
        Label54.Name = "Label54"
        Label54.Size = New Size(53, 85)
        Label54.TabIndex = 24
        Label54.Text = "ـٍ"
        ' 
        ' Label39
        ' 
        Label39.AutoSize = True
        Label39.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point)
        Label39.Location = New Point(15, 24)
        Label39.Margin = New Padding(4, 0, 4, 0)
        Label39.Name = "Label39"
        Label39.Size = New Size(399, 34)
        Label39.TabIndex = 23
        Label39.Text = "The Tanween includes 3 signs. " & vbCrLf & "Each representing a Tashkeel combined with a ""n"" consonant." & vbCrLf
        ' 
        ' TabPage7
        ' 
        TabPage7.Controls.Add(Label66)
        TabPage7.Controls.Add(Label62)
        TabPage7.Controls.Add(Label63)
        TabPage7.Controls.Add(Label64)
        TabPage7.Controls.Add(Label60)
        TabPage7.Controls.Add(Label61)
        TabPage7.Controls.Add(Label59)
        TabPage7.Controls.Add(Label58)
        TabPage7.Location = New Point(4, 24)
        TabPage7.Margin = New Padding(4, 3, 4, 3)
        TabPage7.Name = "TabPage7"
        TabPage7.Size = New Size(982, 542)
        TabPage7.TabIndex = 6
        TabPage7.Text = "Tashdeed"
        TabPage7.UseVisualStyleBackColor = True
        ' 
        ' Label66
        ' 
        Label66.AutoSize = True
        Label66.Font = New Font("Microsoft Sans Serif", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label66.ForeColor = Color.RoyalBlue
        Label66.Location = New Point(15, 310)
        Label66.Margin = New Padding(4, 0, 4, 0)
        Label66.Name = "Label66"
        Label66.Size = New Size(52, 20)
        Label66.TabIndex = 44
        Label66.Text = "long L"
        ' 
        ' Label62
        ' 
        Label62.AutoSize = True
        Label62.Font = New Font("Microsoft Sans Serif", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label62.ForeColor = Color.RoyalBlue
        Label62.Location = New Point(394, 142)
        Label62.Margin = New Padding(4, 0, 4, 0)
        Label62.Name = "Label62"
        Label62.Size = New Size(27, 20)
        Label62.TabIndex = 43
        Label62.Text = "LL"
        ' 
        ' Label63
        ' 
        Label63.AutoSize = True
        Label63.Font = New Font("Microsoft Sans Serif", 25F, FontStyle.Regular, GraphicsUnit.Point)
        Label63.Location = New Point(370, 291)
        Label63.Margin = New Padding(4, 0, 4, 0)
        Label63.Name = "Label63"
        Label63.Size = New Size(94, 39)
        Label63.TabIndex = 41
        Label63.Text = "Allah"
        ' 
        ' Label64
        ' 
        Label64.AutoSize = True
        Label64.Font = New Font("Microsoft Sans Serif", 55F, FontStyle.Regular, GraphicsUnit.Point)
        Label64.ForeColor = Color.Maroon
        Label64.Location = New Point(377, 182)
        Label64.Margin = New Padding(4, 0, 4, 0)
        Label64.Name = "Label64"
        Label64.Size = New Size(134, 85)
        Label64.TabIndex = 40
        Label64.Text = "الله "
        ' 
        ' Label60
        ' 
        Label60.AutoSize = True
        Label60.Font = New Font("Microsoft Sans Serif", 38F, FontStyle.Regular, GraphicsUnit.Point)
        Label60.Location = New Point(46, 359)
        Label60.Margin = New Padding(4, 0, 4, 0)
        Label60.Name = "Label60"
        Label60.Size = New Size(103, 59)
        Label60.TabIndex = 39
        Label60.Text = "عَلَّمَهُ"
        ' 
        ' Label61
        ' 
        Label61.AutoSize = True
        Label61.Font = New Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point)
        Label61.Location = New Point(34, 455)
        Label61.Margin = New Padding(4, 0, 4, 0)
        Label61.Name = "Label61"
        Label61.Size = New Size(122, 24)
        Label61.TabIndex = 38
        Label61.Text = "'AL-LAMAHU"
        ' 
        ' Label59
        ' 
        Label59.AutoSize = True
        Label59.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point)
        Label59.Location = New Point(15, 24)
        Label59.Margin = New Padding(4, 0, 4, 0)
        Label59.Name = "Label59"
        Label59.Size = New Size(396, 68)
        Label59.TabIndex = 32
        Label59.Text = "The Tashdeed, also called Shaddah, indicates a " & vbCrLf & "doubling of consonants or a long pronounced consonant." & vbCrLf & "For ex" &
    "ample L becomes a long pronounced L or LL (ll in well)," & vbCrLf & "M becomes a long pronounced M."
        ' 
        ' Label58
        ' 
        Label58.AutoSize = True
        Label58.Font = New Font("Microsoft Sans Serif", 77F, FontStyle.Regular, GraphicsUnit.Point)
        Label58.ForeColor = Color.Maroon
        Label58.Location = New Point(662, 6)
        Label58.Margin = New Padding(4, 0, 4, 0)
        Label58.Name = "Label58"
        Label58.Size = New Size(99, 117)
        Label58.TabIndex = 25
        Label58.Text = "ـّ "
        ' 
        ' TabPage2
        ' 
        TabPage2.Controls.Add(Panel1)
        TabPage2.Controls.Add(Label_Letter)
        TabPage2.Controls.Add(Panel_Letters)
        TabPage2.Controls.Add(Label_Prononciation)
        TabPage2.Controls.Add(Label1_Final)
        TabPage2.Controls.Add(Label_Final2)
        TabPage2.Controls.Add(Label_Begin2)
        TabPage2.Controls.Add(Label1_Medial)
        TabPage2.Controls.Add(Label_Medial2)
        TabPage2.Controls.Add(Label1_Begin)
        TabPage2.Location = New Point(4, 24)
        TabPage2.Margin = New Padding(4, 3, 4, 3)
        TabPage2.Name = "TabPage2"
        TabPage2.Padding = New Padding(4, 3, 4, 3)
        TabPage2.Size = New Size(982, 542)
        TabPage2.TabIndex = 1
        TabPage2.Text = "Learn writing"
        TabPage2.UseVisualStyleBackColor = True
        ' 
        ' Learn
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        AutoScroll = True
        ClientSize = New Size(992, 571)
        Controls.Add(TabControl1)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Margin = New Padding(4, 3, 4, 3)
        Name = "Learn"
        Text = "Learn Arabic Alphabet"
        Panel1.ResumeLayout(False)
        TabControl1.ResumeLayout(False)
        TabPage1.ResumeLayout(False)
        TabPage9.ResumeLayout(False)
        TabPage9.PerformLayout()
        TabPage10.ResumeLayout(False)
        TabPage10.PerformLayout()
        TabPage3.ResumeLayout(False)
        TabPage3.PerformLayout()
        TabPage4.ResumeLayout(False)
        TabPage4.PerformLayout()
        TabPage5.ResumeLayout(False)
        TabPage5.PerformLayout()
        TabPage6.ResumeLayout(False)
        TabPage6.PerformLayout()
        TabPage8.ResumeLayout(False)
        TabPage8.PerformLayout()
        TabPage7.ResumeLayout(False)
        TabPage7.PerformLayout()
        TabPage2.ResumeLayout(False)
        TabPage2.PerformLayout()
        ResumeLayout(False)
    End Sub
End Class
