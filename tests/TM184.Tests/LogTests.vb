''' <summary>
''' Exercises the Log module against the real log folder from LOG_GetPath, so each test clears or
''' removes the files it makes. WriteLog must append one time-stamped line per call to a file named
''' for today; RemoveLog must delete by last write time, keeping a file three days old; DisplayLog
''' must trim a TextBox once its text reaches MaxLength. Four eight-character lines fill 32 of 40
''' characters, and the fifth, reaching 40, leaves only the newest lines.
''' </summary>
Public Class LogTests

    <Fact>
    Public Sub WriteLog_AppendsTimedLinesToTodaysFile()
        Dim FileName As String = IO.Path.Combine(TM_184.Log.LOG_GetPath(), "LOG" & Now.ToString("yyyyMMdd") & ".txt")
        If IO.File.Exists(FileName) Then IO.File.Delete(FileName)

        TM_184.Log.WriteLog("first")
        TM_184.Log.WriteLog("second")

        Dim Lines() As String = IO.File.ReadAllLines(FileName)
        Assert.Equal(2, Lines.Length)
        Assert.Matches("^\d\d:\d\d:\d\d first$", Lines(0))
        Assert.EndsWith(" second", Lines(1))
    End Sub

    <Fact>
    Public Sub RemoveLog_DeletesOnlyFilesOlderThanThreeDays()
        IO.Directory.CreateDirectory(TM_184.Log.LOG_GetPath())
        Dim OldFile As String = IO.Path.Combine(TM_184.Log.LOG_GetPath(), "LOG_old.txt")
        Dim EdgeFile As String = IO.Path.Combine(TM_184.Log.LOG_GetPath(), "LOG_edge.txt")
        Dim NewFile As String = IO.Path.Combine(TM_184.Log.LOG_GetPath(), "LOG_new.txt")
        For Each F As String In {OldFile, EdgeFile, NewFile}
            IO.File.WriteAllText(F, "x")
        Next
        IO.File.SetLastWriteTime(OldFile, Now.AddDays(-5))
        ' By the time RemoveLog runs this file is slightly over three days old, yet it must stay.
        IO.File.SetLastWriteTime(EdgeFile, Now.AddDays(-3))

        TM_184.Log.RemoveLog()

        Assert.False(IO.File.Exists(OldFile))
        Assert.True(IO.File.Exists(EdgeFile))
        Assert.True(IO.File.Exists(NewFile))
        IO.File.Delete(EdgeFile)
        IO.File.Delete(NewFile)
    End Sub

    <Fact>
    Public Sub DisplayLog_DropsTheOlderHalfWhenFull()
        Using Box As New TextBox With {.Multiline = True, .MaxLength = 40}
            For i As Integer = 1 To 4
                TM_184.Log.DisplayLog(Box, String.Format("line{0:d2}" & vbCrLf, i))
            Next
            Assert.Equal(4 * 8, Box.TextLength)

            TM_184.Log.DisplayLog(Box, "line05" & vbCrLf)

            ' Six lines (the last one empty) halve to the newest three.
            Assert.Equal({"line04", "line05"}, Box.Lines.Where(Function(Line) Line <> ""))
        End Using
    End Sub

End Class
