' Drives Form1's display controls. Five checkboxes show or hide the matching overlay panels. Two
' buttons shift every X or every Y position spinner by one shared amount. A spinner sets a
' percentage scale, kept both as _scalePercent and as the fraction _scaleFactor. A helper gives
' each panel a background that is the RGB complement of its text colour.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub OnTeam1PanelToggled(ByVal e As Object, ByVal o As EventArgs) Handles showteam1.CheckedChanged
        ' Here e holds the sender, the checkbox, so Checked is read from it by late binding.
        team1panel.Visible = e.Checked
    End Sub
    Private Sub OnTeam2PanelToggled(ByVal e As Object, ByVal o As EventArgs) Handles showteam2.CheckedChanged
        team2panel.Visible = e.Checked
    End Sub
    Private Sub OnGoal1PanelToggled(ByVal e As Object, ByVal o As EventArgs) Handles showgoal1.CheckedChanged
        goal1panel.Visible = e.Checked
    End Sub
    Private Sub OnGoal2PanelToggled(ByVal e As Object, ByVal o As EventArgs) Handles showgoal2.CheckedChanged
        goal2panel.Visible = e.Checked
    End Sub
    Private Sub OnTimerPanelToggled(ByVal e As Object, ByVal o As EventArgs) Handles showtimer.CheckedChanged
        timerpanel.Visible = e.Checked
    End Sub
    Private Sub ApplyOffsetX(ByVal e As Object, ByVal o As EventArgs) Handles addtoallxvalues.Click
        ' One Try covers all eight updates. If a sum falls outside a spinner's range, the
        ' assignment throws and the empty Catch ends the method there. Spinners above that point
        ' keep the shift and the rest stay unchanged.
        Try
            positionsgr1x.Value = positionsgr1x.Value + valueforallvalues.Value
            positionsgr2x.Value = positionsgr2x.Value + valueforallvalues.Value
            positionsgr3x.Value = positionsgr3x.Value + valueforallvalues.Value
            posteam1x.Value = posteam1x.Value + valueforallvalues.Value
            posteam2x.Value = posteam2x.Value + valueforallvalues.Value
            goal1x.Value = goal1x.Value + valueforallvalues.Value
            goal2x.Value = goal2x.Value + valueforallvalues.Value
            timerx.Value = timerx.Value + valueforallvalues.Value
        Catch

        End Try
        End Sub
    Private Sub ApplyOffsetY(ByVal e As Object, ByVal o As EventArgs) Handles addtoallyvalues.Click
        ' Same steps as ApplyOffsetX, with the same shared amount applied to the Y spinners.
        Try
            positionsgr1y.Value = positionsgr1y.Value + valueforallvalues.Value
            positionsgr2y.Value = positionsgr2y.Value + valueforallvalues.Value
            positionsgr3y.Value = positionsgr3y.Value + valueforallvalues.Value
            posteam1y.Value = posteam1y.Value + valueforallvalues.Value
            posteam2y.Value = posteam2y.Value + valueforallvalues.Value
            goal1y.Value = goal1y.Value + valueforallvalues.Value
            goal2y.Value = goal2y.Value + valueforallvalues.Value
            timery.Value = timery.Value + valueforallvalues.Value
        Catch

        End Try
        End Sub
    Private Sub UpdatePresentationScale(ByVal e As Object, ByVal o As EventArgs) Handles presentationsize.ValueChanged
        Try
            _scalePercent = Convert.ToInt32(presentationsize.Value)
            ' The / operator divides as floating point, so 150 gives 1.5 before it is stored.
            _scaleFactor = _scalePercent / 100
        Catch

        End Try
    End Sub
    Private Sub InvertPanelColors()
        ' 16777215 is 0xFFFFFF, so subtracting flips each 8-bit channel. A red ForeColor (Win32
        ' 255) gives 16776960, which is cyan.
        team1panel.BackColor = ColorTranslator.FromWin32(16777215 - ColorTranslator.ToWin32(team1panel.ForeColor))
        team2panel.BackColor = ColorTranslator.FromWin32(16777215 - ColorTranslator.ToWin32(team2panel.ForeColor))
        goal1panel.BackColor = ColorTranslator.FromWin32(16777215 - ColorTranslator.ToWin32(goal1panel.ForeColor))
        goal2panel.BackColor = ColorTranslator.FromWin32(16777215 - ColorTranslator.ToWin32(goal2panel.ForeColor))
        timerpanel.BackColor = ColorTranslator.FromWin32(16777215 - ColorTranslator.ToWin32(timerpanel.ForeColor))
    End Sub

End Class
