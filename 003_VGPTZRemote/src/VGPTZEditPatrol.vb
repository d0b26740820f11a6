' Edits the schedule of one PTZPatrol in a dialog. Load copies the patrol's trigger, day and time
' fields into the controls, and OK copies them back into oPatrol; Cancel closes without writing
' anything. For both the active and inactive times, a pair of radio buttons picks either a fixed
' hour and minute or an offset before or after sunrise or sunset. Each radio handler enables only
' the controls that belong to its choice.
Imports PTZ

Partial Public Class VGPTZEditPatrol
    Private helpfile As String = PTZConstants.PTZPROREMOTEHELPFILE
    Private strHelpTopicID As String = PTZConstants.PTZPROREMOTEHELPTOPICEDITPATROLSCHEDULE

    Public Caller As VGPTZPatrols
    ''' <summary>
    ''' Must be set before the form loads, since Load reads it at once and would throw on Nothing.
    ''' </summary>
    Public oPatrol As PTZPatrol
    Public oPreset As PTZPreset
    Public nCamera As Integer
    Public nPatrol As Integer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub VGPTZEditPatrol_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Integer, j As Integer
        lbltxt_PatrolName.Text = oPatrol.strName
        chk_EnableTrigger.Checked = oPatrol.bTriggerSchedule
        txt_TriggerFile.Text = oPatrol.strTriggerFile
        chk_EnableSchedule.Checked = oPatrol.bEnableSchedule
        Dim bMonday As Boolean, bTuesday As Boolean, bWednesday As Boolean, bThursday As Boolean
        Dim bFriday As Boolean, bSaturday As Boolean, bSunday As Boolean
        ' The seven flags are filled by reference and then mirrored one-to-one onto the day
        ' checkboxes.
        oPatrol.GetDaysofWeek(bMonday, bTuesday, bWednesday, bThursday, bFriday, bSaturday, bSunday)
        chk_Monday.Checked = bMonday
        chk_Tuesday.Checked = bTuesday
        chk_Wednesday.Checked = bWednesday
        chk_Thursday.Checked = bThursday
        chk_Friday.Checked = bFriday
        chk_Saturday.Checked = bSaturday
        chk_Sunday.Checked = bSunday
        ' Setting a radio button to checked raises its CheckedChanged handler, which sets the
        ' enabled state of the time controls to match the stored mode.
        If oPatrol.bActiveFixed = True Then
            rb_ActiveFixed.Checked = True
            rb_ActiveSun.Checked = False
        Else
            rb_ActiveFixed.Checked = False
            rb_ActiveSun.Checked = True
        End If
        If oPatrol.bInactiveFixed = True Then
            rb_InactiveFixed.Checked = True
            rb_InactiveSun.Checked = False
        Else
            rb_InactiveFixed.Checked = False
            rb_InactiveSun.Checked = True
        End If
        ' set the domain up down numeric entry boxes
        dm_ActiveHours.Items.Clear()
        dm_InactiveHours.Items.Clear()
        ' Each list's index equals its value, so a stored hour maps straight to SelectedIndex. For
        ' example, nActiveHours = 7 selects item 7. A stored value outside 0 to 23 would throw
        ' when assigned as an index.
        For i = 0 To 23
            dm_ActiveHours.Items.Add(i)
            dm_InactiveHours.Items.Add(i)
        Next
        dm_ActiveHours.SelectedIndex = oPatrol.nActiveHours
        dm_InactiveHours.SelectedIndex = oPatrol.nInactiveHours
        dm_ActiveMinutes.Items.Clear()
        dm_InactiveMinutes.Items.Clear()
        For j = 0 To 59
            dm_ActiveMinutes.Items.Add(j)
            dm_InactiveMinutes.Items.Add(j)
            dm_ActiveOffsetMinutes.Items.Add(j)
            dm_InactiveOffsetMinutes.Items.Add(j)
        Next
        dm_ActiveMinutes.SelectedIndex = oPatrol.nActiveMinutes
        dm_InactiveMinutes.SelectedIndex = oPatrol.nInactiveMinutes
        dm_ActiveOffsetMinutes.SelectedIndex = oPatrol.nActiveOffset
        dm_InactiveOffsetMinutes.SelectedIndex = oPatrol.nInactiveOffset

        ' Index 0 means Before and 1 means After, so nActiveDirection is stored as that index.
        dm_ActiveOffset.Items.Add("Before")
        dm_ActiveOffset.Items.Add("After")
        dm_ActiveOffset.SelectedIndex = oPatrol.nActiveDirection
        dm_InactiveOffset.Items.Add("Before")
        dm_InactiveOffset.Items.Add("After")
        dm_InactiveOffset.SelectedIndex = oPatrol.nInactiveDirection

        ' Index 0 means Sunrise and 1 means Sunset, so nActiveSun stores the index directly.
        dm_ActiveSun.Items.Add("Sunrise")
        dm_ActiveSun.Items.Add("Sunset")
        dm_ActiveSun.SelectedIndex = oPatrol.nActiveSun
        dm_InactiveSun.Items.Add("Sunrise")
        dm_InactiveSun.Items.Add("Sunset")
        dm_InactiveSun.SelectedIndex = oPatrol.nInactiveSun

    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click
        Dim navigator As HelpNavigator = HelpNavigator.KeywordIndex
        ' Opens the help file's keyword index at the given keyword text.
        Help.ShowHelp(Me, helpfile, navigator, "Edit Patrol Schedule")
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click

        ' Writes every control back onto oPatrol, so the caller sees the edits through that
        ' object. Hours, minutes, direction and sun fields are saved as list indexes, which match
        ' the values loaded in Load.
        oPatrol.bTriggerSchedule = chk_EnableTrigger.Checked
        oPatrol.strTriggerFile = txt_TriggerFile.Text
        oPatrol.bEnableSchedule = chk_EnableSchedule.Checked
        oPatrol.SetDaysofWeek(chk_Monday.Checked, chk_Tuesday.Checked, chk_Wednesday.Checked, chk_Thursday.Checked, chk_Friday.Checked, chk_Saturday.Checked, chk_Sunday.Checked)
        ' Only the Fixed radio state is stored; the Sun choice is implied when it is False.
        oPatrol.bActiveFixed = rb_ActiveFixed.Checked
        oPatrol.bInactiveFixed = rb_InactiveFixed.Checked
        oPatrol.nActiveHours = dm_ActiveHours.SelectedIndex
        oPatrol.nInactiveHours = dm_InactiveHours.SelectedIndex
        oPatrol.nActiveMinutes = dm_ActiveMinutes.SelectedIndex
        oPatrol.nInactiveMinutes = dm_InactiveMinutes.SelectedIndex
        oPatrol.nActiveDirection = dm_ActiveOffset.SelectedIndex
        oPatrol.nInactiveDirection = dm_InactiveOffset.SelectedIndex
        oPatrol.nActiveOffset = dm_ActiveOffsetMinutes.SelectedIndex
        oPatrol.nInactiveOffset = dm_InactiveOffsetMinutes.SelectedIndex
        oPatrol.nActiveSun = dm_ActiveSun.SelectedIndex
        oPatrol.nInactiveSun = dm_InactiveSun.SelectedIndex

    End Sub

    Private Sub rb_ActiveFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_ActiveFixed.CheckedChanged
        ' Reacts only when this button becomes checked; the event raised on unchecking is ignored,
        ' because the other button's handler sets the state. Fixed mode enables the hour and
        ' minute lists and disables the sunrise/sunset offset controls.
        If rb_ActiveFixed.Checked = True Then
            rb_ActiveFixed.Checked = True
            rb_ActiveSun.Checked = False
            dm_ActiveHours.Enabled = True
            dm_ActiveMinutes.Enabled = True
            dm_ActiveOffsetMinutes.Enabled = False
            dm_ActiveOffset.Enabled = False
            dm_ActiveSun.Enabled = False
        End If
    End Sub

    Private Sub rb_ActiveSun_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_ActiveSun.CheckedChanged
        ' Sun mode is the reverse of Fixed mode: the fixed hour and minute are disabled, and the
        ' offset minutes, the Before/After choice and the Sunrise/Sunset choice are enabled.
        If rb_ActiveSun.Checked = True Then
            rb_ActiveFixed.Checked = False
            rb_ActiveSun.Checked = True
            dm_ActiveHours.Enabled = False
            dm_ActiveMinutes.Enabled = False
            dm_ActiveOffsetMinutes.Enabled = True
            dm_ActiveOffset.Enabled = True
            dm_ActiveSun.Enabled = True
        End If
    End Sub

    Private Sub rb_InactiveFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_InactiveFixed.CheckedChanged
        ' Same as the active-time Fixed handler, applied to the inactive-time controls.
        If rb_InactiveFixed.Checked = True Then
            rb_InactiveFixed.Checked = True
            rb_InactiveSun.Checked = False
            dm_InactiveHours.Enabled = True
            dm_InactiveMinutes.Enabled = True
            dm_InactiveOffsetMinutes.Enabled = False
            dm_InactiveOffset.Enabled = False
            dm_InactiveSun.Enabled = False
        End If
    End Sub

    Private Sub rb_InactiveSun_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_InactiveSun.CheckedChanged
        ' Same as the active-time Sun handler, applied to the inactive-time controls.
        If rb_InactiveSun.Checked = True Then
            rb_InactiveFixed.Checked = False
            rb_InactiveSun.Checked = True
            dm_InactiveHours.Enabled = False
            dm_InactiveMinutes.Enabled = False
            dm_InactiveOffsetMinutes.Enabled = True
            dm_InactiveOffset.Enabled = True
            dm_InactiveSun.Enabled = True
        End If
    End Sub

    Private Sub btn_Select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Select.Click
        dlg_File.InitialDirectory = "c:\"
        ' The first filter shows only WAV files, and FilterIndex is 1-based, so that filter is the
        ' default.
        dlg_File.Filter = "WAV files (*.wav)|*.wav|All files (*.*)|*.*"
        dlg_File.FilterIndex = 1
        dlg_File.RestoreDirectory = True
        ' The text box is changed only when a file is chosen; cancelling the picker keeps the
        ' previous trigger file.
        If dlg_File.ShowDialog = DialogResult.OK Then
            txt_TriggerFile.Text = dlg_File.FileName
        End If
        ' Setting DialogResult to None keeps a modally shown form open after the file picker
        ' returns.
        Me.DialogResult = Windows.Forms.DialogResult.None
    End Sub
End Class
