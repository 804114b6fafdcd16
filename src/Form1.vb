''' <summary>
''' Collects a save file, a target format and an output folder from the user and passes all three to
''' Converter.Convert. The formats offered are the keys of the shared tabExt map.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Maps each format name to its output file extension; the keys fill the format list at load.
    ''' </summary>
    Public Shared tabExt As New Dictionary(Of String, String) From {
        {"EZ5", ".sav"}, {"R4", ".sav"}, {"DSLINKER", ".sav"}, {"G6", ".0"}}

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cboFormat.Items.AddRange(tabExt.Keys.ToArray())
    End Sub

    Private Sub btnFile_Click(sender As Object, e As EventArgs) Handles btnFile.Click
        If dlgFile.ShowDialog() = DialogResult.OK Then txtFile.Text = dlgFile.FileName
    End Sub

    Private Sub btnFolder_Click(sender As Object, e As EventArgs) Handles btnFolder.Click
        If dlgFolder.ShowDialog() = DialogResult.OK Then txtFolder.Text = dlgFolder.SelectedPath
    End Sub

    Private Sub btnConvert_Click(sender As Object, e As EventArgs) Handles btnConvert.Click
        ' Fields are checked in the order file, format, folder; the first empty one stops the
        ' conversion.
        If txtFile.Text = "" Then
            MsgBox("Choose a save file.")
        ElseIf cboFormat.Text = "" Then
            MsgBox("Choose a format.")
        ElseIf txtFolder.Text = "" Then
            MsgBox("Choose an output folder.")
        Else
            Converter.Convert(txtFile.Text, cboFormat.Text, txtFolder.Text)
            MsgBox("Save converted.")
        End If
    End Sub
End Class
