''' <summary>
''' Appends timestamped command entries to a text log kept for each dossier under the archive
''' folder. The constructor requires the archive root to exist and fixes the dossier id and the
''' command type. LogCommand asks GetFilePath for the target file. GetFilePath builds
''' archive\pratiche\&lt;id&gt;\privati\allegati, picks the upload or download file name from the
''' command type, and creates the folder and an empty file when they are missing. LogCommand then
''' appends one entry block. Any failure while building the path or writing is passed to
''' Funzioni.Logga instead of being thrown to the caller.
''' </summary>
Public Class LogEserviceCommand
    Private ReadOnly _pathArchivi As String
    Private ReadOnly _dossierId As Integer
    Private ReadOnly _cmdType As CommandType

    Public Sub New(pathArchivi As String, dossierId As Integer, cmdType As CommandType)
        If Not IO.Directory.Exists(pathArchivi) Then
            ' The message contains the text "pathArchivi", because NameOf yields the parameter's
            ' identifier rather than the path it holds.
            Throw New ArgumentException($"Path {NameOf(pathArchivi)} does not exists.")
        End If
        _pathArchivi = pathArchivi
        _dossierId = dossierId
        _cmdType = cmdType
    End Sub

    Public Sub LogCommand(command As String)
        Try


            Dim fname = GetFilePath()

            Using stw = IO.File.AppendText(fname)


                ' Each entry opens with a blank line, then the time and date, the command and a
                ' dashed separator, so entries stay visually apart when the file is read.
                stw.Write($"{vbCrLf}Log Entry : ")
                stw.WriteLine($"{DateTime.Now.ToLongTimeString()} {DateTime.Now.ToLongDateString()}")
                stw.WriteLine("  :")
                stw.WriteLine($"  :{command}")
                stw.WriteLine("-------------------------------")

            End Using
        Catch ex As Exception
            Funzioni.Logga(ex.Message, Funzioni.LogType.Error)
        End Try
    End Sub

    Private Function GetFilePath() As String
        Dim fname As String
        fname = IO.Path.Combine(_pathArchivi, "pratiche")
        fname = IO.Path.Combine(fname, _dossierId.ToString())
        fname = IO.Path.Combine(fname, "privati")
        fname = IO.Path.Combine(fname, "allegati")
        Select Case _cmdType
            Case CommandType.download
                fname = IO.Path.Combine(fname, "logEServiceDownload.txt")
            Case CommandType.upload
                fname = IO.Path.Combine(fname, "logEServiceUpload.txt")
        End Select

        ' The folder comes from the full file path, and CreateDirectory also creates any missing
        ' parent levels such as pratiche\<id>.
        If Not IO.Directory.Exists(New IO.FileInfo(fname).Directory.FullName) Then
            IO.Directory.CreateDirectory(New IO.FileInfo(fname).Directory.FullName)
        End If

        If Not IO.File.Exists(fname) Then
            ' File.Create returns an open stream, and closing it at once frees the file before
            ' AppendText opens it.
            IO.File.Create(fname).Close()
        End If

        Return fname
    End Function

    Public Enum CommandType
        upload
        download
    End Enum
End Class
