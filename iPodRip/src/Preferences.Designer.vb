<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Preferences
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optDesktop As System.Windows.Forms.RadioButton
    Friend WithEvents optMusic As System.Windows.Forms.RadioButton
    Friend WithEvents optOther As System.Windows.Forms.RadioButton
    Friend WithEvents txtPutPath As System.Windows.Forms.TextBox
    Friend WithEvents cmdChange As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbExists As System.Windows.Forms.ComboBox
    Friend WithEvents optPlaySong As System.Windows.Forms.RadioButton
    Friend WithEvents optImportAll As System.Windows.Forms.RadioButton
    Friend WithEvents optImport As System.Windows.Forms.RadioButton
    Friend WithEvents chkNames As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Preferences))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdChange = New System.Windows.Forms.Button
        Me.txtPutPath = New System.Windows.Forms.TextBox
        Me.optOther = New System.Windows.Forms.RadioButton
        Me.optMusic = New System.Windows.Forms.RadioButton
        Me.optDesktop = New System.Windows.Forms.RadioButton
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optPlaySong = New System.Windows.Forms.RadioButton
        Me.optImportAll = New System.Windows.Forms.RadioButton
        Me.optImport = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkNames = New System.Windows.Forms.CheckBox
        Me.cmbExists = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdChange)
        Me.GroupBox1.Controls.Add(Me.txtPutPath)
        Me.GroupBox1.Controls.Add(Me.optOther)
        Me.GroupBox1.Controls.Add(Me.optMusic)
        Me.GroupBox1.Controls.Add(Me.optDesktop)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(13, 21)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(347, 166)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Import To:"
        '
        'cmdChange
        '
        Me.cmdChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChange.Location = New System.Drawing.Point(260, 118)
        Me.cmdChange.Name = "cmdChange"
        Me.cmdChange.Size = New System.Drawing.Size(73, 28)
        Me.cmdChange.TabIndex = 4
        Me.cmdChange.Text = "Change"
        '
        'txtPutPath
        '
        Me.txtPutPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPutPath.Location = New System.Drawing.Point(13, 118)
        Me.txtPutPath.Name = "txtPutPath"
        Me.txtPutPath.Size = New System.Drawing.Size(240, 23)
        Me.txtPutPath.TabIndex = 3
        Me.txtPutPath.Text = ""
        '
        'optOther
        '
        Me.optOther.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOther.Location = New System.Drawing.Point(20, 83)
        Me.optOther.Name = "optOther"
        Me.optOther.Size = New System.Drawing.Size(93, 21)
        Me.optOther.TabIndex = 2
        Me.optOther.Text = "Other"
        '
        'optMusic
        '
        Me.optMusic.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMusic.Location = New System.Drawing.Point(20, 55)
        Me.optMusic.Name = "optMusic"
        Me.optMusic.Size = New System.Drawing.Size(93, 21)
        Me.optMusic.TabIndex = 1
        Me.optMusic.Text = "My Music"
        '
        'optDesktop
        '
        Me.optDesktop.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDesktop.Location = New System.Drawing.Point(20, 28)
        Me.optDesktop.Name = "optDesktop"
        Me.optDesktop.Size = New System.Drawing.Size(87, 21)
        Me.optDesktop.TabIndex = 0
        Me.optDesktop.Text = "Desktop"
        '
        'cmdOk
        '
        Me.cmdOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOk.Location = New System.Drawing.Point(67, 458)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(93, 34)
        Me.cmdOk.TabIndex = 1
        Me.cmdOk.Text = "Ok"
        '
        'cmdCancel
        '
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(213, 458)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(94, 34)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optPlaySong)
        Me.GroupBox2.Controls.Add(Me.optImportAll)
        Me.GroupBox2.Controls.Add(Me.optImport)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(13, 194)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(347, 118)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "On Double Click:"
        '
        'optPlaySong
        '
        Me.optPlaySong.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPlaySong.Location = New System.Drawing.Point(20, 83)
        Me.optPlaySong.Name = "optPlaySong"
        Me.optPlaySong.Size = New System.Drawing.Size(93, 21)
        Me.optPlaySong.TabIndex = 2
        Me.optPlaySong.Text = "Play Song"
        '
        'optImportAll
        '
        Me.optImportAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optImportAll.Location = New System.Drawing.Point(20, 55)
        Me.optImportAll.Name = "optImportAll"
        Me.optImportAll.Size = New System.Drawing.Size(93, 21)
        Me.optImportAll.TabIndex = 1
        Me.optImportAll.Text = "Import All"
        '
        'optImport
        '
        Me.optImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optImport.Location = New System.Drawing.Point(20, 28)
        Me.optImport.Name = "optImport"
        Me.optImport.Size = New System.Drawing.Size(87, 21)
        Me.optImport.TabIndex = 0
        Me.optImport.Text = "Import"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkNames)
        Me.GroupBox3.Controls.Add(Me.cmbExists)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(13, 326)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(347, 118)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Importing:"
        '
        'chkNames
        '
        Me.chkNames.Location = New System.Drawing.Point(13, 69)
        Me.chkNames.Name = "chkNames"
        Me.chkNames.Size = New System.Drawing.Size(307, 28)
        Me.chkNames.TabIndex = 3
        Me.chkNames.Text = " Import iPod Track Names (See Help)"
        '
        'cmbExists
        '
        Me.cmbExists.Items.AddRange(New Object() {"Overwrite", "Skip File"})
        Me.cmbExists.Location = New System.Drawing.Point(193, 35)
        Me.cmbExists.Name = "cmbExists"
        Me.cmbExists.Size = New System.Drawing.Size(134, 25)
        Me.cmbExists.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(186, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "When file exists in location:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Preferences
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(373, 513)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Preferences"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preferences"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
