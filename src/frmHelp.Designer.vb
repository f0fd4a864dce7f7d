<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmHelp
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Lines = New String() { _
            "Opening a photograph", _
            "Click Open Photograph on the toolbar, or choose File > Open Photograph, and pick a JPG, PNG or GIF file. A sepia preview of it fills the window.", _
            "", _
            "The sliders", _
            "Brightness makes the whole picture lighter or darker.", _
            "Sepia Strength goes from nearly grey on the left to full sepia on the right.", _
            "Red Tint warms the tone; it counts more the stronger the sepia is.", _
            "", _
            "Saving", _
            "Save and Save as write a JPG or GIF file at the photograph's full size. The first Save after a photograph is opened asks for a name, as Save as always does; later Saves write to that file. Saving over the original photograph asks first.", _
            "", _
            "Trial version", _
            "An unregistered copy puts a watermark on each photograph it opens, and the saved files carry it too."}
        Me.TextBox1.Location = New System.Drawing.Point(0, 0)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(400, 300)
        Me.TextBox1.TabIndex = 0
        '
        'frmHelp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 300)
        Me.Controls.Add(Me.TextBox1)
        Me.Name = "frmHelp"
        Me.Text = "Using Sepia Toner"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

End Class
