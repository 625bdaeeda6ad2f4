<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutomobileNumber
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.txtPart1 = New System.Windows.Forms.TextBox()
        Me.txtPart2 = New System.Windows.Forms.TextBox()
        Me.txtPart3 = New System.Windows.Forms.TextBox()
        Me.txtPart4 = New System.Windows.Forms.TextBox()
        Me.CMenue1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CMenu1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMenu2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMenu3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMenu4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CMenue1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtPart1
        '
        Me.txtPart1.BackColor = System.Drawing.Color.Yellow
        Me.txtPart1.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.txtPart1.Location = New System.Drawing.Point(0, 0)
        Me.txtPart1.MaxLength = 2
        Me.txtPart1.Name = "txtPart1"
        Me.txtPart1.Size = New System.Drawing.Size(50, 30)
        Me.txtPart1.TabIndex = 4
        Me.txtPart1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPart2
        '
        Me.txtPart2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPart2.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.txtPart2.Location = New System.Drawing.Point(56, 0)
        Me.txtPart2.MaxLength = 1
        Me.txtPart2.Name = "txtPart2"
        Me.txtPart2.Size = New System.Drawing.Size(32, 30)
        Me.txtPart2.TabIndex = 5
        Me.txtPart2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPart3
        '
        Me.txtPart3.BackColor = System.Drawing.Color.Yellow
        Me.txtPart3.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.txtPart3.Location = New System.Drawing.Point(94, 0)
        Me.txtPart3.MaxLength = 3
        Me.txtPart3.Name = "txtPart3"
        Me.txtPart3.Size = New System.Drawing.Size(51, 30)
        Me.txtPart3.TabIndex = 6
        Me.txtPart3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPart4
        '
        Me.txtPart4.BackColor = System.Drawing.Color.Yellow
        Me.txtPart4.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.txtPart4.Location = New System.Drawing.Point(151, 0)
        Me.txtPart4.MaxLength = 2
        Me.txtPart4.Name = "txtPart4"
        Me.txtPart4.Size = New System.Drawing.Size(50, 30)
        Me.txtPart4.TabIndex = 7
        Me.txtPart4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CMenue1
        '
        Me.CMenue1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CMenu1, Me.CMenu2, Me.CMenu3, Me.CMenu4})
        Me.CMenue1.Name = "CMenue1"
        Me.CMenue1.Size = New System.Drawing.Size(395, 204)
        '
        'CMenu1
        '
        Me.CMenu1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CMenu1.CheckOnClick = True
        Me.CMenu1.Font = New System.Drawing.Font("Nazanin", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CMenu1.Image = My.Resources.Resources._1
        Me.CMenu1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CMenu1.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CMenu1.Name = "CMenu1"
        Me.CMenu1.Size = New System.Drawing.Size(394, 50)
        Me.CMenu1.Text = "پلاک کامل"
        Me.CMenu1.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        '
        'CMenu2
        '
        Me.CMenu2.Font = New System.Drawing.Font("Nazanin", 12.0!, System.Drawing.FontStyle.Bold)
        Me.CMenu2.Image = My.Resources.Resources._2
        Me.CMenu2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CMenu2.Name = "CMenu2"
        Me.CMenu2.Size = New System.Drawing.Size(394, 50)
        Me.CMenu2.Text = "فاقد کد منطقه"
        '
        'CMenu3
        '
        Me.CMenu3.Font = New System.Drawing.Font("Nazanin", 12.0!, System.Drawing.FontStyle.Bold)
        Me.CMenu3.Image = My.Resources.Resources._3
        Me.CMenu3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CMenu3.Name = "CMenu3"
        Me.CMenu3.Size = New System.Drawing.Size(394, 50)
        Me.CMenu3.Text = "فاقد کد و حرف منطقه"
        '
        'CMenu4
        '
        Me.CMenu4.Font = New System.Drawing.Font("Nazanin", 12.0!, System.Drawing.FontStyle.Bold)
        Me.CMenu4.Name = "CMenu4"
        Me.CMenu4.Size = New System.Drawing.Size(394, 50)
        Me.CMenu4.Text = "درج خودکار حرف ع"
        Me.CMenu4.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = My.Resources.Resources.arrow32x32
        Me.PictureBox1.Location = New System.Drawing.Point(198, 14)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'AutomobileNumber
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.txtPart1)
        Me.Controls.Add(Me.txtPart2)
        Me.Controls.Add(Me.txtPart3)
        Me.Controls.Add(Me.txtPart4)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "AutomobileNumber"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Size = New System.Drawing.Size(217, 30)
        Me.CMenue1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPart1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPart2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPart3 As System.Windows.Forms.TextBox
    Friend WithEvents txtPart4 As System.Windows.Forms.TextBox
    Friend WithEvents CMenue1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CMenu1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMenu2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMenu3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMenu4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
