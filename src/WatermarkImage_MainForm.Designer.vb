<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WatermarkImage_MainForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WatermarkImage_MainForm))
        Me.Panel_Left = New System.Windows.Forms.Panel()
        Me.GroupBox_WatermarkLocation = New System.Windows.Forms.GroupBox()
        Me.RadioButton_LC = New System.Windows.Forms.RadioButton()
        Me.RadioButton_CC = New System.Windows.Forms.RadioButton()
        Me.RadioButton_UC = New System.Windows.Forms.RadioButton()
        Me.RadioButton_LR = New System.Windows.Forms.RadioButton()
        Me.RadioButton_CR = New System.Windows.Forms.RadioButton()
        Me.RadioButton_UR = New System.Windows.Forms.RadioButton()
        Me.RadioButton_LL = New System.Windows.Forms.RadioButton()
        Me.RadioButton_CL = New System.Windows.Forms.RadioButton()
        Me.RadioButton_UL = New System.Windows.Forms.RadioButton()
        Me.GroupBox_Convert = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MaskedTextBox_ResizeHeight = New System.Windows.Forms.MaskedTextBox()
        Me.Label_ResizeHeight = New System.Windows.Forms.Label()
        Me.MaskedTextBox_ResizeWidth = New System.Windows.Forms.MaskedTextBox()
        Me.Label_ResizeWidth = New System.Windows.Forms.Label()
        Me.CheckBox_ResizeMaintainAspect = New System.Windows.Forms.CheckBox()
        Me.CheckBox_ResizeImages = New System.Windows.Forms.CheckBox()
        Me.GroupBox_WatermarkUsingImage = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumericUpDown_WatermarkTransperancyPercent = New System.Windows.Forms.NumericUpDown()
        Me.TextBox_WatermarkTransperancyColor = New System.Windows.Forms.TextBox()
        Me.RadioButton_UserDefinedColor = New System.Windows.Forms.RadioButton()
        Me.RadioButton_WatermarkTransperancy = New System.Windows.Forms.RadioButton()
        Me.GroupBox_Destination = New System.Windows.Forms.GroupBox()
        Me.RadioButton_Skip = New System.Windows.Forms.RadioButton()
        Me.Label_DestinationOverwriteRename = New System.Windows.Forms.Label()
        Me.RadioButton_Overwrite = New System.Windows.Forms.RadioButton()
        Me.CheckBox_MaintainDirStructure = New System.Windows.Forms.CheckBox()
        Me.Button_DestinationDirSelect = New System.Windows.Forms.Button()
        Me.TextBox_DestinationPath = New System.Windows.Forms.TextBox()
        Me.GroupBox_Source = New System.Windows.Forms.GroupBox()
        Me.Label_SourceImagesLocated = New System.Windows.Forms.Label()
        Me.CheckBox_SourceIncludeSubDir = New System.Windows.Forms.CheckBox()
        Me.Button_SourceDirSelect = New System.Windows.Forms.Button()
        Me.TextBox_SourcePath = New System.Windows.Forms.TextBox()
        Me.Button_WatermarkPreview = New System.Windows.Forms.Button()
        Me.Panel_Top = New System.Windows.Forms.Panel()
        Me.GroupBox_WatermarkImage = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.NumericUpDown_TextSize = New System.Windows.Forms.NumericUpDown()
        Me.TextBox_TextColor = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboBox_Font = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox_WatermarkText = New System.Windows.Forms.TextBox()
        Me.RadioButton_UseText = New System.Windows.Forms.RadioButton()
        Me.RadioButton_UseImage = New System.Windows.Forms.RadioButton()
        Me.PictureBox_WatermarkImage = New System.Windows.Forms.PictureBox()
        Me.TextBox_WatermarkImagePath = New System.Windows.Forms.TextBox()
        Me.Label_WatermarkSelectImage = New System.Windows.Forms.Label()
        Me.Button_WatermarkImageSelect = New System.Windows.Forms.Button()
        Me.CheckBox_ShowPreview = New System.Windows.Forms.CheckBox()
        Me.Panel_Bottom = New System.Windows.Forms.Panel()
        Me.Panel_Image = New System.Windows.Forms.Panel()
        Me.Panel_ImageBottom = New System.Windows.Forms.Panel()
        Me.PictureBox_Preview = New System.Windows.Forms.PictureBox()
        Me.Panel_ImageTop = New System.Windows.Forms.Panel()
        Me.Label_SingleProgressStatus = New System.Windows.Forms.Label()
        Me.Label_MainProgressStatus = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ProgressBar_Single = New System.Windows.Forms.ProgressBar()
        Me.Button_RunCancel = New System.Windows.Forms.Button()
        Me.ProgressBar_Main = New System.Windows.Forms.ProgressBar()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.Panel_Left.SuspendLayout()
        Me.GroupBox_WatermarkLocation.SuspendLayout()
        Me.GroupBox_Convert.SuspendLayout()
        Me.GroupBox_WatermarkUsingImage.SuspendLayout()
        CType(Me.NumericUpDown_WatermarkTransperancyPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_Destination.SuspendLayout()
        Me.GroupBox_Source.SuspendLayout()
        Me.Panel_Top.SuspendLayout()
        Me.GroupBox_WatermarkImage.SuspendLayout()
        CType(Me.NumericUpDown_TextSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_WatermarkImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Bottom.SuspendLayout()
        Me.Panel_Image.SuspendLayout()
        Me.Panel_ImageBottom.SuspendLayout()
        CType(Me.PictureBox_Preview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_ImageTop.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel_Left
        '
        Me.Panel_Left.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_Left.Controls.Add(Me.GroupBox_WatermarkLocation)
        Me.Panel_Left.Controls.Add(Me.GroupBox_Convert)
        Me.Panel_Left.Controls.Add(Me.GroupBox_WatermarkUsingImage)
        Me.Panel_Left.Controls.Add(Me.GroupBox_Destination)
        Me.Panel_Left.Controls.Add(Me.GroupBox_Source)
        Me.Panel_Left.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_Left.Location = New System.Drawing.Point(0, 24)
        Me.Panel_Left.Name = "Panel_Left"
        Me.Panel_Left.Size = New System.Drawing.Size(300, 690)
        Me.Panel_Left.TabIndex = 0
        '
        'GroupBox_WatermarkLocation
        '
        Me.GroupBox_WatermarkLocation.Controls.Add(Me.RadioButton_LC)
        Me.GroupBox_WatermarkLocation.Controls.Add(Me.RadioButton_CC)
        Me.GroupBox_WatermarkLocation.Controls.Add(Me.RadioButton_UC)
        Me.GroupBox_WatermarkLocation.Controls.Add(Me.RadioButton_LR)
        Me.GroupBox_WatermarkLocation.Controls.Add(Me.RadioButton_CR)
        Me.GroupBox_WatermarkLocation.Controls.Add(Me.RadioButton_UR)
        Me.GroupBox_WatermarkLocation.Controls.Add(Me.RadioButton_LL)
        Me.GroupBox_WatermarkLocation.Controls.Add(Me.RadioButton_CL)
        Me.GroupBox_WatermarkLocation.Controls.Add(Me.RadioButton_UL)
        Me.GroupBox_WatermarkLocation.Location = New System.Drawing.Point(10, 463)
        Me.GroupBox_WatermarkLocation.Name = "GroupBox_WatermarkLocation"
        Me.GroupBox_WatermarkLocation.Size = New System.Drawing.Size(282, 94)
        Me.GroupBox_WatermarkLocation.TabIndex = 0
        Me.GroupBox_WatermarkLocation.TabStop = False
        Me.GroupBox_WatermarkLocation.Text = "Watermark Location"
        '
        'RadioButton_LC
        '
        Me.RadioButton_LC.AutoSize = True
        Me.RadioButton_LC.Location = New System.Drawing.Point(103, 65)
        Me.RadioButton_LC.Name = "RadioButton_LC"
        Me.RadioButton_LC.Size = New System.Drawing.Size(87, 17)
        Me.RadioButton_LC.TabIndex = 5
        Me.RadioButton_LC.TabStop = True
        Me.RadioButton_LC.Text = "Lower center"
        Me.RadioButton_LC.UseVisualStyleBackColor = True
        '
        'RadioButton_CC
        '
        Me.RadioButton_CC.AutoSize = True
        Me.RadioButton_CC.Location = New System.Drawing.Point(103, 42)
        Me.RadioButton_CC.Name = "RadioButton_CC"
        Me.RadioButton_CC.Size = New System.Drawing.Size(56, 17)
        Me.RadioButton_CC.TabIndex = 4
        Me.RadioButton_CC.TabStop = True
        Me.RadioButton_CC.Text = "Center"
        Me.RadioButton_CC.UseVisualStyleBackColor = True
        '
        'RadioButton_UC
        '
        Me.RadioButton_UC.AutoSize = True
        Me.RadioButton_UC.Location = New System.Drawing.Point(103, 19)
        Me.RadioButton_UC.Name = "RadioButton_UC"
        Me.RadioButton_UC.Size = New System.Drawing.Size(87, 17)
        Me.RadioButton_UC.TabIndex = 3
        Me.RadioButton_UC.TabStop = True
        Me.RadioButton_UC.Text = "Upper center"
        Me.RadioButton_UC.UseVisualStyleBackColor = True
        '
        'RadioButton_LR
        '
        Me.RadioButton_LR.AutoSize = True
        Me.RadioButton_LR.Location = New System.Drawing.Point(195, 65)
        Me.RadioButton_LR.Name = "RadioButton_LR"
        Me.RadioButton_LR.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RadioButton_LR.Size = New System.Drawing.Size(77, 17)
        Me.RadioButton_LR.TabIndex = 8
        Me.RadioButton_LR.TabStop = True
        Me.RadioButton_LR.Text = "Lower right"
        Me.RadioButton_LR.UseVisualStyleBackColor = True
        '
        'RadioButton_CR
        '
        Me.RadioButton_CR.AutoSize = True
        Me.RadioButton_CR.Location = New System.Drawing.Point(193, 42)
        Me.RadioButton_CR.Name = "RadioButton_CR"
        Me.RadioButton_CR.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RadioButton_CR.Size = New System.Drawing.Size(79, 17)
        Me.RadioButton_CR.TabIndex = 7
        Me.RadioButton_CR.TabStop = True
        Me.RadioButton_CR.Text = "Center right"
        Me.RadioButton_CR.UseVisualStyleBackColor = True
        '
        'RadioButton_UR
        '
        Me.RadioButton_UR.AutoSize = True
        Me.RadioButton_UR.Location = New System.Drawing.Point(195, 19)
        Me.RadioButton_UR.Name = "RadioButton_UR"
        Me.RadioButton_UR.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RadioButton_UR.Size = New System.Drawing.Size(77, 17)
        Me.RadioButton_UR.TabIndex = 6
        Me.RadioButton_UR.TabStop = True
        Me.RadioButton_UR.Text = "Upper right"
        Me.RadioButton_UR.UseVisualStyleBackColor = True
        '
        'RadioButton_LL
        '
        Me.RadioButton_LL.AutoSize = True
        Me.RadioButton_LL.Location = New System.Drawing.Point(13, 65)
        Me.RadioButton_LL.Name = "RadioButton_LL"
        Me.RadioButton_LL.Size = New System.Drawing.Size(71, 17)
        Me.RadioButton_LL.TabIndex = 2
        Me.RadioButton_LL.TabStop = True
        Me.RadioButton_LL.Text = "Lower left"
        Me.RadioButton_LL.UseVisualStyleBackColor = True
        '
        'RadioButton_CL
        '
        Me.RadioButton_CL.AutoSize = True
        Me.RadioButton_CL.Location = New System.Drawing.Point(13, 42)
        Me.RadioButton_CL.Name = "RadioButton_CL"
        Me.RadioButton_CL.Size = New System.Drawing.Size(73, 17)
        Me.RadioButton_CL.TabIndex = 1
        Me.RadioButton_CL.TabStop = True
        Me.RadioButton_CL.Text = "Center left"
        Me.RadioButton_CL.UseVisualStyleBackColor = True
        '
        'RadioButton_UL
        '
        Me.RadioButton_UL.AutoSize = True
        Me.RadioButton_UL.Location = New System.Drawing.Point(13, 19)
        Me.RadioButton_UL.Name = "RadioButton_UL"
        Me.RadioButton_UL.Size = New System.Drawing.Size(71, 17)
        Me.RadioButton_UL.TabIndex = 0
        Me.RadioButton_UL.TabStop = True
        Me.RadioButton_UL.Text = "Upper left"
        Me.RadioButton_UL.UseVisualStyleBackColor = True
        '
        'GroupBox_Convert
        '
        Me.GroupBox_Convert.Controls.Add(Me.Label1)
        Me.GroupBox_Convert.Controls.Add(Me.MaskedTextBox_ResizeHeight)
        Me.GroupBox_Convert.Controls.Add(Me.Label_ResizeHeight)
        Me.GroupBox_Convert.Controls.Add(Me.MaskedTextBox_ResizeWidth)
        Me.GroupBox_Convert.Controls.Add(Me.Label_ResizeWidth)
        Me.GroupBox_Convert.Controls.Add(Me.CheckBox_ResizeMaintainAspect)
        Me.GroupBox_Convert.Controls.Add(Me.CheckBox_ResizeImages)
        Me.GroupBox_Convert.Location = New System.Drawing.Point(10, 223)
        Me.GroupBox_Convert.Name = "GroupBox_Convert"
        Me.GroupBox_Convert.Size = New System.Drawing.Size(283, 107)
        Me.GroupBox_Convert.TabIndex = 9
        Me.GroupBox_Convert.TabStop = False
        Me.GroupBox_Convert.Text = "Resize images"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(121, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Pixels"
        '
        'MaskedTextBox_ResizeHeight
        '
        Me.MaskedTextBox_ResizeHeight.Location = New System.Drawing.Point(68, 78)
        Me.MaskedTextBox_ResizeHeight.Mask = "00000"
        Me.MaskedTextBox_ResizeHeight.Name = "MaskedTextBox_ResizeHeight"
        Me.MaskedTextBox_ResizeHeight.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.MaskedTextBox_ResizeHeight.Size = New System.Drawing.Size(53, 20)
        Me.MaskedTextBox_ResizeHeight.TabIndex = 3
        Me.MaskedTextBox_ResizeHeight.Text = "1000"
        '
        'Label_ResizeHeight
        '
        Me.Label_ResizeHeight.AutoSize = True
        Me.Label_ResizeHeight.Location = New System.Drawing.Point(65, 62)
        Me.Label_ResizeHeight.Name = "Label_ResizeHeight"
        Me.Label_ResizeHeight.Size = New System.Drawing.Size(38, 13)
        Me.Label_ResizeHeight.TabIndex = 5
        Me.Label_ResizeHeight.Text = "Height"
        '
        'MaskedTextBox_ResizeWidth
        '
        Me.MaskedTextBox_ResizeWidth.Location = New System.Drawing.Point(9, 78)
        Me.MaskedTextBox_ResizeWidth.Mask = "00000"
        Me.MaskedTextBox_ResizeWidth.Name = "MaskedTextBox_ResizeWidth"
        Me.MaskedTextBox_ResizeWidth.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.MaskedTextBox_ResizeWidth.Size = New System.Drawing.Size(53, 20)
        Me.MaskedTextBox_ResizeWidth.TabIndex = 2
        Me.MaskedTextBox_ResizeWidth.Text = "1000"
        '
        'Label_ResizeWidth
        '
        Me.Label_ResizeWidth.AutoSize = True
        Me.Label_ResizeWidth.Location = New System.Drawing.Point(6, 62)
        Me.Label_ResizeWidth.Name = "Label_ResizeWidth"
        Me.Label_ResizeWidth.Size = New System.Drawing.Size(35, 13)
        Me.Label_ResizeWidth.TabIndex = 3
        Me.Label_ResizeWidth.Text = "Width"
        '
        'CheckBox_ResizeMaintainAspect
        '
        Me.CheckBox_ResizeMaintainAspect.AutoSize = True
        Me.CheckBox_ResizeMaintainAspect.Checked = True
        Me.CheckBox_ResizeMaintainAspect.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_ResizeMaintainAspect.Location = New System.Drawing.Point(9, 42)
        Me.CheckBox_ResizeMaintainAspect.Name = "CheckBox_ResizeMaintainAspect"
        Me.CheckBox_ResizeMaintainAspect.Size = New System.Drawing.Size(124, 17)
        Me.CheckBox_ResizeMaintainAspect.TabIndex = 1
        Me.CheckBox_ResizeMaintainAspect.Text = "Maintain aspect ratio"
        Me.CheckBox_ResizeMaintainAspect.UseVisualStyleBackColor = True
        '
        'CheckBox_ResizeImages
        '
        Me.CheckBox_ResizeImages.AutoSize = True
        Me.CheckBox_ResizeImages.Checked = True
        Me.CheckBox_ResizeImages.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_ResizeImages.Location = New System.Drawing.Point(9, 19)
        Me.CheckBox_ResizeImages.Name = "CheckBox_ResizeImages"
        Me.CheckBox_ResizeImages.Size = New System.Drawing.Size(94, 17)
        Me.CheckBox_ResizeImages.TabIndex = 0
        Me.CheckBox_ResizeImages.Text = "Resize images"
        Me.CheckBox_ResizeImages.UseVisualStyleBackColor = True
        '
        'GroupBox_WatermarkUsingImage
        '
        Me.GroupBox_WatermarkUsingImage.Controls.Add(Me.Label2)
        Me.GroupBox_WatermarkUsingImage.Controls.Add(Me.NumericUpDown_WatermarkTransperancyPercent)
        Me.GroupBox_WatermarkUsingImage.Controls.Add(Me.TextBox_WatermarkTransperancyColor)
        Me.GroupBox_WatermarkUsingImage.Controls.Add(Me.RadioButton_UserDefinedColor)
        Me.GroupBox_WatermarkUsingImage.Controls.Add(Me.RadioButton_WatermarkTransperancy)
        Me.GroupBox_WatermarkUsingImage.Location = New System.Drawing.Point(10, 336)
        Me.GroupBox_WatermarkUsingImage.Name = "GroupBox_WatermarkUsingImage"
        Me.GroupBox_WatermarkUsingImage.Size = New System.Drawing.Size(282, 121)
        Me.GroupBox_WatermarkUsingImage.TabIndex = 12
        Me.GroupBox_WatermarkUsingImage.TabStop = False
        Me.GroupBox_WatermarkUsingImage.Text = "Transparency"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(59, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Transparency %"
        '
        'NumericUpDown_WatermarkTransperancyPercent
        '
        Me.NumericUpDown_WatermarkTransperancyPercent.Location = New System.Drawing.Point(10, 21)
        Me.NumericUpDown_WatermarkTransperancyPercent.Name = "NumericUpDown_WatermarkTransperancyPercent"
        Me.NumericUpDown_WatermarkTransperancyPercent.Size = New System.Drawing.Size(43, 20)
        Me.NumericUpDown_WatermarkTransperancyPercent.TabIndex = 0
        '
        'TextBox_WatermarkTransperancyColor
        '
        Me.TextBox_WatermarkTransperancyColor.Location = New System.Drawing.Point(10, 93)
        Me.TextBox_WatermarkTransperancyColor.Name = "TextBox_WatermarkTransperancyColor"
        Me.TextBox_WatermarkTransperancyColor.Size = New System.Drawing.Size(74, 20)
        Me.TextBox_WatermarkTransperancyColor.TabIndex = 3
        Me.TextBox_WatermarkTransperancyColor.Text = "#FFFFFF"
        '
        'RadioButton_UserDefinedColor
        '
        Me.RadioButton_UserDefinedColor.AutoSize = True
        Me.RadioButton_UserDefinedColor.Location = New System.Drawing.Point(10, 70)
        Me.RadioButton_UserDefinedColor.Name = "RadioButton_UserDefinedColor"
        Me.RadioButton_UserDefinedColor.Size = New System.Drawing.Size(111, 17)
        Me.RadioButton_UserDefinedColor.TabIndex = 2
        Me.RadioButton_UserDefinedColor.Text = "User defined color"
        Me.RadioButton_UserDefinedColor.UseVisualStyleBackColor = True
        '
        'RadioButton_WatermarkTransperancy
        '
        Me.RadioButton_WatermarkTransperancy.AutoSize = True
        Me.RadioButton_WatermarkTransperancy.Checked = True
        Me.RadioButton_WatermarkTransperancy.Location = New System.Drawing.Point(10, 47)
        Me.RadioButton_WatermarkTransperancy.Name = "RadioButton_WatermarkTransperancy"
        Me.RadioButton_WatermarkTransperancy.Size = New System.Drawing.Size(168, 17)
        Me.RadioButton_WatermarkTransperancy.TabIndex = 1
        Me.RadioButton_WatermarkTransperancy.TabStop = True
        Me.RadioButton_WatermarkTransperancy.Text = "First pixel is transparency color"
        Me.RadioButton_WatermarkTransperancy.UseVisualStyleBackColor = True
        '
        'GroupBox_Destination
        '
        Me.GroupBox_Destination.Controls.Add(Me.RadioButton_Skip)
        Me.GroupBox_Destination.Controls.Add(Me.Label_DestinationOverwriteRename)
        Me.GroupBox_Destination.Controls.Add(Me.RadioButton_Overwrite)
        Me.GroupBox_Destination.Controls.Add(Me.CheckBox_MaintainDirStructure)
        Me.GroupBox_Destination.Controls.Add(Me.Button_DestinationDirSelect)
        Me.GroupBox_Destination.Controls.Add(Me.TextBox_DestinationPath)
        Me.GroupBox_Destination.Location = New System.Drawing.Point(10, 108)
        Me.GroupBox_Destination.Name = "GroupBox_Destination"
        Me.GroupBox_Destination.Size = New System.Drawing.Size(283, 109)
        Me.GroupBox_Destination.TabIndex = 4
        Me.GroupBox_Destination.TabStop = False
        Me.GroupBox_Destination.Text = "Destination"
        '
        'RadioButton_Skip
        '
        Me.RadioButton_Skip.AutoSize = True
        Me.RadioButton_Skip.Location = New System.Drawing.Point(105, 82)
        Me.RadioButton_Skip.Name = "RadioButton_Skip"
        Me.RadioButton_Skip.Size = New System.Drawing.Size(46, 17)
        Me.RadioButton_Skip.TabIndex = 6
        Me.RadioButton_Skip.Text = "Skip"
        Me.RadioButton_Skip.UseVisualStyleBackColor = True
        '
        'Label_DestinationOverwriteRename
        '
        Me.Label_DestinationOverwriteRename.AutoSize = True
        Me.Label_DestinationOverwriteRename.Location = New System.Drawing.Point(26, 65)
        Me.Label_DestinationOverwriteRename.Name = "Label_DestinationOverwriteRename"
        Me.Label_DestinationOverwriteRename.Size = New System.Drawing.Size(211, 13)
        Me.Label_DestinationOverwriteRename.TabIndex = 3
        Me.Label_DestinationOverwriteRename.Text = "Overwrite, rename or skip similar filenames?"
        '
        'RadioButton_Overwrite
        '
        Me.RadioButton_Overwrite.AutoSize = True
        Me.RadioButton_Overwrite.Checked = True
        Me.RadioButton_Overwrite.Location = New System.Drawing.Point(29, 82)
        Me.RadioButton_Overwrite.Name = "RadioButton_Overwrite"
        Me.RadioButton_Overwrite.Size = New System.Drawing.Size(70, 17)
        Me.RadioButton_Overwrite.TabIndex = 4
        Me.RadioButton_Overwrite.TabStop = True
        Me.RadioButton_Overwrite.Text = "Overwrite"
        Me.RadioButton_Overwrite.UseVisualStyleBackColor = True
        '
        'CheckBox_MaintainDirStructure
        '
        Me.CheckBox_MaintainDirStructure.AutoSize = True
        Me.CheckBox_MaintainDirStructure.Checked = True
        Me.CheckBox_MaintainDirStructure.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_MaintainDirStructure.Location = New System.Drawing.Point(10, 45)
        Me.CheckBox_MaintainDirStructure.Name = "CheckBox_MaintainDirStructure"
        Me.CheckBox_MaintainDirStructure.Size = New System.Drawing.Size(153, 17)
        Me.CheckBox_MaintainDirStructure.TabIndex = 2
        Me.CheckBox_MaintainDirStructure.Text = "Maintain directory structure"
        Me.CheckBox_MaintainDirStructure.UseVisualStyleBackColor = True
        '
        'Button_DestinationDirSelect
        '
        Me.Button_DestinationDirSelect.Location = New System.Drawing.Point(208, 16)
        Me.Button_DestinationDirSelect.Name = "Button_DestinationDirSelect"
        Me.Button_DestinationDirSelect.Size = New System.Drawing.Size(70, 23)
        Me.Button_DestinationDirSelect.TabIndex = 1
        Me.Button_DestinationDirSelect.Text = "Select"
        Me.Button_DestinationDirSelect.UseVisualStyleBackColor = True
        '
        'TextBox_DestinationPath
        '
        Me.TextBox_DestinationPath.Location = New System.Drawing.Point(10, 19)
        Me.TextBox_DestinationPath.Name = "TextBox_DestinationPath"
        Me.TextBox_DestinationPath.ReadOnly = True
        Me.TextBox_DestinationPath.Size = New System.Drawing.Size(191, 20)
        Me.TextBox_DestinationPath.TabIndex = 0
        '
        'GroupBox_Source
        '
        Me.GroupBox_Source.Controls.Add(Me.Label_SourceImagesLocated)
        Me.GroupBox_Source.Controls.Add(Me.CheckBox_SourceIncludeSubDir)
        Me.GroupBox_Source.Controls.Add(Me.Button_SourceDirSelect)
        Me.GroupBox_Source.Controls.Add(Me.TextBox_SourcePath)
        Me.GroupBox_Source.Location = New System.Drawing.Point(10, 7)
        Me.GroupBox_Source.Name = "GroupBox_Source"
        Me.GroupBox_Source.Size = New System.Drawing.Size(283, 95)
        Me.GroupBox_Source.TabIndex = 3
        Me.GroupBox_Source.TabStop = False
        Me.GroupBox_Source.Text = "Source"
        '
        'Label_SourceImagesLocated
        '
        Me.Label_SourceImagesLocated.AutoSize = True
        Me.Label_SourceImagesLocated.Location = New System.Drawing.Point(7, 67)
        Me.Label_SourceImagesLocated.Name = "Label_SourceImagesLocated"
        Me.Label_SourceImagesLocated.Size = New System.Drawing.Size(91, 13)
        Me.Label_SourceImagesLocated.TabIndex = 3
        Me.Label_SourceImagesLocated.Text = "Located 0 images"
        '
        'CheckBox_SourceIncludeSubDir
        '
        Me.CheckBox_SourceIncludeSubDir.AutoSize = True
        Me.CheckBox_SourceIncludeSubDir.Checked = True
        Me.CheckBox_SourceIncludeSubDir.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_SourceIncludeSubDir.Location = New System.Drawing.Point(10, 45)
        Me.CheckBox_SourceIncludeSubDir.Name = "CheckBox_SourceIncludeSubDir"
        Me.CheckBox_SourceIncludeSubDir.Size = New System.Drawing.Size(132, 17)
        Me.CheckBox_SourceIncludeSubDir.TabIndex = 2
        Me.CheckBox_SourceIncludeSubDir.Text = "Include sub directories"
        Me.CheckBox_SourceIncludeSubDir.UseVisualStyleBackColor = True
        '
        'Button_SourceDirSelect
        '
        Me.Button_SourceDirSelect.Location = New System.Drawing.Point(207, 16)
        Me.Button_SourceDirSelect.Name = "Button_SourceDirSelect"
        Me.Button_SourceDirSelect.Size = New System.Drawing.Size(70, 23)
        Me.Button_SourceDirSelect.TabIndex = 1
        Me.Button_SourceDirSelect.Text = "Select"
        Me.Button_SourceDirSelect.UseVisualStyleBackColor = True
        '
        'TextBox_SourcePath
        '
        Me.TextBox_SourcePath.Location = New System.Drawing.Point(9, 19)
        Me.TextBox_SourcePath.Name = "TextBox_SourcePath"
        Me.TextBox_SourcePath.ReadOnly = True
        Me.TextBox_SourcePath.Size = New System.Drawing.Size(191, 20)
        Me.TextBox_SourcePath.TabIndex = 0
        '
        'Button_WatermarkPreview
        '
        Me.Button_WatermarkPreview.Location = New System.Drawing.Point(409, 177)
        Me.Button_WatermarkPreview.Name = "Button_WatermarkPreview"
        Me.Button_WatermarkPreview.Size = New System.Drawing.Size(151, 23)
        Me.Button_WatermarkPreview.TabIndex = 10
        Me.Button_WatermarkPreview.Text = "Preview first located image"
        Me.Button_WatermarkPreview.UseVisualStyleBackColor = True
        '
        'Panel_Top
        '
        Me.Panel_Top.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_Top.Controls.Add(Me.GroupBox_WatermarkImage)
        Me.Panel_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Top.Location = New System.Drawing.Point(300, 24)
        Me.Panel_Top.Name = "Panel_Top"
        Me.Panel_Top.Size = New System.Drawing.Size(584, 247)
        Me.Panel_Top.TabIndex = 1
        '
        'GroupBox_WatermarkImage
        '
        Me.GroupBox_WatermarkImage.Controls.Add(Me.Button_WatermarkPreview)
        Me.GroupBox_WatermarkImage.Controls.Add(Me.Label8)
        Me.GroupBox_WatermarkImage.Controls.Add(Me.NumericUpDown_TextSize)
        Me.GroupBox_WatermarkImage.Controls.Add(Me.TextBox_TextColor)
        Me.GroupBox_WatermarkImage.Controls.Add(Me.Label7)
        Me.GroupBox_WatermarkImage.Controls.Add(Me.ComboBox_Font)
        Me.GroupBox_WatermarkImage.Controls.Add(Me.Label6)
        Me.GroupBox_WatermarkImage.Controls.Add(Me.Label5)
        Me.GroupBox_WatermarkImage.Controls.Add(Me.TextBox_WatermarkText)
        Me.GroupBox_WatermarkImage.Controls.Add(Me.RadioButton_UseText)
        Me.GroupBox_WatermarkImage.Controls.Add(Me.RadioButton_UseImage)
        Me.GroupBox_WatermarkImage.Controls.Add(Me.PictureBox_WatermarkImage)
        Me.GroupBox_WatermarkImage.Controls.Add(Me.TextBox_WatermarkImagePath)
        Me.GroupBox_WatermarkImage.Controls.Add(Me.Label_WatermarkSelectImage)
        Me.GroupBox_WatermarkImage.Controls.Add(Me.Button_WatermarkImageSelect)
        Me.GroupBox_WatermarkImage.Location = New System.Drawing.Point(4, 7)
        Me.GroupBox_WatermarkImage.Name = "GroupBox_WatermarkImage"
        Me.GroupBox_WatermarkImage.Size = New System.Drawing.Size(566, 209)
        Me.GroupBox_WatermarkImage.TabIndex = 10
        Me.GroupBox_WatermarkImage.TabStop = False
        Me.GroupBox_WatermarkImage.Text = "Watermark using"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(359, 120)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 13)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Text size"
        '
        'NumericUpDown_TextSize
        '
        Me.NumericUpDown_TextSize.Location = New System.Drawing.Point(362, 136)
        Me.NumericUpDown_TextSize.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDown_TextSize.Name = "NumericUpDown_TextSize"
        Me.NumericUpDown_TextSize.Size = New System.Drawing.Size(56, 20)
        Me.NumericUpDown_TextSize.TabIndex = 9
        '
        'TextBox_TextColor
        '
        Me.TextBox_TextColor.Location = New System.Drawing.Point(282, 136)
        Me.TextBox_TextColor.Name = "TextBox_TextColor"
        Me.TextBox_TextColor.Size = New System.Drawing.Size(66, 20)
        Me.TextBox_TextColor.TabIndex = 8
        Me.TextBox_TextColor.Text = "#FFFFFF"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(279, 78)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(28, 13)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Font"
        '
        'ComboBox_Font
        '
        Me.ComboBox_Font.FormattingEnabled = True
        Me.ComboBox_Font.Location = New System.Drawing.Point(282, 96)
        Me.ComboBox_Font.Name = "ComboBox_Font"
        Me.ComboBox_Font.Size = New System.Drawing.Size(278, 21)
        Me.ComboBox_Font.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(279, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Text color"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(279, 39)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(163, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Enter Text used for watermarking"
        '
        'TextBox_WatermarkText
        '
        Me.TextBox_WatermarkText.Location = New System.Drawing.Point(282, 55)
        Me.TextBox_WatermarkText.Name = "TextBox_WatermarkText"
        Me.TextBox_WatermarkText.Size = New System.Drawing.Size(278, 20)
        Me.TextBox_WatermarkText.TabIndex = 6
        '
        'RadioButton_UseText
        '
        Me.RadioButton_UseText.AutoSize = True
        Me.RadioButton_UseText.Location = New System.Drawing.Point(280, 19)
        Me.RadioButton_UseText.Name = "RadioButton_UseText"
        Me.RadioButton_UseText.Size = New System.Drawing.Size(68, 17)
        Me.RadioButton_UseText.TabIndex = 4
        Me.RadioButton_UseText.TabStop = True
        Me.RadioButton_UseText.Text = "Use Text"
        Me.RadioButton_UseText.UseVisualStyleBackColor = True
        '
        'RadioButton_UseImage
        '
        Me.RadioButton_UseImage.AutoSize = True
        Me.RadioButton_UseImage.Location = New System.Drawing.Point(9, 19)
        Me.RadioButton_UseImage.Name = "RadioButton_UseImage"
        Me.RadioButton_UseImage.Size = New System.Drawing.Size(76, 17)
        Me.RadioButton_UseImage.TabIndex = 0
        Me.RadioButton_UseImage.Text = "Use Image"
        Me.RadioButton_UseImage.UseVisualStyleBackColor = True
        '
        'PictureBox_WatermarkImage
        '
        Me.PictureBox_WatermarkImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox_WatermarkImage.Location = New System.Drawing.Point(9, 81)
        Me.PictureBox_WatermarkImage.Name = "PictureBox_WatermarkImage"
        Me.PictureBox_WatermarkImage.Size = New System.Drawing.Size(191, 119)
        Me.PictureBox_WatermarkImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox_WatermarkImage.TabIndex = 13
        Me.PictureBox_WatermarkImage.TabStop = False
        '
        'TextBox_WatermarkImagePath
        '
        Me.TextBox_WatermarkImagePath.Location = New System.Drawing.Point(9, 55)
        Me.TextBox_WatermarkImagePath.Name = "TextBox_WatermarkImagePath"
        Me.TextBox_WatermarkImagePath.ReadOnly = True
        Me.TextBox_WatermarkImagePath.Size = New System.Drawing.Size(191, 20)
        Me.TextBox_WatermarkImagePath.TabIndex = 2
        '
        'Label_WatermarkSelectImage
        '
        Me.Label_WatermarkSelectImage.AutoSize = True
        Me.Label_WatermarkSelectImage.Location = New System.Drawing.Point(6, 39)
        Me.Label_WatermarkSelectImage.Name = "Label_WatermarkSelectImage"
        Me.Label_WatermarkSelectImage.Size = New System.Drawing.Size(175, 13)
        Me.Label_WatermarkSelectImage.TabIndex = 1
        Me.Label_WatermarkSelectImage.Text = "Select image used for watermarking"
        '
        'Button_WatermarkImageSelect
        '
        Me.Button_WatermarkImageSelect.Location = New System.Drawing.Point(206, 53)
        Me.Button_WatermarkImageSelect.Name = "Button_WatermarkImageSelect"
        Me.Button_WatermarkImageSelect.Size = New System.Drawing.Size(70, 23)
        Me.Button_WatermarkImageSelect.TabIndex = 3
        Me.Button_WatermarkImageSelect.Text = "Select"
        Me.Button_WatermarkImageSelect.UseVisualStyleBackColor = True
        '
        'CheckBox_ShowPreview
        '
        Me.CheckBox_ShowPreview.AutoSize = True
        Me.CheckBox_ShowPreview.Checked = True
        Me.CheckBox_ShowPreview.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_ShowPreview.Location = New System.Drawing.Point(13, 4)
        Me.CheckBox_ShowPreview.Name = "CheckBox_ShowPreview"
        Me.CheckBox_ShowPreview.Size = New System.Drawing.Size(164, 17)
        Me.CheckBox_ShowPreview.TabIndex = 0
        Me.CheckBox_ShowPreview.Text = "Preview results when running"
        Me.CheckBox_ShowPreview.UseVisualStyleBackColor = True
        '
        'Panel_Bottom
        '
        Me.Panel_Bottom.Controls.Add(Me.Panel_Image)
        Me.Panel_Bottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Bottom.Location = New System.Drawing.Point(300, 271)
        Me.Panel_Bottom.Name = "Panel_Bottom"
        Me.Panel_Bottom.Size = New System.Drawing.Size(584, 443)
        Me.Panel_Bottom.TabIndex = 2
        '
        'Panel_Image
        '
        Me.Panel_Image.Controls.Add(Me.Panel_ImageBottom)
        Me.Panel_Image.Controls.Add(Me.Panel_ImageTop)
        Me.Panel_Image.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Image.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Image.Name = "Panel_Image"
        Me.Panel_Image.Size = New System.Drawing.Size(584, 443)
        Me.Panel_Image.TabIndex = 1
        '
        'Panel_ImageBottom
        '
        Me.Panel_ImageBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_ImageBottom.Controls.Add(Me.PictureBox_Preview)
        Me.Panel_ImageBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_ImageBottom.Location = New System.Drawing.Point(0, 117)
        Me.Panel_ImageBottom.Name = "Panel_ImageBottom"
        Me.Panel_ImageBottom.Size = New System.Drawing.Size(584, 326)
        Me.Panel_ImageBottom.TabIndex = 2
        '
        'PictureBox_Preview
        '
        Me.PictureBox_Preview.BackColor = System.Drawing.Color.White
        Me.PictureBox_Preview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox_Preview.Image = My.Resources.Resources.WatermarkImageLoad
        Me.PictureBox_Preview.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox_Preview.Name = "PictureBox_Preview"
        Me.PictureBox_Preview.Size = New System.Drawing.Size(580, 322)
        Me.PictureBox_Preview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox_Preview.TabIndex = 1
        Me.PictureBox_Preview.TabStop = False
        '
        'Panel_ImageTop
        '
        Me.Panel_ImageTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_ImageTop.Controls.Add(Me.Label_SingleProgressStatus)
        Me.Panel_ImageTop.Controls.Add(Me.CheckBox_ShowPreview)
        Me.Panel_ImageTop.Controls.Add(Me.Label_MainProgressStatus)
        Me.Panel_ImageTop.Controls.Add(Me.Label4)
        Me.Panel_ImageTop.Controls.Add(Me.Label3)
        Me.Panel_ImageTop.Controls.Add(Me.ProgressBar_Single)
        Me.Panel_ImageTop.Controls.Add(Me.Button_RunCancel)
        Me.Panel_ImageTop.Controls.Add(Me.ProgressBar_Main)
        Me.Panel_ImageTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_ImageTop.Location = New System.Drawing.Point(0, 0)
        Me.Panel_ImageTop.Name = "Panel_ImageTop"
        Me.Panel_ImageTop.Size = New System.Drawing.Size(584, 117)
        Me.Panel_ImageTop.TabIndex = 1
        '
        'Label_SingleProgressStatus
        '
        Me.Label_SingleProgressStatus.Location = New System.Drawing.Point(417, 22)
        Me.Label_SingleProgressStatus.Name = "Label_SingleProgressStatus"
        Me.Label_SingleProgressStatus.Size = New System.Drawing.Size(62, 13)
        Me.Label_SingleProgressStatus.TabIndex = 10
        Me.Label_SingleProgressStatus.Text = "0%"
        Me.Label_SingleProgressStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label_MainProgressStatus
        '
        Me.Label_MainProgressStatus.Location = New System.Drawing.Point(363, 69)
        Me.Label_MainProgressStatus.Name = "Label_MainProgressStatus"
        Me.Label_MainProgressStatus.Size = New System.Drawing.Size(116, 13)
        Me.Label_MainProgressStatus.TabIndex = 9
        Me.Label_MainProgressStatus.Text = "(0/0)"
        Me.Label_MainProgressStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(1, 69)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Total progress"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(1, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(115, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Current image progress"
        '
        'ProgressBar_Single
        '
        Me.ProgressBar_Single.Location = New System.Drawing.Point(4, 38)
        Me.ProgressBar_Single.MarqueeAnimationSpeed = 0
        Me.ProgressBar_Single.Name = "ProgressBar_Single"
        Me.ProgressBar_Single.Size = New System.Drawing.Size(475, 20)
        Me.ProgressBar_Single.TabIndex = 4
        '
        'Button_RunCancel
        '
        Me.Button_RunCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_RunCancel.Location = New System.Drawing.Point(502, 84)
        Me.Button_RunCancel.Name = "Button_RunCancel"
        Me.Button_RunCancel.Size = New System.Drawing.Size(75, 23)
        Me.Button_RunCancel.TabIndex = 1
        Me.Button_RunCancel.Text = "Start"
        Me.Button_RunCancel.UseVisualStyleBackColor = True
        '
        'ProgressBar_Main
        '
        Me.ProgressBar_Main.Location = New System.Drawing.Point(4, 85)
        Me.ProgressBar_Main.Name = "ProgressBar_Main"
        Me.ProgressBar_Main.Size = New System.Drawing.Size(475, 20)
        Me.ProgressBar_Main.Step = 1
        Me.ProgressBar_Main.TabIndex = 1
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(884, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.toolStripSeparator, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.toolStripSeparator1, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Image = CType(resources.GetObject("NewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.NewToolStripMenuItem.Text = "&New"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = CType(resources.GetObject("OpenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.OpenToolStripMenuItem.Text = "&Open"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(149, 6)
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Image = CType(resources.GetObject("SaveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SaveToolStripMenuItem.Text = "&Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save &As"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(149, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.AboutToolStripMenuItem.Text = "&About..."
        '
        'WatermarkImage_MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 714)
        Me.Controls.Add(Me.Panel_Bottom)
        Me.Controls.Add(Me.Panel_Top)
        Me.Controls.Add(Me.Panel_Left)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(900, 750)
        Me.MinimumSize = New System.Drawing.Size(900, 750)
        Me.Name = "WatermarkImage_MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Watermark Image Software"
        Me.Panel_Left.ResumeLayout(False)
        Me.GroupBox_WatermarkLocation.ResumeLayout(False)
        Me.GroupBox_WatermarkLocation.PerformLayout()
        Me.GroupBox_Convert.ResumeLayout(False)
        Me.GroupBox_Convert.PerformLayout()
        Me.GroupBox_WatermarkUsingImage.ResumeLayout(False)
        Me.GroupBox_WatermarkUsingImage.PerformLayout()
        CType(Me.NumericUpDown_WatermarkTransperancyPercent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_Destination.ResumeLayout(False)
        Me.GroupBox_Destination.PerformLayout()
        Me.GroupBox_Source.ResumeLayout(False)
        Me.GroupBox_Source.PerformLayout()
        Me.Panel_Top.ResumeLayout(False)
        Me.GroupBox_WatermarkImage.ResumeLayout(False)
        Me.GroupBox_WatermarkImage.PerformLayout()
        CType(Me.NumericUpDown_TextSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_WatermarkImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Bottom.ResumeLayout(False)
        Me.Panel_Image.ResumeLayout(False)
        Me.Panel_ImageBottom.ResumeLayout(False)
        CType(Me.PictureBox_Preview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_ImageTop.ResumeLayout(False)
        Me.Panel_ImageTop.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel_Left As System.Windows.Forms.Panel
    Friend WithEvents Panel_Top As System.Windows.Forms.Panel
    Friend WithEvents Panel_Bottom As System.Windows.Forms.Panel
    Friend WithEvents Panel_Image As System.Windows.Forms.Panel
    Friend WithEvents CheckBox_ShowPreview As System.Windows.Forms.CheckBox
    Friend WithEvents Panel_ImageBottom As System.Windows.Forms.Panel
    Friend WithEvents PictureBox_Preview As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_ImageTop As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar_Single As System.Windows.Forms.ProgressBar
    Friend WithEvents Button_RunCancel As System.Windows.Forms.Button
    Friend WithEvents ProgressBar_Main As System.Windows.Forms.ProgressBar
    Friend WithEvents Label_MainProgressStatus As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label_SingleProgressStatus As System.Windows.Forms.Label
    Friend WithEvents GroupBox_Source As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_Destination As System.Windows.Forms.GroupBox
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents CheckBox_SourceIncludeSubDir As System.Windows.Forms.CheckBox
    Friend WithEvents Button_SourceDirSelect As System.Windows.Forms.Button
    Friend WithEvents TextBox_SourcePath As System.Windows.Forms.TextBox
    Friend WithEvents Label_SourceImagesLocated As System.Windows.Forms.Label
    Friend WithEvents Button_DestinationDirSelect As System.Windows.Forms.Button
    Friend WithEvents TextBox_DestinationPath As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_MaintainDirStructure As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton_Overwrite As System.Windows.Forms.RadioButton
    Friend WithEvents Label_DestinationOverwriteRename As System.Windows.Forms.Label
    Friend WithEvents GroupBox_Convert As System.Windows.Forms.GroupBox
    Friend WithEvents Label_ResizeWidth As System.Windows.Forms.Label
    Friend WithEvents CheckBox_ResizeMaintainAspect As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_ResizeImages As System.Windows.Forms.CheckBox
    Friend WithEvents MaskedTextBox_ResizeHeight As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label_ResizeHeight As System.Windows.Forms.Label
    Friend WithEvents MaskedTextBox_ResizeWidth As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox_WatermarkUsingImage As System.Windows.Forms.GroupBox
    Friend WithEvents Label_WatermarkSelectImage As System.Windows.Forms.Label
    Friend WithEvents Button_WatermarkImageSelect As System.Windows.Forms.Button
    Friend WithEvents TextBox_WatermarkImagePath As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents RadioButton_UserDefinedColor As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_WatermarkTransperancy As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox_WatermarkTransperancyColor As System.Windows.Forms.TextBox
    Friend WithEvents Button_WatermarkPreview As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_WatermarkTransperancyPercent As System.Windows.Forms.NumericUpDown
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox_WatermarkImage As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox_WatermarkImage As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox_WatermarkText As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton_UseText As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_UseImage As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Font As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox_TextColor As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_TextSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents RadioButton_Skip As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox_WatermarkLocation As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_LC As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_CC As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_UC As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_LR As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_CR As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_UR As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_LL As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_CL As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_UL As System.Windows.Forms.RadioButton
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog

End Class
