<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits Form

    <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
    Private Sub InitializeComponent()
        Me.txtFile = New TextBox()
        Me.btnFile = New Button()
        Me.cboFormat = New ComboBox()
        Me.txtFolder = New TextBox()
        Me.btnFolder = New Button()
        Me.btnConvert = New Button()
        Me.dlgFile = New OpenFileDialog()
        Me.dlgFolder = New FolderBrowserDialog()
        Me.txtFile.Location = New Point(12, 12)
        Me.txtFile.Size = New Size(260, 20)
        Me.btnFile.Location = New Point(278, 10)
        Me.btnFile.Size = New Size(94, 23)
        Me.btnFile.Text = "Save file..."
        Me.cboFormat.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboFormat.Location = New Point(12, 41)
        Me.cboFormat.Size = New Size(260, 21)
        Me.txtFolder.Location = New Point(12, 70)
        Me.txtFolder.Size = New Size(260, 20)
        Me.btnFolder.Location = New Point(278, 68)
        Me.btnFolder.Size = New Size(94, 23)
        Me.btnFolder.Text = "Output folder..."
        Me.btnConvert.Location = New Point(278, 97)
        Me.btnConvert.Size = New Size(94, 23)
        Me.btnConvert.Text = "Convert"
        Me.ClientSize = New Size(384, 132)
        Me.Controls.AddRange(New Control() {Me.txtFile, Me.btnFile, Me.cboFormat, Me.txtFolder, Me.btnFolder, Me.btnConvert})
        Me.Text = "SaveConverter"
    End Sub
    Friend WithEvents txtFile As TextBox
    Friend WithEvents btnFile As Button
    Friend WithEvents cboFormat As ComboBox
    Friend WithEvents txtFolder As TextBox
    Friend WithEvents btnFolder As Button
    Friend WithEvents btnConvert As Button
    Friend WithEvents dlgFile As OpenFileDialog
    Friend WithEvents dlgFolder As FolderBrowserDialog
End Class
