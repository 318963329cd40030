<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Save_Config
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
        Me.Yes_1 = New System.Windows.Forms.Button()
        Me.No_1 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Yes_1
        '
        Me.Yes_1.AutoSize = True
        Me.Yes_1.BackColor = System.Drawing.SystemColors.Info
        Me.Yes_1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Yes_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Yes_1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Yes_1.ForeColor = System.Drawing.Color.Black
        Me.Yes_1.Location = New System.Drawing.Point(389, 12)
        Me.Yes_1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Yes_1.Name = "Yes_1"
        Me.Yes_1.Size = New System.Drawing.Size(65, 30)
        Me.Yes_1.TabIndex = 71
        Me.Yes_1.Text = "Yes"
        Me.Yes_1.UseVisualStyleBackColor = False
        '
        'No_1
        '
        Me.No_1.AutoSize = True
        Me.No_1.BackColor = System.Drawing.Color.PaleTurquoise
        Me.No_1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.No_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.No_1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.No_1.ForeColor = System.Drawing.Color.Black
        Me.No_1.Location = New System.Drawing.Point(464, 12)
        Me.No_1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.No_1.Name = "No_1"
        Me.No_1.Size = New System.Drawing.Size(65, 30)
        Me.No_1.TabIndex = 69
        Me.No_1.Text = "No"
        Me.No_1.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(62, 19)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(224, 17)
        Me.Label10.TabIndex = 68
        Me.Label10.Text = "Overwrite the Configuration File ?"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.exclamation
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(24, 15)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 25)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 73
        Me.PictureBox1.TabStop = False
        '
        'Save_Config
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.Register_DC_Splash_Back
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(543, 53)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Yes_1)
        Me.Controls.Add(Me.No_1)
        Me.Controls.Add(Me.Label10)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Name = "Save_Config"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Form4"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Yes_1 As System.Windows.Forms.Button
    Friend WithEvents No_1 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
