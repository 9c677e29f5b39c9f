''' <summary>
''' Fills the caption, title label and version label from PRG_Title and PRG_Version when the form
''' loads; its button closes the form.
''' </summary>
Public Class Form_About

    ' Load form
    Private Sub Form_About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.Text = "About " & PRG_Title
        Label_Title.Text = PRG_Title
        Label_Version.Text = "Version " & PRG_Version.ToString

    End Sub

    ' Close button
    Private Sub Button_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Close.Click

        Me.Close()

    End Sub

End Class
