''' <summary>
''' Writes the program's shared simulation settings, terrain table and options to a line-based text
''' file with a .frs extension, and tracks which file is current. FileNewSave gets a path from a
''' save dialog, records the folder, name and full path in the module fields, and then calls
''' Filesave. FileUpdate reuses the recorded path, keeps a backup copy in a per-user folder while
''' Filesave overwrites the file, and copies the backup back if the write fails. Filesave writes
''' marker lines "Evlatia1" to "Evlatia8", each followed by values in a fixed order, so every value
''' is identified only by its position after a marker. IsVersionBigger compares version strings of
''' the kind written after the first marker.
''' </summary>
Module mFileSave
    ''' <summary>
    ''' Folder of the current file, used as the save dialog's starting folder.
    ''' </summary>
    Public m_EvlatiaFolderPath As String
    ''' <summary>
    ''' Full path of the current file, which is the target of FileUpdate's overwrite.
    ''' </summary>
    Public m_EvlatiaFilePath  As String
    ''' <summary>
    ''' Name of the current file without its folder; an empty value means no file has been chosen
    ''' yet, and FileUpdate uses this to choose between overwrite and save-as.
    ''' </summary>
    Public m_EvlatiaFileName As String

    '*****************************************************************************
    '*****************************************************************************
    '*****************************************************************************
    '
    '           FileIO for evlatia.fs
    '
    '           04/06/29 Err
    '           04/08/23 frs
    '           05/03/01 frssys
    '           07/01/29 frs
    '           07/03/16 NewVersion err
    '*****************************************************************************
    '*****************************************************************************
    '*****************************************************************************
    Public Const DCAP_OldVersion As String = "Ver2.0.6"
    ''' <summary>
    ''' These are successive version strings, and all of them share the three-character "Ver" prefix
    ''' that IsVersionBigger strips.
    ''' </summary>
    Public Const DCAP_Version1 As String = "Ver2.1.0"
    Public Const DCAP_Version2 As String = "Ver2.10.01"
    Public Const DCAP_Version3 As String = "Ver2.10.02"
    Public Const DCAP_Version4 As String = "Ver2.10.03"
    Public Const DCAP_Version5 As String = "Ver2.10.04"
    Public Const DCAP_Version6 As String = "Ver2.10.05"
    Public Const DCAP_Version7 As String = "Ver2.10.06"
    Public Const DCAP_Version8 As String = "Ver2.10.07"
    Public Const DCAP_Version9 As String = "Ver2.10.08"
    '2020.01.17
    Public Const DCAP_Version10 As String = "Ver2.10.09"
    '2023.5.22.A
    Public Const DCAP_Version11 As String = "Ver2.10.10"

    ''' <summary>
    ''' Caption used for this module's message boxes.
    ''' </summary>
    Public Const EvlatiaTitle As String = "EvlatiaNet"

    ''' <summary>
    ''' This is written as the second line of every saved file, after the "Evlatia1" marker.
    ''' </summary>
    Public NewVersion As String = DCAP_Version11

    ''' <summary>
    ''' Returns True only when VerName1 is strictly greater, so equal versions give False. Both
    ''' strings must start with a three-character prefix before the number. Everything after the
    ''' first dot is folded into one decimal fraction: for example, "Ver2.10.09" becomes 2.1009 and
    ''' "Ver2.0.6" becomes 2.06, so 2.10.09 is bigger.
    ''' </summary>
    Public Function IsVersionBigger(ByVal VerName1 As String, ByVal VerName2 As String) As Boolean
        '...........................
        '           String Ver2.0.0.0 to Single 2.0000 
        '           String Ver10.0.0.2 to Single 10.0000 
        '...........................
        VerName1 = VerName1.Substring(3)
        VerName2 = VerName2.Substring(3)

        Dim P1 As Integer = VerName1.IndexOf("."c, 0)
        If P1 > -1 Then
            Dim P2 As Integer = VerName1.IndexOf("."c, P1 + 1)
            If P2 > -1 Then
                ' Keeps "2." and appends the text from the character after the first dot with one
                ' dot removed. Replace's Start is 1-based, hence P1 + 2, and Replace returns only
                ' the part from Start onward, so "2.10.09" becomes "2." + "1009".
                VerName1 = VerName1.Substring(0, P1 + 1) + Replace(VerName1, ".", "", P1 + 2, 1)
            End If
        End If
        ' Applies the same folding to the second string; a string with only one dot, such as
        ' "2.5", is left unchanged.
        P1 = VerName2.IndexOf("."c, 0)
        If P1 > -1 Then
            Dim P2 As Integer = VerName2.IndexOf("."c, P1 + 1)
            If P2 > -1 Then
                VerName2 = VerName2.Substring(0, P1 + 1) + Replace(VerName2, ".", "", P1 + 2, 1)
            End If
        End If

        ' CSng parses the folded strings using the current culture's number format.
        If CSng(VerName1) > CSng(VerName2) Then Return (True)
        Return (False)
    End Function

    '*****************************************************************************
    '*****************************************************************************
    '*****************************************************************************


    Sub FileNewSave()
        Dim FileName As String       'フォルダのフルパス
        Dim Extension As String      '拡張子格納用
        Dim strFilePath As String

        'SaveFileDialogクラスのインスタンスを作成
        Dim FileSaveDia As New SaveFileDialog()

        ' If the recorded folder no longer exists or was never set, the dialog opens in the
        ' documents folder instead.
        If IO.Directory.Exists(m_EvlatiaFolderPath) = False Then
            m_EvlatiaFolderPath = m_strMyDocumentsPath
        End If

        With FileSaveDia
            .InitialDirectory = m_EvlatiaFolderPath        '初期表示するフォルダを指定
            .FileName = m_EvlatiaFileName
            .Filter = "Evlatiaファイル(*.frs)|*.frs|すべてのファイル(*.*)|*.*"
            .FilterIndex = 1    'はじめに選択されるフィルタ
            .Title = "Evlatiaファイルを名前を付けて保存"
            .DefaultExt = "frs"      '拡張子を指定
            .AddExtension = True    '入力の拡張子自動追加
            .RestoreDirectory = True '前にアクセスしたファイルを覚えておく
        End With

        'ダイアログを表示する
        If FileSaveDia.ShowDialog() = DialogResult.OK Then
            strFilePath = FileSaveDia.FileName
        Else
            'CANCELの時は終了
            FileSaveDia.Dispose()
            ' Cancelling leaves the module fields and the window title unchanged, and nothing is
            ' written.
            Exit Sub
        End If

        ' Processes pending window messages, such as repainting the area the dialog covered,
        ' before the write begins.
        Application.DoEvents()
        FileSaveDia.Dispose()

        ' The extension is compared in lower case, so "DATA.FRS" is accepted. A name with another
        ' extension, which is possible under the all-files filter, is refused below and nothing is
        ' written.
        Extension = IO.Path.GetExtension(strFilePath).ToLower
        If Extension = ".frs" Then
            ' The fields and the window title are updated before the write, so they name the new
            ' file even if Filesave returns False.
            m_EvlatiaFolderPath = GetParentFolderPath(strFilePath)
            m_EvlatiaFileName = IO.Path.GetFileName(strFilePath)
            m_EvlatiaFilePath = strFilePath
            frmMain.Text = "落石シミュレーションEvlatia.Net-[" & m_EvlatiaFileName & "]"
            Filesave(strFilePath)
        Else
            MessageBox.Show("ファイルタイプが違います。" & vbNewLine & "正しいファイル名を指定して下さい。", "ファイル保存", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Returns True once every line is written and the file is closed. Any exception closes the
    ''' handle, shows its message and returns False. OpenMode.Output replaces an existing file's
    ''' contents, so a failure part way through leaves a shortened file; FileUpdate guards against
    ''' this with its backup.
    ''' </summary>
    Public Function Filesave(ByVal tmpPathName As String) As Boolean
        Dim intFreeNum As Integer
        Try
            '<DataFile.........................................>
            intFreeNum = FreeFile()
            FileOpen(intFreeNum, tmpPathName, OpenMode.Output)
            'Type = Evlatia1
            '        Flag(1)-Flag(1999), -Version-
            '        Title,　Data Name -strDataName, strTitle, strComment,
            '        Angle, VVmin, ak
            PrintLine(intFreeNum, "Evlatia1")
            PrintLine(intFreeNum, NewVersion)
            ' Each section starts with its marker line, followed by that section's values in fixed
            ' order.
            PrintLine(intFreeNum, "Evlatia2")
            PrintLine(intFreeNum, flg(0))
            PrintLine(intFreeNum, strDataName)
            PrintLine(intFreeNum, strTitle)
            PrintLine(intFreeNum, strComment)
            PrintLine(intFreeNum, MaxFlyAngle.ToString)
            PrintLine(intFreeNum, VVmin.ToString)
            PrintLine(intFreeNum, Ak.ToString)

            'Table------------------------------------------------------------
            '        MaxRow
            '        Flag(200)-Flag(400)
            '        Xxy(), Yxy(), Mu(), CL, CmbIndex, A1, B2
            PrintLine(intFreeNum, "Evlatia3")
            PrintLine(intFreeNum, flg(1))
            PrintLine(intFreeNum, flg(2))
            ' Shape coordinates are written column by column: all 50 values of column 1, then all
            ' 50 of column 2, rather than as pairs.
            For intCount As Integer = 1 To 50
                PrintLine(intFreeNum, strXYShape(intCount, 1))
            Next intCount
            For intCount As Integer = 1 To 50
                PrintLine(intFreeNum, strXYShape(intCount, 2))
            Next intCount
            PrintLine(intFreeNum, Opt12)
            ' The file always holds 50 shape rows and 49 Mu, CL and CmbIndex entries, the offsets the
            ' loader reads, also in trial mode where MaxRow is smaller.
            For intCount As Integer = 1 To 49
                PrintLine(intFreeNum, strMu(intCount))
            Next intCount
            For intCount As Integer = 1 To 49
                PrintLine(intFreeNum, strCL(intCount))
            Next intCount
            For intCount As Integer = 1 To 49
                PrintLine(intFreeNum, CmbIndex(intCount).ToString)
            Next intCount
            PrintLine(intFreeNum, AA1.ToString)
            PrintLine(intFreeNum, BB2.ToString)

            ' Writes ten parameter names (indices 2 to 11), then their 10 by 8 matrix row by row
            ' as 80 lines, then 10 combo indices.
            For intCount As Integer = 2 To 11
                PrintLine(intFreeNum, ParaName(intCount))
            Next intCount
            Dim intLoopVar2 As Integer

            For intCount As Integer = 2 To 11
                For intLoopVar2 = 2 To 9
                    PrintLine(intFreeNum, ParaMatrix(intCount, intLoopVar2))
                Next intLoopVar2
            Next intCount
            For intCount As Integer = 2 To 11
                PrintLine(intFreeNum, IMCmbIndex(intCount).ToString)
            Next intCount

            'Data-----------------------------------------------------------
            '        flg(2)-3000
            '        Xst, fallH, VH0, VV0, Opt3(1)-Opt5(3)
            '        A1:r 8max, B2: GM, A6:RockW
            'Evlatia4
            PrintLine(intFreeNum, "Evlatia4")
            PrintLine(intFreeNum, flg(3))
            PrintLine(intFreeNum, Xst.ToString)
            PrintLine(intFreeNum, fallH.ToString)
            PrintLine(intFreeNum, VH0.ToString)
            PrintLine(intFreeNum, VV0.ToString)
            PrintLine(intFreeNum, Opt56)
            PrintLine(intFreeNum, r.ToString)
            PrintLine(intFreeNum, GM.ToString)
            PrintLine(intFreeNum, RockW.ToString)
            'Imported Data-----------------------------------------------------------
            'evlatia5
            PrintLine(intFreeNum, "Evlatia5")
            'Name=Text1, Size=Text2
            PrintLine(intFreeNum, frmMain.Text1.Text)
            PrintLine(intFreeNum, frmMain.Text2.Text)
            'Rnd1    
            Dim intLoopVar As Integer
            ' Rnd1, Rnd2 and PatternName each take exactly 20 lines.
            For intLoopVar = 1 To 20
                PrintLine(intFreeNum, Rnd1(intLoopVar).ToString)
            Next
            'Rnd2    
            For intLoopVar = 1 To 20
                PrintLine(intFreeNum, Rnd2(intLoopVar).ToString)
            Next
            'moto,PatternName
            For intLoopVar = 1 To 20
                PrintLine(intFreeNum, PatternName(intLoopVar))
            Next
            ' Both branches write four lines, so the sections that follow keep the same positions
            ' whether or not Flag0 is set.
            If Flag0 = True Then
                'moto,Combo1(), ImportCmb
                '               ComboData
                '               Rndold1, Rndold2
                PrintLine(intFreeNum, frmMain.Combo1.SelectedIndex.ToString)
                ' Items(1) is the combo's second entry; if the combo has fewer than two items,
                ' this throws and the save ends in the Catch, returning False.
                PrintLine(intFreeNum, frmMain.Combo1.Items(1).ToString)
                PrintLine(intFreeNum, Rndold1.ToString)
                PrintLine(intFreeNum, Rndold2.ToString)
            Else
                PrintLine(intFreeNum, "")
                PrintLine(intFreeNum, "")
                PrintLine(intFreeNum, "")
                PrintLine(intFreeNum, "")
            End If
            'evlatia6
            PrintLine(intFreeNum, "Evlatia6")

            ' Writes three test-line groups of four values each (flag, Xck, FlagTH and LineTH),
            ' for index 1, then 2, then 3.
            PrintLine(intFreeNum, FlagtestLine(1))
            PrintLine(intFreeNum, Xck(1).ToString)
            PrintLine(intFreeNum, FlagTH(1).ToString)
            PrintLine(intFreeNum, LineTH(1).ToString)
            PrintLine(intFreeNum, FlagtestLine(2))
            PrintLine(intFreeNum, Xck(2).ToString)
            PrintLine(intFreeNum, FlagTH(2).ToString)
            PrintLine(intFreeNum, LineTH(2).ToString)
            PrintLine(intFreeNum, FlagtestLine(3))
            PrintLine(intFreeNum, Xck(3).ToString)
            PrintLine(intFreeNum, FlagTH(3).ToString)
            PrintLine(intFreeNum, LineTH(3).ToString)

            PrintLine(intFreeNum, ComboData.ToString)
            'evlatia7
            PrintLine(intFreeNum, "Evlatia7")

            PrintLine(intFreeNum, OptANL.ToString)
            PrintLine(intFreeNum, OptD7.ToString)

            PrintLine(intFreeNum, Opt67.ToString)
            PrintLine(intFreeNum, Opt89)

            PrintLine(intFreeNum, OptDA)
            PrintLine(intFreeNum, OptAB)

            PrintLine(intFreeNum, strProb)
            PrintLine(intFreeNum, ProbX.ToString)
            PrintLine(intFreeNum, CMBListIndex.ToString)
            PrintLine(intFreeNum, histDiv.ToString)

            'evlatia8
            PrintLine(intFreeNum, "Evlatia8")

            ' Opt7 is written with its first index changing fastest: (1,1), (2,1), (3,1), then the
            ' same for column 2 and then column 3.
            PrintLine(intFreeNum, Opt7(1, 1).ToString)
            PrintLine(intFreeNum, Opt7(2, 1).ToString)
            PrintLine(intFreeNum, Opt7(3, 1).ToString)
            PrintLine(intFreeNum, Opt7(1, 2).ToString)
            PrintLine(intFreeNum, Opt7(2, 2).ToString)
            PrintLine(intFreeNum, Opt7(3, 2).ToString)
            PrintLine(intFreeNum, Opt7(1, 3).ToString)
            PrintLine(intFreeNum, Opt7(2, 3).ToString)
            PrintLine(intFreeNum, Opt7(3, 3).ToString)

            ' Opt3, Opt4 and Opt5 are interleaved by index: three lines for index 1, then index 2,
            ' then index 3, giving 9 lines in all.
            PrintLine(intFreeNum, Opt3(1).ToString)
            PrintLine(intFreeNum, Opt4(1).ToString)
            PrintLine(intFreeNum, Opt5(1).ToString)

            PrintLine(intFreeNum, Opt3(2).ToString)
            PrintLine(intFreeNum, Opt4(2).ToString)
            PrintLine(intFreeNum, Opt5(2).ToString)

            PrintLine(intFreeNum, Opt3(3).ToString)
            PrintLine(intFreeNum, Opt4(3).ToString)
            PrintLine(intFreeNum, Opt5(3).ToString)

            FileClose(intFreeNum)
            Filesave = True

        Catch exFs As Exception
            FileClose(intFreeNum)
            MessageBox.Show(exFs.Message, EvlatiaTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Filesave = False
        End Try
    End Function

    ''' <summary>
    ''' The file at strFilePath must already exist. The copy is placed in a "Evlatia" folder under
    ''' the roaming AppData folder.
    ''' </summary>
    Private Function MakeTempDataFile(ByVal strFilePath As String) As String
        ' Builds the path to an "Evlatia" folder under AppData, adding a separator only when the
        ' AppData path lacks a trailing one.
        Dim strAppDataFolderPath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)
        If strAppDataFolderPath.Substring(strAppDataFolderPath.Length - 1, 1) <> mInitial.m_strPathSeparatorChar Then strAppDataFolderPath &= mInitial.m_strPathSeparatorChar
        strAppDataFolderPath &= "Evlatia"
        ' An existing folder is deleted along with all its contents, so this folder holds only the
        ' most recent backup.
        If IO.Directory.Exists(strAppDataFolderPath) = True Then
            My.Computer.FileSystem.DeleteDirectory(strAppDataFolderPath, FileIO.DeleteDirectoryOption.DeleteAllContents)
        End If
        My.Computer.FileSystem.CreateDirectory(strAppDataFolderPath)
        Dim strFileName As String = IO.Path.GetFileName(strFilePath)
        Dim strTempFileName As String = strAppDataFolderPath & mInitial.m_strPathSeparatorChar & strFileName
        ' The copy keeps the original file name; the returned full path is what FileUpdate
        ' restores from and later deletes.
        FileIO.FileSystem.CopyFile(strFilePath, strTempFileName, FileIO.UIOption.OnlyErrorDialogs, FileIO.UICancelOption.DoNothing)
        Return strTempFileName
    End Function

    ''' <summary>
    ''' An empty file name means nothing has been saved yet, so the save-as path is taken instead of
    ''' an overwrite.
    ''' </summary>
    Sub FileUpdate()
        If m_EvlatiaFileName = "" Then
            '新規計画の場合はFileNewSaveを呼んでファイル名をつける
            FileNewSave()
        Else
            Dim dwRet As DialogResult, bRet As Boolean
            dwRet = MessageBox.Show(m_EvlatiaFilePath & vbNewLine & "に上書き保存します。よろしいですか？", EvlatiaTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            ' Answering No writes nothing.
            If dwRet = DialogResult.No Then Exit Sub
            '上書き保存時ファイルを壊されないためにファイルコピーする。処理終了後削除する）
            Dim strTempFileName As String = ""
            ' A backup is made only when the target file exists; otherwise strTempFileName stays
            ' empty and there is nothing to restore.
            If IO.File.Exists(m_EvlatiaFilePath) Then strTempFileName = MakeTempDataFile(m_EvlatiaFilePath)
            bRet = Filesave(m_EvlatiaFilePath)
            ' If the write failed, the backup is copied back over the partly written file.
            If bRet = False AndAlso strTempFileName <> "" Then
                FileIO.FileSystem.CopyFile(strTempFileName, m_EvlatiaFilePath, FileIO.UIOption.OnlyErrorDialogs, FileIO.UICancelOption.DoNothing)
            End If
            ' The backup file is deleted whether or not the save succeeded; the Evlatia folder
            ' itself is left in place.
            If strTempFileName <> "" Then My.Computer.FileSystem.DeleteFile(strTempFileName)
        End If
    End Sub

End Module
