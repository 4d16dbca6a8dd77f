' Shows a dialog for picking one of three radio-button choices, which are stored in Opt7 for the
' selected tab of Table.SSTab1 and for TableNO. Load puts the three buttons into an array and tags
' each with its index. It then checks the button that matches the stored value while FlagOption is
' False. Changes are written back only after the form has been shown. The close button asks Table
' to redraw, and FormClosed unhooks the handlers.
Option Strict Off
Option Explicit On

Imports System.Environment
Imports System.Windows

Public Class DistChange

    ''' <summary>
    ''' Stays False until Shown fires, so CheckedChanged events raised during Load never overwrite
    ''' Opt7.
    ''' </summary>
    Dim FlagFormShown As Boolean
    ''' <summary>
    ''' Indexes 0 to 2 match the values 0 to 2 kept in Opt7; filled in Load.
    ''' </summary>
    Dim Option7(2) As RadioButton

    ''' <summary>
    ''' Removes the handlers Load added, one per button.
    ''' </summary>
    Private Sub DistChange_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim iGroup As Integer
        For iGroup = 0 To 2
            RemoveHandler Option7(iGroup).CheckedChanged, AddressOf Option7_CheckedChanged
        Next
    End Sub

    Private Sub DistChange_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call DoOpacity(Me)
    End Sub

    Private Sub DistChange_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Me.Opacity = 100
        FlagFormShown = False

        Option7(0) = Option70
        Option7(1) = Option71
        Option7(2) = Option72

        Dim iGroup As Integer
        For iGroup = 0 To 2
            ' All three buttons share one handler, which reads this Tag back as the chosen index.
            Option7(iGroup).Tag = iGroup
            AddHandler Option7(iGroup).CheckedChanged, AddressOf Option7_CheckedChanged
        Next

        Dim iData As Integer
        iData = Table.SSTab1.SelectedIndex
        ' FlagOption is False while the stored choice is checked, so the handler skips it; a
        ' stored value outside 0 to 2 leaves no button checked.
        FlagOption = False
        If Opt7(iData, TableNO) = 0 Then
            Option7(0).Checked = True
        ElseIf Opt7(iData, TableNO) = 1 Then
            Option7(1).Checked = True
        ElseIf Opt7(iData, TableNO) = 2 Then
            Option7(2).Checked = True
        End If
        FlagOption = True

        With My.Application
            Dim lpath As String
            lpath = .Info.DirectoryPath
            ' Appends the separator only when the directory path lacks a trailing one, so the help
            ' file name joins as a child of that directory.
            If lpath.Substring(lpath.Length - 1, 1) <> m_strPathSeparatorChar Then lpath = lpath & m_strPathSeparatorChar
            HelpProvider1.HelpNamespace = lpath & "Evlatia.chm"
        End With
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.TopicId)
        ' F1 on this dialog opens topic id 3 of Evlatia.chm.
        HelpProvider1.SetHelpKeyword(Me, "3")

    End Sub

    Private Sub DistChange_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        FlagFormShown = True
        Me.Refresh()
    End Sub


    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        Call DoOpacity(Me)
        ' Table resets its redraw flag and repaints before this dialog closes.
        Call Table.ResetFlagTabReDraw()
        Call Table.テーブル画面表示()
        Me.Close()
    End Sub

    Private Sub Frame1_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles Frame1.Paint
        Call GroupBoxDraw3DStyle(Frame1, eventArgs.Graphics)
    End Sub

    Private Sub Option7_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer = CType(CType(sender, RadioButton).Tag, Integer)

        If FlagFormShown = False Then Exit Sub
        If FlagOption = False Then Exit Sub
        ' Unchecking the previous button also raises CheckedChanged; only the newly checked button
        ' writes its index.
        If CType(sender, RadioButton).Checked Then
            Dim iData As Integer
            iData = Table.SSTab1.SelectedIndex
            If Index = 0 Then
                Opt7(iData, TableNO) = 0
            ElseIf Index = 1 Then
                Opt7(iData, TableNO) = 1
            Else
                Opt7(iData, TableNO) = 2
            End If
        End If
    End Sub
End Class
