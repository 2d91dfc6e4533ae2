<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_WordOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_WordOptions))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbl_CompanyName = New System.Windows.Forms.Label()
        Me.txt_CompanyName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Dlg_LogoOpen = New System.Windows.Forms.OpenFileDialog()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Apply = New System.Windows.Forms.Button()
        Me.Pic_Logo = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_templatepath = New System.Windows.Forms.TextBox()
        Me.Btn_FileFine = New System.Windows.Forms.Button()
        Me.Dlg_TemplateOpen = New System.Windows.Forms.OpenFileDialog()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Chk_ImgSmall = New System.Windows.Forms.CheckBox()
        Me.Chk_ImgLarge = New System.Windows.Forms.CheckBox()
        CType(Me.Pic_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(172, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(320, 33)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Microsoft Word Options"
        '
        'lbl_CompanyName
        '
        Me.lbl_CompanyName.AutoSize = True
        Me.lbl_CompanyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lbl_CompanyName.Location = New System.Drawing.Point(175, 83)
        Me.lbl_CompanyName.Name = "lbl_CompanyName"
        Me.lbl_CompanyName.Size = New System.Drawing.Size(82, 13)
        Me.lbl_CompanyName.TabIndex = 2
        Me.lbl_CompanyName.Text = "Company Name"
        '
        'txt_CompanyName
        '
        Me.txt_CompanyName.Location = New System.Drawing.Point(263, 80)
        Me.txt_CompanyName.Name = "txt_CompanyName"
        Me.txt_CompanyName.Size = New System.Drawing.Size(237, 20)
        Me.txt_CompanyName.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(175, 106)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Company Logo"
        '
        'Dlg_LogoOpen
        '
        Me.Dlg_LogoOpen.Filter = "Picture File |*.bmp; *.jpg; *.gif|All Files|*.*"
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Btn_Cancel.Image = CType(resources.GetObject("Btn_Cancel.Image"), System.Drawing.Image)
        Me.Btn_Cancel.Location = New System.Drawing.Point(479, 366)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(74, 91)
        Me.Btn_Cancel.TabIndex = 7
        Me.Btn_Cancel.Text = "&Cancel"
        Me.Btn_Cancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Apply
        '
        Me.Btn_Apply.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Btn_Apply.Image = CType(resources.GetObject("Btn_Apply.Image"), System.Drawing.Image)
        Me.Btn_Apply.Location = New System.Drawing.Point(385, 366)
        Me.Btn_Apply.Name = "Btn_Apply"
        Me.Btn_Apply.Size = New System.Drawing.Size(74, 91)
        Me.Btn_Apply.TabIndex = 6
        Me.Btn_Apply.Text = "&Apply"
        Me.Btn_Apply.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Btn_Apply.UseVisualStyleBackColor = True
        '
        'Pic_Logo
        '
        Me.Pic_Logo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic_Logo.Location = New System.Drawing.Point(263, 106)
        Me.Pic_Logo.Name = "Pic_Logo"
        Me.Pic_Logo.Size = New System.Drawing.Size(107, 96)
        Me.Pic_Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic_Logo.TabIndex = 4
        Me.Pic_Logo.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(22, 18)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(128, 130)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(175, 217)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Template"
        '
        'txt_templatepath
        '
        Me.txt_templatepath.Location = New System.Drawing.Point(263, 217)
        Me.txt_templatepath.Name = "txt_templatepath"
        Me.txt_templatepath.Size = New System.Drawing.Size(237, 20)
        Me.txt_templatepath.TabIndex = 9
        '
        'Btn_FileFine
        '
        Me.Btn_FileFine.Location = New System.Drawing.Point(497, 217)
        Me.Btn_FileFine.Name = "Btn_FileFine"
        Me.Btn_FileFine.Size = New System.Drawing.Size(28, 19)
        Me.Btn_FileFine.TabIndex = 10
        Me.Btn_FileFine.Text = "..."
        Me.Btn_FileFine.UseVisualStyleBackColor = True
        '
        'Dlg_TemplateOpen
        '
        Me.Dlg_TemplateOpen.FileName = "*.dot"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(175, 256)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Image Size"
        Me.Label4.Visible = False
        '
        'Chk_ImgSmall
        '
        Me.Chk_ImgSmall.AutoSize = True
        Me.Chk_ImgSmall.Location = New System.Drawing.Point(263, 257)
        Me.Chk_ImgSmall.Name = "Chk_ImgSmall"
        Me.Chk_ImgSmall.Size = New System.Drawing.Size(51, 17)
        Me.Chk_ImgSmall.TabIndex = 12
        Me.Chk_ImgSmall.Text = "Small"
        Me.Chk_ImgSmall.UseVisualStyleBackColor = True
        Me.Chk_ImgSmall.Visible = False
        '
        'Chk_ImgLarge
        '
        Me.Chk_ImgLarge.AutoSize = True
        Me.Chk_ImgLarge.Location = New System.Drawing.Point(335, 255)
        Me.Chk_ImgLarge.Name = "Chk_ImgLarge"
        Me.Chk_ImgLarge.Size = New System.Drawing.Size(53, 17)
        Me.Chk_ImgLarge.TabIndex = 13
        Me.Chk_ImgLarge.Text = "Large"
        Me.Chk_ImgLarge.UseVisualStyleBackColor = True
        Me.Chk_ImgLarge.Visible = False
        '
        'Frm_WordOptions
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(577, 469)
        Me.Controls.Add(Me.Chk_ImgLarge)
        Me.Controls.Add(Me.Chk_ImgSmall)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Btn_FileFine)
        Me.Controls.Add(Me.txt_templatepath)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Apply)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Pic_Logo)
        Me.Controls.Add(Me.txt_CompanyName)
        Me.Controls.Add(Me.lbl_CompanyName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_WordOptions"
        Me.Text = "WordOptions"
        CType(Me.Pic_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbl_CompanyName As System.Windows.Forms.Label
    Friend WithEvents txt_CompanyName As System.Windows.Forms.TextBox
    Friend WithEvents Pic_Logo As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Dlg_LogoOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Btn_Apply As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_templatepath As System.Windows.Forms.TextBox
    Friend WithEvents Btn_FileFine As System.Windows.Forms.Button
    Friend WithEvents Dlg_TemplateOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Chk_ImgSmall As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ImgLarge As System.Windows.Forms.CheckBox
End Class
