<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PackagerApplicationForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PackagerApplicationForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.SelectJAD_Button = New System.Windows.Forms.Button
        Me.SelectJAD_Textbox = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.AutoSelect_Checkbox = New System.Windows.Forms.CheckBox
        Me.SelectLargeLandscapeBMP_Button = New System.Windows.Forms.Button
        Me.SelectLargePortraitBMP_Button = New System.Windows.Forms.Button
        Me.SelectLandscapeBMP_Button = New System.Windows.Forms.Button
        Me.SelectPortraitBMP_Button = New System.Windows.Forms.Button
        Me.SelectJAR_Button = New System.Windows.Forms.Button
        Me.SelectLargeLandscapeBMP_Textbox = New System.Windows.Forms.TextBox
        Me.SelectLargePortraitBMP_Textbox = New System.Windows.Forms.TextBox
        Me.SelectPortraitBMP_Textbox = New System.Windows.Forms.TextBox
        Me.SelectJAR_Textbox = New System.Windows.Forms.TextBox
        Me.SelectLandscapeBMP_Textbox = New System.Windows.Forms.TextBox
        Me.SelectLargeLandscapeBMP_Label = New System.Windows.Forms.Label
        Me.SelectLargePortraitBMP_Label = New System.Windows.Forms.Label
        Me.SelectLandscapeBMP_Label = New System.Windows.Forms.Label
        Me.SelectPortraitBMP_Label = New System.Windows.Forms.Label
        Me.SelectJAR_Label = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.SelectAppDescription_Textbox = New System.Windows.Forms.TextBox
        Me.SelectAppName_Textbox = New System.Windows.Forms.TextBox
        Me.SelectAppDescription_Label = New System.Windows.Forms.Label
        Me.SelectAppName_Label = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.SelectCAB_Button = New System.Windows.Forms.Button
        Me.SelectCAB_Textbox = New System.Windows.Forms.TextBox
        Me.SelectCAB_Label = New System.Windows.Forms.Label
        Me.CreatePackage_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.About_Button = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.SelectJAD_Button)
        Me.GroupBox1.Controls.Add(Me.SelectJAD_Textbox)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.AutoSelect_Checkbox)
        Me.GroupBox1.Controls.Add(Me.SelectLargeLandscapeBMP_Button)
        Me.GroupBox1.Controls.Add(Me.SelectLargePortraitBMP_Button)
        Me.GroupBox1.Controls.Add(Me.SelectLandscapeBMP_Button)
        Me.GroupBox1.Controls.Add(Me.SelectPortraitBMP_Button)
        Me.GroupBox1.Controls.Add(Me.SelectJAR_Button)
        Me.GroupBox1.Controls.Add(Me.SelectLargeLandscapeBMP_Textbox)
        Me.GroupBox1.Controls.Add(Me.SelectLargePortraitBMP_Textbox)
        Me.GroupBox1.Controls.Add(Me.SelectPortraitBMP_Textbox)
        Me.GroupBox1.Controls.Add(Me.SelectJAR_Textbox)
        Me.GroupBox1.Controls.Add(Me.SelectLandscapeBMP_Textbox)
        Me.GroupBox1.Controls.Add(Me.SelectLargeLandscapeBMP_Label)
        Me.GroupBox1.Controls.Add(Me.SelectLargePortraitBMP_Label)
        Me.GroupBox1.Controls.Add(Me.SelectLandscapeBMP_Label)
        Me.GroupBox1.Controls.Add(Me.SelectPortraitBMP_Label)
        Me.GroupBox1.Controls.Add(Me.SelectJAR_Label)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(609, 182)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Component Files"
        '
        'SelectJAD_Button
        '
        Me.SelectJAD_Button.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.SelectJAD_Button.Location = New System.Drawing.Point(577, 19)
        Me.SelectJAD_Button.Name = "SelectJAD_Button"
        Me.SelectJAD_Button.Size = New System.Drawing.Size(18, 19)
        Me.SelectJAD_Button.TabIndex = 16
        Me.SelectJAD_Button.Text = "…"
        Me.SelectJAD_Button.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.SelectJAD_Button.UseVisualStyleBackColor = True
        '
        'SelectJAD_Textbox
        '
        Me.SelectJAD_Textbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectJAD_Textbox.Location = New System.Drawing.Point(195, 16)
        Me.SelectJAD_Textbox.Name = "SelectJAD_Textbox"
        Me.SelectJAD_Textbox.Size = New System.Drawing.Size(373, 22)
        Me.SelectJAD_Textbox.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(128, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 16)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "JAD File:"
        '
        'AutoSelect_Checkbox
        '
        Me.AutoSelect_Checkbox.AutoSize = True
        Me.AutoSelect_Checkbox.Location = New System.Drawing.Point(195, 41)
        Me.AutoSelect_Checkbox.Name = "AutoSelect_Checkbox"
        Me.AutoSelect_Checkbox.Size = New System.Drawing.Size(357, 20)
        Me.AutoSelect_Checkbox.TabIndex = 14
        Me.AutoSelect_Checkbox.Text = "Auto select JAR and BMP/PNG files according with JAD"
        Me.AutoSelect_Checkbox.UseVisualStyleBackColor = True
        '
        'SelectLargeLandscapeBMP_Button
        '
        Me.SelectLargeLandscapeBMP_Button.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.SelectLargeLandscapeBMP_Button.Location = New System.Drawing.Point(577, 155)
        Me.SelectLargeLandscapeBMP_Button.Name = "SelectLargeLandscapeBMP_Button"
        Me.SelectLargeLandscapeBMP_Button.Size = New System.Drawing.Size(18, 19)
        Me.SelectLargeLandscapeBMP_Button.TabIndex = 12
        Me.SelectLargeLandscapeBMP_Button.Text = "…"
        Me.SelectLargeLandscapeBMP_Button.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.SelectLargeLandscapeBMP_Button.UseVisualStyleBackColor = True
        '
        'SelectLargePortraitBMP_Button
        '
        Me.SelectLargePortraitBMP_Button.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.SelectLargePortraitBMP_Button.Location = New System.Drawing.Point(577, 133)
        Me.SelectLargePortraitBMP_Button.Name = "SelectLargePortraitBMP_Button"
        Me.SelectLargePortraitBMP_Button.Size = New System.Drawing.Size(18, 19)
        Me.SelectLargePortraitBMP_Button.TabIndex = 10
        Me.SelectLargePortraitBMP_Button.Text = "…"
        Me.SelectLargePortraitBMP_Button.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.SelectLargePortraitBMP_Button.UseVisualStyleBackColor = True
        '
        'SelectLandscapeBMP_Button
        '
        Me.SelectLandscapeBMP_Button.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.SelectLandscapeBMP_Button.Location = New System.Drawing.Point(577, 111)
        Me.SelectLandscapeBMP_Button.Name = "SelectLandscapeBMP_Button"
        Me.SelectLandscapeBMP_Button.Size = New System.Drawing.Size(18, 19)
        Me.SelectLandscapeBMP_Button.TabIndex = 8
        Me.SelectLandscapeBMP_Button.Text = "…"
        Me.SelectLandscapeBMP_Button.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.SelectLandscapeBMP_Button.UseVisualStyleBackColor = True
        '
        'SelectPortraitBMP_Button
        '
        Me.SelectPortraitBMP_Button.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.SelectPortraitBMP_Button.Location = New System.Drawing.Point(577, 89)
        Me.SelectPortraitBMP_Button.Name = "SelectPortraitBMP_Button"
        Me.SelectPortraitBMP_Button.Size = New System.Drawing.Size(18, 19)
        Me.SelectPortraitBMP_Button.TabIndex = 6
        Me.SelectPortraitBMP_Button.Text = "…"
        Me.SelectPortraitBMP_Button.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.SelectPortraitBMP_Button.UseVisualStyleBackColor = True
        '
        'SelectJAR_Button
        '
        Me.SelectJAR_Button.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.SelectJAR_Button.Location = New System.Drawing.Point(577, 67)
        Me.SelectJAR_Button.Name = "SelectJAR_Button"
        Me.SelectJAR_Button.Size = New System.Drawing.Size(18, 19)
        Me.SelectJAR_Button.TabIndex = 2
        Me.SelectJAR_Button.Text = "…"
        Me.SelectJAR_Button.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.SelectJAR_Button.UseVisualStyleBackColor = True
        '
        'SelectLargeLandscapeBMP_Textbox
        '
        Me.SelectLargeLandscapeBMP_Textbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectLargeLandscapeBMP_Textbox.Location = New System.Drawing.Point(195, 152)
        Me.SelectLargeLandscapeBMP_Textbox.Name = "SelectLargeLandscapeBMP_Textbox"
        Me.SelectLargeLandscapeBMP_Textbox.Size = New System.Drawing.Size(373, 22)
        Me.SelectLargeLandscapeBMP_Textbox.TabIndex = 11
        '
        'SelectLargePortraitBMP_Textbox
        '
        Me.SelectLargePortraitBMP_Textbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectLargePortraitBMP_Textbox.Location = New System.Drawing.Point(195, 130)
        Me.SelectLargePortraitBMP_Textbox.Name = "SelectLargePortraitBMP_Textbox"
        Me.SelectLargePortraitBMP_Textbox.Size = New System.Drawing.Size(373, 22)
        Me.SelectLargePortraitBMP_Textbox.TabIndex = 9
        '
        'SelectPortraitBMP_Textbox
        '
        Me.SelectPortraitBMP_Textbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectPortraitBMP_Textbox.Location = New System.Drawing.Point(195, 86)
        Me.SelectPortraitBMP_Textbox.Name = "SelectPortraitBMP_Textbox"
        Me.SelectPortraitBMP_Textbox.Size = New System.Drawing.Size(373, 22)
        Me.SelectPortraitBMP_Textbox.TabIndex = 5
        '
        'SelectJAR_Textbox
        '
        Me.SelectJAR_Textbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectJAR_Textbox.Location = New System.Drawing.Point(195, 64)
        Me.SelectJAR_Textbox.Name = "SelectJAR_Textbox"
        Me.SelectJAR_Textbox.Size = New System.Drawing.Size(373, 22)
        Me.SelectJAR_Textbox.TabIndex = 1
        '
        'SelectLandscapeBMP_Textbox
        '
        Me.SelectLandscapeBMP_Textbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectLandscapeBMP_Textbox.Location = New System.Drawing.Point(195, 108)
        Me.SelectLandscapeBMP_Textbox.Name = "SelectLandscapeBMP_Textbox"
        Me.SelectLandscapeBMP_Textbox.Size = New System.Drawing.Size(373, 22)
        Me.SelectLandscapeBMP_Textbox.TabIndex = 7
        '
        'SelectLargeLandscapeBMP_Label
        '
        Me.SelectLargeLandscapeBMP_Label.AutoSize = True
        Me.SelectLargeLandscapeBMP_Label.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectLargeLandscapeBMP_Label.Location = New System.Drawing.Point(13, 155)
        Me.SelectLargeLandscapeBMP_Label.Name = "SelectLargeLandscapeBMP_Label"
        Me.SelectLargeLandscapeBMP_Label.Size = New System.Drawing.Size(175, 16)
        Me.SelectLargeLandscapeBMP_Label.TabIndex = 5
        Me.SelectLargeLandscapeBMP_Label.Text = "Large Landscape Image File:"
        '
        'SelectLargePortraitBMP_Label
        '
        Me.SelectLargePortraitBMP_Label.AutoSize = True
        Me.SelectLargePortraitBMP_Label.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectLargePortraitBMP_Label.Location = New System.Drawing.Point(34, 133)
        Me.SelectLargePortraitBMP_Label.Name = "SelectLargePortraitBMP_Label"
        Me.SelectLargePortraitBMP_Label.Size = New System.Drawing.Size(154, 16)
        Me.SelectLargePortraitBMP_Label.TabIndex = 4
        Me.SelectLargePortraitBMP_Label.Text = "Large Portrait Image File:"
        '
        'SelectLandscapeBMP_Label
        '
        Me.SelectLandscapeBMP_Label.AutoSize = True
        Me.SelectLandscapeBMP_Label.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectLandscapeBMP_Label.Location = New System.Drawing.Point(50, 111)
        Me.SelectLandscapeBMP_Label.Name = "SelectLandscapeBMP_Label"
        Me.SelectLandscapeBMP_Label.Size = New System.Drawing.Size(139, 16)
        Me.SelectLandscapeBMP_Label.TabIndex = 3
        Me.SelectLandscapeBMP_Label.Text = "Landscape Image File:"
        '
        'SelectPortraitBMP_Label
        '
        Me.SelectPortraitBMP_Label.AutoSize = True
        Me.SelectPortraitBMP_Label.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectPortraitBMP_Label.Location = New System.Drawing.Point(71, 89)
        Me.SelectPortraitBMP_Label.Name = "SelectPortraitBMP_Label"
        Me.SelectPortraitBMP_Label.Size = New System.Drawing.Size(118, 16)
        Me.SelectPortraitBMP_Label.TabIndex = 2
        Me.SelectPortraitBMP_Label.Text = "Portrait Image File:"
        '
        'SelectJAR_Label
        '
        Me.SelectJAR_Label.AutoSize = True
        Me.SelectJAR_Label.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectJAR_Label.Location = New System.Drawing.Point(128, 67)
        Me.SelectJAR_Label.Name = "SelectJAR_Label"
        Me.SelectJAR_Label.Size = New System.Drawing.Size(61, 16)
        Me.SelectJAR_Label.TabIndex = 0
        Me.SelectJAR_Label.Text = "JAR File:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.SelectAppDescription_Textbox)
        Me.GroupBox2.Controls.Add(Me.SelectAppName_Textbox)
        Me.GroupBox2.Controls.Add(Me.SelectAppDescription_Label)
        Me.GroupBox2.Controls.Add(Me.SelectAppName_Label)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 190)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(609, 68)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Settings"
        '
        'SelectAppDescription_Textbox
        '
        Me.SelectAppDescription_Textbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectAppDescription_Textbox.Location = New System.Drawing.Point(195, 38)
        Me.SelectAppDescription_Textbox.Name = "SelectAppDescription_Textbox"
        Me.SelectAppDescription_Textbox.Size = New System.Drawing.Size(373, 22)
        Me.SelectAppDescription_Textbox.TabIndex = 14
        Me.SelectAppDescription_Textbox.Text = "Java Panel Application"
        '
        'SelectAppName_Textbox
        '
        Me.SelectAppName_Textbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectAppName_Textbox.Location = New System.Drawing.Point(195, 16)
        Me.SelectAppName_Textbox.Name = "SelectAppName_Textbox"
        Me.SelectAppName_Textbox.ReadOnly = True
        Me.SelectAppName_Textbox.Size = New System.Drawing.Size(373, 22)
        Me.SelectAppName_Textbox.TabIndex = 13
        '
        'SelectAppDescription_Label
        '
        Me.SelectAppDescription_Label.AutoSize = True
        Me.SelectAppDescription_Label.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectAppDescription_Label.Location = New System.Drawing.Point(44, 41)
        Me.SelectAppDescription_Label.Name = "SelectAppDescription_Label"
        Me.SelectAppDescription_Label.Size = New System.Drawing.Size(145, 16)
        Me.SelectAppDescription_Label.TabIndex = 13
        Me.SelectAppDescription_Label.Text = "Application Description:"
        '
        'SelectAppName_Label
        '
        Me.SelectAppName_Label.AutoSize = True
        Me.SelectAppName_Label.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectAppName_Label.Location = New System.Drawing.Point(75, 19)
        Me.SelectAppName_Label.Name = "SelectAppName_Label"
        Me.SelectAppName_Label.Size = New System.Drawing.Size(114, 16)
        Me.SelectAppName_Label.TabIndex = 12
        Me.SelectAppName_Label.Text = "Application Name:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.SelectCAB_Button)
        Me.GroupBox3.Controls.Add(Me.SelectCAB_Textbox)
        Me.GroupBox3.Controls.Add(Me.SelectCAB_Label)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(12, 264)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(609, 46)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Output"
        '
        'SelectCAB_Button
        '
        Me.SelectCAB_Button.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.SelectCAB_Button.Location = New System.Drawing.Point(577, 18)
        Me.SelectCAB_Button.Name = "SelectCAB_Button"
        Me.SelectCAB_Button.Size = New System.Drawing.Size(18, 19)
        Me.SelectCAB_Button.TabIndex = 16
        Me.SelectCAB_Button.Text = "…"
        Me.SelectCAB_Button.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.SelectCAB_Button.UseVisualStyleBackColor = True
        '
        'SelectCAB_Textbox
        '
        Me.SelectCAB_Textbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectCAB_Textbox.Location = New System.Drawing.Point(195, 15)
        Me.SelectCAB_Textbox.Name = "SelectCAB_Textbox"
        Me.SelectCAB_Textbox.Size = New System.Drawing.Size(373, 22)
        Me.SelectCAB_Textbox.TabIndex = 15
        '
        'SelectCAB_Label
        '
        Me.SelectCAB_Label.AutoSize = True
        Me.SelectCAB_Label.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectCAB_Label.Location = New System.Drawing.Point(36, 18)
        Me.SelectCAB_Label.Name = "SelectCAB_Label"
        Me.SelectCAB_Label.Size = New System.Drawing.Size(154, 16)
        Me.SelectCAB_Label.TabIndex = 12
        Me.SelectCAB_Label.Text = "Package Installation File:"
        '
        'CreatePackage_Button
        '
        Me.CreatePackage_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CreatePackage_Button.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CreatePackage_Button.Location = New System.Drawing.Point(128, 315)
        Me.CreatePackage_Button.Name = "CreatePackage_Button"
        Me.CreatePackage_Button.Size = New System.Drawing.Size(147, 24)
        Me.CreatePackage_Button.TabIndex = 0
        Me.CreatePackage_Button.Text = "Create Package"
        Me.CreatePackage_Button.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cancel_Button.Location = New System.Drawing.Point(409, 315)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(96, 24)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "Exit"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'About_Button
        '
        Me.About_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.About_Button.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.About_Button.Location = New System.Drawing.Point(294, 315)
        Me.About_Button.Name = "About_Button"
        Me.About_Button.Size = New System.Drawing.Size(96, 24)
        Me.About_Button.TabIndex = 1
        Me.About_Button.Text = "About"
        Me.About_Button.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 342)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(632, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 7
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(76, 17)
        Me.ToolStripStatusLabel1.Text = "Status: Ready"
        '
        'PackagerApplicationForm
        '
        Me.AcceptButton = Me.CreatePackage_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(632, 364)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.About_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.CreatePackage_Button)
        Me.Controls.Add(Me.GroupBox2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "PackagerApplicationForm"
        Me.Text = "Java Panelizer Tool"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SelectJAR_Label As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents SelectLargeLandscapeBMP_Label As System.Windows.Forms.Label
    Friend WithEvents SelectLargePortraitBMP_Label As System.Windows.Forms.Label
    Friend WithEvents SelectLandscapeBMP_Label As System.Windows.Forms.Label
    Friend WithEvents SelectPortraitBMP_Label As System.Windows.Forms.Label
    Friend WithEvents SelectLargeLandscapeBMP_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents SelectLargePortraitBMP_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents SelectPortraitBMP_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents SelectJAR_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents SelectLandscapeBMP_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents SelectJAR_Button As System.Windows.Forms.Button
    Friend WithEvents SelectLargeLandscapeBMP_Button As System.Windows.Forms.Button
    Friend WithEvents SelectLargePortraitBMP_Button As System.Windows.Forms.Button
    Friend WithEvents SelectLandscapeBMP_Button As System.Windows.Forms.Button
    Friend WithEvents SelectPortraitBMP_Button As System.Windows.Forms.Button
    Friend WithEvents SelectAppDescription_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents SelectAppName_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents SelectAppDescription_Label As System.Windows.Forms.Label
    Friend WithEvents SelectAppName_Label As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents SelectCAB_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents SelectCAB_Label As System.Windows.Forms.Label
    Friend WithEvents CreatePackage_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents About_Button As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SelectCAB_Button As System.Windows.Forms.Button
    Friend WithEvents AutoSelect_Checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents SelectJAD_Button As System.Windows.Forms.Button
    Friend WithEvents SelectJAD_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
