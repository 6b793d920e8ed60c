Module Main
    Public frmMain As New MainForm
    Public WithEvents frmThmData As ThmDataForm
    Private m_Mutex As Threading.Mutex
    Private m_Lock As IO.FileStream

    ' The main entry point for the application.
    <STAThread()> _
    Public Sub Main()
        Dim CreatedNew As Boolean
        ' The mutex is owned from creation and lives in the Local namespace, so only one copy runs
        ' per user session. The module field keeps it referenced while the app runs.
        m_Mutex = New Threading.Mutex(True, "Local\" + "1d5d9c6a-509b-46b6-a6ec-347f17b113b9", CreatedNew)
        ' Under Mono a named mutex is seen by this process alone, so a lock on a file of the same
        ' name tells the other copies too.
        Try
            m_Lock = New IO.FileStream(IO.Path.Combine(IO.Path.GetTempPath(), "1d5d9c6a-509b-46b6-a6ec-347f17b113b9"), IO.FileMode.OpenOrCreate)
            m_Lock.Lock(0, 1)
        Catch ex As IO.IOException
            CreatedNew = False
        End Try
        If Not CreatedNew Then
            MsgBox(My.Application.Info.Title + " is running", MsgBoxStyle.Exclamation)
            Return
        End If

        'Make sure Sampling time >0
        My.Settings.Reload()
        If My.Settings.Log_SamplingTime.TotalSeconds <= 0 Then
            My.Settings.Log_SamplingTime = New TimeSpan(0, 0, 1)
        End If

        frmMain.Show()
        frmMain.StartAutoPort()
        Application.Run(frmMain)

    End Sub

    Private Sub frmThmData_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles frmThmData.FormClosed
        frmThmData = Nothing
    End Sub

End Module
