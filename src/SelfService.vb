''' <summary>
''' Downloads a short version string from an update server and compares it with the hard-coded
''' current version. On a mismatch it offers to open the update and download pages, then exits the
''' application; otherwise it reports the outcome unless called silently. It also declares an
''' external DLL routine taking input and output file paths.
''' </summary>
Module SelfService
    Public Declare Sub PDF_to_Text_VB6 Lib "ptt.dll" (ByVal inFile As String, ByVal outFile As String)

    Public Sub CheckLatestVer(Optional ByVal silent As Boolean = False)
        Dim strREAD As String = String.Empty
        Dim client As New System.Net.WebClient()
        Dim strMsg As String
        strMsg = "Cannot connect to the update server to check the new version, please check the Internet connection and try again." & vbCrLf & vbCrLf & "Please note that if you get the Internet connection through a proxy server, you must set the proxy in Microsoft Internet Explorer."

        Try
            strREAD = client.DownloadString("http://vendor.example/v/xxptt.txt")
            ' Only a reply of 3 to 9 characters is treated as a version; anything longer or
            ' shorter, such as an HTML error page, gets the same message as a failed connection.
            If strREAD.Length > 2 And strREAD.Length < 10 Then
                ' Any string that differs from the current version counts as new, so an older
                ' value on the server also triggers the prompt.
                If strREAD <> "3.2" Then
                    If MsgBox("New version found, please click <OK> to exit SytaVex PDF to Text, view the update and download the latest version, to abandon upgrading, please click <Cancel>.", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.MsgBoxSetForeground) = MsgBoxResult.Ok Then
                        Shell("explorer ""http://vendor.example/p/pdf-to-text/#update""", AppWinStyle.NormalFocus)
                        Shell("explorer ""http://vendor.example/f/pdf-to-text.zip""", AppWinStyle.MinimizedFocus)
                        System.Windows.Forms.Application.Exit()
                    End If
                Else
                    If Not silent Then MsgBox("No available new version for upgrading.", MsgBoxStyle.Information)
                End If
            Else
                If Not silent Then MsgBox(strMsg, MsgBoxStyle.Exclamation)
            End If
        Catch ex As System.Exception
            ' Download failures and any other exceptions are swallowed, so silent callers get no
            ' feedback at all.
            If Not silent Then MsgBox(strMsg, MsgBoxStyle.Exclamation)
        End Try
    End Sub
End Module
