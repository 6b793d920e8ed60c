''' <summary>
''' Keeps an application log of one text file per day and mirrors log text into a TextBox. WriteLog
''' builds the day's file path from LOG_GetFileName, which joins the cached folder from LOG_GetPath,
''' a leading name, the date serial from LOG_GetSerialNo and the extension. It creates the folder if
''' needed and then appends a time-stamped line. RemoveLog clears out older .txt files from that
''' folder.
''' </summary>
Module Log

    Dim DirectoryOfLOG As String = "LOG"
    Dim ExtenOfLOG As String = ".txt"
    Dim FileName_LOG As String = "LOG"

    Public Sub DisplayLog(ByVal TextBox As TextBox, ByVal Log As String)
        TextBox.AppendText(Log)

        If TextBox.TextLength >= TextBox.MaxLength Then
            Dim size As Integer = TextBox.Lines.Length \ 2
            Dim itemCount As Integer = TextBox.Lines.Length - size
            Dim result(itemCount - 1) As String
            Array.Copy(TextBox.Lines, size, result, 0, itemCount)
            TextBox.Lines = result
        End If
    End Sub

    Public Function LOG_GetSerialNo() As String
        ' The four-digit year and two-digit month and day make one file per day whose names sort
        ' by date.
        Return String.Format("{0:d4}{1:d2}{2:d2}", Now.Year, Now.Month, Now.Day)
    End Function

    Public Function LOG_GetPath() As String
        ' The Static local keeps the path once it is built, so later calls skip the Combine.
        Static folder As String = ""
        If String.IsNullOrEmpty(folder) Then
            folder = IO.Path.Combine(My.Application.Info.DirectoryPath, DirectoryOfLOG)
        End If
        Return folder
    End Function

    Public Function LOG_GetFileName(ByVal Leading As String) As String
        Dim Filename As String = Leading & LOG_GetSerialNo()


        Return IO.Path.Combine(LOG_GetPath(), Filename & ExtenOfLOG)
    End Function

    Public Sub WriteLog(ByVal Log As String)

        Dim DirectoryName As String

        Dim FileName As String = LOG_GetFileName(FileName_LOG)

        DirectoryName = IO.Path.GetDirectoryName(FileName)

        If Not IO.Directory.Exists(DirectoryName) Then
            IO.Directory.CreateDirectory(DirectoryName)
        End If

        Log = String.Format("{0:HH:mm:ss} {1}", Now, Log)

        Using SW As IO.StreamWriter = IO.File.AppendText(FileName)
            SW.Write(Log & vbCrLf)
            SW.Close()
        End Using
    End Sub

    Public Sub RemoveLog()

        Try

            'No LOG folder then create
            If Not IO.Directory.Exists(LOG_GetPath) Then
                ' A folder that was just created holds no files, so the method stops here.
                IO.Directory.CreateDirectory(LOG_GetPath)
                Return
            End If

            'find all .txt file
            Dim Files() As String
            Dim File As String
            Files = IO.Directory.GetFiles(LOG_GetPath(), "*" & ExtenOfLOG)
            If Not Files Is Nothing Then
                If Files.Length > 0 Then
                    For Each File In Files
                        Try
                            ' DateDiff comes out negative for past days, so only files last
                            ' written more than three days before today are deleted. A file from
                            ' four days ago gives -4.
                            If DateDiff(DateInterval.Day, Now.Date, IO.File.GetLastWriteTime(File).Date) < -3 Then
                                IO.File.Delete(File)
                            End If
                        Catch ex As Exception
                            'Do nothing
                        End Try
                    Next
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub
End Module
