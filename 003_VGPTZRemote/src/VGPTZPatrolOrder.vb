' A dialog for reordering the presets of one patrol. Before showing it, the opener sets Caller,
' nCamera, nPatrol and optionally nPreset; OnLoad then takes the camera and patrol collections
' from Caller and fills the list. The move-up and move-down handlers shift the selected preset one
' place within the patrol's arrPresets. UpdateControls then drops any preset the camera no longer
' knows and rebuilds the list, reselecting by name. There is no separate save step, and OK just
' closes the form.
Imports PTZ

Public Class VGPTZPatrolOrder
    Inherits System.Windows.Forms.Form

#Region "Variables"
	Private helpfile As String = PTZConstants.PTZPROREMOTEHELPFILE
	Private strHelpTopicID As String = PTZConstants.PTZPROREMOTEHELPTOPICPRESETORDER

	Public objCams As PTZCameras	        'Camera objects
	Public objPatrols As PTZPatrols         'Patrols
    Public Caller As VGPTZPatrols

	''' <summary>
	''' A value of -1 means nothing is chosen. If nCamera or nPatrol stays at -1, UpdateControls
	''' leaves the list empty.
	''' </summary>
	Public nCamera As Integer=-1
	Public nPatrol As Integer=-1		
	Public nPreset As Integer=-1

#End Region

	Public Sub New()
		InitializeComponent()
	End Sub 'New


	Protected Overloads Overrides Sub OnLoad(ByVal e As EventArgs)
		' Caller must be assigned before the form loads, because both collections are read from it
		' here.
		objCams 	= Caller.objCams
		objPatrols 	= Caller.objPatrols
		UpdateControls()
		MyBase.OnLoad(e)
	End Sub 'OnLoad


	Private Sub btn_MoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MoveUp.Click
		' This gate uses the last known selection, and the real index is then read again from the
		' list box.
		If nPatrol>-1 And nPreset>-1 Then
			Dim objPatrol As PTZPatrol	= objPatrols.Item(nPatrol)
            nPreset = lb_Presets.SelectedIndex
			If nPreset>-1 Then
				Dim bIsPreset As Boolean = False
				For i As Integer = 0 To objPatrol.arrPresets.Count - 1
					' The match is by exact, case-sensitive name, so the preset is only moved if
					' the patrol really holds an entry with that name.
					If (StrComp(lb_Presets.Items(nPreset), DirectCast(objPatrol.arrPresets(i), PTZPreset).strName, CompareMethod.Binary) = 0) Then
						bIsPreset= True
						Exit For
					End If
				Next
				If bIsPreset Then
					Dim nPresetIndex As Integer = objPatrol.FindPresetbyPresetName(lb_Presets.Items(nPreset))
					If(nPresetIndex > -1) Then
						' Index 0 cannot move up. With [A,B,C] and B selected, B is removed and
						' then inserted at 0, giving [B,A,C].
						If(nPresetIndex > 0) Then
							Dim pTmpPreset As PTZPreset = DirectCast(objPatrol.arrPresets(nPresetIndex), PTZPreset)
							objPatrol.arrPresets.RemoveAt(nPresetIndex)
							Dim arrInsertPresets As ArrayList = new ArrayList()
                            arrInsertPresets.Add(pTmpPreset)
							objPatrol.arrPresets.InsertRange(nPresetIndex - 1, arrInsertPresets)
							nPreset = nPreset - 1
						End If
					End If
				End If
			End If
			UpdateControls()
		End If
	End Sub 'btn_MoveUp_Click

	Private Sub btn_MoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MoveDown.Click
		If nPatrol>-1 And nPreset>-1 Then
			Dim objPatrol As PTZPatrol= objPatrols.Item(nPatrol)
            nPreset = lb_Presets.SelectedIndex
			If nPreset>-1 Then
				Dim bIsPreset As Boolean = False
				For i As Integer = 0 To objPatrol.arrPresets.Count - 1
					If (StrComp(lb_Presets.Items(nPreset), DirectCast(objPatrol.arrPresets(i), PTZPreset).strName, CompareMethod.Binary) = 0) Then
						bIsPreset= True
						Exit For
					End If
				Next
				If bIsPreset Then
					Dim nPresetIndex As Integer = objPatrol.FindPresetbyPresetName(lb_Presets.Items(nPreset))
					If nPresetIndex>-1 Then
						' The last entry cannot move down. With [A,B,C] and B selected, the list
						' becomes [A,C,B].
						If nPresetIndex < (objPatrol.arrPresets.Count - 1) Then
                            Dim pTmpPreset As PTZPreset = DirectCast(objPatrol.arrPresets(nPresetIndex), PTZPreset)
							objPatrol.arrPresets.RemoveAt(nPresetIndex)
							Dim arrInsertPresets As ArrayList = new ArrayList()
                            arrInsertPresets.Add(pTmpPreset)
							objPatrol.arrPresets.InsertRange(nPresetIndex + 1, arrInsertPresets)
							nPreset = nPreset + 1
						End If
					End If
				End If
			End If
			UpdateControls()
		End If
	End Sub 'btn_movedown_Click

	Private Function UpdateControls() As Boolean
		Dim x As Integer = 0
		If nCamera>-1 And nPatrol>-1 Then
			Dim strPreset As String = ""
			' The selected name, rather than its index, is kept so the selection survives
			' reordering and removals.
			If nPreset>-1 Then	strPreset = lb_Presets.SelectedItem

			Dim objPatrol As PTZPatrol = objPatrols.Item(nPatrol)
			Dim nPresetIndex As Integer = -1
			Dim bAllValid As Boolean = False
			' After each removal the scan starts again from the top, because RemoveAt shifts the
			' later items and the For bound was fixed before the loop. The loop ends when a full
			' pass removes nothing.
			Do While Not bAllValid
				bAllValid = True
				For x = 0 To objPatrol.arrPresets.Count - 1
					nPresetIndex = objCams.Item(nCamera).FindPresetbyPresetName(DirectCast(objPatrol.arrPresets(x), PTZPreset).strName)
					If nPresetIndex = -1 Then
					    objPatrol.arrPresets.RemoveAt(x)
                        bAllValid = False
                        Exit For
                    End If
                Next
            Loop
            lb_Presets.Items.Clear()
            For x = 0 To objPatrol.arrPresets.Count - 1
                Dim newIndex As Integer = lb_Presets.Items.Add(DirectCast(objPatrol.arrPresets(x), PTZPreset).strName)
                ' Every entry whose name matches the earlier selection exactly is selected again.
                If Len(strPreset) > 0 And StrComp(strPreset, DirectCast(objPatrol.arrPresets(x), PTZPreset).strName, CompareMethod.Binary) = 0 Then lb_Presets.SetSelected(newIndex, True)
            Next
        End If
		Return True
	End Function 'UpdateControls

	Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
		Close()
	End Sub 'btn_OK_Click


	Private Sub lb_Presets_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_Presets.SelectedIndexChanged
        nPreset = lb_Presets.SelectedIndex
	End Sub 'lb_Presets_SelectedIndexChanged

	Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click
		Dim hn As HelpNavigator = HelpNavigator.KeywordIndex
		' Opens the help file at the "Preset Order" keyword in its index.
		Help.ShowHelp(Me,helpfile,hn,"Preset Order")
	End Sub 'btn_Help_Click

End Class 'VGPTZPatrolOrder
