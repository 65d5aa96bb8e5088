<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Quran
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        RTb_QURAN = New Mod_RTBEdit()
        CP_Menu = New Panel()
        Merge = New CheckBox()
        LinkLabel1_Options = New LinkLabel()
        CustomButton1 = New CustomButton()
        CustomButton2 = New CustomButton()
        SuspendLayout()
        ' 
        ' RTb_QURAN
        ' 
        RTb_QURAN.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
        RTb_QURAN.BackColor = Color.FromArgb(CByte(255), CByte(128), CByte(0))
        RTb_QURAN.BorderStyle = BorderStyle.None
        RTb_QURAN.HScrollPos = 0
        RTb_QURAN.Location = New Point(3, 96)
        RTb_QURAN.Margin = New Padding(4, 3, 4, 3)
        RTb_QURAN.Name = "RTb_QURAN"
        RTb_QURAN.ReadOnly = True
        RTb_QURAN.RightToLeft = RightToLeft.No
        RTb_QURAN.ScrollBars = RichTextBoxScrollBars.None
        RTb_QURAN.Size = New Size(495, 186)
        RTb_QURAN.TabIndex = 1
        RTb_QURAN.Text = ""
        RTb_QURAN.VScrollPos = 0
        ' 
        ' CP_Menu
        ' 
        CP_Menu.AutoSize = True
        CP_Menu.BackColor = Color.GhostWhite
        CP_Menu.ForeColor = SystemColors.ButtonFace
        CP_Menu.Location = New Point(92, 6)
        CP_Menu.Margin = New Padding(4, 3, 4, 3)
        CP_Menu.Name = "CP_Menu"
        CP_Menu.Size = New Size(254, 170)
        CP_Menu.TabIndex = 98
        ' 
        ' Merge
        ' 
        Merge.AutoSize = True
        Merge.CheckAlign = ContentAlignment.MiddleRight
        Merge.Font = New Font("Segoe UI", 9.163636F, FontStyle.Underline, GraphicsUnit.Point)
        Merge.ForeColor = Color.FromArgb(CByte(0), CByte(192), CByte(192))
        Merge.Location = New Point(3, 21)
        Merge.Margin = New Padding(4, 3, 4, 3)
        Merge.Name = "Merge"
        Merge.Size = New Size(66, 21)
        Merge.TabIndex = 108
        Merge.Text = "Merge"
        Merge.UseVisualStyleBackColor = True
        ' 
        ' LinkLabel1_Options
        ' 
        LinkLabel1_Options.ActiveLinkColor = Color.DimGray
        LinkLabel1_Options.AutoSize = True
        LinkLabel1_Options.LinkBehavior = LinkBehavior.AlwaysUnderline
        LinkLabel1_Options.LinkColor = Color.FromArgb(CByte(0), CByte(192), CByte(192))
        LinkLabel1_Options.Location = New Point(3, 6)
        LinkLabel1_Options.Margin = New Padding(4, 0, 4, 0)
        LinkLabel1_Options.Name = "LinkLabel1_Options"
        LinkLabel1_Options.Size = New Size(49, 15)
        LinkLabel1_Options.TabIndex = 99
        LinkLabel1_Options.TabStop = True
        LinkLabel1_Options.Text = "Options"
        LinkLabel1_Options.VisitedLinkColor = SystemColors.ActiveCaption
        ' 
        ' CustomButton1
        ' 
        CustomButton1.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        CustomButton1.BackColor = Color.Transparent
        CustomButton1.BackColor2 = Color.Transparent
        CustomButton1.Caption = "-"
        CustomButton1.Curvature = 7
        CustomButton1.Font = New Font("Microsoft Sans Serif", 11.25F, FontStyle.Bold, GraphicsUnit.Point)
        CustomButton1.ForeColor = Color.FromArgb(CByte(0), CByte(192), CByte(192))
        CustomButton1.HoverColor = SystemColors.ControlLight
        CustomButton1.Location = New Point(450, 2)
        CustomButton1.Margin = New Padding(4, 3, 4, 3)
        CustomButton1.Name = "CustomButton1"
        CustomButton1.Size = New Size(19, 19)
        CustomButton1.TabIndex = 111
        CustomButton1.TextAlign = CustomButton.TextAlignment.Center
        ' 
        ' CustomButton2
        ' 
        CustomButton2.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        CustomButton2.BackColor = Color.Transparent
        CustomButton2.BackColor2 = Color.Transparent
        CustomButton2.Caption = "+"
        CustomButton2.Curvature = 7
        CustomButton2.Font = New Font("Microsoft Sans Serif", 11.25F, FontStyle.Bold, GraphicsUnit.Point)
        CustomButton2.ForeColor = Color.FromArgb(CByte(0), CByte(192), CByte(192))
        CustomButton2.HoverColor = SystemColors.ControlLight
        CustomButton2.Location = New Point(476, 3)
        CustomButton2.Margin = New Padding(4, 3, 4, 3)
        CustomButton2.Name = "CustomButton2"
        CustomButton2.Size = New Size(19, 19)
        CustomButton2.TabIndex = 112
        CustomButton2.TextAlign = CustomButton.TextAlignment.Center
        ' 
        ' Quran
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        BackColor = Color.FromArgb(CByte(246), CByte(246), CByte(246))
        Controls.Add(CustomButton2)
        Controls.Add(CustomButton1)
        Controls.Add(Merge)
        Controls.Add(LinkLabel1_Options)
        Controls.Add(CP_Menu)
        Controls.Add(RTb_QURAN)
        Margin = New Padding(4, 3, 4, 3)
        Name = "Quran"
        Size = New Size(503, 291)
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents RTb_QURAN As Mod_RTBEdit
    Friend WithEvents Merge As CheckBox
    Friend WithEvents CP_Menu As Panel
    Friend WithEvents LinkLabel1_Options As LinkLabel
    Friend WithEvents CustomButton1 As CustomButton
    Friend WithEvents CustomButton2 As CustomButton
End Class
