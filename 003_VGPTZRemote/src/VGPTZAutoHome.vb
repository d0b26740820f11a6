' Dialog that edits one camera's auto-home settings: the enable flag, the delay, and the action to
' take, which is go to a preset, start a pattern, start a patrol or start the most recently active
' patrol, plus a parameter string. OnLoad copies the camera's fields into the controls and fills
' the preset and patrol lists. The radio handlers enable the list that fits the chosen action. OK
' checks the delay and writes everything back to objCam. Caller, objCam and nCamera must be set
' before the form loads, because OnLoad reads them directly.
Imports PTZ

Public Class VGPTZAutoHome
    Dim helpfile As String = PTZConstants.PTZPROREMOTEHELPFILE
    Dim strHelpTopicID As String = PTZConstants.PTZPROREMOTEHELPTOPICAUTOHOME

    Public Caller As VGPTZRemote
    Public objCam As PTZCamera
    ''' <summary>
    ''' Zero-based camera index; patrols are matched against its one-based text form, so 0 matches a
    ''' strCamera of "1".
    ''' </summary>
    Public nCamera As Integer = -1
    Public objPatrols As PTZPatrols

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Fills the controls in a fixed order. The action cases below look things up in dm_Presets and
    ''' dm_Patrols, so both lists must be filled first.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Me.chk_AutoHomeEnable.Checked = Me.objCam.bAutoHomeEnable
        Me.txt_AutoHomeDelay.Text = CStr(Me.objCam.nAutoHomeDelay)
        Dim i As Integer = 0
        Dim objPreset As PTZPreset

        Me.dm_Presets.Items.Clear()
        ' The presets are added as objects, so the OK handler later resolves the chosen one from
        ' the combo's displayed text.
        For i = 0 To Me.objCam.arrPresets.Count - 1
            objPreset = DirectCast(Me.objCam.arrPresets.Item(i), PTZPreset)
            Me.dm_Presets.Items.Add(objPreset)
        Next
        If Me.dm_Presets.Items.Count > 0 Then
            Me.dm_Presets.SelectedIndex = 0
        End If

        Me.objPatrols = Caller.objPatrols
        Me.dm_Patrols.Items.Clear()
        Dim objPatrol As PTZPatrol

        For i = 0 To Me.objPatrols.Size - 1
            ' For example, with nCamera = 2 only patrols whose strCamera is "3" and whose name is
            ' not empty are offered.
            objPatrol = Me.objPatrols.Item(i)
            'DON'T ALLOW USER TO CHOOSE GLOBAL PATROLS.
            If objPatrol.strCamera = CStr(Me.nCamera + 1) And Len(objPatrol.strName) > 0 Then
                'PATROL BELONGS TO ONE OF THE PTZ CAMERAS AND HOLDS A LEGAL NAME.
                Me.dm_Patrols.Items.Add(objPatrol)
            End If
        Next
        If Me.dm_Patrols.Items.Count > 0 Then
            Me.dm_Patrols.SelectedIndex = 0
        End If

        ' If nAutoHomeAction holds any other value, no radio button is checked here and each list
        ' keeps the enabled state set in the designer.
        Select Case Me.objCam.nAutoHomeAction
            Case PTZConstants.PTZAUTOHOMEPRESET       '=1    ' go to preset 
                Me.rb_GoPreset.Checked = True
                'SELECT PRESETNAME IN COMBO BOX BASED ON INFO IN AUTO HOME PARAMETERS.
                For i = 0 To Me.dm_Presets.Items.Count - 1
                    ' Matching is on strPreset, which is what OK stores. If nothing matches, the
                    ' selection stays at index 0, set above.
                    Dim objListedPreset As PTZPreset = Me.dm_Presets.Items.Item(i)
                    If objListedPreset.strPreset = Me.objCam.strAutoHomeParameters Then
                        Me.dm_Presets.SelectedIndex = i
                        Exit For
                    End If
                Next i
            Case PTZConstants.PTZAUTOHOMEPATTERN     '=2    ' start pattern 
                Me.rb_GoPattern.Checked = True
                ' A pattern takes no parameter, so the camera's string is cleared as soon as the
                ' dialog loads, even if it is later cancelled.
                Me.objCam.strAutoHomeParameters = ""
            Case PTZConstants.PTZAUTOHOMEPATROL      '=3    ' start patrol 
                Me.rb_GoPatrol.Checked = True
                'SELECT PATROL NAME IN COMBO BOX BASED ON INFO IN AUTO HOME PARAMETERS.
                If Len(Me.objCam.strAutoHomeParameters) > 0 And HasPatrolName(Me.objCam.strAutoHomeParameters) Then
                    ' Setting Text to a listed name selects that patrol. HasPatrolName guards
                    ' against a stored name that no longer belongs to this camera, in which case
                    ' the box is cleared. Both operands of And are always evaluated.
                    Me.dm_Patrols.Text = Me.objCam.strAutoHomeParameters
                Else
                    Me.dm_Patrols.Text = ""
                End If
            Case PTZConstants.PTZAUTOHOMEACTIVEPATROL '=4  ' start most recently active patrol 
                Me.rb_GoActivePatrol.Checked = True
        End Select
        MyBase.OnLoad(e)
    End Sub
    ''' <summary>
    ''' Scans only the patrols already listed in dm_Patrols and compares names with StrComp in its
    ''' default mode. The argument is not changed despite ByRef.
    ''' </summary>
    Private Function HasPatrolName(ByRef strParm As String) As Boolean

        HasPatrolName = False
        Dim i As Integer

        If Me.dm_Patrols.Items.Count > 0 Then
            Dim objListedPatrol As PTZPatrol
            For i = 0 To Me.dm_Patrols.Items.Count - 1
                objListedPatrol = Me.dm_Patrols.Items.Item(i)
                If StrComp(objListedPatrol.strName, strParm) = 0 Then
                    HasPatrolName = True
                    Exit For
                End If
            Next i
        End If

    End Function

    ''' <summary>
    ''' Each of these handlers acts only when its button becomes checked and leaves the lists alone
    ''' when it is unchecked.
    ''' </summary>
    Private Sub rb_GoPreset_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_GoPreset.CheckedChanged
        If Me.rb_GoPreset.Checked = True Then
            Me.dm_Presets.Enabled = True
            Me.dm_Patrols.Enabled = False
        Else

        End If
    End Sub

    Private Sub rb_GoPattern_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_GoPattern.CheckedChanged
        If Me.rb_GoPattern.Checked = True Then
            Me.dm_Presets.Enabled = False
            Me.dm_Patrols.Enabled = False
        Else

        End If
    End Sub

    Private Sub rb_GoPatrol_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_GoPatrol.CheckedChanged
        If Me.rb_GoPatrol.Checked = True Then
            Me.dm_Presets.Enabled = False
            Me.dm_Patrols.Enabled = True
        Else

        End If
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        ' CInt needs the box to hold a number: otherwise the dialog stays open and nothing is
        ' written back.
        If Not IsNumeric(Me.txt_AutoHomeDelay.Text) Then
            MessageBox.Show("Auto Home Delay must be a number", "Auto Home Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.DialogResult = DialogResult.None
            Exit Sub
        End If
        Me.objCam.bAutoHomeEnable = Me.chk_AutoHomeEnable.Checked
        Me.objCam.nAutoHomeDelay = CInt(Me.txt_AutoHomeDelay.Text)
        If Me.rb_GoPreset.Checked = True Then
            Me.objCam.nAutoHomeAction = PTZConstants.PTZAUTOHOMEPRESET
            Dim nPresetID As Integer
            'DETERMINE PRESETNAME BASED ON INFO IN COMBO BOX.
            nPresetID = Me.objCam.FindPresetbyPresetName(Me.dm_Presets.Text)
            If nPresetID > -1 Then
                Dim objPreset As PTZPreset = DirectCast(Me.objCam.arrPresets.Item(nPresetID), PTZPreset)
                Me.objCam.strAutoHomeParameters = objPreset.strPreset
            Else
                Me.objCam.strAutoHomeParameters = ""
            End If

        ElseIf Me.rb_GoPattern.Checked = True Then
            Me.objCam.nAutoHomeAction = PTZConstants.PTZAUTOHOMEPATTERN
            Me.objCam.strAutoHomeParameters = ""

        ElseIf Me.rb_GoPatrol.Checked = True Then
            ' The patrol name is stored exactly as shown in the combo, which may be empty when no
            ' patrol for this camera exists.
            Me.objCam.nAutoHomeAction = PTZConstants.PTZAUTOHOMEPATROL
            'DETERMINE PATROLNAME BASED ON INFO IN COMBO BOX.
            Me.objCam.strAutoHomeParameters = Me.dm_Patrols.Text
        ElseIf Me.rb_GoActivePatrol.Checked = True Then
            Me.objCam.nAutoHomeAction = PTZConstants.PTZAUTOHOMEACTIVEPATROL
            Me.objCam.strAutoHomeParameters = ""

        End If

        Me.Close()

    End Sub

    ''' <summary>
    ''' Leaves objCam untouched, apart from the pattern case that OnLoad already cleared.
    ''' </summary>
    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the help file at its keyword index, searching for "Auto Home".
    ''' </summary>
    Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click
        Dim navigator As System.Windows.Forms.HelpNavigator = System.Windows.Forms.HelpNavigator.KeywordIndex

        Help.ShowHelp(Me, Me.helpfile, navigator, "Auto Home")

    End Sub
End Class
