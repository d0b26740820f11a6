' A dialog for editing the PTZ patrols of one camera. OnLoad takes the caller's camera and patrol
' collections, refills the patrols from the web service, and then lists each patrol whose camera
' string equals nCamera + 1, along with that camera's presets as checkable items. Selecting a
' patrol loads its name, description and member presets into the editors. Modify writes them back
' into the in-memory PTZPatrol, and OK sends the whole collection to the service before closing.
' nPatrol indexes objPatrols rather than the list box, nPreset indexes the preset checklist, and
' -1 in either means nothing is selected.
Imports PTZ
Public Class VGPTZPatrols
    Inherits System.Windows.Forms.Form
    Private helpfile As String = PTZConstants.PTZPROREMOTEHELPFILE
    Private strHelpTopicID As String = PTZConstants.PTZPROREMOTEHELPTOPICPATROLS
    Public objCams As PTZCameras
    Public objPatrols As PTZPatrols
    Public Caller As VGPTZRemote
    ''' <summary>
    ''' nCamera is zero-based, but patrols store their camera as a one-based string, so every match
    ''' uses CStr(nCamera + 1). For example, nCamera 0 matches strCamera "1". If it is left at -1,
    ''' it matches "0" and no presets are listed.
    ''' </summary>
    Public nCamera As Integer = -1
    Public nPatrol As Integer = -1
    Public nPreset As Integer = -1

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Caller must be set before the form loads, because every collection and connection setting is
    ''' read from it. Patrols are fetched before UpdateControls so that the lists show server data.
    ''' If the fetch fails, the collection taken from Caller is listed unchanged.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        objCams = Caller.objCams
        objPatrols = Caller.objPatrols
        GetPTZPatrols()
        UpdateControls()
        ' With CheckOnClick off, the first click on an item only selects it, which sets nPreset
        ' for Edit Dwell. The check is not toggled.
        chklb_Presets.CheckOnClick = False
        MyBase.OnLoad(e)
    End Sub
    Private Function GetPTZPatrols() As Boolean
        Dim strHTTP As String = "http://" + Caller.strIPAddress
        If Len(Caller.strPortNumber) > 0 Then strHTTP = strHTTP + ":" + Caller.strPortNumber
        strHTTP = strHTTP + Caller.strAppPath
        Dim objSvc As Global.VGPTZRemote.com.garranix.VGPTZService
        Dim objPTZPatrols As Global.VGPTZRemote.com.garranix.TSSXMLPTZPatrols
        Try
            objSvc = New Global.VGPTZRemote.com.garranix.VGPTZService
            objSvc.Url = strHTTP
            ' Any exception here shows a message and returns False before objPatrols is touched.
            objPTZPatrols = objSvc.GetPTZPatrols("", "")
        Catch Exp As Exception
            MessageBox.Show("Error retrieving PTZ Patrols from Server", "PTZ Patrols Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        ' The collection is reinitialised only after a successful call, so a failed fetch leaves
        ' the previous patrols in place.
        objPatrols.ReInit(0)
        Dim i As Integer
        ' The response's Count is the loop bound. Each record is copied field by field into a new
        ' PTZPatrol, and its preset data is handed to Read.
        For i = 0 To objPTZPatrols.Count - 1
            Dim objPatrol As New PTZPatrol
            objPatrol.strCamera = objPTZPatrols.PTZPatrols(i).Camera
            objPatrol.strName = objPTZPatrols.PTZPatrols(i).Name
            objPatrol.strDescription = objPTZPatrols.PTZPatrols(i).Description
            objPatrol.nEnableDays = objPTZPatrols.PTZPatrols(i).EnableDays
            objPatrol.bEnableSchedule = objPTZPatrols.PTZPatrols(i).EnableSchedule
            objPatrol.bActiveFixed = objPTZPatrols.PTZPatrols(i).ActiveFixed
            objPatrol.nActiveHours = objPTZPatrols.PTZPatrols(i).ActiveHours
            objPatrol.nActiveMinutes = objPTZPatrols.PTZPatrols(i).ActiveMinutes
            objPatrol.nActiveOffset = objPTZPatrols.PTZPatrols(i).ActiveOffset
            objPatrol.nActiveDirection = objPTZPatrols.PTZPatrols(i).ActiveDirection
            objPatrol.nActiveSun = objPTZPatrols.PTZPatrols(i).ActiveSun
            objPatrol.bInactiveFixed = objPTZPatrols.PTZPatrols(i).InactiveFixed
            objPatrol.nInactiveHours = objPTZPatrols.PTZPatrols(i).InactiveHours
            objPatrol.nInactiveMinutes = objPTZPatrols.PTZPatrols(i).InactiveMinutes
            objPatrol.nInactiveOffset = objPTZPatrols.PTZPatrols(i).InactiveOffset
            objPatrol.nInactiveDirection = objPTZPatrols.PTZPatrols(i).InactiveDirection
            objPatrol.nInactiveSun = objPTZPatrols.PTZPatrols(i).InactiveSun
            objPatrol.strTriggerFile = objPTZPatrols.PTZPatrols(i).TriggerFile
            objPatrol.nTriggerDelay = objPTZPatrols.PTZPatrols(i).TriggerDelay
            objPatrol.bTriggerSchedule = objPTZPatrols.PTZPatrols(i).TriggerSchedule
            objPatrol.Read(objPTZPatrols.PTZPatrols(i).Presets)
            objPatrols.AddPatrol(objPatrol)
        Next
        Return True
    End Function
    ''' <summary>
    ''' This is the inverse of the mapping in GetPTZPatrols, with the same fields in the same order,
    ''' so a field added to one must be added to the other. It sends every patrol in objPatrols for
    ''' all cameras, not only the listed ones. It returns the service's result, or False after
    ''' showing an error.
    ''' </summary>
    Private Function SetPTZPatrols() As Boolean
        Dim objSvc As Global.VGPTZRemote.com.garranix.VGPTZService
        Dim objPTZPatrols As Global.VGPTZRemote.com.garranix.TSSXMLPTZPatrols
        Dim fResult As Boolean
        objPTZPatrols = New Global.VGPTZRemote.com.garranix.TSSXMLPTZPatrols

        ' With zero patrols, the upper bound is -1, so the array is empty and an empty collection
        ' is sent.
        ReDim objPTZPatrols.PTZPatrols(objPatrols.Size - 1)
        Dim i As Integer
        For i = 0 To objPatrols.Size - 1
            Dim objPatrol As PTZPatrol = objPatrols(i)
            objPTZPatrols.PTZPatrols(i) = New Global.VGPTZRemote.com.garranix.TSSXMLPTZPatrol
            objPTZPatrols.PTZPatrols(i).Camera = objPatrol.strCamera
            objPTZPatrols.PTZPatrols(i).Name = objPatrol.strName
            objPTZPatrols.PTZPatrols(i).Description = objPatrol.strDescription
            objPTZPatrols.PTZPatrols(i).EnableDays = objPatrol.nEnableDays
            objPTZPatrols.PTZPatrols(i).EnableSchedule = objPatrol.bEnableSchedule
            objPTZPatrols.PTZPatrols(i).ActiveFixed = objPatrol.bActiveFixed
            objPTZPatrols.PTZPatrols(i).ActiveHours = objPatrol.nActiveHours
            objPTZPatrols.PTZPatrols(i).ActiveMinutes = objPatrol.nActiveMinutes
            objPTZPatrols.PTZPatrols(i).ActiveOffset = objPatrol.nActiveOffset
            objPTZPatrols.PTZPatrols(i).ActiveDirection = objPatrol.nActiveDirection
            objPTZPatrols.PTZPatrols(i).ActiveSun = objPatrol.nActiveSun
            objPTZPatrols.PTZPatrols(i).InactiveFixed = objPatrol.bInactiveFixed
            objPTZPatrols.PTZPatrols(i).InactiveHours = objPatrol.nInactiveHours
            objPTZPatrols.PTZPatrols(i).InactiveMinutes = objPatrol.nInactiveMinutes
            objPTZPatrols.PTZPatrols(i).InactiveOffset = objPatrol.nInactiveOffset
            objPTZPatrols.PTZPatrols(i).InactiveDirection = objPatrol.nInactiveDirection
            objPTZPatrols.PTZPatrols(i).InactiveSun = objPatrol.nInactiveSun
            objPTZPatrols.PTZPatrols(i).TriggerFile = objPatrol.strTriggerFile
            objPTZPatrols.PTZPatrols(i).TriggerDelay = objPatrol.nTriggerDelay
            objPTZPatrols.PTZPatrols(i).TriggerSchedule = objPatrol.bTriggerSchedule
            objPTZPatrols.PTZPatrols(i).Presets = objPatrol.Write
        Next
        ' Count is set to the array length, matching how GetPTZPatrols uses Count as its loop
        ' bound.
        objPTZPatrols.Count = objPatrols.Size
        Dim strHTTP As String = "http://" + Caller.strIPAddress
        If Len(Caller.strPortNumber) > 0 Then strHTTP = strHTTP + ":" + Caller.strPortNumber
        strHTTP = strHTTP + Caller.strAppPath
        Try
            objSvc = New Global.VGPTZRemote.com.garranix.VGPTZService
            objSvc.Url = strHTTP

            fResult = objSvc.SetPTZPatrols(objPTZPatrols)
        Catch Exp As Exception
            MessageBox.Show("Error updating Patrol configurations on Server", "Patrol Update Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Return fResult
    End Function
    ''' <summary>
    ''' Sends only the patrol at nPatrol and returns False without contacting the server when none
    ''' is selected. The field mapping matches SetPTZPatrols.
    ''' </summary>
    Private Function SetPTZPatrol() As Boolean
        If nPatrol = -1 Then Return False
        Dim objSvc As Global.VGPTZRemote.com.garranix.VGPTZService
        Dim objPTZPatrol As Global.VGPTZRemote.com.garranix.TSSXMLPTZPatrol
        objPTZPatrol = New Global.VGPTZRemote.com.garranix.TSSXMLPTZPatrol
        Dim objPatrol As PTZPatrol = objPatrols(nPatrol)
        objPTZPatrol.Camera = objPatrol.strCamera
        objPTZPatrol.Name = objPatrol.strName
        objPTZPatrol.Description = objPatrol.strDescription
        objPTZPatrol.EnableDays = objPatrol.nEnableDays
        objPTZPatrol.EnableSchedule = objPatrol.bEnableSchedule
        objPTZPatrol.ActiveFixed = objPatrol.bActiveFixed
        objPTZPatrol.ActiveHours = objPatrol.nActiveHours
        objPTZPatrol.ActiveMinutes = objPatrol.nActiveMinutes
        objPTZPatrol.ActiveOffset = objPatrol.nActiveOffset
        objPTZPatrol.ActiveDirection = objPatrol.nActiveDirection
        objPTZPatrol.ActiveSun = objPatrol.nActiveSun
        objPTZPatrol.InactiveFixed = objPatrol.bInactiveFixed
        objPTZPatrol.InactiveHours = objPatrol.nInactiveHours
        objPTZPatrol.InactiveMinutes = objPatrol.nInactiveMinutes
        objPTZPatrol.InactiveOffset = objPatrol.nInactiveOffset
        objPTZPatrol.InactiveDirection = objPatrol.nInactiveDirection
        objPTZPatrol.InactiveSun = objPatrol.nInactiveSun
        objPTZPatrol.TriggerFile = objPatrol.strTriggerFile
        objPTZPatrol.TriggerDelay = objPatrol.nTriggerDelay
        objPTZPatrol.TriggerSchedule = objPatrol.bTriggerSchedule
        objPTZPatrol.Presets = objPatrol.Write

        Dim strHTTP As String = "http://" + Caller.strIPAddress
        If Len(Caller.strPortNumber) > 0 Then strHTTP = strHTTP + ":" + Caller.strPortNumber
        strHTTP = strHTTP + Caller.strAppPath

        Dim fResult As Boolean
        Try
            objSvc = New Global.VGPTZRemote.com.garranix.VGPTZService
            objSvc.Url = strHTTP

            ' The patrol is identified by nPatrol, its position in the full objPatrols collection
            ' across all cameras, not its position in the list box.
            fResult = objSvc.SetPTZPatrol(nPatrol, objPTZPatrol)
        Catch Exp As Exception
            MessageBox.Show("Error updating Patrol on Server", "PTZ Patrol Update Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Return fResult
    End Function
    Private Sub btn_AddPatrol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AddPatrol.Click
        ' Names are trimmed before every check and before storing, so "  Gate " and "Gate" count
        ' as the same name.
        If Len(Trim(txt_Name.Text)) = 0 Then
            MessageBox.Show("Patrol Name cannot be blank", "Patrol Name Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The duplicate check searches only the list box, which holds only this camera's patrols,
        ' so the same name may exist under another camera.
        If FindLBPatrolByPatrolname(Trim(txt_Name.Text)) > -1 Then
            MessageBox.Show("Patrol Name already exists", "Patrol Name Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim objPatrol As New PTZPatrol
        ' The new patrol is tied to the current camera as a one-based string and starts with no
        ' presets. Every field other than name and description keeps PTZPatrol's defaults.
        objPatrol.strCamera = CStr(nCamera + 1)
        objPatrol.strName = Trim(txt_Name.Text)
        objPatrol.strDescription = Trim(txt_Description.Text)
        objPatrols.AddPatrol(objPatrol)
        ' Rebuilding the list clears its selection, so UpdateSelections sets nPatrol to -1 after
        ' an add.
        UpdateControls()
    End Sub

    Private Sub btn_DeletePatrol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_DeletePatrol.Click
        Dim nIndex As Integer = lb_Patrols.SelectedIndex
        If nIndex = -1 Then Exit Sub
        ' Removal is done by name and camera string, because list positions do not match positions
        ' in objPatrols.
        Dim strPatrolName As String = lb_Patrols.Items(nIndex)
        Dim dlgRC As DialogResult = MessageBox.Show("Delete Patrol [" + strPatrolName + "]. Are you sure?", "Confirm Delete Patrol", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If dlgRC = DialogResult.No Then Exit Sub
        ' The list entry is removed only when the collection removal succeeds, which keeps the two
        ' in step. nPatrol is reset because positions in objPatrols can shift after a removal.
        If objPatrols.RemovePatrol(strPatrolName, CStr(nCamera + 1)) Then
            nPatrol = -1
            lb_Patrols.Items.RemoveAt(nIndex)
            UpdateControls()
        End If
    End Sub
    ''' <summary>
    ''' Returns the list-box position of the first entry equal to strName, or -1. StrComp follows
    ''' the module's Option Compare setting, which is binary by default, so "Gate" and "gate" differ
    ''' under the default.
    ''' </summary>
    Private Function FindLBPatrolByPatrolname(ByVal strName As String) As Integer
        Dim i As Integer = 0
        For i = 0 To lb_Patrols.Items.Count - 1
            If StrComp(lb_Patrols.Items(i), strName) = 0 Then Return i
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Performs the same search as FindLBPatrolByPatrolname but only reports whether a match
    ''' exists.
    ''' </summary>
    Private Function HasLBPatrolByPatrolname(ByVal strName As String) As Boolean
        Dim i As Integer = 0
        For i = 0 To lb_Patrols.Items.Count - 1
            If StrComp(lb_Patrols.Items(i), strName) = 0 Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Rebuilds the patrol list and the preset checklist from the collections and then re-syncs the
    ''' editors. Both lists start empty, so nothing is selected afterwards.
    ''' </summary>
    Private Function UpdateControls() As Boolean
        Dim i As Integer = 0
        lb_Patrols.Items.Clear()
        For i = 0 To objPatrols.Size - 1
            Dim objPatrol As PTZPatrol = objPatrols(i)
            ' Entries with an empty name are skipped, so such a patrol never appears and cannot be
            ' selected here.
            If objPatrol.strCamera = CStr(nCamera + 1) And Len(objPatrol.strName) > 0 Then _
                lb_Patrols.Items.Add(objPatrol.strName)
        Next i
        chklb_Presets.Items.Clear()
        If nCamera > -1 Then
            Dim objCam As PTZCamera = objCams(nCamera)
            Dim j As Integer
            For j = 0 To objCam.arrPresets.Count - 1
                Dim strPreset As String = CType(objCam.arrPresets(j), PTZPreset).strName
                Dim strPresetNum As String = CType(objCam.arrPresets(j), PTZPreset).strPreset
                ' Each item pairs display text with the preset number as its key. For example,
                ' name "Door" and number "3" display as "Door (#3)" with key "3". The key is what
                ' UpdateSelections and DoUpdateCurrentPatrol compare against.
                chklb_Presets.Items.Add(New LBItem(strPreset + " (#" + strPresetNum + ")", strPresetNum), False)
            Next
        End If
        UpdateSelections()
        Return True
    End Function
    ''' <summary>
    ''' Maps the selected list entry back to objPatrols by name and camera string, since list
    ''' positions differ from collection positions. It then mirrors that patrol into the text boxes
    ''' and check marks.
    ''' </summary>
    Private Function UpdateSelections() As Boolean
        Dim nIndex As Integer
        Dim strPatrolName As String = ""
        If lb_Patrols.SelectedIndex > -1 Then
            strPatrolName = lb_Patrols.Items(lb_Patrols.SelectedIndex)
            nIndex = objPatrols.FindPatrolByPatrolNameandCameraNumber(strPatrolName, CStr(nCamera + 1))
            If nIndex > -1 Then
                nPatrol = nIndex
                Dim objPatrol As PTZPatrol = objPatrols(nIndex)
                txt_Name.Text = objPatrol.strName
                txt_Description.Text = objPatrol.strDescription
                Dim j As Integer
                ' All checks are cleared first, so only presets belonging to this patrol end up
                ' checked. A patrol preset whose number the camera no longer lists matches no item
                ' and shows nowhere.
                For j = 0 To chklb_Presets.Items.Count - 1
                    chklb_Presets.SetItemChecked(j, False)
                Next j
                Dim k As Integer
                For k = 0 To objPatrol.arrPresets.Count - 1
                    Dim strPreset As String = CType(objPatrol.arrPresets(k), PTZPreset).strName
                    Dim strPresetNum As String = CType(objPatrol.arrPresets(k), PTZPreset).strPreset
                    For j = 0 To chklb_Presets.Items.Count - 1
                        Dim objPreset As LBItem = chklb_Presets.Items(j)
                        If StrComp(objPreset.strKey, strPresetNum) = 0 Then
                            chklb_Presets.SetItemChecked(j, True)
                        End If
                    Next j
                Next k
            End If
        Else
            ' Clearing the selection resets nPatrol but leaves the text boxes and check marks as
            ' they were.
            nPatrol = -1
        End If
    End Function
    ''' <summary>
    ''' Joins the one-based positions of checked items with commas. For example, items 0 and 2
    ''' checked give "1,3". These are checklist positions, not preset numbers.
    ''' </summary>
    Private Function GetPresetsString() As String
        Dim strItem As String = ""
        Dim i As Integer
        For i = 0 To chklb_Presets.Items.Count - 1
            If chklb_Presets.GetItemChecked(i) Then
                If Len(strItem) > 0 Then strItem = strItem + ","
                strItem = strItem + CStr(i + 1)
            End If
        Next
        Return strItem
    End Function

    ''' <summary>
    ''' SetPTZPatrols' result is not checked, so the form closes even after a failed send. Text or
    ''' check changes not yet applied with Modify are not part of the patrol that is sent.
    ''' </summary>
    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        SetPTZPatrols()
        Me.Close()
    End Sub

    Private Sub lb_Patrols_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_Patrols.SelectedIndexChanged
        UpdateSelections()
    End Sub

    Private Sub btn_Modify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Modify.Click
        ' strName keeps the patrol's old name, because DoUpdateCurrentPatrol overwrites it and the
        ' list entry must still be found by that old name.
        Dim strName As String = ""
        If nPatrol > -1 Then
            Dim objPatrol As PTZPatrol = objPatrols(nPatrol)
            strName = objPatrol.strName
            ' The same checks as Add, the patrol's own name aside.
            If Len(Trim(txt_Name.Text)) = 0 Then
                MessageBox.Show("Patrol Name cannot be blank", "Patrol Name Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' Keeping the current name passes. Any other name already in the list is rejected.
            If StrComp(Trim(txt_Name.Text), strName) <> 0 And FindLBPatrolByPatrolname(Trim(txt_Name.Text)) > -1 Then
                MessageBox.Show("Patrol Name already exists", "Patrol Name Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If
        ' This runs even when no patrol is selected, in which case it changes nothing.
        DoUpdateCurrentPatrol()
        If nPatrol > -1 Then
            Dim nIndex As Integer = FindLBPatrolByPatrolname(strName)
            If nIndex > -1 Then
                lb_Patrols.SuspendLayout()
                ' Replacing the entry in place keeps its position instead of rebuilding the whole
                ' list.
                lb_Patrols.Items(nIndex) = Trim(txt_Name.Text)
                lb_Patrols.ResumeLayout()
            End If
        End If
        UpdateSelections()
    End Sub
    ''' <summary>
    ''' Applies the editors to the patrol at nPatrol. A checked preset that is missing from the
    ''' patrol is appended using the camera's name and number, with "5" and "100" as the other two
    ''' constructor values. An unchecked preset that is present is removed. Presets kept from before
    ''' retain their own values and order, and new ones go at the end.
    ''' </summary>
    Private Sub DoUpdateCurrentPatrol()
        If nPatrol > -1 Then
            Dim objPatrol As PTZPatrol = objPatrols(nPatrol)
            objPatrol.strName = Trim(txt_Name.Text)
            objPatrol.strDescription = Trim(txt_Description.Text)
            Dim nCBIndex As Integer
            For nCBIndex = 0 To chklb_Presets.Items.Count - 1
                If chklb_Presets.GetItemChecked(nCBIndex) Then
                    Dim objCam As PTZCamera = objCams(nCamera)
                    Dim fFound As Boolean = False
                    Dim objPreset As LBItem = chklb_Presets.Items(nCBIndex)
                    Dim i As Integer
                    For i = 0 To objPatrol.arrPresets.Count - 1
                        If StrComp(objPreset.strKey, CType(objPatrol.arrPresets(i), PTZPreset).strPreset) = 0 Then
                            fFound = True
                            Exit For
                        End If
                    Next
                    If Not fFound Then
                        ' The checked item's key is looked up on the camera again. If the camera
                        ' no longer has that number, nothing is added.
                        Dim nIX As Integer = objCam.FindPresetbyPresetNumber(objPreset.strKey)
                        If nIX > -1 Then objPatrol.arrPresets.Add(New PTZPreset(CType(objCam.arrPresets(nIX), PTZPreset).strName, _
                        CType(objCam.arrPresets(nIX), PTZPreset).strPreset, "5", "100"))
                    End If
                Else
                    Dim objPreset As LBItem = chklb_Presets.Items(nCBIndex)
                    Dim fFound As Boolean = False
                    Dim i As Integer
                    For i = 0 To objPatrol.arrPresets.Count - 1
                        If StrComp(objPreset.strKey, CType(objPatrol.arrPresets(i), PTZPreset).strPreset) = 0 Then
                            fFound = True
                            Exit For
                        End If
                    Next
                    If fFound Then
                        ' i still holds the matched position, because Exit For leaves the loop
                        ' before i is incremented.
                        objPatrol.arrPresets.RemoveAt(i)
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' This only changes the check marks. The patrol changes only when Modify applies them.
    ''' </summary>
    Private Sub btn_CheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CheckAll.Click
        Dim i As Integer
        For i = 0 To chklb_Presets.Items.Count - 1
            chklb_Presets.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub btn_UnCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_UnCheckAll.Click
        Dim i As Integer
        For i = 0 To chklb_Presets.Items.Count - 1
            chklb_Presets.SetItemChecked(i, False)
        Next
    End Sub

    ''' <summary>
    ''' nPreset is a checklist position, which equals the index into the camera's arrPresets because
    ''' UpdateControls adds items in that order. That index gives the preset number, which is then
    ''' looked up in the patrol. A preset not in the patrol opens no dialog.
    ''' </summary>
    Private Sub btn_EditDwell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_EditDwell.Click
        If nCamera > -1 And nPatrol > -1 And nPreset > -1 Then
            Dim objCam As PTZCamera = objCams(nCamera)
            Dim objPatrol As PTZPatrol = objPatrols(nPatrol)
            Dim nIndex As Integer = objPatrol.FindPresetbyPresetNumber(CType(objCam.arrPresets(nPreset), PTZPreset).strPreset)
            If nIndex > -1 Then
                Dim objPreset As PTZPreset = objPatrol.arrPresets(nIndex)
                Dim dlgVGPTZEditPreset As New VGPTZEditPreset()
                dlgVGPTZEditPreset.Caller = Me
                ' The dialog receives the preset held in the patrol's own list. Afterwards the
                ' check marks are re-synced from the patrol.
                dlgVGPTZEditPreset.oPreset = objPreset
                dlgVGPTZEditPreset.ShowDialog()
                dlgVGPTZEditPreset.Dispose()
                UpdateSelections()
            End If
        End If
    End Sub

    Private Sub chklb_Presets_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chklb_Presets.SelectedIndexChanged
        ' nPreset tracks the highlighted item, not its check state, so an unchecked preset can be
        ' selected yet has no dwell to edit.
        nPreset = chklb_Presets.SelectedIndex
    End Sub

    ''' <summary>
    ''' The order dialog opens only when the camera has presets and is given the camera and patrol
    ''' indices, even if nPatrol is -1. Afterwards nPreset is cleared and the check marks are
    ''' re-synced.
    ''' </summary>
    Private Sub btn_SetOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SetOrder.Click
        If chklb_Presets.Items.Count > 0 Then
            Dim dlgPatrolOrder As New VGPTZPatrolOrder()
            dlgPatrolOrder.Caller = Me
            dlgPatrolOrder.nCamera = nCamera
            dlgPatrolOrder.nPatrol = nPatrol
            dlgPatrolOrder.ShowDialog()
            dlgPatrolOrder.Dispose()
            nPreset = -1
            UpdateSelections()
        End If
    End Sub

    Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click
        Dim hn As System.Windows.Forms.HelpNavigator = HelpNavigator.KeywordIndex
        ' Opens the help file at its keyword index for the topic "Edit Patrols".
        Help.ShowHelp(Me, helpfile, hn, "Edit Patrols")
    End Sub

    ''' <summary>
    ''' A patrol must be selected. The dialog receives that patrol's object along with both indices,
    ''' and the editors are re-synced once it closes.
    ''' </summary>
    Private Sub btn_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Edit.Click
        If nPatrol = -1 Then Exit Sub
        Dim dlgEditPatrol As New VGPTZEditPatrol()
        dlgEditPatrol.Caller = Me
        dlgEditPatrol.nCamera = nCamera
        dlgEditPatrol.nPatrol = nPatrol
        dlgEditPatrol.oPatrol = objPatrols(nPatrol)
        dlgEditPatrol.ShowDialog()
        dlgEditPatrol.Dispose()
        UpdateSelections()
    End Sub

End Class
