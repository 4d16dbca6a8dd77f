''' <summary>
''' A complete project (5 slope points, two parameter sets, a rock, inspection line 1) opened the way
''' the user opens one: the main window's 開く with the program's own reader, in trial mode.
''' </summary>
Friend Module Project

    ''' <summary>Writes data/project.frs with the given lines changed (1-based) and opens it.</summary>
    Public Function Open(ParamArray ByVal changes() As KeyValuePair(Of Integer, String)) As String
        Dim lines() As String = IO.File.ReadAllLines(IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "data", "project.frs"))
        For Each c In changes
            lines(c.Key - 1) = c.Value
        Next
        Dim path As String = IO.Path.Combine(NewFolder(), "t.frs")
        IO.File.WriteAllLines(path, lines)
        OpenFile(path)
        Return path
    End Function

    ''' <summary>A new, empty folder under the temporary folder.</summary>
    Public Function NewFolder() As String
        NewFolder = IO.Path.Combine(IO.Path.GetTempPath(), "evlatia-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(NewFolder)
    End Function

    Public Sub OpenFile(ByVal path As String)
        Dim f As frmMain = Evlatia.My.MyProject.Forms.frmMain
        f.Show()
        mFileSave.m_EvlatiaFolderPath = IO.Path.GetDirectoryName(path)
        mFileSave.m_EvlatiaFileName = IO.Path.GetFileName(path)
        f.mnuOpen.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>新規作成 on the main window, answering its confirmation with Yes.</summary>
    Public Sub NewProject()
        Dim f As frmMain = Evlatia.My.MyProject.Forms.frmMain
        f.Show()
        Using New Dialogs(DialogResult.Yes)
            f.mnuNew.PerformClick()
        End Using
    End Sub

    Public Function Line(ByVal n As Integer, ByVal text As String) As KeyValuePair(Of Integer, String)
        Return New KeyValuePair(Of Integer, String)(n, text)
    End Function
End Module
