' Refits this form after a General user-preference change. It stores the primary screen size,
' places the form at slopeLeft/slopeTop from frmMain's corner, and picks its size and scroll bars
' from frmMain's window state. In Normal state, each bar is shown only when that side was clipped.
' When maximized, both bars appear only on an 800x600 screen. Every run ends by returning the
' panel and all scroll positions to zero.
Partial Public Class slopeshape
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Upper bounds for the form size, reassigned on each event so the scroll-bar additions in the
    ''' Normal case never pile up across calls.
    ''' </summary>
    Dim MaxHeight, MaxWidth As Integer

    Private Sub SystemEvents_UserPreferencesChanged(ByVal sender As Object, ByVal e As Microsoft.Win32.UserPreferenceChangedEventArgs)
        ' Other preference categories leave the form untouched.
        If (e.Category = Microsoft.Win32.UserPreferenceCategory.General) Then
            ScreenXsize = Screen.PrimaryScreen.Bounds.Width
            ScreenYsize = Screen.PrimaryScreen.Bounds.Height
            ' Runs after the screen size is stored and before m_SCX/m_SCY feed the margins below.
            Call 解像度変数設定(m_SCX, m_SCY)

            Me.Left = slopeLeft + frmMain.Left
            Me.Top = slopeTop + frmMain.Top
            MaxHeight = 733
            MaxWidth = 907
            Dim rdHeight, rdWidth As Integer

            Select Case frmMain.WindowState
                Case FormWindowState.Normal

                    MaxHeight = MaxHeight + HScroll1.Height
                    MaxWidth = MaxWidth + VScroll1.Width

                    ' Space left inside frmMain after the offset and a margin scaled by m_SCX;
                    ' with m_SCX of 1.5 the margin is 20, and the fraction is rounded when stored
                    ' in the Integer.
                    rdWidth = frmMain.Width - slopeLeft - 13.333333333333334 * m_SCX
                    rdHeight = frmMain.Height - slopeTop - 13.333333333333334 * m_SCY

                    ' The form takes the smaller of the available space and the limit.
                    If rdHeight < MaxHeight Then
                        Me.Height = rdHeight
                    Else
                        Me.Height = MaxHeight
                    End If

                    If rdWidth < MaxWidth Then
                        Me.Width = rdWidth
                    Else
                        Me.Width = MaxWidth
                    End If

                    If rdHeight < MaxHeight Then
                        With VScroll1
                            .Visible = True
                            .Top = 0
                            .Left = Me.ClientRectangle.Width - .Width
                            ' Leaves room for the horizontal bar and status strip beneath.
                            .Height = Me.ClientRectangle.Height - HScroll1.Height - StatusStrip1.Height
                            .LargeChange = 300
                            .SmallChange = 30
                            ' A bar's reachable Value is Maximum - LargeChange + 1, so the scroll
                            ' range is 740 minus the client height; a 500-high client gives
                            ' Maximum 539 and range 240.
                            .Maximum() = 733.3333333333334 - Me.ClientRectangle.Height + 6.666666666666667 + 300 - 1
                            .BringToFront()
                        End With
                    Else
                        VScroll1.Visible = False
                    End If


                    If rdWidth < MaxWidth Then
                        With HScroll1
                            .Visible = True
                            .Top = Me.ClientRectangle.Height - .Height - StatusStrip1.Height
                            .Width = Me.ClientRectangle.Width - VScroll1.Width
                            .LargeChange = 300
                            .SmallChange = 30
                            ' Same rule horizontally: the range is about 913.33 minus the client
                            ' width.
                            .Maximum() = 906.6666666666666 - Me.ClientRectangle.Width + 6.666666666666667 + 300 - 1
                            .BringToFront()
                        End With
                    Else
                        HScroll1.Visible = False
                    End If

                Case FormWindowState.Maximized
                    If ScreenXsize = 800 And ScreenYsize = 600 Then
                        ' MaxHeight is still 733 here, so the height becomes 733*600/768 = 572.66,
                        ' stored as 573; width 907*800/1024 gives 709.
                        Me.Height = MaxHeight * 600 / 768
                        Me.Width = MaxWidth * 800 / 1024
                        With VScroll1
                            .Visible = True
                            .Top = 0
                            .Left = Me.ClientRectangle.Width - .Width
                            .Height = Me.ClientRectangle.Height - HScroll1.Height - StatusStrip1.Height
                            .LargeChange = 300
                            .SmallChange = 30
                            .Maximum() = 569
                            .BringToFront()
                        End With
                        With HScroll1
                            .Visible = True
                            .Top = Me.ClientRectangle.Height - .Height - StatusStrip1.Height
                            .Width = Me.ClientRectangle.Width - VScroll1.Width
                            .LargeChange = 300
                            .SmallChange = 30
                            .Maximum() = 619
                            .BringToFront()
                        End With
                    Else
                        Me.Height = MaxHeight
                        Me.Width = MaxWidth
                        HScroll1.Visible = False
                        VScroll1.Visible = False
                    End If

            End Select

            ' Scrolled content restarts at the top-left, and FlagScreen is cleared, whichever
            ' branch ran.
            With BackPanel
                .Location = New Point(0, 0)
                HScroll1.Value = 0
                VScroll1.Value = 0
                Hslope = 0
                Vslope = 0
                FlagScreen = False
            End With

        End If
    End Sub

End Class
