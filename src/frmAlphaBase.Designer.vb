<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlphaBase
    Inherits Alpha2.frmMaster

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
        Me.buXmlBefehlSenden = New System.Windows.Forms.Button()
        Me.teXmlInput = New System.Windows.Forms.TextBox()
        Me.paXMLArt = New System.Windows.Forms.Panel()
        Me.rbCyclic = New System.Windows.Forms.RadioButton()
        Me.rbDynamic = New System.Windows.Forms.RadioButton()
        Me.rbStatic = New System.Windows.Forms.RadioButton()
        Me.buDownload = New System.Windows.Forms.Button()
        Me.LaUrl = New System.Windows.Forms.Label()
        Me.coUrl = New System.Windows.Forms.ComboBox()
        Me.teUpload = New System.Windows.Forms.TextBox()
        Me.teDownload = New System.Windows.Forms.TextBox()
        Me.buStartTimer = New System.Windows.Forms.Button()
        Me.buStopTimer = New System.Windows.Forms.Button()
        Me.StatusBarUpDown = New System.Windows.Forms.StatusBar()
        Me.SBDownloads = New System.Windows.Forms.StatusBarPanel()
        Me.SBUploads = New System.Windows.Forms.StatusBarPanel()
        Me.SBTimer = New System.Windows.Forms.StatusBarPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.coBefehlUpload = New System.Windows.Forms.ComboBox()
        Me.paXMLArt.SuspendLayout()
        CType(Me.SBDownloads, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SBUploads, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SBTimer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'buXmlBefehlSenden
        '
        Me.buXmlBefehlSenden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.buXmlBefehlSenden.Location = New System.Drawing.Point(225, 293)
        Me.buXmlBefehlSenden.Name = "buXmlBefehlSenden"
        Me.buXmlBefehlSenden.Size = New System.Drawing.Size(328, 30)
        Me.buXmlBefehlSenden.TabIndex = 10
        Me.buXmlBefehlSenden.Text = "upload &XML command"
        Me.ToolTip1.SetToolTip(Me.buXmlBefehlSenden, "sends the XML command to the Alpha 2 (right button puts the response in the clipb" & _
        "oard)")
        Me.buXmlBefehlSenden.UseVisualStyleBackColor = True
        '
        'teXmlInput
        '
        Me.teXmlInput.AcceptsReturn = True
        Me.teXmlInput.AcceptsTab = True
        Me.teXmlInput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.teXmlInput.Location = New System.Drawing.Point(226, 112)
        Me.teXmlInput.Multiline = True
        Me.teXmlInput.Name = "teXmlInput"
        Me.teXmlInput.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.teXmlInput.Size = New System.Drawing.Size(328, 173)
        Me.teXmlInput.TabIndex = 9
        Me.teXmlInput.Text = "<?xml version=""1.0"" encoding=""UTF-8""?>"
        Me.ToolTip1.SetToolTip(Me.teXmlInput, "XML command to be uploaded")
        '
        'paXMLArt
        '
        Me.paXMLArt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.paXMLArt.Controls.Add(Me.rbCyclic)
        Me.paXMLArt.Controls.Add(Me.rbDynamic)
        Me.paXMLArt.Controls.Add(Me.rbStatic)
        Me.paXMLArt.Controls.Add(Me.buDownload)
        Me.paXMLArt.Location = New System.Drawing.Point(28, 90)
        Me.paXMLArt.Name = "paXMLArt"
        Me.paXMLArt.Size = New System.Drawing.Size(133, 124)
        Me.paXMLArt.TabIndex = 7
        '
        'rbCyclic
        '
        Me.rbCyclic.AutoSize = True
        Me.rbCyclic.Location = New System.Drawing.Point(15, 61)
        Me.rbCyclic.Name = "rbCyclic"
        Me.rbCyclic.Size = New System.Drawing.Size(71, 17)
        Me.rbCyclic.TabIndex = 2
        Me.rbCyclic.Text = "Cyclic.xml"
        Me.rbCyclic.UseVisualStyleBackColor = True
        '
        'rbDynamic
        '
        Me.rbDynamic.AutoSize = True
        Me.rbDynamic.Location = New System.Drawing.Point(15, 38)
        Me.rbDynamic.Name = "rbDynamic"
        Me.rbDynamic.Size = New System.Drawing.Size(84, 17)
        Me.rbDynamic.TabIndex = 1
        Me.rbDynamic.Text = "Dynamic.xml"
        Me.rbDynamic.UseVisualStyleBackColor = True
        '
        'rbStatic
        '
        Me.rbStatic.AutoSize = True
        Me.rbStatic.Checked = True
        Me.rbStatic.Location = New System.Drawing.Point(15, 15)
        Me.rbStatic.Name = "rbStatic"
        Me.rbStatic.Size = New System.Drawing.Size(70, 17)
        Me.rbStatic.TabIndex = 0
        Me.rbStatic.TabStop = True
        Me.rbStatic.Text = "Static.xml"
        Me.rbStatic.UseVisualStyleBackColor = True
        '
        'buDownload
        '
        Me.buDownload.Location = New System.Drawing.Point(11, 84)
        Me.buDownload.Name = "buDownload"
        Me.buDownload.Size = New System.Drawing.Size(113, 31)
        Me.buDownload.TabIndex = 6
        Me.buDownload.Text = "&download"
        Me.ToolTip1.SetToolTip(Me.buDownload, "downloads the choosen file from the Alpha 2")
        Me.buDownload.UseVisualStyleBackColor = True
        '
        'LaUrl
        '
        Me.LaUrl.AutoSize = True
        Me.LaUrl.Location = New System.Drawing.Point(25, 23)
        Me.LaUrl.Name = "LaUrl"
        Me.LaUrl.Size = New System.Drawing.Size(80, 13)
        Me.LaUrl.TabIndex = 5
        Me.LaUrl.Text = "Url der Alpha 2:"
        Me.ToolTip1.SetToolTip(Me.LaUrl, "Werte der Auswahlbox sind in der Alpha2.exe.config zu modifizieren")
        '
        'coUrl
        '
        Me.coUrl.FormattingEnabled = True
        Me.coUrl.Items.AddRange(New Object() {"http://192.168.66.119", "http://192.168.6.161"})
        Me.coUrl.Location = New System.Drawing.Point(113, 20)
        Me.coUrl.Name = "coUrl"
        Me.coUrl.Size = New System.Drawing.Size(440, 21)
        Me.coUrl.TabIndex = 4
        Me.coUrl.Text = "http://192.168.6.161"
        Me.ToolTip1.SetToolTip(Me.coUrl, "URL der Alpha 2 z.B. http://192.168.178.20 oder http://controller01.example")
        '
        'teUpload
        '
        Me.teUpload.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.teUpload.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teUpload.Location = New System.Drawing.Point(226, 57)
        Me.teUpload.Name = "teUpload"
        Me.teUpload.ReadOnly = True
        Me.teUpload.Size = New System.Drawing.Size(327, 22)
        Me.teUpload.TabIndex = 12
        Me.teUpload.TabStop = False
        Me.teUpload.Text = "Upload (Command)"
        Me.teUpload.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'teDownload
        '
        Me.teDownload.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.teDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teDownload.Location = New System.Drawing.Point(28, 57)
        Me.teDownload.Name = "teDownload"
        Me.teDownload.ReadOnly = True
        Me.teDownload.Size = New System.Drawing.Size(133, 22)
        Me.teDownload.TabIndex = 13
        Me.teDownload.TabStop = False
        Me.teDownload.Text = "Download"
        Me.teDownload.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'buStartTimer
        '
        Me.buStartTimer.Location = New System.Drawing.Point(9, 30)
        Me.buStartTimer.Name = "buStartTimer"
        Me.buStartTimer.Size = New System.Drawing.Size(113, 23)
        Me.buStartTimer.TabIndex = 14
        Me.buStartTimer.Text = "Start Timer"
        Me.ToolTip1.SetToolTip(Me.buStartTimer, "starts the periodical timer. Right mousebutton to modifiy the intervall. Attention" & _
        " only restricted functionality")
        Me.buStartTimer.UseVisualStyleBackColor = True
        '
        'buStopTimer
        '
        Me.buStopTimer.Enabled = False
        Me.buStopTimer.Location = New System.Drawing.Point(9, 59)
        Me.buStopTimer.Name = "buStopTimer"
        Me.buStopTimer.Size = New System.Drawing.Size(113, 23)
        Me.buStopTimer.TabIndex = 15
        Me.buStopTimer.Text = "Stop Timer"
        Me.ToolTip1.SetToolTip(Me.buStopTimer, "stops the downloadtimer")
        Me.buStopTimer.UseVisualStyleBackColor = True
        '
        'StatusBarUpDown
        '
        Me.StatusBarUpDown.Location = New System.Drawing.Point(0, 344)
        Me.StatusBarUpDown.Name = "StatusBarUpDown"
        Me.StatusBarUpDown.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.SBDownloads, Me.SBUploads, Me.SBTimer})
        Me.StatusBarUpDown.ShowPanels = True
        Me.StatusBarUpDown.Size = New System.Drawing.Size(580, 24)
        Me.StatusBarUpDown.TabIndex = 18
        '
        'SBDownloads
        '
        Me.SBDownloads.Name = "SBDownloads"
        Me.SBDownloads.Text = "Anzahl Downloads: 0"
        Me.SBDownloads.Width = 200
        '
        'SBUploads
        '
        Me.SBUploads.Name = "SBUploads"
        Me.SBUploads.Text = "Anzahl Uploads: 0"
        Me.SBUploads.Width = 200
        '
        'SBTimer
        '
        Me.SBTimer.Name = "SBTimer"
        Me.SBTimer.Width = 400
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.buStartTimer)
        Me.Panel1.Controls.Add(Me.buStopTimer)
        Me.Panel1.Location = New System.Drawing.Point(28, 233)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(133, 90)
        Me.Panel1.TabIndex = 19
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Polling"
        '
        'coBefehlUpload
        '
        Me.coBefehlUpload.FormattingEnabled = True
        Me.coBefehlUpload.Items.AddRange(New Object() {"Targettemperature", "Mode", "Actualtemperature"})
        Me.coBefehlUpload.Location = New System.Drawing.Point(225, 85)
        Me.coBefehlUpload.Name = "coBefehlUpload"
        Me.coBefehlUpload.Size = New System.Drawing.Size(328, 21)
        Me.coBefehlUpload.TabIndex = 20
        Me.coBefehlUpload.Text = "please select a XML command to build"
        Me.ToolTip1.SetToolTip(Me.coBefehlUpload, "select uploadcommand")
        '
        'frmAlphaBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(580, 368)
        Me.Controls.Add(Me.coBefehlUpload)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusBarUpDown)
        Me.Controls.Add(Me.teDownload)
        Me.Controls.Add(Me.teUpload)
        Me.Controls.Add(Me.buXmlBefehlSenden)
        Me.Controls.Add(Me.teXmlInput)
        Me.Controls.Add(Me.paXMLArt)
        Me.Controls.Add(Me.LaUrl)
        Me.Controls.Add(Me.coUrl)
        Me.Name = "frmAlphaBase"
        Me.Text = "Alpha2: Controlpanel"
        Me.paXMLArt.ResumeLayout(False)
        Me.paXMLArt.PerformLayout()
        CType(Me.SBDownloads, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SBUploads, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SBTimer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents paXMLArt As System.Windows.Forms.Panel
    Friend WithEvents rbCyclic As System.Windows.Forms.RadioButton
    Friend WithEvents rbDynamic As System.Windows.Forms.RadioButton
    Friend WithEvents rbStatic As System.Windows.Forms.RadioButton
    Friend WithEvents buDownload As System.Windows.Forms.Button
    Friend WithEvents LaUrl As System.Windows.Forms.Label
    Friend WithEvents coUrl As System.Windows.Forms.ComboBox
    Friend WithEvents teXmlInput As System.Windows.Forms.TextBox
    Friend WithEvents buXmlBefehlSenden As System.Windows.Forms.Button
    Friend WithEvents teUpload As System.Windows.Forms.TextBox
    Friend WithEvents teDownload As System.Windows.Forms.TextBox
    Friend WithEvents buStartTimer As System.Windows.Forms.Button
    Friend WithEvents buStopTimer As System.Windows.Forms.Button
    Friend WithEvents StatusBarUpDown As System.Windows.Forms.StatusBar
    Friend WithEvents SBDownloads As System.Windows.Forms.StatusBarPanel
    Friend WithEvents SBUploads As System.Windows.Forms.StatusBarPanel
    Friend WithEvents SBTimer As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents coBefehlUpload As System.Windows.Forms.ComboBox

End Class
