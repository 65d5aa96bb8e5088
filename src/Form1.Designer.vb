<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStrip_Options = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStrip_Quran = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip_Recital = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip_Index = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStrip_Search = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton_Info = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStrip_Contact = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CreditsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_Learn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Update = New System.Windows.Forms.ToolStripButton()
        Me.CustomPanel_TopMenu = New System.Windows.Forms.Panel()
        Me.Label_ChapterVerse = New System.Windows.Forms.RichTextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.SearchSimple1 = New QuranAlone.SearchSimple()
        Me.Player1 = New QuranAlone.Player()
        Me.ComboBox_Chapters = New QuranAlone.Super_ComboBox()
        Me.ComboBox_Verses = New QuranAlone.Super_ComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PreviousVerse = New System.Windows.Forms.LinkLabel()
        Me.NextChapter = New System.Windows.Forms.LinkLabel()
        Me.NextVerse = New System.Windows.Forms.LinkLabel()
        Me.PreviousChapter = New System.Windows.Forms.LinkLabel()
        Me.QuranHost = New System.Windows.Forms.Panel()
        Me.Quran1 = New QuranAlone.Quran()
        Me.ToolStrip1.SuspendLayout()
        Me.CustomPanel_TopMenu.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(18, 18)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStrip_Options, Me.ToolStrip_Quran, Me.ToolStrip_Recital, Me.ToolStrip_Index, Me.ToolStripSeparator1, Me.ToolStrip_Search, Me.ToolStripDropDownButton_Info, Me.ToolStripSeparator2, Me.ToolStripButton_Learn, Me.ToolStripButton_Update})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(1025, 26)
        Me.ToolStrip1.TabIndex = 119
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStrip_Options
        '
        Me.ToolStrip_Options.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStrip_Options.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ToolStrip_Options.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStrip_Options.Name = "ToolStrip_Options"
        Me.ToolStrip_Options.Size = New System.Drawing.Size(72, 23)
        Me.ToolStrip_Options.Text = "Options"
        '
        'ToolStrip_Quran
        '
        Me.ToolStrip_Quran.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStrip_Quran.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ToolStrip_Quran.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStrip_Quran.Name = "ToolStrip_Quran"
        Me.ToolStrip_Quran.Size = New System.Drawing.Size(52, 23)
        Me.ToolStrip_Quran.Text = "Quran"
        '
        'ToolStrip_Recital
        '
        Me.ToolStrip_Recital.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStrip_Recital.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ToolStrip_Recital.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStrip_Recital.Name = "ToolStrip_Recital"
        Me.ToolStrip_Recital.Size = New System.Drawing.Size(52, 23)
        Me.ToolStrip_Recital.Text = "Recital"
        '
        'ToolStrip_Index
        '
        Me.ToolStrip_Index.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStrip_Index.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ToolStrip_Index.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStrip_Index.Name = "ToolStrip_Index"
        Me.ToolStrip_Index.Size = New System.Drawing.Size(46, 23)
        Me.ToolStrip_Index.Text = "Index"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 26)
        '
        'ToolStrip_Search
        '
        Me.ToolStrip_Search.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStrip_Search.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.ToolStrip_Search.Image = My.Resources.Resources.search
        Me.ToolStrip_Search.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStrip_Search.Name = "ToolStrip_Search"
        Me.ToolStrip_Search.Size = New System.Drawing.Size(26, 23)
        Me.ToolStrip_Search.Text = "Search"
        '
        'ToolStripDropDownButton_Info
        '
        Me.ToolStripDropDownButton_Info.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton_Info.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStrip_Contact, Me.ToolStripSeparator3, Me.CreditsToolStripMenuItem})
        Me.ToolStripDropDownButton_Info.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.ToolStripDropDownButton_Info.Image = My.Resources.Resources.information
        Me.ToolStripDropDownButton_Info.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton_Info.Name = "ToolStripDropDownButton_Info"
        Me.ToolStripDropDownButton_Info.Size = New System.Drawing.Size(32, 23)
        Me.ToolStripDropDownButton_Info.Text = "Info"
        '
        'ToolStrip_Contact
        '
        Me.ToolStrip_Contact.Name = "ToolStrip_Contact"
        Me.ToolStrip_Contact.Size = New System.Drawing.Size(134, 24)
        Me.ToolStrip_Contact.Text = "Contact"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(131, 6)
        '
        'CreditsToolStripMenuItem
        '
        Me.CreditsToolStripMenuItem.Name = "CreditsToolStripMenuItem"
        Me.CreditsToolStripMenuItem.Size = New System.Drawing.Size(134, 24)
        Me.CreditsToolStripMenuItem.Text = "Credits"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 26)
        '
        'ToolStripButton_Learn
        '
        Me.ToolStripButton_Learn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton_Learn.Image = CType(resources.GetObject("ToolStripButton_Learn.Image"), System.Drawing.Image)
        Me.ToolStripButton_Learn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Learn.Name = "ToolStripButton_Learn"
        Me.ToolStripButton_Learn.Size = New System.Drawing.Size(39, 23)
        Me.ToolStripButton_Learn.Text = "ABC"
        Me.ToolStripButton_Learn.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'ToolStripButton_Update
        '
        Me.ToolStripButton_Update.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton_Update.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton_Update.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripButton_Update.ForeColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(21, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.ToolStripButton_Update.Image = CType(resources.GetObject("ToolStripButton_Update.Image"), System.Drawing.Image)
        Me.ToolStripButton_Update.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripButton_Update.Name = "ToolStripButton_Update"
        Me.ToolStripButton_Update.Size = New System.Drawing.Size(79, 23)
        Me.ToolStripButton_Update.Text = "▢ Update"
        '
        'CustomPanel_TopMenu
        '
        Me.CustomPanel_TopMenu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomPanel_TopMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CustomPanel_TopMenu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CustomPanel_TopMenu.Controls.Add(Me.Label_ChapterVerse)
        Me.CustomPanel_TopMenu.Controls.Add(Me.Panel3)
        Me.CustomPanel_TopMenu.Controls.Add(Me.Panel2)
        Me.CustomPanel_TopMenu.Controls.Add(Me.PreviousVerse)
        Me.CustomPanel_TopMenu.Controls.Add(Me.NextChapter)
        Me.CustomPanel_TopMenu.Controls.Add(Me.NextVerse)
        Me.CustomPanel_TopMenu.Controls.Add(Me.PreviousChapter)
        Me.CustomPanel_TopMenu.Location = New System.Drawing.Point(0, 37)
        Me.CustomPanel_TopMenu.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.CustomPanel_TopMenu.Name = "CustomPanel_TopMenu"
        Me.CustomPanel_TopMenu.Size = New System.Drawing.Size(1025, 158)
        Me.CustomPanel_TopMenu.TabIndex = 121
        '
        'Label_ChapterVerse
        '
        Me.Label_ChapterVerse.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label_ChapterVerse.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label_ChapterVerse.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        Me.Label_ChapterVerse.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label_ChapterVerse.Location = New System.Drawing.Point(491, 47)
        Me.Label_ChapterVerse.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Label_ChapterVerse.Multiline = False
        Me.Label_ChapterVerse.Name = "Label_ChapterVerse"
        Me.Label_ChapterVerse.Size = New System.Drawing.Size(51, 33)
        Me.Label_ChapterVerse.TabIndex = 91
        Me.Label_ChapterVerse.Text = "1:1"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Panel3.Controls.Add(Me.SearchSimple1)
        Me.Panel3.Controls.Add(Me.Player1)
        Me.Panel3.Controls.Add(Me.ComboBox_Chapters)
        Me.Panel3.Controls.Add(Me.ComboBox_Verses)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 119)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1025, 38)
        Me.Panel3.TabIndex = 90
        '
        'SearchSimple1
        '
        Me.SearchSimple1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchSimple1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.SearchSimple1.BorderColor = System.Drawing.SystemColors.Control
        Me.SearchSimple1.Location = New System.Drawing.Point(712, 0)
        Me.SearchSimple1.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.SearchSimple1.Name = "SearchSimple1"
        Me.SearchSimple1.Size = New System.Drawing.Size(312, 29)
        Me.SearchSimple1.TabIndex = 126
        '
        'Player1
        '
        Me.Player1.AutoPlay = False
        Me.Player1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.Player1.BorderColor = System.Drawing.Color.Silver
        Me.Player1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Player1.Location = New System.Drawing.Point(325, 0)
        Me.Player1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Player1.MPlayer = Nothing
        Me.Player1.Name = "Player1"
        Me.Player1.Repeat = False
        Me.Player1.Size = New System.Drawing.Size(387, 29)
        Me.Player1.TabIndex = 125
        '
        'ComboBox_Chapters
        '
        Me.ComboBox_Chapters.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.ComboBox_Chapters.BorderColor = System.Drawing.Color.Silver
        Me.ComboBox_Chapters.CausesValidation = False
        Me.ComboBox_Chapters.DisplayText = "Chapter"
        Me.ComboBox_Chapters.DisplayTextProperty = True
        Me.ComboBox_Chapters.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBox_Chapters.DropDownSign = True
        Me.ComboBox_Chapters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Chapters.Font = New System.Drawing.Font("Calibri", 11.0!)
        Me.ComboBox_Chapters.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.ComboBox_Chapters.FormattingEnabled = True
        Me.ComboBox_Chapters.IntegralHeight = False
        Me.ComboBox_Chapters.ItemsBackColor = System.Drawing.SystemColors.ControlLight
        Me.ComboBox_Chapters.ItemsFont = New System.Drawing.Font("Calibri Light", 10.5!)
        Me.ComboBox_Chapters.ItemsForeColor = System.Drawing.Color.Black
        Me.ComboBox_Chapters.Location = New System.Drawing.Point(108, 0)
        Me.ComboBox_Chapters.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.ComboBox_Chapters.MaxDropDownItems = 19
        Me.ComboBox_Chapters.Name = "ComboBox_Chapters"
        Me.ComboBox_Chapters.PickerColor = System.Drawing.Color.WhiteSmoke
        Me.ComboBox_Chapters.Size = New System.Drawing.Size(217, 29)
        Me.ComboBox_Chapters.TabIndex = 87
        '
        'ComboBox_Verses
        '
        Me.ComboBox_Verses.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.ComboBox_Verses.BorderColor = System.Drawing.Color.Silver
        Me.ComboBox_Verses.DisplayText = "Verse"
        Me.ComboBox_Verses.DisplayTextProperty = True
        Me.ComboBox_Verses.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBox_Verses.DropDownSign = True
        Me.ComboBox_Verses.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Verses.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_Verses.Font = New System.Drawing.Font("Calibri", 11.0!)
        Me.ComboBox_Verses.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.ComboBox_Verses.FormattingEnabled = True
        Me.ComboBox_Verses.IntegralHeight = False
        Me.ComboBox_Verses.ItemsBackColor = System.Drawing.SystemColors.ControlLight
        Me.ComboBox_Verses.ItemsFont = New System.Drawing.Font("Calibri Light", 10.5!)
        Me.ComboBox_Verses.ItemsForeColor = System.Drawing.Color.Black
        Me.ComboBox_Verses.Location = New System.Drawing.Point(0, 0)
        Me.ComboBox_Verses.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.ComboBox_Verses.MaxDropDownItems = 12
        Me.ComboBox_Verses.Name = "ComboBox_Verses"
        Me.ComboBox_Verses.PickerColor = System.Drawing.Color.WhiteSmoke
        Me.ComboBox_Verses.Size = New System.Drawing.Size(108, 29)
        Me.ComboBox_Verses.TabIndex = 86
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 157)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1025, 1)
        Me.Panel2.TabIndex = 89
        '
        'PreviousVerse
        '
        Me.PreviousVerse.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(54, Byte), Integer), CType(CType(54, Byte), Integer))
        Me.PreviousVerse.AutoSize = True
        Me.PreviousVerse.BackColor = System.Drawing.Color.Transparent
        Me.PreviousVerse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.PreviousVerse.ForeColor = System.Drawing.Color.Goldenrod
        Me.PreviousVerse.ImageIndex = 0
        Me.PreviousVerse.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.PreviousVerse.LinkColor = System.Drawing.Color.RoyalBlue
        Me.PreviousVerse.Location = New System.Drawing.Point(176, 65)
        Me.PreviousVerse.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.PreviousVerse.Name = "PreviousVerse"
        Me.PreviousVerse.Size = New System.Drawing.Size(99, 16)
        Me.PreviousVerse.TabIndex = 72
        Me.PreviousVerse.TabStop = True
        Me.PreviousVerse.Text = "<<  last verse"
        '
        'NextChapter
        '
        Me.NextChapter.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(54, Byte), Integer), CType(CType(54, Byte), Integer))
        Me.NextChapter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextChapter.AutoSize = True
        Me.NextChapter.BackColor = System.Drawing.Color.Transparent
        Me.NextChapter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.NextChapter.ForeColor = System.Drawing.Color.DarkGoldenrod
        Me.NextChapter.ImageIndex = 0
        Me.NextChapter.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.NextChapter.LinkColor = System.Drawing.Color.RoyalBlue
        Me.NextChapter.Location = New System.Drawing.Point(838, 32)
        Me.NextChapter.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.NextChapter.Name = "NextChapter"
        Me.NextChapter.Size = New System.Drawing.Size(117, 17)
        Me.NextChapter.TabIndex = 70
        Me.NextChapter.TabStop = True
        Me.NextChapter.Text = "next chapter  >"
        '
        'NextVerse
        '
        Me.NextVerse.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(54, Byte), Integer), CType(CType(54, Byte), Integer))
        Me.NextVerse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextVerse.AutoSize = True
        Me.NextVerse.BackColor = System.Drawing.Color.Transparent
        Me.NextVerse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.NextVerse.ForeColor = System.Drawing.Color.Goldenrod
        Me.NextVerse.ImageIndex = 0
        Me.NextVerse.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.NextVerse.LinkColor = System.Drawing.Color.RoyalBlue
        Me.NextVerse.Location = New System.Drawing.Point(713, 65)
        Me.NextVerse.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.NextVerse.Name = "NextVerse"
        Me.NextVerse.Size = New System.Drawing.Size(102, 16)
        Me.NextVerse.TabIndex = 71
        Me.NextVerse.TabStop = True
        Me.NextVerse.Text = "next verse  >>"
        '
        'PreviousChapter
        '
        Me.PreviousChapter.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(54, Byte), Integer), CType(CType(54, Byte), Integer))
        Me.PreviousChapter.AutoSize = True
        Me.PreviousChapter.BackColor = System.Drawing.Color.Transparent
        Me.PreviousChapter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.PreviousChapter.ForeColor = System.Drawing.Color.DarkGoldenrod
        Me.PreviousChapter.ImageIndex = 0
        Me.PreviousChapter.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.PreviousChapter.LinkColor = System.Drawing.Color.RoyalBlue
        Me.PreviousChapter.Location = New System.Drawing.Point(50, 32)
        Me.PreviousChapter.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.PreviousChapter.Name = "PreviousChapter"
        Me.PreviousChapter.Size = New System.Drawing.Size(113, 17)
        Me.PreviousChapter.TabIndex = 73
        Me.PreviousChapter.TabStop = True
        Me.PreviousChapter.Text = "<  last chapter"
        '
        'QuranHost
        '
        Me.QuranHost.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.QuranHost.BackColor = System.Drawing.Color.Transparent
        Me.QuranHost.Location = New System.Drawing.Point(0, 196)
        Me.QuranHost.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.QuranHost.Name = "QuranHost"
        Me.QuranHost.Size = New System.Drawing.Size(1025, 655)
        Me.QuranHost.TabIndex = 124
        '
        'Quran1
        '
        Me.Quran1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Quran1.Location = New System.Drawing.Point(0, 0)
        Me.Quran1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Quran1.Name = "Quran1"
        Me.Quran1.Size = New System.Drawing.Size(503, 291)
        Me.Quran1.TabIndex = 0
        Me.Quran1.Zoom = 0.8!
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1025, 852)
        Me.Controls.Add(Me.QuranHost)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.CustomPanel_TopMenu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.MinimumSize = New System.Drawing.Size(859, 709)
        Me.Name = "Form1"
        Me.Text = "Quran Alone"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.CustomPanel_TopMenu.ResumeLayout(False)
        Me.CustomPanel_TopMenu.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStrip_Quran As ToolStripButton
    Friend WithEvents ToolStrip_Recital As ToolStripButton
    Friend WithEvents ToolStrip_Index As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStrip_Search As ToolStripButton
    Friend WithEvents ToolStripDropDownButton_Info As ToolStripDropDownButton
    Friend WithEvents ToolStrip_Contact As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents CustomPanel_TopMenu As Panel
    Friend WithEvents ComboBox_Verses As Super_ComboBox
    Friend WithEvents ComboBox_Chapters As Super_ComboBox
    Friend WithEvents PreviousVerse As LinkLabel
    Friend WithEvents NextChapter As LinkLabel
    Friend WithEvents NextVerse As LinkLabel
    Friend WithEvents PreviousChapter As LinkLabel
    Friend WithEvents QuranHost As Panel
    Friend WithEvents Player1 As Player
    Friend WithEvents SearchSimple1 As SearchSimple
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents ToolStrip_Options As ToolStripDropDownButton
    Friend WithEvents Quran1 As Quran
    Friend WithEvents ToolStripButton_Learn As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents Label_ChapterVerse As RichTextBox
    Friend WithEvents CreditsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButton_Update As ToolStripButton
End Class
