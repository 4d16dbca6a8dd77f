' Backs a notice dialog: loading it calls MessageBeep, and its close button does nothing but close
' the form.
Option Explicit On

Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic
Imports Evlatia.mPublicVar

Public Class frmNotice

    Private Sub frmNotice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MessageBeep(48)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Call Me.Close()
    End Sub

End Class
