''' <summary>
''' About dialog that, on load, shows the assembly title, or the assembly name without its extension
''' when the title is empty, along with the assembly version; the OK handler closes the form.
''' </summary>
Public NotInheritable Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strAppName As String

        ' ASSENBLY TITLE (attibuto AsseblyTitle)
        If My.Application.Info.Title <> "" Then
            strAppName = My.Application.Info.Title
        Else
            strAppName = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        lblAppName.Text = strAppName

        ' ASSEMBLY VERSION
        lblVersion.Text = My.Application.Info.Version.ToString

    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

End Class
