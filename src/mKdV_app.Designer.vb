<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mKdV_app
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
        Me.Scale10x10 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.vBar = New System.Windows.Forms.TrackBar()
        Me.kBar = New System.Windows.Forms.TrackBar()
        Me.vLab = New System.Windows.Forms.Label()
        Me.kLab = New System.Windows.Forms.Label()
        Me.Scale20x20 = New System.Windows.Forms.RadioButton()
        Me.Scale40x40 = New System.Windows.Forms.RadioButton()
        Me.Scale400x400 = New System.Windows.Forms.RadioButton()
        Me.Scale4000x4000 = New System.Windows.Forms.RadioButton()
        Me.kSweep = New System.Windows.Forms.Button()
        Me.sweepT = New System.Windows.Forms.Timer(Me.components)
        Me.vSweep = New System.Windows.Forms.Button()
        Me.randBut = New System.Windows.Forms.Button()
        Me.randT = New System.Windows.Forms.Timer(Me.components)
        Me.imgBox = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.vBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.kBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Scale10x10
        '
        Me.Scale10x10.AutoSize = True
        Me.Scale10x10.Checked = True
        Me.Scale10x10.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Scale10x10.Location = New System.Drawing.Point(44, 67)
        Me.Scale10x10.Name = "Scale10x10"
        Me.Scale10x10.Size = New System.Drawing.Size(118, 41)
        Me.Scale10x10.TabIndex = 0
        Me.Scale10x10.TabStop = True
        Me.Scale10x10.Text = "10x10"
        Me.Scale10x10.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(34, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 55)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Scale"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'vBar
        '
        Me.vBar.BackColor = System.Drawing.SystemColors.Control
        Me.vBar.Location = New System.Drawing.Point(12, 524)
        Me.vBar.Maximum = 80
        Me.vBar.Name = "vBar"
        Me.vBar.Size = New System.Drawing.Size(1880, 45)
        Me.vBar.TabIndex = 5
        Me.vBar.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.vBar.Value = 40
        '
        'kBar
        '
        Me.kBar.BackColor = System.Drawing.SystemColors.Control
        Me.kBar.Location = New System.Drawing.Point(12, 575)
        Me.kBar.Maximum = 200
        Me.kBar.Name = "kBar"
        Me.kBar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kBar.Size = New System.Drawing.Size(1880, 45)
        Me.kBar.TabIndex = 7
        Me.kBar.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'vLab
        '
        Me.vLab.AutoSize = True
        Me.vLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vLab.ForeColor = System.Drawing.Color.Black
        Me.vLab.Location = New System.Drawing.Point(12, 492)
        Me.vLab.Name = "vLab"
        Me.vLab.Size = New System.Drawing.Size(86, 29)
        Me.vLab.TabIndex = 8
        Me.vLab.Text = "V = 0.0"
        '
        'kLab
        '
        Me.kLab.AutoSize = True
        Me.kLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.kLab.Location = New System.Drawing.Point(12, 623)
        Me.kLab.Name = "kLab"
        Me.kLab.Size = New System.Drawing.Size(64, 29)
        Me.kLab.TabIndex = 9
        Me.kLab.Text = "k = 0"
        '
        'Scale20x20
        '
        Me.Scale20x20.AutoSize = True
        Me.Scale20x20.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Scale20x20.Location = New System.Drawing.Point(44, 114)
        Me.Scale20x20.Name = "Scale20x20"
        Me.Scale20x20.Size = New System.Drawing.Size(122, 41)
        Me.Scale20x20.TabIndex = 10
        Me.Scale20x20.TabStop = True
        Me.Scale20x20.Text = "20x20"
        Me.Scale20x20.UseVisualStyleBackColor = True
        '
        'Scale40x40
        '
        Me.Scale40x40.AutoSize = True
        Me.Scale40x40.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Scale40x40.Location = New System.Drawing.Point(44, 161)
        Me.Scale40x40.Name = "Scale40x40"
        Me.Scale40x40.Size = New System.Drawing.Size(122, 41)
        Me.Scale40x40.TabIndex = 11
        Me.Scale40x40.TabStop = True
        Me.Scale40x40.Text = "40x40"
        Me.Scale40x40.UseVisualStyleBackColor = True
        '
        'Scale400x400
        '
        Me.Scale400x400.AutoSize = True
        Me.Scale400x400.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Scale400x400.Location = New System.Drawing.Point(44, 208)
        Me.Scale400x400.Name = "Scale400x400"
        Me.Scale400x400.Size = New System.Drawing.Size(158, 41)
        Me.Scale400x400.TabIndex = 12
        Me.Scale400x400.TabStop = True
        Me.Scale400x400.Text = "400x400"
        Me.Scale400x400.UseVisualStyleBackColor = True
        '
        'Scale4000x4000
        '
        Me.Scale4000x4000.AutoSize = True
        Me.Scale4000x4000.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Scale4000x4000.Location = New System.Drawing.Point(44, 255)
        Me.Scale4000x4000.Name = "Scale4000x4000"
        Me.Scale4000x4000.Size = New System.Drawing.Size(194, 41)
        Me.Scale4000x4000.TabIndex = 13
        Me.Scale4000x4000.TabStop = True
        Me.Scale4000x4000.Text = "4000x4000"
        Me.Scale4000x4000.UseVisualStyleBackColor = True
        '
        'kSweep
        '
        Me.kSweep.Location = New System.Drawing.Point(141, 302)
        Me.kSweep.Name = "kSweep"
        Me.kSweep.Size = New System.Drawing.Size(97, 34)
        Me.kSweep.TabIndex = 16
        Me.kSweep.Text = "Sweep k"
        Me.kSweep.UseVisualStyleBackColor = True
        '
        'sweepT
        '
        Me.sweepT.Interval = 50
        '
        'vSweep
        '
        Me.vSweep.Location = New System.Drawing.Point(38, 302)
        Me.vSweep.Name = "vSweep"
        Me.vSweep.Size = New System.Drawing.Size(97, 34)
        Me.vSweep.TabIndex = 19
        Me.vSweep.Text = "Sweep V"
        Me.vSweep.UseVisualStyleBackColor = True
        '
        'randBut
        '
        Me.randBut.Location = New System.Drawing.Point(44, 342)
        Me.randBut.Name = "randBut"
        Me.randBut.Size = New System.Drawing.Size(194, 34)
        Me.randBut.TabIndex = 20
        Me.randBut.Text = "Start Randomize"
        Me.randBut.UseVisualStyleBackColor = True
        '
        'randT
        '
        Me.randT.Interval = 600
        '
        'imgBox
        '
        Me.imgBox.BackColor = System.Drawing.SystemColors.Control
        Me.imgBox.Location = New System.Drawing.Point(335, 9)
        Me.imgBox.Name = "imgBox"
        Me.imgBox.Size = New System.Drawing.Size(640, 480)
        Me.imgBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgBox.TabIndex = 6
        Me.imgBox.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(38, 402)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Label2"
        '
        'mKdV_app
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1904, 1041)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.randBut)
        Me.Controls.Add(Me.vSweep)
        Me.Controls.Add(Me.kSweep)
        Me.Controls.Add(Me.Scale4000x4000)
        Me.Controls.Add(Me.Scale400x400)
        Me.Controls.Add(Me.Scale40x40)
        Me.Controls.Add(Me.Scale20x20)
        Me.Controls.Add(Me.kLab)
        Me.Controls.Add(Me.vLab)
        Me.Controls.Add(Me.kBar)
        Me.Controls.Add(Me.imgBox)
        Me.Controls.Add(Me.vBar)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Scale10x10)
        Me.Name = "mKdV_app"
        Me.Text = "mKdV Solution Spectrum"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.vBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.kBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Scale10x10 As RadioButton
    Friend WithEvents Label1 As Label
    Friend WithEvents vBar As TrackBar
    Friend WithEvents imgBox As PictureBox
    Friend WithEvents kBar As TrackBar
    Friend WithEvents vLab As Label
    Friend WithEvents kLab As Label
    Friend WithEvents Scale20x20 As RadioButton
    Friend WithEvents Scale40x40 As RadioButton
    Friend WithEvents Scale400x400 As RadioButton
    Friend WithEvents Scale4000x4000 As RadioButton
    Friend WithEvents kSweep As Button
    Friend WithEvents sweepT As Timer
    Friend WithEvents vSweep As Button
    Friend WithEvents randBut As Button
    Friend WithEvents randT As Timer
    Friend WithEvents Label2 As Label
End Class
