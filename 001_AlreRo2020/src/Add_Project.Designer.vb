<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Add_Project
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
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Save_Add = New System.Windows.Forms.Button()
        Me.Exit_Creator = New System.Windows.Forms.Button()
        Me.Browser = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Load_Existing = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'TextBox8
        '
        Me.TextBox8.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.TextBox8.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox8.Location = New System.Drawing.Point(150, 59)
        Me.TextBox8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8.Multiline = True
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(386, 24)
        Me.TextBox8.TabIndex = 84
        '
        'TextBox10
        '
        Me.TextBox10.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.TextBox10.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox10.Location = New System.Drawing.Point(150, 100)
        Me.TextBox10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox10.Multiline = True
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(386, 24)
        Me.TextBox10.TabIndex = 104
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(32, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(113, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Project Name ..."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(32, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Project Path ....."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Save_Add
        '
        Me.Save_Add.AutoSize = True
        Me.Save_Add.BackColor = System.Drawing.SystemColors.Info
        Me.Save_Add.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Save_Add.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Save_Add.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Save_Add.ForeColor = System.Drawing.Color.Black
        Me.Save_Add.Location = New System.Drawing.Point(35, 18)
        Me.Save_Add.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Save_Add.Name = "Save_Add"
        Me.Save_Add.Size = New System.Drawing.Size(80, 30)
        Me.Save_Add.TabIndex = 1
        Me.Save_Add.Text = "Submit"
        Me.Save_Add.UseVisualStyleBackColor = False
        '
        'Exit_Creator
        '
        Me.Exit_Creator.AutoSize = True
        Me.Exit_Creator.BackColor = System.Drawing.Color.MistyRose
        Me.Exit_Creator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Exit_Creator.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Exit_Creator.ForeColor = System.Drawing.Color.Black
        Me.Exit_Creator.Location = New System.Drawing.Point(505, 18)
        Me.Exit_Creator.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Exit_Creator.Name = "Exit_Creator"
        Me.Exit_Creator.Size = New System.Drawing.Size(80, 30)
        Me.Exit_Creator.TabIndex = 107
        Me.Exit_Creator.Text = "Exit"
        Me.Exit_Creator.UseVisualStyleBackColor = False
        '
        'Browser
        '
        Me.Browser.AllowDrop = True
        Me.Browser.BackColor = System.Drawing.SystemColors.Window
        Me.Browser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Browser.Font = New System.Drawing.Font("Tahoma", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Browser.ForeColor = System.Drawing.Color.Black
        Me.Browser.Location = New System.Drawing.Point(551, 100)
        Me.Browser.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Browser.Name = "Browser"
        Me.Browser.Size = New System.Drawing.Size(34, 24)
        Me.Browser.TabIndex = 108
        Me.Browser.Text = "..."
        Me.Browser.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Load_Existing
        '
        Me.Load_Existing.BackColor = System.Drawing.SystemColors.Window
        Me.Load_Existing.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Load_Existing.Font = New System.Drawing.Font("Tahoma", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Load_Existing.ForeColor = System.Drawing.Color.Black
        Me.Load_Existing.Location = New System.Drawing.Point(551, 60)
        Me.Load_Existing.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Load_Existing.Name = "Load_Existing"
        Me.Load_Existing.Size = New System.Drawing.Size(34, 24)
        Me.Load_Existing.TabIndex = 105
        Me.Load_Existing.Text = "..."
        Me.Load_Existing.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(185, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(277, 27)
        Me.Label3.TabIndex = 117
        Me.Label3.Text = "Add Configuration to List"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Add_Project
        '
        Me.AcceptButton = Me.Save_Add
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.Register_DC_Splash_3
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.Exit_Creator
        Me.ClientSize = New System.Drawing.Size(628, 144)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Browser)
        Me.Controls.Add(Me.Exit_Creator)
        Me.Controls.Add(Me.Save_Add)
        Me.Controls.Add(Me.Load_Existing)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox10)
        Me.Controls.Add(Me.TextBox8)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "Add_Project"
        Me.Padding = New System.Windows.Forms.Padding(1)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Form12"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents TextBox10 As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Save_Add As Button
    Friend WithEvents Exit_Creator As Button
    Friend WithEvents Browser As Button
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents Load_Existing As Button
    Private WithEvents Label3 As Label
End Class
