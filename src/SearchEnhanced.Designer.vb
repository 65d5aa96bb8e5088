<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SearchEnhanced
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
        CButton_FindNext = New Button()
        Total_Findings = New LinkLabel()
        TextBox_Search = New TextBox()
        CB1 = New Super_ComboBox()
        SuspendLayout()
        ' 
        ' CButton_FindNext
        ' 
        CButton_FindNext.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        CButton_FindNext.BackColor = Color.Transparent
        CButton_FindNext.BackgroundImageLayout = ImageLayout.Stretch
        CButton_FindNext.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Bold, GraphicsUnit.Point)
        CButton_FindNext.ForeColor = Color.DarkSlateGray
        CButton_FindNext.Image = My.Resources.Resources.search
        CButton_FindNext.Location = New Point(1221, 17)
        CButton_FindNext.Margin = New Padding(5, 4, 5, 4)
        CButton_FindNext.Name = "CButton_FindNext"
        CButton_FindNext.Size = New Size(40, 35)
        CButton_FindNext.TabIndex = 111
        CButton_FindNext.UseVisualStyleBackColor = False
        ' 
        ' Total_Findings
        ' 
        Total_Findings.ActiveLinkColor = Color.Gray
        Total_Findings.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Total_Findings.AutoSize = True
        Total_Findings.BackColor = Color.Transparent
        Total_Findings.Font = New Font("Microsoft Sans Serif", 12F, FontStyle.Regular, GraphicsUnit.Pixel)
        Total_Findings.ForeColor = SystemColors.ControlDarkDark
        Total_Findings.Location = New Point(1114, 59)
        Total_Findings.Margin = New Padding(5, 0, 5, 0)
        Total_Findings.Name = "Total_Findings"
        Total_Findings.Size = New Size(109, 15)
        Total_Findings.TabIndex = 110
        Total_Findings.TabStop = True
        Total_Findings.Text = "A total of 0 case(s)."
        Total_Findings.TextAlign = ContentAlignment.BottomCenter
        ' 
        ' TextBox_Search
        ' 
        TextBox_Search.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextBox_Search.BackColor = SystemColors.Control
        TextBox_Search.Font = New Font("Calibri Light", 13F, FontStyle.Regular, GraphicsUnit.Point)
        TextBox_Search.ForeColor = Color.FromArgb(CByte(73), CByte(39), CByte(64))
        TextBox_Search.Location = New Point(10, 19)
        TextBox_Search.Margin = New Padding(5, 4, 5, 4)
        TextBox_Search.Name = "TextBox_Search"
        TextBox_Search.Size = New Size(1201, 32)
        TextBox_Search.TabIndex = 51
        TextBox_Search.Text = "Search..."
        ' 
        ' CB1
        ' 
        CB1.BackColor = Color.FromArgb(CByte(250), CByte(250), CByte(250))
        CB1.BorderColor = Color.FromArgb(CByte(250), CByte(250), CByte(250))
        CB1.CausesValidation = False
        CB1.DisplayText = "Mus'haf"
        CB1.DisplayTextProperty = True
        CB1.DrawMode = DrawMode.OwnerDrawFixed
        CB1.DropDownSign = False
        CB1.DropDownStyle = ComboBoxStyle.DropDownList
        CB1.Font = New Font("Calibri", 11F, FontStyle.Regular, GraphicsUnit.Point)
        CB1.ForeColor = Color.FromArgb(CByte(73), CByte(39), CByte(64))
        CB1.FormattingEnabled = True
        CB1.IntegralHeight = False
        CB1.ItemsBackColor = Color.FromArgb(CByte(250), CByte(250), CByte(250))
        CB1.ItemsFont = New Font("Calibri Light", 10.5F, FontStyle.Regular, GraphicsUnit.Point)
        CB1.ItemsForeColor = Color.Black
        CB1.Location = New Point(22, 57)
        CB1.Margin = New Padding(5, 4, 5, 4)
        CB1.MaxDropDownItems = 19
        CB1.Name = "CB1"
        CB1.PickerColor = SystemColors.Control
        CB1.Size = New Size(225, 29)
        CB1.TabIndex = 112
        ' 
        ' SearchEnhanced
        ' 
        AutoScaleDimensions = New SizeF(8F, 19F)
        AutoScaleMode = AutoScaleMode.Font
        BackColor = Color.FromArgb(CByte(250), CByte(250), CByte(250))
        Controls.Add(CB1)
        Controls.Add(CButton_FindNext)
        Controls.Add(TextBox_Search)
        Controls.Add(Total_Findings)
        Margin = New Padding(5, 4, 5, 4)
        Name = "SearchEnhanced"
        Size = New Size(1271, 1025)
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents CButton_FindNext As Button
    Friend WithEvents Total_Findings As LinkLabel
    Friend WithEvents TextBox_Search As TextBox
    Friend WithEvents CB1 As Super_ComboBox
End Class
