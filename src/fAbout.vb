Imports Microsoft.VisualBasic.ApplicationServices

''' <summary>
''' About box: the program's title, version and description, taken from its assembly attributes.
''' </summary>
Public Class fAbout

    Private Sub fAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' My.Application.Info describes the entry assembly, which is not this program when it runs
        ' under a test runner; the program's own assembly is read instead.
        Dim info As New AssemblyInfo(GetType(fAbout).Assembly)

        lbTitle.Text = info.Title
        lbVersion.Text = "Версия " & info.Version.ToString()
        lbDescription.Text = info.Description
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub
End Class
