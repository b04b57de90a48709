<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cMsgBox
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cMsgBox))
        Me.imgIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'imgIcons
        '
        Me.imgIcons.ImageStream = CType(resources.GetObject("imgIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imgIcons.Images.SetKeyName(0, "109_AllAnnotations_Error_48x48_72.png")
        Me.imgIcons.Images.SetKeyName(1, "109_AllAnnotations_Help_48x48_72.png")
        Me.imgIcons.Images.SetKeyName(2, "109_AllAnnotations_Warning_48x48_72.png")
        Me.imgIcons.Images.SetKeyName(3, "109_AllAnnotations_Info_48x48_72.png")
        Me.imgIcons.Images.SetKeyName(4, "109_AllAnnotations_Default_48x48_72.png")
        '
        'cMsgBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 108)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "cMsgBox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "cMsgBox"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents imgIcons As System.Windows.Forms.ImageList
    Private WithEvents cmdButton1 As New System.Windows.Forms.Button
    Private WithEvents cmdButton2 As New System.Windows.Forms.Button
    Private WithEvents cmdButton3 As New System.Windows.Forms.Button
    Private WithEvents picIcons As New System.Windows.Forms.PictureBox
    Private WithEvents lblMsg As New System.Windows.Forms.Label
    Private WithEvents lblButtons As New System.Windows.Forms.Label

End Class
