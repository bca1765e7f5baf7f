<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNavRole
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
        Me.PnlMain1 = New System.Windows.Forms.Panel
        Me.lblCompanyName = New System.Windows.Forms.Label
        Me.lblClose = New System.Windows.Forms.Label
        Me.lnk6 = New System.Windows.Forms.LinkLabel
        Me.Img6 = New System.Windows.Forms.Panel
        Me.lnk3 = New System.Windows.Forms.LinkLabel
        Me.Img5 = New System.Windows.Forms.Panel
        Me.lnk1 = New System.Windows.Forms.LinkLabel
        Me.lnk5 = New System.Windows.Forms.LinkLabel
        Me.Img3 = New System.Windows.Forms.Panel
        Me.lnk4 = New System.Windows.Forms.LinkLabel
        Me.lbl6 = New System.Windows.Forms.Label
        Me.lnk2 = New System.Windows.Forms.LinkLabel
        Me.Img4 = New System.Windows.Forms.Panel
        Me.lbl3 = New System.Windows.Forms.Label
        Me.Img2 = New System.Windows.Forms.Panel
        Me.lbl5 = New System.Windows.Forms.Label
        Me.lbl4 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.Img1 = New System.Windows.Forms.Panel
        Me.lbl1 = New System.Windows.Forms.Label
        Me.PnlMain1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PnlMain1
        '
        Me.PnlMain1.BackColor = System.Drawing.Color.White
        Me.PnlMain1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PnlMain1.Controls.Add(Me.lblCompanyName)
        Me.PnlMain1.Controls.Add(Me.lblClose)
        Me.PnlMain1.Controls.Add(Me.lnk6)
        Me.PnlMain1.Controls.Add(Me.Img6)
        Me.PnlMain1.Controls.Add(Me.lnk3)
        Me.PnlMain1.Controls.Add(Me.Img5)
        Me.PnlMain1.Controls.Add(Me.lnk1)
        Me.PnlMain1.Controls.Add(Me.lnk5)
        Me.PnlMain1.Controls.Add(Me.Img3)
        Me.PnlMain1.Controls.Add(Me.lnk4)
        Me.PnlMain1.Controls.Add(Me.lbl6)
        Me.PnlMain1.Controls.Add(Me.lnk2)
        Me.PnlMain1.Controls.Add(Me.Img4)
        Me.PnlMain1.Controls.Add(Me.lbl3)
        Me.PnlMain1.Controls.Add(Me.Img2)
        Me.PnlMain1.Controls.Add(Me.lbl5)
        Me.PnlMain1.Controls.Add(Me.lbl4)
        Me.PnlMain1.Controls.Add(Me.lbl2)
        Me.PnlMain1.Controls.Add(Me.Img1)
        Me.PnlMain1.Controls.Add(Me.lbl1)
        Me.PnlMain1.Location = New System.Drawing.Point(0, 0)
        Me.PnlMain1.Name = "PnlMain1"
        Me.PnlMain1.Size = New System.Drawing.Size(672, 504)
        Me.PnlMain1.TabIndex = 1
        '
        'lblCompanyName
        '
        Me.lblCompanyName.BackColor = System.Drawing.Color.Transparent
        Me.lblCompanyName.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompanyName.ForeColor = System.Drawing.Color.LightGray
        Me.lblCompanyName.Location = New System.Drawing.Point(12, 15)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(603, 32)
        Me.lblCompanyName.TabIndex = 19
        Me.lblCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BackColor = System.Drawing.Color.Transparent
        Me.lblClose.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblClose.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblClose.Image = My.Resources.Resources.CloseGray
        Me.lblClose.Location = New System.Drawing.Point(642, 9)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(16, 16)
        Me.lblClose.TabIndex = 18
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lnk6
        '
        Me.lnk6.ActiveLinkColor = System.Drawing.Color.RoyalBlue
        Me.lnk6.BackColor = System.Drawing.Color.Transparent
        Me.lnk6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnk6.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
        Me.lnk6.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnk6.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lnk6.Location = New System.Drawing.Point(473, 373)
        Me.lnk6.Name = "lnk6"
        Me.lnk6.Size = New System.Drawing.Size(192, 16)
        Me.lnk6.TabIndex = 17
        Me.lnk6.TabStop = True
        Me.lnk6.Tag = "http://www.vendor.example"
        Me.lnk6.Text = "View Rejected Expenses"
        Me.lnk6.UseCompatibleTextRendering = True
        Me.lnk6.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'Img6
        '
        Me.Img6.BackColor = System.Drawing.Color.Transparent
        Me.Img6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Img6.Location = New System.Drawing.Point(356, 291)
        Me.Img6.Name = "Img6"
        Me.Img6.Size = New System.Drawing.Size(75, 75)
        Me.Img6.TabIndex = 10
        Me.Img6.Tag = "0"
        '
        'lnk3
        '
        Me.lnk3.ActiveLinkColor = System.Drawing.Color.RoyalBlue
        Me.lnk3.BackColor = System.Drawing.Color.Transparent
        Me.lnk3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnk3.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
        Me.lnk3.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnk3.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lnk3.Location = New System.Drawing.Point(473, 197)
        Me.lnk3.Name = "lnk3"
        Me.lnk3.Size = New System.Drawing.Size(192, 16)
        Me.lnk3.TabIndex = 14
        Me.lnk3.TabStop = True
        Me.lnk3.Tag = "http://www.vendor.example"
        Me.lnk3.Text = "View Rejected Time"
        Me.lnk3.UseCompatibleTextRendering = True
        Me.lnk3.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'Img5
        '
        Me.Img5.BackColor = System.Drawing.Color.Transparent
        Me.Img5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Img5.Location = New System.Drawing.Point(211, 291)
        Me.Img5.Name = "Img5"
        Me.Img5.Size = New System.Drawing.Size(75, 75)
        Me.Img5.TabIndex = 6
        Me.Img5.Tag = "0"
        '
        'lnk1
        '
        Me.lnk1.ActiveLinkColor = System.Drawing.Color.RoyalBlue
        Me.lnk1.BackColor = System.Drawing.Color.Transparent
        Me.lnk1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnk1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnk1.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
        Me.lnk1.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnk1.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lnk1.Location = New System.Drawing.Point(473, 117)
        Me.lnk1.Name = "lnk1"
        Me.lnk1.Size = New System.Drawing.Size(192, 16)
        Me.lnk1.TabIndex = 12
        Me.lnk1.TabStop = True
        Me.lnk1.Tag = "http://www.vendor.example"
        Me.lnk1.Text = "Submit Time for Approval"
        Me.lnk1.UseCompatibleTextRendering = True
        Me.lnk1.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'lnk5
        '
        Me.lnk5.ActiveLinkColor = System.Drawing.Color.RoyalBlue
        Me.lnk5.BackColor = System.Drawing.Color.Transparent
        Me.lnk5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnk5.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
        Me.lnk5.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnk5.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lnk5.Location = New System.Drawing.Point(473, 332)
        Me.lnk5.Name = "lnk5"
        Me.lnk5.Size = New System.Drawing.Size(192, 16)
        Me.lnk5.TabIndex = 16
        Me.lnk5.TabStop = True
        Me.lnk5.Tag = "http://www.vendor.example"
        Me.lnk5.Text = "View Approved Expenses"
        Me.lnk5.UseCompatibleTextRendering = True
        Me.lnk5.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'Img3
        '
        Me.Img3.BackColor = System.Drawing.Color.Transparent
        Me.Img3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Img3.Location = New System.Drawing.Point(356, 115)
        Me.Img3.Name = "Img3"
        Me.Img3.Size = New System.Drawing.Size(75, 75)
        Me.Img3.TabIndex = 8
        Me.Img3.Tag = "0"
        '
        'lnk4
        '
        Me.lnk4.ActiveLinkColor = System.Drawing.Color.RoyalBlue
        Me.lnk4.BackColor = System.Drawing.Color.Transparent
        Me.lnk4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnk4.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
        Me.lnk4.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnk4.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lnk4.Location = New System.Drawing.Point(473, 292)
        Me.lnk4.Name = "lnk4"
        Me.lnk4.Size = New System.Drawing.Size(192, 16)
        Me.lnk4.TabIndex = 15
        Me.lnk4.TabStop = True
        Me.lnk4.Tag = "http://www.vendor.example"
        Me.lnk4.Text = "Submit Expenses for Approval"
        Me.lnk4.UseCompatibleTextRendering = True
        Me.lnk4.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'lbl6
        '
        Me.lbl6.BackColor = System.Drawing.Color.Transparent
        Me.lbl6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lbl6.ForeColor = System.Drawing.Color.DimGray
        Me.lbl6.Location = New System.Drawing.Point(334, 372)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(130, 16)
        Me.lbl6.TabIndex = 11
        Me.lbl6.Text = "Tutorial"
        Me.lbl6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lnk2
        '
        Me.lnk2.ActiveLinkColor = System.Drawing.Color.RoyalBlue
        Me.lnk2.BackColor = System.Drawing.Color.Transparent
        Me.lnk2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnk2.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
        Me.lnk2.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnk2.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lnk2.Location = New System.Drawing.Point(473, 157)
        Me.lnk2.Name = "lnk2"
        Me.lnk2.Size = New System.Drawing.Size(192, 16)
        Me.lnk2.TabIndex = 13
        Me.lnk2.TabStop = True
        Me.lnk2.Tag = "http://www.vendor.example"
        Me.lnk2.Text = "View Approved Time"
        Me.lnk2.UseCompatibleTextRendering = True
        Me.lnk2.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'Img4
        '
        Me.Img4.BackColor = System.Drawing.Color.Transparent
        Me.Img4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Img4.Location = New System.Drawing.Point(66, 291)
        Me.Img4.Name = "Img4"
        Me.Img4.Size = New System.Drawing.Size(75, 75)
        Me.Img4.TabIndex = 2
        Me.Img4.Tag = "0"
        '
        'lbl3
        '
        Me.lbl3.BackColor = System.Drawing.Color.Transparent
        Me.lbl3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lbl3.ForeColor = System.Drawing.Color.DimGray
        Me.lbl3.Location = New System.Drawing.Point(334, 196)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(130, 16)
        Me.lbl3.TabIndex = 9
        Me.lbl3.Text = "Messages"
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Img2
        '
        Me.Img2.BackColor = System.Drawing.Color.Transparent
        Me.Img2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Img2.Location = New System.Drawing.Point(211, 115)
        Me.Img2.Name = "Img2"
        Me.Img2.Size = New System.Drawing.Size(75, 75)
        Me.Img2.TabIndex = 4
        Me.Img2.Tag = "0"
        '
        'lbl5
        '
        Me.lbl5.BackColor = System.Drawing.Color.Transparent
        Me.lbl5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lbl5.ForeColor = System.Drawing.Color.DimGray
        Me.lbl5.Location = New System.Drawing.Point(187, 371)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(132, 16)
        Me.lbl5.TabIndex = 7
        Me.lbl5.Text = "Expenses"
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl4
        '
        Me.lbl4.BackColor = System.Drawing.Color.Transparent
        Me.lbl4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lbl4.ForeColor = System.Drawing.Color.DimGray
        Me.lbl4.Location = New System.Drawing.Point(40, 371)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(132, 16)
        Me.lbl4.TabIndex = 3
        Me.lbl4.Text = "Timer"
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl2
        '
        Me.lbl2.BackColor = System.Drawing.Color.Transparent
        Me.lbl2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lbl2.ForeColor = System.Drawing.Color.DimGray
        Me.lbl2.Location = New System.Drawing.Point(184, 195)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(132, 16)
        Me.lbl2.TabIndex = 5
        Me.lbl2.Text = "Simple Time Card"
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Img1
        '
        Me.Img1.BackColor = System.Drawing.Color.Transparent
        Me.Img1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Img1.Location = New System.Drawing.Point(66, 115)
        Me.Img1.Name = "Img1"
        Me.Img1.Size = New System.Drawing.Size(75, 75)
        Me.Img1.TabIndex = 0
        Me.Img1.Tag = "0"
        '
        'lbl1
        '
        Me.lbl1.BackColor = System.Drawing.Color.Transparent
        Me.lbl1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lbl1.ForeColor = System.Drawing.Color.DimGray
        Me.lbl1.Location = New System.Drawing.Point(40, 195)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(132, 16)
        Me.lbl1.TabIndex = 1
        Me.lbl1.Text = "Sheet View"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmNavRole
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(672, 504)
        Me.ControlBox = False
        Me.Controls.Add(Me.PnlMain1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(672, 504)
        Me.Name = "frmNavRole"
        Me.ShowIcon = False
        Me.Text = "Navigator"
        Me.PnlMain1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PnlMain1 As System.Windows.Forms.Panel
    Friend WithEvents Img3 As System.Windows.Forms.Panel
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents Img2 As System.Windows.Forms.Panel
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents Img1 As System.Windows.Forms.Panel
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents Img6 As System.Windows.Forms.Panel
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents Img5 As System.Windows.Forms.Panel
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents Img4 As System.Windows.Forms.Panel
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lnk6 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk3 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk5 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk4 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblCompanyName As System.Windows.Forms.Label

End Class
