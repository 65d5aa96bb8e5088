<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Player
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        bt_Stop = New Button()
        bt_PlayOrPause = New LinkLabel()
        bt_Repeat = New PictureBox()
        bt_AutoPlay = New PictureBox()
        TrackBar1 = New VBTrackBar.TrackBar()
        CB_Recitors = New Super_ComboBox()
        CType(bt_Repeat, ComponentModel.ISupportInitialize).BeginInit()
        CType(bt_AutoPlay, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' bt_Stop
        ' 
        bt_Stop.FlatStyle = FlatStyle.Popup
        bt_Stop.ImageIndex = 0
        bt_Stop.Location = New Point(66, -50)
        bt_Stop.Name = "bt_Stop"
        bt_Stop.Size = New Size(30, 22)
        bt_Stop.TabIndex = 99
        ' 
        ' bt_PlayOrPause
        ' 
        bt_PlayOrPause.ActiveLinkColor = Color.FromArgb(CByte(44), CByte(164), CByte(171))
        bt_PlayOrPause.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        bt_PlayOrPause.FlatStyle = FlatStyle.Popup
        bt_PlayOrPause.Font = New Font("Arial", 11F, FontStyle.Regular, GraphicsUnit.Point)
        bt_PlayOrPause.ImageIndex = 0
        bt_PlayOrPause.LinkBehavior = LinkBehavior.NeverUnderline
        bt_PlayOrPause.LinkColor = Color.FromArgb(CByte(99), CByte(94), CByte(73))
        bt_PlayOrPause.Location = New Point(148, 2)
        bt_PlayOrPause.Name = "bt_PlayOrPause"
        bt_PlayOrPause.Size = New Size(18, 16)
        bt_PlayOrPause.TabIndex = 98
        bt_PlayOrPause.TabStop = True
        bt_PlayOrPause.Text = "►"
        bt_PlayOrPause.VisitedLinkColor = Color.Teal
        ' 
        ' bt_Repeat
        ' 
        bt_Repeat.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        bt_Repeat.BackgroundImageLayout = ImageLayout.Stretch
        bt_Repeat.Font = New Font("Arial", 18F, FontStyle.Regular, GraphicsUnit.Point)
        bt_Repeat.Location = New Point(190, 3)
        bt_Repeat.Name = "bt_Repeat"
        bt_Repeat.Size = New Size(18, 16)
        bt_Repeat.TabIndex = 108
        bt_Repeat.TabStop = False
        bt_Repeat.Text = "🔁" & ChrW(&HFE0E)
        ' 
        ' bt_AutoPlay
        ' 
        bt_AutoPlay.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        bt_AutoPlay.BackgroundImageLayout = ImageLayout.Stretch
        bt_AutoPlay.Font = New Font("Arial", 17F, FontStyle.Bold, GraphicsUnit.Point)
        bt_AutoPlay.Location = New Point(169, 3)
        bt_AutoPlay.Name = "bt_AutoPlay"
        bt_AutoPlay.Size = New Size(19, 16)
        bt_AutoPlay.TabIndex = 109
        bt_AutoPlay.TabStop = False
        bt_AutoPlay.Tag = ""
        bt_AutoPlay.Text = "⏯"
        ' 
        ' TrackBar1
        ' 
        TrackBar1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        TrackBar1.BackColor = Color.FromArgb(CByte(255), CByte(192), CByte(192))
        TrackBar1.ForeColor = Color.Aqua
        TrackBar1.Location = New Point(225, 4)
        TrackBar1.MaximumSize = New Size(1280, 30)
        TrackBar1.MinimumSize = New Size(35, 13)
        TrackBar1.Name = "TrackBar1"
        TrackBar1.PointerWidth = 2
        TrackBar1.Size = New Size(52, 16)
        TrackBar1.TabIndex = 110
        TrackBar1.Text = "TrackBar1"
        TrackBar1.Value = 0
        ' 
        ' CB_Recitors
        ' 
        CB_Recitors.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
        CB_Recitors.BackColor = Color.FromArgb(CByte(247), CByte(240), CByte(213))
        CB_Recitors.BorderColor = Color.FromArgb(CByte(196), CByte(189), CByte(161))
        CB_Recitors.DisplayText = "Recitor"
        CB_Recitors.DisplayTextProperty = True
        CB_Recitors.DrawMode = DrawMode.OwnerDrawFixed
        CB_Recitors.DropDownSign = True
        CB_Recitors.DropDownStyle = ComboBoxStyle.DropDownList
        CB_Recitors.Font = New Font("Calibri", 11F, FontStyle.Regular, GraphicsUnit.Point)
        CB_Recitors.ForeColor = Color.FromArgb(CByte(78), CByte(78), CByte(78))
        CB_Recitors.FormattingEnabled = True
        CB_Recitors.ItemsBackColor = SystemColors.ControlLight
        CB_Recitors.ItemsFont = New Font("Calibri Light", 11F, FontStyle.Regular, GraphicsUnit.Point)
        CB_Recitors.ItemsForeColor = Color.Black
        CB_Recitors.Location = New Point(0, 0)
        CB_Recitors.Name = "CB_Recitors"
        CB_Recitors.PickerColor = Color.WhiteSmoke
        CB_Recitors.Size = New Size(145, 26)
        CB_Recitors.TabIndex = 107
        ' 
        ' Player
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(192))
        Controls.Add(TrackBar1)
        Controls.Add(bt_AutoPlay)
        Controls.Add(bt_Repeat)
        Controls.Add(CB_Recitors)
        Controls.Add(bt_Stop)
        Controls.Add(bt_PlayOrPause)
        ForeColor = SystemColors.ActiveBorder
        Name = "Player"
        Size = New Size(347, 23)
        CType(bt_Repeat, ComponentModel.ISupportInitialize).EndInit()
        CType(bt_AutoPlay, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

    Private WithEvents bt_Stop As Button
    Private WithEvents bt_PlayOrPause As LinkLabel
    Private WithEvents bt_Repeat As PictureBox
    Private WithEvents bt_AutoPlay As PictureBox
    Friend WithEvents TrackBar1 As VBTrackBar.TrackBar
    Protected Friend WithEvents CB_Recitors As Super_ComboBox
End Class
