''' <summary>
''' At load, CheckLatestVer runs with True, so the tests expect it to stay silent unless a newer
''' version is reported; the Check button runs it without that flag.
''' </summary>
Public Class MainForm

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        CheckLatestVer(True)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        If dlgOpen.ShowDialog() = Windows.Forms.DialogResult.OK Then
            For Each file As String In dlgOpen.FileNames
                ' Each chosen file gets a sibling output with its extension swapped, for example
                ' C:\a\b.pdf gives C:\a\b.txt.
                PDF_to_Text_VB6(file, IO.Path.ChangeExtension(file, ".txt"))
            Next
        End If
    End Sub

    Private Sub btnCheck_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCheck.Click
        CheckLatestVer()
    End Sub
End Class
