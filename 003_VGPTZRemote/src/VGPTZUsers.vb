''' <summary>
''' A Windows form for viewing, adding, changing and deleting PTZ users, along with the privileges
''' and the cameras each user may use. On load it takes the camera and user collections from Caller,
''' replaces the users with the list fetched from the web service, then fills the user list box and
''' the camera checked list box. Row i of lb_Users always stands for item i of objUsers, and nUser
''' holds the selected row. Add, Modify and Delete change only the in-memory collection, and OK
''' uploads the whole list in one call before closing. Caller must be set before the form is shown,
''' because OnLoad reads from it.
''' </summary>
Public Class VGPTZUsers

	''' <summary>
	''' Path of the help file that btn_Help_Click opens.
	''' </summary>
	Private helpfile As String = PTZ.PTZConstants.PTZPROREMOTEHELPFILE
	Private strHelpTopicID As String = PTZ.PTZConstants.PTZPROREMOTEHELPTOPICUSERS

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Custom Routines"
    ' Pointer to the list of cameras passed via constructor from the VGPTZRemote object
    Public objCams As PTZ.PTZCameras
    ' Pointer to the list of Users passed via constructor from the VGPTZRemote object
    Public objUsers As PTZ.PTZUsers
    ' Pointer to the VGPTZRemote object passed via constructor
    Public Caller As VGPTZRemote
    ' Pointer to current selected PTZ User, -1 when none is selected
    Public nUser As Integer = -1

    ''' <summary>
    ''' The order matters here: the collections are read from Caller first, the server list is
    ''' loaded into objUsers, and only then are the list boxes built. If the fetch fails, the list
    ''' shows whatever objUsers already held.
    ''' </summary>
    Protected Overloads Overrides Sub OnLoad(ByVal e As EventArgs)
        ' Set CheckBox property of checked list box
        chklb_Cameras.CheckOnClick = True
        objCams = Caller.objCams
        objUsers = Caller.objUsers
        GetPTZUsers()
        UpdateControls()
        MyBase.OnLoad(e)
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        ' The form closes whatever SetPTZUsers returns, so a failed upload is shown only by that
        ' function's message box.
        SetPTZUsers()
        Me.Close()
    End Sub

    ' Populate configuration data from VGPTZService (GarraNix Server)
    Private Function GetPTZUsers() As Boolean
        Dim strURL As String = "http://" & Caller.strIPAddress
        If Len(Caller.strPortNumber) > 0 Then
            strURL = strURL & ":" & Caller.strPortNumber
        End If
        strURL = strURL & Caller.strAppPath
        Dim objPTZSvc As com.garranix.VGPTZService
        Dim objUserList As com.garranix.TSSXMLPTZUsers
        Try
            objPTZSvc = New com.garranix.VGPTZService()
            objPTZSvc.Url = strURL
            ' The server is asked for the user list with the auto-login credentials held by
            ' Caller.
            objUserList = objPTZSvc.GetPTZUsers(Caller.strAutoLoginUsername, Caller.strAutoLoginPassword)
        Catch e As Exception
            System.Windows.Forms.MessageBox.Show("Error retrieving PTZ Users from Server", "PTZ Users Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            ' On any exception objUsers is left untouched and False is returned, so the form keeps
            ' its previous users.
            Return False
        End Try

        ' The local collection is emptied only after a successful call, then rebuilt in server
        ' order. An empty server list (Count 0) therefore leaves objUsers empty.
        objUsers.ReInit(0)
        Dim objNewUser As PTZ.PTZUser
        Dim i As Integer
        For i = 0 To (objUserList.Count - 1)
            objNewUser = New PTZ.PTZUser
            objNewUser.strUsername = objUserList.PTZUsers(i).Username
            objNewUser.strPassword = objUserList.PTZUsers(i).Password
            objNewUser.strPrivileges = objUserList.PTZUsers(i).Privileges
            objNewUser.strCameras = objUserList.PTZUsers(i).Cameras
            objUsers.AddUser(objNewUser)
        Next
        GetPTZUsers = True
    End Function

    'Set Users on Server
    Private Function SetPTZUsers() As Boolean
        Dim objPTZSvc As com.garranix.VGPTZService
        Dim objUserList As New com.garranix.TSSXMLPTZUsers()
        Dim rc As Boolean
        Dim i As Integer
        Dim objPTZUser As PTZ.PTZUser

        ' populate TSS XML object and type to web service
        ReDim objUserList.PTZUsers(objUsers.Size() - 1)
        ' The array is sized to objUsers.Size() and filled in collection order, so the server
        ' receives users in the same order as the list box rows. When Size() is 0 the array is
        ' empty and Count is 0.
        For i = 0 To objUsers.Size() - 1
            objPTZUser = objUsers.Item(i)
            objUserList.PTZUsers(i) = New com.garranix.TSSXMLPTZUser
            objUserList.PTZUsers(i).Username = objPTZUser.strUsername
            objUserList.PTZUsers(i).Password = objPTZUser.strPassword
            objUserList.PTZUsers(i).Cameras = objPTZUser.strCameras
            objUserList.PTZUsers(i).Privileges = objPTZUser.strPrivileges
        Next
        objUserList.Count = objUsers.Size()

        Dim strURL As String = "http://" & Caller.strIPAddress
        If Len(Caller.strPortNumber) > 0 Then
            strURL = strURL & ":" & Caller.strPortNumber
        End If
        strURL = strURL & Caller.strAppPath
        Try
            objPTZSvc = New com.garranix.VGPTZService()
            objPTZSvc.Url = strURL
            ' rc is the service's own success flag and is returned unchanged. An exception instead
            ' shows a message and returns False.
            rc = objPTZSvc.SetPTZUsers(objUserList)

        Catch e As Exception
            System.Windows.Forms.MessageBox.Show("Error updating User configurations on Server", "User Update Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            SetPTZUsers = False
            Exit Function
        End Try
        SetPTZUsers = rc
    End Function

    ' Save Single User to GarraNix Server
    Private Function SetPTZUser() As Boolean
        ' Sends only the selected user, and returns False when nothing is selected.
        If (nUser = -1) Then Return False
        Dim objPTZSvc As com.garranix.VGPTZService
        Dim objPTZUser As New com.garranix.TSSXMLPTZUser()
        Dim rc As Boolean
        Dim objUser As PTZ.PTZUser = objUsers.Item(nUser)
        objPTZUser.Username = objUser.strUsername
        objPTZUser.Password = objUser.strPassword
        objPTZUser.Privileges = objUser.strPrivileges
        objPTZUser.Cameras = objUser.strCameras

        Dim strURL As String = "http://" & Caller.strIPAddress
        If Len(Caller.strPortNumber) > 0 Then
            strURL = strURL & ":" & Caller.strPortNumber
        End If
        strURL = strURL & Caller.strAppPath
        Try
            objPTZSvc = New com.garranix.VGPTZService()
            objPTZSvc.Url = strURL
            ' nUser is passed as the user's position on the server, which relies on the local
            ' order matching the order last fetched or uploaded.
            rc = objPTZSvc.SetPTZUser(nUser, objPTZUser)
        Catch e As Exception
            System.Windows.Forms.MessageBox.Show("Error updating User on Server", "PTZ User Update Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            SetPTZUser = False
            Exit Function
        End Try
        SetPTZUser = rc
    End Function

    Private Sub btn_AddUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AddUser.Click
        Dim objNewUser As PTZ.PTZUser
        ' The checks run in order, and the first one that fails shows its message and stops. The
        ' blank tests ignore surrounding spaces.
        If (Len(Trim(txt_Username.Text)) = 0) Then
            System.Windows.Forms.MessageBox.Show("Username cannot be blank", "Username Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End If
        If (Len(Trim(txt_Password.Text)) = 0) Then
            System.Windows.Forms.MessageBox.Show("Password cannot be blank", "Password Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End If
        If (Len(Trim(txt_PasswordConfirm.Text)) = 0) Then
            System.Windows.Forms.MessageBox.Show("Confirm Password cannot be blank", "Password Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End If

        ' This comparison uses the untrimmed text, yet the password is stored trimmed, so "abc "
        ' against "abc" is rejected as a mismatch.
        If (StrComp(txt_Password.Text, txt_PasswordConfirm.Text) <> 0) Then
            System.Windows.Forms.MessageBox.Show("Passwords do not match", "Password Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Duplicates are looked for among the list box rows, which mirror the usernames in
        ' objUsers.
        If (FindLBUserByUsername(Trim(txt_Username.Text)) > -1) Then
            System.Windows.Forms.MessageBox.Show("Username already exists", "Username Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End If
        ' User is valid
        objNewUser = New PTZ.PTZUser()
        objNewUser.strUsername = Trim(txt_Username.Text)
        objNewUser.strPassword = Trim(txt_Password.Text)
        objNewUser.strPrivileges = GetPrivilegesString()
        objNewUser.strCameras = GetCamerasString()
        ' The row is appended at the end of the list box only when AddUser reports a non-negative
        ' result. Row and collection indexes stay aligned only if AddUser also appends at the end.
        If objUsers.AddUser(objNewUser) >= 0 Then
            lb_Users.Items.Add(Trim(txt_Username.Text))
        End If
    End Sub

    Private Sub btn_DeleteUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_DeleteUser.Click
        Dim nIndex As Integer = lb_Users.SelectedIndex
        If (nIndex = -1) Then
            Exit Sub
        End If
        Dim strUser As String = lb_Users.SelectedItem
        ' A user named exactly "admin" can never be deleted from this form.
        If (StrComp(strUser, "admin") = 0) Then
            System.Windows.Forms.MessageBox.Show("Cannot delete default Administrator", "Delete Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End If

        ' check to ensure that there if at least one other user with admin privileges
        Dim bOtherAdmin As Boolean = False
        ' Because rows and collection items share indexes, nIndex skips the user being deleted. A
        ' user counts as another administrator when its privilege string contains the EditUsers
        ' constant anywhere.
        For i As Integer = 0 To objUsers.Size() - 1
            If i <> nIndex And InStr(objUsers.Item(i).strPrivileges, PTZ.PTZConstants.PTZPRVEDITUSERS) > 0 Then bOtherAdmin = True
        Next
        ' For example, with users "admin" and "bob" where only "admin" has EditUsers, deleting
        ' "bob" is allowed: bOtherAdmin is True and there are two rows.
        If (lb_Users.Items.Count = 1) Or Not bOtherAdmin Then
            System.Windows.Forms.MessageBox.Show("Cannot delete All Users. Single User must have Administrative Privileges.", "Delete Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Prompt user to confirm delete
        Dim strMsg As String = "Delete User [" & strUser & "]. Are you sure?"
        Dim strCaption As String = "Confirm Delete User"

        ' Display the MessageBox and get the result code.
        Dim DeleteMsg As DialogResult = _
            MessageBox.Show(strMsg, strCaption, _
            MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question)
        ' If the result is Ok then delete
        If DeleteMsg = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        Else
            ' The row is removed only when the collection removal succeeds, which keeps row i
            ' matched to item i.
            If (objUsers.RemoveUser(nIndex)) Then
                lb_Users.Items.RemoveAt(nIndex)
            End If
            ' The selection index is cleared even when removal fails, so Modify does nothing until
            ' a row is selected again.
            nUser = -1
        End If
    End Sub

    ' Find the index of a User in the list of Users by name 
    ' Returns -1 if can't find User in list of Users
    Private Function FindLBUserByUsername(ByVal strName As String) As Integer
        Dim i As Integer = 0
        For i = 0 To (lb_Users.Items.Count - 1)
            ' Searches the list box rows rather than objUsers and returns the first matching row's
            ' index.
            If (StrComp(lb_Users.Items.Item(i), strName) = 0) Then Return i
        Next
        Return -1
    End Function

    ' Find the Name of a User in the List of Users by Name
    ' Returns false if User name not found
    Private Function HasLBUserByUsername(ByVal strName As String) As Boolean
        Dim i As Integer = 0
        For i = 0 To (lb_Users.Items.Count - 1)
            If (StrComp(lb_Users.Items.Item(i), strName) = 0) Then
                Return (True)
            End If
        Next
        Return (False)
    End Function

    ' Update Lists of Users & Cameras
    Private Function UpdateControls() As Boolean
        Dim i As Integer = 0
        ' Both lists are rebuilt from scratch, so any camera check marks are lost and must be
        ' reloaded by selecting a user.
        lb_Users.Items.Clear()
        Dim objUser As PTZ.PTZUser
        For i = 0 To (objUsers.Size() - 1)
            objUser = objUsers.Item(i)
            ' Every user gets a row, an empty username included, so that a row's index is the
            ' user's index.
            lb_Users.Items.Add(objUser.strUsername & "")
        Next

        ' Update the Cameras list box
        chklb_Cameras.Items.Clear()
        Dim objCam As PTZ.PTZCamera
        For i = 0 To (objCams.Size() - 1)
            objCam = objCams.Item(i)
            ' Camera row i stands for camera number i + 1 in the camera strings.
            chklb_Cameras.Items.Add(objCam.strName)
        Next
        Return True
    End Function

    ' Set Privileges on screen & in object based on Privileges String as follows:
    '   PrivilegeNumber, [PrivilegeNumber, ...]
    '       Where PrivilegeNumber is:
    '           1   Add/EditCamera
    '           2   OperateCamera
    '           3   EditUsers
    '           4   EditSettings(AccessServer)
    Private Function GetPrivilegesString() As String
        ' Codes are appended in a fixed order (AddCamera, OperateCamera, EditUsers, EditSettings),
        ' joined by commas with no spaces. If no box is checked the result is an empty string.
        Dim strPrivileges As String = ""
        If (chk_AddCamera.Checked) Then
            If (Len(strPrivileges) > 0) Then
                strPrivileges = strPrivileges & ","
            End If
            strPrivileges = strPrivileges & PTZ.PTZConstants.PTZPRVADDCAMERA
        End If
        If (chk_OperateCamera.Checked) Then
            If (Len(strPrivileges) > 0) Then
                strPrivileges = strPrivileges & ","
            End If
            strPrivileges = strPrivileges & PTZ.PTZConstants.PTZPRVOPERATECAMERA
        End If
        If (chk_EditUsers.Checked) Then
            If (Len(strPrivileges) > 0) Then
                strPrivileges = strPrivileges & ","
            End If
            strPrivileges = strPrivileges & PTZ.PTZConstants.PTZPRVEDITUSERS
        End If
        If (chk_EditSettings.Checked) Then
            If (Len(strPrivileges) > 0) Then
                strPrivileges = strPrivileges & ","
            End If
            strPrivileges = strPrivileges & PTZ.PTZConstants.PTZPRVCOMSETTINGS
        End If
        Return (strPrivileges)
    End Function
    ' Get Privileges from screen & set in object based on Privileges String as follows:
    '   PrivilegeNumber, [PrivilegeNumber, ...]
    '       Where PrivilegeNumber is:
    '           1   Add/EditCamera
    '           2   OperateCamera
    '           3   EditUsers
    '           4   EditSettings(AccessServer)
    Private Function SetPrivilegesControls(ByVal strPrivileges As String) As String
        ' Each check box is set according to whether its constant appears anywhere in the string,
        ' so the order and spacing of the codes don't matter.
        If (InStr(strPrivileges, PTZ.PTZConstants.PTZPRVADDCAMERA) > 0) Then
            chk_AddCamera.Checked = True
        Else
            chk_AddCamera.Checked = False
        End If
        If (InStr(strPrivileges, PTZ.PTZConstants.PTZPRVOPERATECAMERA) > 0) Then
            chk_OperateCamera.Checked = True
        Else
            chk_OperateCamera.Checked = False
        End If
        If (InStr(strPrivileges, PTZ.PTZConstants.PTZPRVEDITUSERS) > 0) Then
            chk_EditUsers.Checked = True
        Else
            chk_EditUsers.Checked = False
        End If
        If (InStr(strPrivileges, PTZ.PTZConstants.PTZPRVCOMSETTINGS) > 0) Then
            chk_EditSettings.Checked = True
        Else
            chk_EditSettings.Checked = False
        End If
    End Function

    ' Get Cameras string from checked listbox of Cameras
    '   CameraNumber, [CameraNumber, ...]
    Private Function GetCamerasString() As String
        Dim strCameras As String = ""
        Dim i As Integer
        For i = 0 To (chklb_Cameras.Items.Count - 1)
            If chklb_Cameras.GetItemChecked(i) Then
                If (Len(strCameras) > 0) Then
                    strCameras = strCameras & ","
                End If
                ' Numbers are 1-based row positions. With rows 0 and 2 checked, the result is
                ' "1,3".
                strCameras = strCameras & (i + 1)
            End If
        Next
        Return (strCameras)
    End Function

    ' Set Cameras checklistbox based on strCameras string passed in
    '   CameraNumber, [CameraNumber, ...]
    Private Sub SetCamerasControls(ByRef strCameras As String)
        ' string passed is in terms of camera number, not listbox index
        Dim strCameraList() As String = Split(strCameras, ",")
        ' Camera numbers 1 to 32 map to rows 0 to 31, and every row in that range is explicitly
        ' set or cleared. Entries must match exactly, so " 3" would not check row 2. An empty
        ' string splits into one empty entry, which clears all 32 rows.
        Dim i As Integer = 1
        For i = 1 To 32
            If (Array.IndexOf(strCameraList, CStr(i)) > -1) Then
                chklb_Cameras.SetItemChecked(i - 1, True)
            Else
                chklb_Cameras.SetItemChecked(i - 1, False)
            End If
        Next
    End Sub

    Private Sub lb_Users_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_Users.SelectedIndexChanged
        ' The list box index is used directly as the objUsers index. When the selection becomes
        ' -1, the fields keep their last values.
        nUser = lb_Users.SelectedIndex
        If (nUser > -1) Then
            Dim objUser As PTZ.PTZUser = objUsers.Item(nUser)
            txt_Username.Text = objUser.strUsername
            txt_Password.Text = objUser.strPassword
            ' Filling both password boxes lets Modify pass its confirmation check when the
            ' password is left unchanged.
            txt_PasswordConfirm.Text = objUser.strPassword
            SetPrivilegesControls(objUser.strPrivileges)
            SetCamerasControls(objUser.strCameras)
        End If
    End Sub

    Private Sub btn_Modify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Modify.Click
        ' This rule reads the check box even when no user is selected, so with one user it blocks
        ' any Modify that leaves Edit Users cleared.
        If (lb_Users.Items.Count = 1) Then
            If chk_EditUsers.Checked = False Then
                System.Windows.Forms.MessageBox.Show("Single User must have Edit Users Privilege.", "Modify Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        ' With no selection nothing is changed, but the lists are still rebuilt below.
        If (nUser > -1) Then
            ' The same checks as Add, the user's own name aside.
            If (Len(Trim(txt_Username.Text)) = 0) Then
                System.Windows.Forms.MessageBox.Show("Username cannot be blank", "Username Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                Exit Sub
            End If
            If (Len(Trim(txt_Password.Text)) = 0) Then
                System.Windows.Forms.MessageBox.Show("Password cannot be blank", "Password Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                Exit Sub
            End If
            If (StrComp(txt_Password.Text, txt_PasswordConfirm.Text) <> 0) Then
                System.Windows.Forms.MessageBox.Show("Passwords do not match", "Password Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim nFound As Integer = FindLBUserByUsername(Trim(txt_Username.Text))
            ' A match is allowed when it is the selected user's own row, so keeping the same name
            ' passes.
            If (nFound > -1 And nFound <> nUser) Then
                System.Windows.Forms.MessageBox.Show("Username already exists", "Username Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                Exit Sub
            End If
            ' The new values are set on the object returned by Item(nUser) and are not written
            ' back separately. The server sees them only when OK uploads the list.
            Dim objUser As PTZ.PTZUser = objUsers.Item(nUser)
            objUser.strUsername = Trim(txt_Username.Text)
            objUser.strPassword = Trim(txt_Password.Text)
            objUser.strPrivileges = GetPrivilegesString()
            objUser.strCameras = GetCamerasString()
        End If
        ' Rebuilding shows a renamed user in the list, and also clears the camera check marks.
        UpdateControls()
    End Sub

    Private Sub btn_CheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CheckAll.Click
        ' Marks the first 32 camera rows; btn_UnCheckAll_Click clears the same range.
        Dim i As Integer = 1
        For i = 1 To 32
            chklb_Cameras.SetItemChecked(i - 1, True)
        Next
    End Sub

    Private Sub btn_UnCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_UnCheckAll.Click
        Dim i As Integer = 1
        For i = 1 To 32
            chklb_Cameras.SetItemChecked(i - 1, False)
        Next
    End Sub

    Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click
		' Opens the help file's keyword index at the "Edit Users" entry.
		Dim nav As HelpNavigator = HelpNavigator.KeywordIndex
		Help.ShowHelp(Me, helpfile, nav, "Edit Users")
	End Sub
#End Region
End Class
