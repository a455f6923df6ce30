<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.ButOpen = New System.Windows.Forms.Button()
        Me.ButClose = New System.Windows.Forms.Button()
        Me.butFlip = New System.Windows.Forms.Button()
        Me.labStatus = New System.Windows.Forms.Label()
        Me.butStatus = New System.Windows.Forms.Button()
        Me.textBoxVar = New System.Windows.Forms.TextBox()
        Me.butVar = New System.Windows.Forms.Button()
        Me.labVar = New System.Windows.Forms.Label()
        Me.labImage = New System.Windows.Forms.Label()
        Me.butImage = New System.Windows.Forms.Button()
        Me.pictureBox1 = New System.Windows.Forms.PictureBox()
        Me.textScript = New System.Windows.Forms.TextBox()
        Me.butRunScript = New System.Windows.Forms.Button()
        Me.ButSetPixel = New System.Windows.Forms.Button()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButOpen
        '
        Me.ButOpen.Location = New System.Drawing.Point(12, 12)
        Me.ButOpen.Name = "ButOpen"
        Me.ButOpen.Size = New System.Drawing.Size(93, 23)
        Me.ButOpen.TabIndex = 0
        Me.ButOpen.Text = "Open Astroart"
        Me.ButOpen.UseVisualStyleBackColor = True
        '
        'ButClose
        '
        Me.ButClose.Location = New System.Drawing.Point(111, 12)
        Me.ButClose.Name = "ButClose"
        Me.ButClose.Size = New System.Drawing.Size(94, 23)
        Me.ButClose.TabIndex = 1
        Me.ButClose.Text = "Close Astroart"
        Me.ButClose.UseVisualStyleBackColor = True
        '
        'butFlip
        '
        Me.butFlip.Location = New System.Drawing.Point(491, 52)
        Me.butFlip.Name = "butFlip"
        Me.butFlip.Size = New System.Drawing.Size(75, 23)
        Me.butFlip.TabIndex = 23
        Me.butFlip.Text = "Flip image"
        Me.butFlip.UseVisualStyleBackColor = True
        '
        'labStatus
        '
        Me.labStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labStatus.AutoSize = True
        Me.labStatus.Location = New System.Drawing.Point(90, 326)
        Me.labStatus.Name = "labStatus"
        Me.labStatus.Size = New System.Drawing.Size(53, 13)
        Me.labStatus.TabIndex = 22
        Me.labStatus.Text = "Unknown"
        '
        'butStatus
        '
        Me.butStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butStatus.Location = New System.Drawing.Point(9, 321)
        Me.butStatus.Name = "butStatus"
        Me.butStatus.Size = New System.Drawing.Size(75, 23)
        Me.butStatus.TabIndex = 21
        Me.butStatus.Text = "Get status"
        Me.butStatus.UseVisualStyleBackColor = True
        '
        'textBoxVar
        '
        Me.textBoxVar.Location = New System.Drawing.Point(212, 54)
        Me.textBoxVar.Name = "textBoxVar"
        Me.textBoxVar.Size = New System.Drawing.Size(57, 20)
        Me.textBoxVar.TabIndex = 20
        Me.textBoxVar.Text = "timeExpo"
        '
        'butVar
        '
        Me.butVar.Location = New System.Drawing.Point(112, 52)
        Me.butVar.Name = "butVar"
        Me.butVar.Size = New System.Drawing.Size(94, 23)
        Me.butVar.TabIndex = 19
        Me.butVar.Text = "Read variable"
        Me.butVar.UseVisualStyleBackColor = True
        '
        'labVar
        '
        Me.labVar.AutoSize = True
        Me.labVar.Location = New System.Drawing.Point(275, 58)
        Me.labVar.Name = "labVar"
        Me.labVar.Size = New System.Drawing.Size(22, 13)
        Me.labVar.TabIndex = 18
        Me.labVar.Text = "= ?"
        '
        'labImage
        '
        Me.labImage.AutoSize = True
        Me.labImage.Location = New System.Drawing.Point(433, 58)
        Me.labImage.Name = "labImage"
        Me.labImage.Size = New System.Drawing.Size(37, 13)
        Me.labImage.TabIndex = 17
        Me.labImage.Text = "W x H"
        '
        'butImage
        '
        Me.butImage.Location = New System.Drawing.Point(347, 53)
        Me.butImage.Name = "butImage"
        Me.butImage.Size = New System.Drawing.Size(76, 23)
        Me.butImage.TabIndex = 16
        Me.butImage.Text = "Get image"
        Me.butImage.UseVisualStyleBackColor = True
        '
        'pictureBox1
        '
        Me.pictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pictureBox1.BackColor = System.Drawing.SystemColors.Window
        Me.pictureBox1.Location = New System.Drawing.Point(347, 83)
        Me.pictureBox1.Name = "pictureBox1"
        Me.pictureBox1.Size = New System.Drawing.Size(318, 256)
        Me.pictureBox1.TabIndex = 15
        Me.pictureBox1.TabStop = False
        '
        'textScript
        '
        Me.textScript.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.textScript.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textScript.Location = New System.Drawing.Point(12, 83)
        Me.textScript.Multiline = True
        Me.textScript.Name = "textScript"
        Me.textScript.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.textScript.Size = New System.Drawing.Size(329, 232)
        Me.textScript.TabIndex = 14
        Me.textScript.Text = "timeExpo = 7.5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Camera.Connect" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Camera.Start(timeExpo)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Camera.W" & _
            "ait" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Image.Save(""C:\Temp\MyImage.fit"")" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "' Image.Close"
        Me.textScript.WordWrap = False
        '
        'butRunScript
        '
        Me.butRunScript.Location = New System.Drawing.Point(12, 53)
        Me.butRunScript.Name = "butRunScript"
        Me.butRunScript.Size = New System.Drawing.Size(94, 23)
        Me.butRunScript.TabIndex = 13
        Me.butRunScript.Text = "Run script"
        Me.butRunScript.UseVisualStyleBackColor = True
        '
        'ButSetPixel
        '
        Me.ButSetPixel.Location = New System.Drawing.Point(590, 51)
        Me.ButSetPixel.Name = "ButSetPixel"
        Me.ButSetPixel.Size = New System.Drawing.Size(75, 23)
        Me.ButSetPixel.TabIndex = 24
        Me.ButSetPixel.Text = "Set Pixels"
        Me.ButSetPixel.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(677, 351)
        Me.Controls.Add(Me.ButSetPixel)
        Me.Controls.Add(Me.butFlip)
        Me.Controls.Add(Me.labStatus)
        Me.Controls.Add(Me.butStatus)
        Me.Controls.Add(Me.textBoxVar)
        Me.Controls.Add(Me.butVar)
        Me.Controls.Add(Me.labVar)
        Me.Controls.Add(Me.labImage)
        Me.Controls.Add(Me.butImage)
        Me.Controls.Add(Me.pictureBox1)
        Me.Controls.Add(Me.textScript)
        Me.Controls.Add(Me.butRunScript)
        Me.Controls.Add(Me.ButClose)
        Me.Controls.Add(Me.ButOpen)
        Me.Name = "Form1"
        Me.Text = "Astroart remote control"
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButOpen As System.Windows.Forms.Button
    Friend WithEvents ButClose As System.Windows.Forms.Button
    Private WithEvents butFlip As System.Windows.Forms.Button
    Private WithEvents labStatus As System.Windows.Forms.Label
    Private WithEvents butStatus As System.Windows.Forms.Button
    Private WithEvents textBoxVar As System.Windows.Forms.TextBox
    Private WithEvents butVar As System.Windows.Forms.Button
    Private WithEvents labVar As System.Windows.Forms.Label
    Private WithEvents labImage As System.Windows.Forms.Label
    Private WithEvents butImage As System.Windows.Forms.Button
    Private WithEvents pictureBox1 As System.Windows.Forms.PictureBox
    Private WithEvents textScript As System.Windows.Forms.TextBox
    Private WithEvents butRunScript As System.Windows.Forms.Button
    Friend WithEvents ButSetPixel As System.Windows.Forms.Button

End Class
