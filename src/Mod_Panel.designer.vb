<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Mod_Panel
    Inherits System.Windows.Forms.Panel

    'Panel overrides dispose to clean up the component list.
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

    'Required by the Panel Component Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Panel Component Designer
    ' It can be modified using the Panel Component Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'Mod_Panel
        '
        Me.Name = "Mod_Panel"
        Me.Size = New System.Drawing.Size(378, 158)
        Me.ResumeLayout(False)

    End Sub
End Class
