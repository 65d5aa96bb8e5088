<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchSimple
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
        TextBox_Search = New TextBox()
        MatchBox = New Super_ComboBox()
        SuspendLayout()
        ' 
        ' TextBox_Search
        ' 
        TextBox_Search.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        TextBox_Search.BackColor = Color.FromArgb(CByte(0), CByte(192), CByte(192))
        TextBox_Search.BorderStyle = BorderStyle.None
        TextBox_Search.Font = New Font("Segoe UI", 10F, FontStyle.Regular, GraphicsUnit.Point)
        TextBox_Search.ForeColor = SystemColors.HotTrack
        TextBox_Search.Location = New Point(2, 5)
        TextBox_Search.Margin = New Padding(4, 3, 4, 3)
        TextBox_Search.Name = "TextBox_Search"
        TextBox_Search.Size = New Size(451, 18)
        TextBox_Search.TabIndex = 125
        TextBox_Search.Text = "Kërko..."
        ' 
        ' MatchBox
        ' 
        MatchBox.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        MatchBox.BackColor = SystemColors.HighlightText
        MatchBox.BorderColor = Color.Silver
        MatchBox.CausesValidation = False
        MatchBox.Cursor = Cursors.Hand
        MatchBox.DisplayText = "Translation"
        MatchBox.DisplayTextProperty = False
        MatchBox.DrawMode = DrawMode.OwnerDrawFixed
        MatchBox.DropDownSign = True
        MatchBox.DropDownStyle = ComboBoxStyle.DropDownList
        MatchBox.Font = New Font("Calibri", 11F, FontStyle.Regular, GraphicsUnit.Point)
        MatchBox.ForeColor = Color.DimGray
        MatchBox.FormattingEnabled = True
        MatchBox.ItemsBackColor = Color.White
        MatchBox.ItemsFont = New Font("Calibri Light", 10.5F, FontStyle.Regular, GraphicsUnit.Point)
        MatchBox.ItemsForeColor = Color.Black
        MatchBox.Location = New Point(0, 0)
        MatchBox.MaxDropDownItems = 6
        MatchBox.Name = "MatchBox"
        MatchBox.PickerColor = Color.FromArgb(CByte(254), CByte(254), CByte(186))
        MatchBox.Size = New Size(496, 26)
        MatchBox.TabIndex = 122
        ' 
        ' SearchSimple
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        Controls.Add(TextBox_Search)
        Controls.Add(MatchBox)
        Margin = New Padding(4, 3, 4, 3)
        Name = "SearchSimple"
        Size = New Size(457, 30)
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents MatchBox As Super_ComboBox
    Friend WithEvents TextBox_Search As TextBox
End Class
