<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmXMLAntwort
    Inherits Alpha2.frmMaster

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.buBrowser = New System.Windows.Forms.Button()
        Me.teZeitStempel = New System.Windows.Forms.TextBox()
        Me.teOutput = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'buBrowser
        '
        Me.buBrowser.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.buBrowser.Location = New System.Drawing.Point(363, 10)
        Me.buBrowser.Name = "buBrowser"
        Me.buBrowser.Size = New System.Drawing.Size(70, 20)
        Me.buBrowser.TabIndex = 1
        Me.buBrowser.Text = "-> Browser"
        Me.ToolTip1.SetToolTip(Me.buBrowser, "öffnet die Datei im hinterlegten XML Editor")
        Me.buBrowser.UseVisualStyleBackColor = True
        '
        'teZeitStempel
        '
        Me.teZeitStempel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.teZeitStempel.Location = New System.Drawing.Point(12, 10)
        Me.teZeitStempel.Name = "teZeitStempel"
        Me.teZeitStempel.Size = New System.Drawing.Size(373, 20)
        Me.teZeitStempel.TabIndex = 0
        '
        'teOutput
        '
        Me.teOutput.AcceptsReturn = True
        Me.teOutput.AcceptsTab = True
        Me.teOutput.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.teOutput.Location = New System.Drawing.Point(12, 37)
        Me.teOutput.Multiline = True
        Me.teOutput.Name = "teOutput"
        Me.teOutput.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teOutput.Size = New System.Drawing.Size(420, 426)
        Me.teOutput.TabIndex = 0
        '
        'frmXMLAntwort
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(444, 475)
        Me.Controls.Add(Me.buBrowser)
        Me.Controls.Add(Me.teZeitStempel)
        Me.Controls.Add(Me.teOutput)
        Me.Name = "frmXMLAntwort"
        Me.Text = "XML Antwort"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents teOutput As System.Windows.Forms.TextBox
    Friend WithEvents teZeitStempel As System.Windows.Forms.TextBox
    Friend WithEvents buBrowser As System.Windows.Forms.Button
End Class
