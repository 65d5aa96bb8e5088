<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Mod_RTBEdit
    Inherits System.Windows.Forms.RichTextBox

    'RichTextBox overrides dispose to clean up the component list.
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

    'Required by the RichTextBox Component Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the RichTextBox Component Designer
    ' It can be modified using the RichTextBox Component Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'Mod_RTB
        '
        Me.Name = "Mod_RTB"
        Me.Size = New System.Drawing.Size(441, 106)
        Me.ResumeLayout(False)

    End Sub
End Class
