<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Recital
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LinkLabel1_Options = New System.Windows.Forms.LinkLabel()
        Me.Copy_Link = New System.Windows.Forms.LinkLabel()
        Me.RecitalRTB1 = New QuranAlone.RecitalRTB()
        Me.Style = New System.Windows.Forms.CheckBox()
        Me.Automove = New System.Windows.Forms.CheckBox()
        Me.LinkLabel_Speed = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel_SpeedMinus = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel_SpeedPlus = New System.Windows.Forms.LinkLabel()
        Me.CP_Menu = New System.Windows.Forms.Panel()
        Me.CustomButton2 = New QuranAlone.CustomButton()
        Me.CustomButton1 = New QuranAlone.CustomButton()
        Me.SuspendLayout()
        '
        'LinkLabel1_Options
        '
        Me.LinkLabel1_Options.ActiveLinkColor = System.Drawing.Color.DimGray
        Me.LinkLabel1_Options.AutoSize = True
        Me.LinkLabel1_Options.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1_Options.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkLabel1_Options.Location = New System.Drawing.Point(3, 7)
        Me.LinkLabel1_Options.Name = "LinkLabel1_Options"
        Me.LinkLabel1_Options.Size = New System.Drawing.Size(49, 15)
        Me.LinkLabel1_Options.TabIndex = 101
        Me.LinkLabel1_Options.TabStop = True
        Me.LinkLabel1_Options.Text = "Options"
        Me.LinkLabel1_Options.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(89, Byte), Integer))
        '
        'Copy_Link
        '
        Me.Copy_Link.ActiveLinkColor = System.Drawing.Color.DimGray
        Me.Copy_Link.AutoSize = True
        Me.Copy_Link.BackColor = System.Drawing.Color.Transparent
        Me.Copy_Link.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Copy_Link.Location = New System.Drawing.Point(3, 26)
        Me.Copy_Link.Name = "Copy_Link"
        Me.Copy_Link.Size = New System.Drawing.Size(35, 15)
        Me.Copy_Link.TabIndex = 121
        Me.Copy_Link.TabStop = True
        Me.Copy_Link.Text = "Copy"
        Me.Copy_Link.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(89, Byte), Integer))
        '
        'RecitalRTB1
        '
        Me.RecitalRTB1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RecitalRTB1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.RecitalRTB1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RecitalRTB1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.RecitalRTB1.HScrollPos = 0
        Me.RecitalRTB1.Location = New System.Drawing.Point(26, 251)
        Me.RecitalRTB1.Name = "RecitalRTB1"
        Me.RecitalRTB1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RecitalRTB1.Size = New System.Drawing.Size(462, 85)
        Me.RecitalRTB1.TabIndex = 0
        Me.RecitalRTB1.Text = "Loading..."
        Me.RecitalRTB1.VScrollPos = 0
        '
        'Style
        '
        Me.Style.AutoSize = True
        Me.Style.BackColor = System.Drawing.Color.Transparent
        Me.Style.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Style.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Style.Location = New System.Drawing.Point(3, 45)
        Me.Style.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Style.Name = "Style"
        Me.Style.Size = New System.Drawing.Size(51, 19)
        Me.Style.TabIndex = 123
        Me.Style.Text = "Style"
        Me.Style.UseVisualStyleBackColor = False
        '
        'Automove
        '
        Me.Automove.AutoSize = True
        Me.Automove.BackColor = System.Drawing.Color.Transparent
        Me.Automove.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Automove.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point)
        Me.Automove.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Automove.Location = New System.Drawing.Point(3, 64)
        Me.Automove.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Automove.Name = "Automove"
        Me.Automove.Size = New System.Drawing.Size(82, 19)
        Me.Automove.TabIndex = 125
        Me.Automove.Text = "Automove"
        Me.Automove.UseVisualStyleBackColor = False
        '
        'LinkLabel_Speed
        '
        Me.LinkLabel_Speed.ActiveLinkColor = System.Drawing.Color.DimGray
        Me.LinkLabel_Speed.AutoSize = True
        Me.LinkLabel_Speed.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel_Speed.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel_Speed.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkLabel_Speed.Location = New System.Drawing.Point(23, 83)
        Me.LinkLabel_Speed.Name = "LinkLabel_Speed"
        Me.LinkLabel_Speed.Size = New System.Drawing.Size(22, 15)
        Me.LinkLabel_Speed.TabIndex = 126
        Me.LinkLabel_Speed.TabStop = True
        Me.LinkLabel_Speed.Text = "1.0"
        Me.LinkLabel_Speed.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(89, Byte), Integer))
        '
        'LinkLabel_SpeedMinus
        '
        Me.LinkLabel_SpeedMinus.ActiveLinkColor = System.Drawing.Color.DimGray
        Me.LinkLabel_SpeedMinus.AutoSize = True
        Me.LinkLabel_SpeedMinus.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel_SpeedMinus.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel_SpeedMinus.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkLabel_SpeedMinus.Location = New System.Drawing.Point(3, 83)
        Me.LinkLabel_SpeedMinus.Name = "LinkLabel_SpeedMinus"
        Me.LinkLabel_SpeedMinus.Size = New System.Drawing.Size(15, 15)
        Me.LinkLabel_SpeedMinus.TabIndex = 127
        Me.LinkLabel_SpeedMinus.TabStop = True
        Me.LinkLabel_SpeedMinus.Text = "<"
        Me.LinkLabel_SpeedMinus.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(89, Byte), Integer))
        '
        'LinkLabel_SpeedPlus
        '
        Me.LinkLabel_SpeedPlus.ActiveLinkColor = System.Drawing.Color.DimGray
        Me.LinkLabel_SpeedPlus.AutoSize = True
        Me.LinkLabel_SpeedPlus.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel_SpeedPlus.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel_SpeedPlus.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkLabel_SpeedPlus.Location = New System.Drawing.Point(48, 83)
        Me.LinkLabel_SpeedPlus.Name = "LinkLabel_SpeedPlus"
        Me.LinkLabel_SpeedPlus.Size = New System.Drawing.Size(15, 15)
        Me.LinkLabel_SpeedPlus.TabIndex = 128
        Me.LinkLabel_SpeedPlus.TabStop = True
        Me.LinkLabel_SpeedPlus.Text = ">"
        Me.LinkLabel_SpeedPlus.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(89, Byte), Integer))
        '
        'CP_Menu
        '
        Me.CP_Menu.AutoSize = True
        Me.CP_Menu.BackColor = System.Drawing.Color.GhostWhite
        Me.CP_Menu.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.CP_Menu.Location = New System.Drawing.Point(105, 7)
        Me.CP_Menu.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.CP_Menu.Name = "CP_Menu"
        Me.CP_Menu.Size = New System.Drawing.Size(254, 170)
        Me.CP_Menu.TabIndex = 129
        '
        'CustomButton2
        '
        Me.CustomButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomButton2.BackColor = System.Drawing.Color.Transparent
        Me.CustomButton2.BackColor2 = System.Drawing.Color.Transparent
        Me.CustomButton2.Caption = "+"
        Me.CustomButton2.Curvature = 7
        Me.CustomButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.CustomButton2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomButton2.HoverColor = System.Drawing.SystemColors.ControlLight
        Me.CustomButton2.Location = New System.Drawing.Point(484, 4)
        Me.CustomButton2.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.CustomButton2.Name = "CustomButton2"
        Me.CustomButton2.Size = New System.Drawing.Size(22, 24)
        Me.CustomButton2.TabIndex = 131
        Me.CustomButton2.TextAlign = QuranAlone.CustomButton.TextAlignment.Center
        '
        'CustomButton1
        '
        Me.CustomButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomButton1.BackColor = System.Drawing.Color.Transparent
        Me.CustomButton1.BackColor2 = System.Drawing.Color.Transparent
        Me.CustomButton1.Caption = "-"
        Me.CustomButton1.Curvature = 7
        Me.CustomButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.CustomButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomButton1.HoverColor = System.Drawing.SystemColors.ControlLight
        Me.CustomButton1.Location = New System.Drawing.Point(454, 3)
        Me.CustomButton1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.CustomButton1.Name = "CustomButton1"
        Me.CustomButton1.Size = New System.Drawing.Size(22, 24)
        Me.CustomButton1.TabIndex = 130
        Me.CustomButton1.TextAlign = QuranAlone.CustomButton.TextAlignment.Center
        '
        'Recital
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Controls.Add(Me.CustomButton2)
        Me.Controls.Add(Me.CustomButton1)
        Me.Controls.Add(Me.CP_Menu)
        Me.Controls.Add(Me.LinkLabel_SpeedPlus)
        Me.Controls.Add(Me.LinkLabel_SpeedMinus)
        Me.Controls.Add(Me.LinkLabel_Speed)
        Me.Controls.Add(Me.Automove)
        Me.Controls.Add(Me.Style)
        Me.Controls.Add(Me.Copy_Link)
        Me.Controls.Add(Me.LinkLabel1_Options)
        Me.Controls.Add(Me.RecitalRTB1)
        Me.Name = "Recital"
        Me.Size = New System.Drawing.Size(515, 349)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RecitalRTB1 As RecitalRTB
    Friend WithEvents LinkLabel1_Options As LinkLabel
    Friend WithEvents Copy_Link As LinkLabel
    Friend WithEvents Style As CheckBox
    Friend WithEvents Automove As CheckBox
    Friend WithEvents LinkLabel_Speed As LinkLabel
    Friend WithEvents LinkLabel_SpeedMinus As LinkLabel
    Friend WithEvents LinkLabel_SpeedPlus As LinkLabel
    Friend WithEvents CP_Menu As Panel
    Friend WithEvents CustomButton2 As CustomButton
    Friend WithEvents CustomButton1 As CustomButton
End Class
