Public Class MainForm

    Private _filesFound As Long     'Files found so far by the count thread

    Private Sub BackupButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BackupButton.Click
        'The workers would throw on their own thread, and end the program, without these folders
        If Directory.Exists(FromPathTextBox.Text) = False OrElse ToPathTextBox.Text = "" Then
            MessageBox.Show("Type a folder that exists to back up, and a folder to back it up into.", Text)
            Exit Sub
        End If

        Dim Copier As CopyClass = New CopyClass(Me)
        Copier.FromPath = FromPathTextBox.Text
        Copier.ToPath = ToPathTextBox.Text
        CountStatusLabel.Text = "Count:"
        CopyStatusLabel.Text = "Copy:"

        'Each method names its own thread, by which CallClient reports back here
        Dim CountThread As Thread = New Thread(AddressOf Copier.GetCountData)
        Dim CopyThread As Thread = New Thread(AddressOf Copier.CopyFiles)
        CountThread.IsBackground = True
        CopyThread.IsBackground = True
        CountThread.Start()
        CopyThread.Start()
    End Sub

    'Called by CopyClass, through Invoke, for the count thread
    Public Overloads Sub Update(ByVal ThreadName As String, ByVal Files As Long, ByVal TotalFiles As Long, _
                                ByVal Directories As Long, ByVal Message As String)
        _filesFound = Files
        FoldersLabel.Text = "Folders found: " & Directories
        FilesLabel.Text = "Files found: " & Files
        If Message = "END" Then
            CountStatusLabel.Text = "Count: END"
        End If
    End Sub

    'Called by CopyClass, through Invoke, for the copy thread
    Public Overloads Sub Update(ByVal ThreadName As String, ByVal CopiedFiles As Long, ByVal Message As String)
        CopiedLabel.Text = "Files copied: " & CopiedFiles & " of " & _filesFound
        If Message = "END" Then
            CopyStatusLabel.Text = "Copy: END"
        Else
            MessageLabel.Text = Message
        End If
    End Sub

End Class
