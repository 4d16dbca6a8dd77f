Option Strict Off
Option Explicit On

Public Class frmSplash
    ''' <summary>
    ''' Set by the first click on the image so that later clicks skip the registry check; the Load
    ''' handler clears it.
    ''' </summary>
    Private FlagImage1Click As Boolean

    Private Sub frmSplash_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DoOpacity(Me)
    End Sub

    Private Sub frmSplash_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Any key press closes the splash, and the closing handler then runs DoOpacity.
        Me.Close()

    End Sub

    Private Sub frmSplash_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Form.Opacity is a fraction where 1 is fully opaque, so 100 leaves the splash fully
        ' opaque.
        Me.Opacity = 100
        ' If the user never clicks the image, the timer runs the same registry check on its own.
        Me.Timer1.Enabled = True
        FlagImage1Click = False

    End Sub
    Private Sub frmSplash_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Me.Refresh()
    End Sub

    Private Sub Image1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Image1.Click
        If Not FlagImage1Click Then
            FlagImage1Click = True
            Dim regkey As Microsoft.Win32.RegistryKey

            ' The key is opened read-only under the current user and is Nothing when it does not
            ' exist, which sends the user to the password form.
            regkey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\Evlatia\Startup", False)

            If regkey Is Nothing Then
                Timer1.Enabled = False
                FlagPassWord = False
                frmPassWord.Show(Me)
            Else
                Dim PassWord1 As String
                ' If the value is absent, the default is returned, and it differs from the
                ' expected string, so the else branch runs.
                PassWord1 = regkey.GetValue("passevlatia1", "なし")
                If String.Equals(PassWord1, "d51@6yhgL94q28mE3TS") Then
                    ' Each branch disables the timer before opening a form, so Tick cannot open a
                    ' second one.
                    Timer1.Enabled = False
                    FlagPassWord = True
                    frmMain.Show()
                Else
                    Timer1.Enabled = False
                    FlagPassWord = False
                    ' Only this branch checks whether the password form is already open before
                    ' showing it.
                    If IsFormShown("frmPassWord") = False Then
                        frmPassWord.Show(Me)
                    End If

                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Tick repeats the image-click check without the click flag or the open-form guard, and the
    ''' no-key branch leaves FlagPassWord unchanged.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim regkey As Microsoft.Win32.RegistryKey

        regkey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\Evlatia\Startup", False)

        If regkey Is Nothing Then
            Timer1.Enabled = False
            frmPassWord.Show(Me)
        Else
            Dim PassWord1 As String
            PassWord1 = regkey.GetValue("passevlatia1", "なし")
            If String.Equals(PassWord1, "d51@6yhgL94q28mE3TS") Then
                Timer1.Enabled = False
                FlagPassWord = True
                frmMain.Show()
            Else
                Timer1.Enabled = False
                FlagPassWord = False
                frmPassWord.Show(Me)
            End If

        End If

    End Sub

End Class
