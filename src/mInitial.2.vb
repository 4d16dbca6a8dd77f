Imports System.Runtime.InteropServices
Imports System.Text

Partial Module mInitial

    '設定ファイル用のフォルダパス
    Public strMyDocumentsPath As String
    ''' <summary>
    ''' The separator is compared as a one-character suffix and appended when paths are built, so
    ''' every path routine below needs it set first.
    ''' </summary>
    Public m_strPathSeparatorChar As String
    ''' <summary>
    ''' InitialSetting fills this from GetMyDocumentsFolderPath, and RegularOptionalData uses it as
    ''' the default for every stored folder.
    ''' </summary>
    Public m_strMyDocumentsPath As String

    ''' <summary>
    ''' Gives the length of the null-filled buffer that GetMyDocumentsFolderPath hands to
    ''' SHGetSpecialFolderPath.
    ''' </summary>
    Public Const MAX_PATH As Integer = 260

    '各種フォルダパス(主に前回使用したフォルダを保存)
    Public m_SlopeShapeFolderPath, m_SlopeShapeFileName As String
    Public m_DataFileFolderPath, m_DataFileName As String
    Public m_MonitorFileFolderPath, m_MonitorFileName As String
    Public m_PDFPrintFolderPath, m_PDFPrintFileName As String
    Public m_DXFoutputFolderPath, m_DXFoutputFileName As String

    ''' <summary>
    ''' Passed as nFolder to SHGetSpecialFolderPath to ask for the user's Documents folder.
    ''' </summary>
    Private Const CSIDL_PERSONAL = &H5   'My Documents    

    '****************************** movetoex ******************************
    Public Function LineTo(ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer) As Integer
        ' Each of these wrappers passes its arguments unchanged to W32 and returns its result.
        Return W32.LineTo(hdc, x, y)
    End Function
    ''' <summary>
    ''' As in the Win32 call, lpPoint is ByRef so the previous current position can be written back
    ''' into it.
    ''' </summary>
    Public Function MoveToEx(ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer, ByRef lpPoint As System.Drawing.Point) As Integer
        Return W32.MoveToEx(hdc, x, y, lpPoint)
    End Function
    Declare Function SetWindowPos Lib "USER32" (ByVal hWnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Function ExtFloodFill(ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer, ByVal crColor As Integer, ByVal wFillType As Integer) As Integer
        Return W32.ExtFloodFill(hdc, x, y, crColor, wFillType)
    End Function
    ''' <summary>
    ''' When bRevert is 0, the returned handle is the window menu that DeleteMenu can edit, and
    ''' DrawMenuBar then redraws the changed menu.
    ''' </summary>
    Public Function GetSystemMenu(ByVal hWnd As Integer, ByVal bRevert As Integer) As Integer
        Return W32.GetSystemMenu(hWnd, bRevert)
    End Function
    Public Function DeleteMenu(ByVal hMenu As Integer, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
        Return W32.DeleteMenu(hMenu, nPosition, wFlags)
    End Function
    ''' <summary>
    ''' These go in DeleteMenu's wFlags and say whether nPosition is a command ID or a zero-based
    ''' index.
    ''' </summary>
    Public Const MF_BYCOMMAND As Integer = &H0
    Public Const MF_BYPOSITION As Integer = &H400

    Public Function DrawMenuBar(ByVal hWnd As Integer) As Integer
        Return W32.DrawMenuBar(hWnd)
    End Function
    ''' <summary>
    ''' Under Win32, after a successful call the system owns hRgn, so the caller does not delete it.
    ''' </summary>
    Public Function SetWindowRgn(ByVal hWnd As Integer, ByVal hRgn As Integer, ByVal bRedraw As Boolean) As Integer
        Return W32.SetWindowRgn(hWnd, hRgn, bRedraw)
    End Function

    Public Const SC_CLOSE As Short = &HF060S

    Public Const HWND_TOP As Short = 0
    Public Const HWND_TOPMOST As Short = -1
    ''' <summary>
    ''' These SWP flags are combined with Or into SetWindowPos's wFlags; for example, SWP_NOMOVE Or
    ''' SWP_NOSIZE changes only the Z order.
    ''' </summary>
    Public Const SWP_NOMOVE As Short = &H2S
    Public Const SWP_NOSIZE As Short = &H1S
    Public Const SWP_NOACTIVATE As Short = &H10S
    Public Const SWP_NOZORDER As Short = &H4S
    Public Const SWP_SHOWWINDOW As Short = &H40S

    '******* これもバグとり用関数 窓辺位置や大きさを保存する *******
    ' RECTEx 構造体 windowsが作っている矩形構造体に同じものがある 取り出し辺
    Public Structure RECTEx
        ''' <summary>
        ''' The fields follow the Win32 RECT order (left, top, right, bottom), so GetWindowRect can
        ''' fill this structure through ByRef.
        ''' </summary>
        Dim intLeft As Integer
        Dim intTop As Integer
        Dim intRight As Integer
        Dim intBottom As Integer
    End Structure
    ''' <summary>
    ''' Declare passes this String as an ANSI buffer that the function fills, so the caller must
    ''' size it beforehand.
    ''' </summary>
    Public Function SHGetSpecialFolderPath(ByVal hwndOwner As Integer, ByRef lpszPath As String, ByVal nFolder As Integer, ByVal fCreate As Integer) As Integer
        Return W32.SHGetSpecialFolderPath(hwndOwner, lpszPath, nFolder, fCreate)
    End Function
    ''' <summary>
    ''' The ShellExecuteA alias means the String arguments are marshalled as ANSI text.
    ''' </summary>
    Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hWnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
    Public Declare Function GetWindowRect Lib "USER32" (ByVal hWnd As Integer, ByRef lpRect As RECTEx) As Integer


    Public Declare Function GetDesktopWindow Lib "USER32" () As Integer
    Public Declare Function GetParent Lib "USER32" (ByVal hWnd As Integer) As Integer

    Public Declare Function MoveWindow Lib "USER32" (ByVal hWnd As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal bRepaint As Integer) As Integer
    ''' <summary>
    ''' The point is converted in place from screen coordinates to hWnd's client coordinates.
    ''' </summary>
    Public Declare Function ScreenToClient Lib "USER32" (ByVal hWnd As Integer, ByRef lpPoint As System.Drawing.Point) As Integer


    Public Function GetSettingFileFolderPath() As String
        Dim strAppDataPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        ' The path must not be empty, since Substring on an empty string throws.
        ' m_strPathSeparatorChar must be set before this is called.
        If strAppDataPath.Substring(strAppDataPath.Length - 1, 1) <> m_strPathSeparatorChar Then
            strAppDataPath = strAppDataPath & m_strPathSeparatorChar
        End If
        ' The result has no trailing separator, for example "C:\AppData" gives
        ' "C:\AppData\EvlatiaSetting", so callers add one before a file name.
        GetSettingFileFolderPath = strAppDataPath & "EvlatiaSetting"
    End Function

    Private Sub CopyEvlatiaFile()
        ' Shift_JIS is used only when the default resource text is written out.
        Dim tenc As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")
        Dim strProgramFilePath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        If Not strProgramFilePath.EndsWith(m_strPathSeparatorChar) Then
            strProgramFilePath = strProgramFilePath & m_strPathSeparatorChar
        End If

        Dim strEvlatiaPath As String = strProgramFilePath & "Evlatia" & m_strPathSeparatorChar & "Evlatia.ini"
        Dim settingFileFolderPath As String = GetSettingFileFolderPath()
        ' This is the path that InitialSetting's folder lookup leads back to, so whatever this
        ' routine writes is the file found later.
        Dim strSettingFilePath As String = settingFileFolderPath & m_strPathSeparatorChar & "Evlatia.ini"

        Try
            ' A Evlatia.ini under Program Files is moved only while the application-data copy is
            ' missing, so an existing settings file is never replaced by it.
            If System.IO.File.Exists(strEvlatiaPath) Then
                ' A missing folder also means a missing file, so the folder is created before the
                ' move.
                If System.IO.Directory.Exists(settingFileFolderPath) = False Then
                    My.Computer.FileSystem.CreateDirectory(settingFileFolderPath)
                    ' The target is the same as strSettingFilePath, and True lets the move
                    ' overwrite.
                    My.Computer.FileSystem.MoveFile(strEvlatiaPath, settingFileFolderPath & m_strPathSeparatorChar & "Evlatia.ini", True)
                Else
                    ' The folder exists but has no Evlatia.ini, so the move still has nowhere to
                    ' overwrite.
                    If System.IO.File.Exists(strSettingFilePath) = False Then
                        My.Computer.FileSystem.MoveFile(strEvlatiaPath, strSettingFilePath, True)
                    End If
                End If
            Else
                ' With no file to move, the default text from resources is written in Shift_JIS,
                ' the same encoding InitialSetting reads with.
                If System.IO.Directory.Exists(settingFileFolderPath) = False Then
                    My.Computer.FileSystem.CreateDirectory(settingFileFolderPath)
                    ' My.Resources.Evlatia supplies the default text for a new settings file.
                    Dim strEvlatiaIni As String = My.Resources.Evlatia
                    System.IO.File.WriteAllText(strSettingFilePath, strEvlatiaIni, tenc)
                Else
                    If System.IO.File.Exists(strSettingFilePath) = False Then
                        Dim strEvlatiaIni As String = My.Resources.Evlatia
                        System.IO.File.WriteAllText(strSettingFilePath, strEvlatiaIni, tenc)
                    End If
                End If
            End If
        Catch
            ' Any failure above falls back to writing the default text to the settings path.
            Dim strEvlatiaIni As String = My.Resources.Evlatia
            ' If this write also throws, for example because the folder could not be created, the
            ' exception leaves CopyEvlatiaFile, and it also leaves InitialSetting, which calls
            ' this routine outside any Try.
            System.IO.File.WriteAllText(strSettingFilePath, strEvlatiaIni, tenc)
        End Try
    End Sub

    ''' <summary>
    ''' The Documents path must be set before Option.ini is read, because RegularOptionalData copies
    ''' it into every folder field when the file is missing or cannot be read.
    ''' </summary>
    Public Sub InitialSetting()
        Dim strSetting As String = String.Empty
        Dim strRead() As String
        Dim strSettingFile As String
        Dim tenc As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")

        'マイドキュメントのパスを取得する
        m_strMyDocumentsPath = GetMyDocumentsFolderPath()
        'コピー
        CopyEvlatiaFile()

        ' A separator is appended here so that "Option.ini" can be joined straight onto the folder
        ' path.
        strSettingFile = GetSettingFileFolderPath() & m_strPathSeparatorChar
        If strSettingFile.Substring(strSettingFile.Length - 1, 1) <> m_strPathSeparatorChar Then 'フォルダ名最後に￥が付いていない場合
            strSettingFile = strSettingFile & m_strPathSeparatorChar    'フォルダ名最後に￥を追加
        End If

        If My.Computer.FileSystem.FileExists(strSettingFile & "Option.ini") = True Then
            Try
                ' A file with fewer than seven lines throws at the first missing index; the outer
                ' Catch then replaces any folders already assigned.
                strRead = System.IO.File.ReadAllLines(strSettingFile & "Option.ini", tenc)
                ' The first line holds the version text, and it decides below whether the window
                ' lines are read.
                strSetting = strRead(0)             'Ver番号
                m_SlopeShapeFolderPath = strRead(1)
                m_EvlatiaFolderPath = strRead(2)
                m_DataFileFolderPath = strRead(3)
                m_MonitorFileFolderPath = strRead(4)
                m_PDFPrintFolderPath = strRead(5)
                m_DXFoutputFolderPath = strRead(6)

                If strSetting >= "Ver2.10.10" Then
                    Try 'できるだけですませるため
                        ' Val returns 0 for text that does not start with a number and does not
                        ' throw, so only a missing line reaches the inner Catch.
                        m_slopeshapeLeft = Val(strRead(7))
                        m_slopeshapeTop = Val(strRead(8))
                        m_slopeshapeWidth = Val(strRead(9))
                        m_slopeshapeHeight = Val(strRead(10))
                        m_slopeshapeWindowState = Val(strRead(11))
                    Catch
                        m_slopeshapeLeft = InvalidValue
                        m_slopeshapeTop = InvalidValue
                        m_slopeshapeWidth = InvalidValue
                        m_slopeshapeHeight = InvalidValue
                        m_slopeshapeWindowState = FormWindowState.Normal
                    End Try
                End If

            Catch
                ' Every read failure sends all folders and window values back to their defaults.
                Call RegularOptionalData()
            End Try

        Else            '前回保存したOptionフォルダが設定されていない場合
            Call RegularOptionalData()
        End If
    End Sub

    ''' <summary>
    ''' Resets every stored folder to the Documents path and marks the saved window bounds with
    ''' InvalidValue and a Normal state.
    ''' </summary>
    Private Sub RegularOptionalData()
        m_SlopeShapeFolderPath = m_strMyDocumentsPath
        m_EvlatiaFolderPath = m_strMyDocumentsPath
        m_DataFileFolderPath = m_strMyDocumentsPath
        m_MonitorFileFolderPath = m_strMyDocumentsPath
        m_PDFPrintFolderPath = m_strMyDocumentsPath
        m_DXFoutputFolderPath = m_strMyDocumentsPath

        '**************************** 画面記憶 **************************************

        m_slopeshapeLeft = InvalidValue
        m_slopeshapeTop = InvalidValue
        m_slopeshapeWidth = InvalidValue
        m_slopeshapeHeight = InvalidValue
        m_slopeshapeWindowState = FormWindowState.Normal
    End Sub

    '**************************** strCutString ******************************
    Public Function fStrCut(ByVal Mystring As String, ByVal nLen As Integer) As String
        ' nLen counts Shift_JIS bytes, not characters, because a full-width character takes two
        ' bytes and a half-width one takes one.
        Dim tenc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS") '変換したい文字コードも指定する
        Dim nLengh As Integer = tenc.GetByteCount(Mystring)
        ' Shift-JIS に変換する
        Dim cData As Byte() = tenc.GetBytes(Mystring)
        Dim strTemp As String

        ' A length below 1 or an empty string returns the input unchanged.
        If nLen < 1 Or Mystring.Length < 1 Then
            fStrCut = Mystring
            Exit Function
        End If

        ' For example, "あいう" is 6 bytes, and nLen 3 takes あ plus half of い. If that half decodes
        ' to one of the endings handled below, the two bytes for あ are returned instead.
        If nLen < cData.Length Then
            strTemp = tenc.GetString(cData, 0, nLen)
            ' A cut inside a two-byte character can decode to a trailing null or "・". Such an
            ' ending is dropped by taking one byte less.
            If strTemp.EndsWith(vbNullChar) Or strTemp.EndsWith("・") Then
                fStrCut = tenc.GetString(cData, 0, nLen - 1)
            Else
                fStrCut = strTemp
            End If

        Else
            ' When nLen is at least the byte count, the whole string is decoded again and
            ' returned.
            fStrCut = tenc.GetString(cData)
        End If
    End Function
    Function GetMyDocumentsFolderPath() As String
        Dim pszPath As String
        ' API用の文字列「バッファ」を用意する。MAX_PATH サイズ分領域を確保して，すべてナル文字 (Chr(0)) で埋めておく。

        pszPath = New String(vbNullChar, MAX_PATH)

        ' マイドキュメントのパスを取得します
        ' pszPath に 「C:\Documents and Settings\(ユーザー名)\My Documents」が返ります
        Dim myDocumentsFolder As Integer = CSIDL_PERSONAL

        ' Reading frmMain.Handle makes the form create its window handle if it has none yet.
        Dim lResult As Integer = SHGetSpecialFolderPath(frmMain.Handle.ToInt32, pszPath, myDocumentsFolder, 0)

        ' 最後にまた文字列「バッファ」についている可能性のある「ナル文字」や余分な空白類を消しておく。
        ' API の最後の引数では，File I/O 関数や一般 API 関数と異なり，ナル文字ターミネートで渡さなければならない，というのがミソ。
        Dim strResultPath As String
        ' The call leaves the path followed by nulls in the MAX_PATH buffer, and only the text
        ' before the first null is kept.
        strResultPath = GetStrFromBufferA(pszPath)
        Return strResultPath
    End Function

    Public Function GetStrFromBufferA(sz As String) As String
        ' Keeps the text before the first null. A string with no null comes back whole.
        If sz.IndexOf(Chr(0)) <> -1 Then
            Return sz.Substring(0, sz.IndexOf(Chr(0)))
        End If
        Return sz
    End Function

    ''' <summary>
    ''' An empty strPath throws at Substring, because the index becomes -1.
    ''' </summary>
    Public Function GetParentFolderPath(ByVal strPath As String) As String

        '検索するフォルダの末尾に\記号が付いている場合は削除する
        If strPath.Substring(strPath.Length - 1, 1) = m_strPathSeparatorChar Then
            ' Without this trim, GetDirectoryName("C:\A\B\") would return "C:\A\B". After
            ' trimming, "C:\A\B" gives "C:\A".
            strPath = strPath.Substring(0, strPath.Length - 1)
        End If

        '親フォルダのパス取得
        Return System.IO.Path.GetDirectoryName(strPath)

    End Function
    Public Function GetUbound(ByVal tmpArray As Array, Optional ByVal Dimension As Integer = 0) As Integer
        ' Nothing and an empty array both give -1. Dimension is zero-based.
        If tmpArray Is Nothing Then Return -1
        ' For example, a 5-element array gives 4. A Dimension outside the array's rank throws from
        ' GetLength.
        Return tmpArray.GetLength(Dimension) - 1
    End Function
End Module
