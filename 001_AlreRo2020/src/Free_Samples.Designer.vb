<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Free_Samples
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.New_Path = New System.Windows.Forms.Button()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Yes_2 = New System.Windows.Forms.Button()
        Me.No_2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(36, 114)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Label2.Size = New System.Drawing.Size(269, 26)
        Me.Label2.TabIndex = 171
        Me.Label2.Text = "SELECT WHERE TO SAVE THESE FILES :"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.Color.White
        Me.CheckBox1.Location = New System.Drawing.Point(40, 190)
        Me.CheckBox1.Margin = New System.Windows.Forms.Padding(2, 5, 2, 5)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(360, 21)
        Me.CheckBox1.TabIndex = 170
        Me.CheckBox1.Text = "I agree to install these files on a ""as supplied"" basis"
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(35, 66)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Padding = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Label16.Size = New System.Drawing.Size(533, 42)
        Me.Label16.TabIndex = 168
        Me.Label16.Text = "THIS ACTION WILL INSTALL FRESH EXAMPLE FILES TO THE DIRECTORY BELOW" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "USEFUL IF YOU WANT TO " &
    "RESET EXAMPLES BACK TO THEIR FACTORY SETTINGS"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.SpringGreen
        Me.Label3.Location = New System.Drawing.Point(95, 18)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(391, 42)
        Me.Label3.TabIndex = 167
        Me.Label3.Text = "Copy of  Example Files"
        '
        'New_Path
        '
        Me.New_Path.BackColor = System.Drawing.SystemColors.Window
        Me.New_Path.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.New_Path.Font = New System.Drawing.Font("Tahoma", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.New_Path.ForeColor = System.Drawing.SystemColors.WindowText
        Me.New_Path.Location = New System.Drawing.Point(520, 146)
        Me.New_Path.Margin = New System.Windows.Forms.Padding(0)
        Me.New_Path.Name = "New_Path"
        Me.New_Path.Size = New System.Drawing.Size(34, 24)
        Me.New_Path.TabIndex = 166
        Me.New_Path.Text = "..."
        Me.New_Path.UseVisualStyleBackColor = False
        '
        'TextBox12
        '
        Me.TextBox12.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.TextBox12.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox12.Location = New System.Drawing.Point(40, 146)
        Me.TextBox12.Margin = New System.Windows.Forms.Padding(2, 5, 2, 5)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(466, 24)
        Me.TextBox12.TabIndex = 165
        '
        'Yes_2
        '
        Me.Yes_2.AutoSize = True
        Me.Yes_2.BackColor = System.Drawing.SystemColors.Info
        Me.Yes_2.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Yes_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Yes_2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Yes_2.ForeColor = System.Drawing.Color.Black
        Me.Yes_2.Location = New System.Drawing.Point(414, 184)
        Me.Yes_2.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Yes_2.Name = "Yes_2"
        Me.Yes_2.Size = New System.Drawing.Size(65, 30)
        Me.Yes_2.TabIndex = 174
        Me.Yes_2.Text = "Yes"
        Me.Yes_2.UseVisualStyleBackColor = False
        '
        'No_2
        '
        Me.No_2.AutoSize = True
        Me.No_2.BackColor = System.Drawing.Color.PaleTurquoise
        Me.No_2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.No_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.No_2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.No_2.ForeColor = System.Drawing.Color.Black
        Me.No_2.Location = New System.Drawing.Point(489, 184)
        Me.No_2.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.No_2.Name = "No_2"
        Me.No_2.Size = New System.Drawing.Size(65, 30)
        Me.No_2.TabIndex = 173
        Me.No_2.Text = "No"
        Me.No_2.UseVisualStyleBackColor = False
        '
        'Free_Samples
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.Register_DC_Splash_3
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(604, 239)
        Me.Controls.Add(Me.Yes_2)
        Me.Controls.Add(Me.No_2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.New_Path)
        Me.Controls.Add(Me.TextBox12)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "Free_Samples"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Free_Samples"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label2 As Label
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents New_Path As Button
    Friend WithEvents TextBox12 As TextBox
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents Yes_2 As Button
    Friend WithEvents No_2 As Button
End Class
