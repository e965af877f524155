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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.btn_Replace = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lbl_FoundDestinations = New System.Windows.Forms.Label
        Me.txt_FoundFiles = New System.Windows.Forms.TextBox
        Me.chk_DifferentFilesOnly = New System.Windows.Forms.CheckBox
        Me.Btn_FindFiles = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Btn_PathLengthChecker = New System.Windows.Forms.Button
        Me.Cmb_DestinationFolderPath = New PridaNex.RecentFilesComboBox
        Me.Cmb_SourceFilePath = New PridaNex.RecentFilesComboBox
        Me.SuspendLayout()
        '
        'btn_Replace
        '
        Me.btn_Replace.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Replace.Enabled = False
        Me.btn_Replace.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btn_Replace.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.btn_Replace.Location = New System.Drawing.Point(147, 258)
        Me.btn_Replace.Name = "btn_Replace"
        Me.btn_Replace.Size = New System.Drawing.Size(395, 40)
        Me.btn_Replace.TabIndex = 0
        Me.btn_Replace.Text = "Replace all the listed files with the new version"
        Me.btn_Replace.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DimGray
        Me.Label2.Location = New System.Drawing.Point(19, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(193, 18)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Drag the source file here"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DimGray
        Me.Label3.Location = New System.Drawing.Point(17, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(300, 18)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Drag the destination parent folder here"
        '
        'lbl_FoundDestinations
        '
        Me.lbl_FoundDestinations.AutoSize = True
        Me.lbl_FoundDestinations.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_FoundDestinations.ForeColor = System.Drawing.Color.DimGray
        Me.lbl_FoundDestinations.Location = New System.Drawing.Point(17, 130)
        Me.lbl_FoundDestinations.Name = "lbl_FoundDestinations"
        Me.lbl_FoundDestinations.Size = New System.Drawing.Size(149, 18)
        Me.lbl_FoundDestinations.TabIndex = 6
        Me.lbl_FoundDestinations.Text = "Found destinations"
        '
        'txt_FoundFiles
        '
        Me.txt_FoundFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_FoundFiles.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txt_FoundFiles.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.txt_FoundFiles.ForeColor = System.Drawing.Color.Black
        Me.txt_FoundFiles.Location = New System.Drawing.Point(15, 152)
        Me.txt_FoundFiles.Multiline = True
        Me.txt_FoundFiles.Name = "txt_FoundFiles"
        Me.txt_FoundFiles.ReadOnly = True
        Me.txt_FoundFiles.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_FoundFiles.Size = New System.Drawing.Size(527, 96)
        Me.txt_FoundFiles.TabIndex = 7
        Me.txt_FoundFiles.WordWrap = False
        '
        'chk_DifferentFilesOnly
        '
        Me.chk_DifferentFilesOnly.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_DifferentFilesOnly.AutoSize = True
        Me.chk_DifferentFilesOnly.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_DifferentFilesOnly.ForeColor = System.Drawing.Color.DimGray
        Me.chk_DifferentFilesOnly.Location = New System.Drawing.Point(372, 129)
        Me.chk_DifferentFilesOnly.Name = "chk_DifferentFilesOnly"
        Me.chk_DifferentFilesOnly.Size = New System.Drawing.Size(168, 22)
        Me.chk_DifferentFilesOnly.TabIndex = 8
        Me.chk_DifferentFilesOnly.Text = "Different files only"
        Me.chk_DifferentFilesOnly.UseVisualStyleBackColor = True
        '
        'Btn_FindFiles
        '
        Me.Btn_FindFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_FindFiles.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Btn_FindFiles.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Btn_FindFiles.Location = New System.Drawing.Point(15, 258)
        Me.Btn_FindFiles.Name = "Btn_FindFiles"
        Me.Btn_FindFiles.Size = New System.Drawing.Size(126, 40)
        Me.Btn_FindFiles.TabIndex = 11
        Me.Btn_FindFiles.Text = "Find files"
        Me.Btn_FindFiles.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(24, 160)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(490, 16)
        Me.ProgressBar1.TabIndex = 12
        Me.ProgressBar1.Visible = False
        '
        'Btn_PathLengthChecker
        '
        Me.Btn_PathLengthChecker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_PathLengthChecker.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Btn_PathLengthChecker.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Btn_PathLengthChecker.Location = New System.Drawing.Point(378, 7)
        Me.Btn_PathLengthChecker.Name = "Btn_PathLengthChecker"
        Me.Btn_PathLengthChecker.Size = New System.Drawing.Size(166, 27)
        Me.Btn_PathLengthChecker.TabIndex = 13
        Me.Btn_PathLengthChecker.Text = "Path length checker"
        Me.Btn_PathLengthChecker.UseVisualStyleBackColor = True
        '
        'Cmb_DestinationFolderPath
        '
        Me.Cmb_DestinationFolderPath.AllowDrop = True
        Me.Cmb_DestinationFolderPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cmb_DestinationFolderPath.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Cmb_DestinationFolderPath.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_DestinationFolderPath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cmb_DestinationFolderPath.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmb_DestinationFolderPath.ForeColor = System.Drawing.Color.Black
        Me.Cmb_DestinationFolderPath.FormattingEnabled = True
        Me.Cmb_DestinationFolderPath.Location = New System.Drawing.Point(15, 94)
        Me.Cmb_DestinationFolderPath.Name = "Cmb_DestinationFolderPath"
        Me.Cmb_DestinationFolderPath.Size = New System.Drawing.Size(530, 24)
        Me.Cmb_DestinationFolderPath.TabIndex = 10
        '
        'Cmb_SourceFilePath
        '
        Me.Cmb_SourceFilePath.AllowDrop = True
        Me.Cmb_SourceFilePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cmb_SourceFilePath.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Cmb_SourceFilePath.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_SourceFilePath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cmb_SourceFilePath.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmb_SourceFilePath.ForeColor = System.Drawing.Color.Black
        Me.Cmb_SourceFilePath.FormattingEnabled = True
        Me.Cmb_SourceFilePath.Location = New System.Drawing.Point(15, 40)
        Me.Cmb_SourceFilePath.Name = "Cmb_SourceFilePath"
        Me.Cmb_SourceFilePath.Size = New System.Drawing.Size(530, 24)
        Me.Cmb_SourceFilePath.TabIndex = 9
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Cornsilk
        Me.ClientSize = New System.Drawing.Size(557, 306)
        Me.Controls.Add(Me.Btn_PathLengthChecker)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Btn_FindFiles)
        Me.Controls.Add(Me.Cmb_DestinationFolderPath)
        Me.Controls.Add(Me.Cmb_SourceFilePath)
        Me.Controls.Add(Me.chk_DifferentFilesOnly)
        Me.Controls.Add(Me.txt_FoundFiles)
        Me.Controls.Add(Me.lbl_FoundDestinations)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btn_Replace)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(573, 343)
        Me.Name = "Form1"
        Me.Text = "PridaNex"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_Replace As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbl_FoundDestinations As System.Windows.Forms.Label
    Friend WithEvents txt_FoundFiles As System.Windows.Forms.TextBox
    Friend WithEvents chk_DifferentFilesOnly As System.Windows.Forms.CheckBox
    Friend WithEvents Cmb_SourceFilePath As PridaNex.RecentFilesComboBox
    Friend WithEvents Cmb_DestinationFolderPath As PridaNex.RecentFilesComboBox
    Friend WithEvents Btn_FindFiles As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Btn_PathLengthChecker As System.Windows.Forms.Button

End Class
