''' <summary>
''' Lets the user pick a CSV and copies its terrain shape points and parameter sets into the grids
''' and lists of the slopeshape form, each part only when its check box is on. The constructor wires
''' the read button to the read handler. A successful read fades the form with DoOpacity and sets OK
''' as the dialog result, while a failed read shows a message and leaves the form open. Loading the
''' form points F1 help at a topic of Evlatia.chm in the program's folder.
''' </summary>
Public Class frmDataRead
    Public Sub New()
        InitializeComponent()
        AddHandler ファイル読込.Click, AddressOf ファイル読込_Click
    End Sub

    Private Sub frmDataRead_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        DoOpacity(Me)

    End Sub

    Private Sub frmDataRead_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strHelpPath As String

        Me.Opacity = 100

        strHelpPath = My.Application.Info.DirectoryPath

        '最後の文字がｂミリでなければ追加
        If strHelpPath.Substring(strHelpPath.Length - 1, 1) <> m_strPathSeparatorChar Then
            strHelpPath = strHelpPath & m_strPathSeparatorChar
        End If

        HelpProvider1.HelpNamespace = strHelpPath & "Evlatia.chm"
        

        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.TopicId)
        ' With TopicId navigation, F1 on this form opens topic 2 of Evlatia.chm.
        HelpProvider1.SetHelpKeyword(Me, "2")

    End Sub

    Private Sub frmDataRead_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.Refresh()
    End Sub
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        DoOpacity(Me)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Reads a terrain CSV written by slopeshape 保存 (形状データ保存) into slopeshape's grids: the
    ''' shape part (50 point rows after two heading rows) when Check1 is on, the parameter part
    ''' (10 set rows after a blank line and two heading rows) when Check2 is on.
    ''' </summary>
    Private Sub ファイル読込_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim FileName As String
        Dim fn, k, n As Integer
        Dim strData(11) As String
        Dim tmpdlgopen As OpenFileDialog = New OpenFileDialog
        ' If the remembered folder no longer exists, the dialog opens in the documents folder
        ' instead.
        If System.IO.Directory.Exists(m_SlopeShapeFolderPath) = False Then
            m_SlopeShapeFolderPath = m_strMyDocumentsPath
        End If
        With tmpdlgopen
            .InitialDirectory = m_SlopeShapeFolderPath
            .FileName = m_SlopeShapeFileName
            .Filter = "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
            .FilterIndex = 1
            .Title = "CSVファイルを開く"
            .RestoreDirectory = True
        End With
        If tmpdlgopen.ShowDialog() = Windows.Forms.DialogResult.OK Then
            FileName = tmpdlgopen.FileName
            tmpdlgopen.Dispose()
        Else
            tmpdlgopen.Dispose()
            Exit Sub
        End If
        ' The "all files" filter lets any file be chosen, so a name not ending in .csv (case
        ' ignored) is refused before the remembered path is changed.
        If System.IO.Path.GetExtension(FileName).ToLower <> ".csv" Then
            MessageBox.Show("ファイルタイプが違います。" & vbCrLf & "正しいファイル名を指定して下さい。", "ファイル読込", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Folder and name are remembered so the next dialog opens on this file.
        m_SlopeShapeFolderPath = GetParentFolderPath(FileName)
        m_SlopeShapeFileName = System.IO.Path.GetFileName(FileName)

        fn = FreeFile()
        Try
            FileOpen(fn, FileName, OpenMode.Input)
            With slopeshape
                ' 見出し 2 行。2 行目の 4 項目めが係数の種類
                For k = 0 To 23
                    ' k Mod 12 reuses the 12-slot buffer for each heading row; at k = 15 the
                    ' fourth field of the second row has just landed in strData(3), so the
                    ' coefficient option is set there.
                    Input(fn, strData(k Mod 12))
                    If k = 15 And Check1.Checked Then
                        If strData(3) = "等価摩擦係数" Then .Option2.Checked = True Else .Option1.Checked = True
                    End If
                Next
                ' NO, X, Y, 係数, 区分名, 区分番号(0=なし), * ･･･。試用版では MaxRow 行目以降は読まない
                For k = 0 To 49
                    For n = 0 To 11
                        ' All 12 fields are read whether or not the row is used, which keeps the
                        ' reader aligned on the next row.
                        Input(fn, strData(n))
                    Next
                    If Check1.Checked And k < MaxRow Then
                        .FGrid.Item(0, k).Value = strData(1)
                        .FGrid.Item(1, k).Value = strData(2)
                        ' The last point (k = 49) takes only X and Y; the list index is the stored
                        ' number minus one, so 0 (none) gives -1 and 3 gives 2.
                        If k < 49 Then
                            .FGrid.Item(2, k).Value = strData(3)
                            .FGrid.Item(3, k).Value = strData(4)
                            .ListSelectedIndex(k + 1) = CInt(Val(strData(5))) - 1
                        End If
                    End If
                Next
                ' 空行（Input では空の 1 項目）と見出し 2 行の後、NO, 区分, 平均値/標準偏差 ×4, 線色番号, 線色名
                For k = 0 To 24
                    ' These 25 items are the blank line, read as one empty item, followed by two
                    ' heading rows of 12.
                    Input(fn, strData(k Mod 12))
                Next
                For k = 0 To 9
                    For n = 0 To 11
                        Input(fn, strData(n))
                    Next
                    If Check2.Checked Then
                        For n = 0 To 8
                            ' Grid columns 0 to 8 take fields 1 to 9, skipping the NO field; field
                            ' 10 is the line colour number, one-based in the file, hence the minus
                            ' one.
                            .FGrid1.Item(n, k).Value = strData(n + 1)
                        Next
                        .Combo2(k).SelectedIndex = CInt(Val(strData(10))) - 1
                    End If
                Next
            End With
            FileClose(fn)
        Catch ex As Exception
            ' The file is closed and the message shown, but DialogResult is not set and Close is
            ' not called, so the form stays open.
            FileClose(fn)
            MessageBox.Show(ex.Message, "ファイル読込", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        ' Reached only when every field of both parts was read without error.
        DoOpacity(Me)
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Frame1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame1.Paint
        GroupBoxDraw3DStyle(Frame1, e.Graphics)
    End Sub
End Class
