<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchPreview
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
        RTB = New RichTextBox()
        CopyButton = New Button()
        RedirectButton = New Button()
        ChapterVerseButton = New Button()
        Panel1 = New Panel()
        SuspendLayout()
        ' 
        ' RTB
        ' 
        RTB.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        RTB.BackColor = SystemColors.Control
        RTB.BorderStyle = BorderStyle.None
        RTB.DetectUrls = False
        RTB.Font = New Font("Calibri Light", 16F, FontStyle.Regular, GraphicsUnit.Point)
        RTB.ForeColor = SystemColors.ControlDarkDark
        RTB.HideSelection = False
        RTB.Location = New Point(182, 4)
        RTB.Margin = New Padding(5, 4, 5, 4)
        RTB.Name = "RTB"
        RTB.ReadOnly = True
        RTB.Size = New Size(753, 174)
        RTB.TabIndex = 122
        RTB.Text = ""
        ' 
        ' CopyButton
        ' 
        CopyButton.BackColor = Color.Transparent
        CopyButton.Font = New Font("Microsoft Sans Serif", 13F, FontStyle.Regular, GraphicsUnit.Pixel)
        CopyButton.ForeColor = SystemColors.ActiveCaption
        CopyButton.Image = My.Resources.Resources.paperclip
        CopyButton.ImageAlign = ContentAlignment.MiddleLeft
        CopyButton.Location = New Point(9, 87)
        CopyButton.Margin = New Padding(5, 4, 5, 4)
        CopyButton.Name = "CopyButton"
        CopyButton.Size = New Size(118, 39)
        CopyButton.TabIndex = 132
        CopyButton.Text = "Copy"
        CopyButton.TextAlign = ContentAlignment.BottomRight
        CopyButton.UseVisualStyleBackColor = False
        ' 
        ' RedirectButton
        ' 
        RedirectButton.BackColor = Color.Transparent
        RedirectButton.Font = New Font("Microsoft Sans Serif", 13F, FontStyle.Regular, GraphicsUnit.Pixel)
        RedirectButton.ForeColor = Color.DarkOrange
        RedirectButton.ImageIndex = 0
        RedirectButton.Location = New Point(9, 137)
        RedirectButton.Margin = New Padding(5, 4, 5, 4)
        RedirectButton.Name = "RedirectButton"
        RedirectButton.Size = New Size(118, 39)
        RedirectButton.TabIndex = 135
        RedirectButton.Text = "Go to verse"
        RedirectButton.TextAlign = ContentAlignment.BottomRight
        RedirectButton.UseVisualStyleBackColor = False
        ' 
        ' ChapterVerseButton
        ' 
        ChapterVerseButton.AutoSize = True
        ChapterVerseButton.BackColor = Color.Transparent
        ChapterVerseButton.Enabled = False
        ChapterVerseButton.Font = New Font("Microsoft Sans Serif", 13F, FontStyle.Regular, GraphicsUnit.Pixel)
        ChapterVerseButton.ForeColor = SystemColors.ControlDarkDark
        ChapterVerseButton.ImageIndex = 0
        ChapterVerseButton.Location = New Point(9, 4)
        ChapterVerseButton.Margin = New Padding(5, 4, 5, 4)
        ChapterVerseButton.Name = "ChapterVerseButton"
        ChapterVerseButton.Size = New Size(47, 39)
        ChapterVerseButton.TabIndex = 136
        ChapterVerseButton.Text = "1:1"
        ChapterVerseButton.TextAlign = ContentAlignment.BottomCenter
        ChapterVerseButton.UseVisualStyleBackColor = False
        ' 
        ' Panel1
        ' 
        Panel1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Panel1.BackColor = Color.Teal
        Panel1.Location = New Point(9, 180)
        Panel1.Margin = New Padding(5, 4, 5, 4)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(938, 1)
        Panel1.TabIndex = 137
        ' 
        ' SearchPreview
        ' 
        AutoScaleDimensions = New SizeF(8F, 19F)
        AutoScaleMode = AutoScaleMode.Font
        Controls.Add(Panel1)
        Controls.Add(ChapterVerseButton)
        Controls.Add(CopyButton)
        Controls.Add(RTB)
        Controls.Add(RedirectButton)
        Margin = New Padding(5, 4, 5, 4)
        Name = "SearchPreview"
        Size = New Size(938, 182)
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Public WithEvents RTB As RichTextBox
    Private WithEvents CopyButton As Button
    Private WithEvents RedirectButton As Button
    Private WithEvents ChapterVerseButton As Button
    Private WithEvents Panel1 As Panel
End Class
