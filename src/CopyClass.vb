Imports System
Imports System.Threading
Imports System.IO
Imports System.Math
Imports System.Windows.Forms


Public Class CopyClass

    Private _clientApp As Form 'Pointer to the Form (initiates this process, 
    'to which this class should send results
    Private _callClientCopy As CallClientCopy    'Used to prepare a Delegate object
    Private _callClientCount As CallClientCount

    Private _firstTime As Boolean   'Flag used to perform certain code once only

    Private _fromPath As String
    Private _toPath As String

    Private _directories As Long                    'Number of directories found
    Private _files As Long                          'Number of file found
    Private _copiedFiles As Long                    'Number of files copied and reported back to the form
    Private _totalFiles As Long                     'Number of files to be copied
    Private _fileName As String

    ''' <summary>
    ''' This is a relative path, so the log goes to the current working directory.
    ''' </summary>
    Private Const LOG_FILE As String = "BackupLog.txt"

    'A delegate object is a pointer to a function/subroutine in another program... this delegate 'points' at the main form's 'Update' sub
    Private Delegate Sub CallClientCopy(ByVal ThreadName As String, ByVal CopiedFiles As Long, ByVal Message As String)
    Private Delegate Sub CallClientCount(ByVal ThreadName As String, ByVal Files As Long, ByVal TotalFiles As Long, _
                                        ByVal Directories As Long, ByVal Message As String)

    Public Sub New(ByVal ClientApp As MainForm)
        _clientApp = ClientApp
        _callClientCopy = AddressOf ClientApp.Update
        _callClientCount = AddressOf ClientApp.Update
    End Sub


    Public Sub CopyFiles()
        'by passing the thread name in the CallClient function, we can call this method
        'as either the copy or count thread.
        If Thread.CurrentThread.Name = Nothing Then 'Determine the current thread
            ' A thread's name can be set only once. A thread already named anything other than
            ' "Copy" or "Count" sends no reports from CallClient.
            Thread.CurrentThread.Name = "Copy"
        End If

        Dim Di As DirectoryInfo = New DirectoryInfo(FromPath)
        Dim InfoArr() As FileSystemInfo = Di.GetFileSystemInfos
        ReallyCopyFiles(InfoArr)
        CallClient(Thread.CurrentThread.Name, _copiedFiles, _totalFiles, _directories, "END")
    End Sub

    Public Sub GetCountData()

        If Thread.CurrentThread.Name = Nothing Then 'Determine the current thread
            Thread.CurrentThread.Name = "Count"
        End If

        Dim Di As DirectoryInfo = New DirectoryInfo(FromPath)
        Dim InfoArr() As FileSystemInfo = Di.GetFileSystemInfos
        CountFiles(InfoArr)
        ' _totalFiles is set only here, so it stays 0 until a count has finished.
        _totalFiles = _files 'We are counting only - TotalFiles has now been set
        CallClient(Thread.CurrentThread.Name, _files, _totalFiles, _directories, "END")
    End Sub


    Private Sub ReallyCopyFiles(ByVal FSInfo As FileSystemInfo())

        ' This throw is outside the loop's Try, so it reaches the caller.
        If FSInfo Is Nothing Then
            Throw New ArgumentNullException("FSInfo")
        End If

        ' Iterate through each item.
        For Each FoundFile In FSInfo
            ' Check to see if this item is a directory.
            Try

                If TypeOf FoundFile Is DirectoryInfo Then
                    Dim Di As DirectoryInfo = CType(FoundFile, DirectoryInfo)
                    ' Recursion depth equals the folder nesting depth.
                    ReallyCopyFiles(Di.GetFileSystemInfos())

                ElseIf TypeOf FoundFile Is FileInfo Then
                    _fileName = FoundFile.FullName
                    ' PathPart is the file's folder relative to FromPath, placed under ToPath. For
                    ' FromPath "C:\Src" and file "C:\Src\a\b.txt", Mid starts at 7 and takes
                    ' 14-6-5=3 characters, giving "\a\". This needs FromPath to be a prefix of
                    ' FullName with no trailing separator.
                    Dim PathPart As String = ToPath & Mid(_fileName, Len(FromPath) + 1, Len(_fileName) - Len(FromPath) - Len(FoundFile.Name))

                    'Does the Dir exist on the To Path?
                    If (Directory.Exists(PathPart) = False) Then
                        'No - create it
                        Directory.CreateDirectory(PathPart)
                    End If

                    ' The same example gives ToPath & "\a\b.txt".
                    Dim FullToPath As String = ToPath & Mid(_fileName, Len(FromPath) + 1)
                    Dim File As FileInfo = New FileInfo(_fileName)
                    ' 1,572,864 bytes / 1024 / 1024 = 1.5 MB.
                    Dim FileSize As Decimal = File.Length / 1024 / 1024
                    Dim Msg As String = _fileName & " is " & Round(FileSize, 2) & "MB in length."
                    CallClient(Thread.CurrentThread.Name, _copiedFiles, _totalFiles, _directories, Msg)

                    '///ok, so let's attempt the latest date check ...
                    Dim Perform As Boolean = True
                    ' A file is skipped only when both last-write times are exactly equal. A
                    ' destination copy that is older or newer is overwritten.
                    If IO.File.Exists(FullToPath) Then
                        If IO.File.GetLastWriteTime(_fileName) = IO.File.GetLastWriteTime(FullToPath) Then
                            Perform = False
                        End If
                    End If

                    If Perform Then
                        IO.File.Copy(_fileName, FullToPath, True)
                    End If

                    ' Skipped files are counted too, so this tracks progress through the tree
                    ' rather than actual copies. A file that throws before this line is not
                    ' counted.
                    _copiedFiles += 1
                End If

            Catch Ex As Exception
                ' A failure is logged and the loop moves on. If a subfolder cannot be listed, that
                ' whole subtree is skipped.
                WriteLog(Ex.Message)
            End Try

        Next ' foundfile

    End Sub

    Private Sub CountFiles(ByVal FSInfo As FileSystemInfo())

        'This method needs to call back every 200 files found...
        '... to not flood the message queue of the main form
        Static FilesFound As Long = 0

        If FSInfo Is Nothing Then
            Throw New ArgumentNullException("FSInfo")
        End If

        ' Iterate through each item.
        For Each FoundFile In FSInfo

            ' Check to see if this item is a directory.
            Try

                If TypeOf FoundFile Is DirectoryInfo Then
                    _directories += 1
                    Dim Di As DirectoryInfo = CType(FoundFile, DirectoryInfo)
                    CountFiles(Di.GetFileSystemInfos())

                ElseIf TypeOf FoundFile Is FileInfo Then
                    _files += 1
                    Select Case FilesFound
                        Case 0
                            CallClient(Thread.CurrentThread.Name, _files, _totalFiles, _directories, "")
                        Case Is >= 200
                            CallClient(Thread.CurrentThread.Name, _files, _totalFiles, _directories, "")
                            FilesFound = 0
                    End Select
                    FilesFound += 1

                End If

            Catch Ex As Exception
                WriteLog(Ex.Message)
            End Try
        Next ' foundfile

    End Sub


    Private Sub CallClient(ByVal ThreadName As String, ByVal Files As Long, ByVal TotalFiles As Long, _
                            ByVal Directories As Long, ByVal Message As String)
        'The main form, being the main thread, can invoke us linearly. But, if we are running in 
        ' subthread to the main form, we cannot invoke method of the main form.
        ' Windows would throw a 'cross-threading' exception error if we tried.
        ' So, the CallClient Sub is called by our thread object to this class. We in turn, will Invoke a method on the main form (main thread).

        'The Invoke method will call the Delegate, which in turn points at 'Update' in the main form.
        Select Case ThreadName
            ' The match is exact and case-sensitive, and other names fall through silently.
            Case "Copy"
                ' Invoke is synchronous, so the worker waits until the form has handled each
                ' update.
                _clientApp.Invoke(_callClientCopy, New Object() {ThreadName, Files, Message})
            Case "Count"
                _clientApp.Invoke(_callClientCount, New Object() {ThreadName, Files, TotalFiles, Directories, Message})
        End Select

        ' Gives the rest of this time slice to other ready threads between reports.
        Thread.Sleep(0)
    End Sub

    Private Sub WriteLog(ByVal Message As String)
        'Check if LOG File exists - if it doesn't add a header line
        If File.Exists(LOG_FILE) = False Then
            Using Sw As StreamWriter = File.CreateText(LOG_FILE)
                Sw.WriteLine("BACKUP LOG FILE STARTED AT: " & Date.Now)
                Sw.WriteLine("================================================")
                Sw.WriteLine()
                Sw.Close()
            End Using
        End If

        'Now open file again and write message
        Using Sw As StreamWriter = New StreamWriter(LOG_FILE, True)
            Sw.WriteLine()
            Sw.WriteLine("TIME OF LOG ENTRY: " & Date.Now)
            Sw.WriteLine(Message)
            Sw.Close()
        End Using
    End Sub

    Private Property FirstTime() As Boolean
        Get
            Return _firstTime
        End Get
        Set(ByVal Value As Boolean)
            _firstTime = Value
        End Set
    End Property

    Public Property FromPath() As String
        Get
            Return _fromPath
        End Get
        Set(ByVal Value As String)
            _fromPath = Value
        End Set
    End Property
    Public Property ToPath() As String
        Get
            Return _toPath
        End Get
        Set(ByVal Value As String)
            _toPath = Value
        End Set
    End Property
    Public ReadOnly Property Directories() As Long
        Get
            Return _directories
        End Get
    End Property
    Public ReadOnly Property Files() As Long
        Get
            Return _files
        End Get
    End Property

    Public ReadOnly Property TotalFiles() As Long
        Get
            Return _totalFiles
        End Get
    End Property


End Class
